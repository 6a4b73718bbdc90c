' A ListView subclass that starts in details view with full-row selection and swaps its Items
' collection for a subclass that calls back into the owning list view after each add or remove,
' which then raises its own item events. Items is shadowed, so only code holding a SmartListview
' reference reaches the event-raising collection. A reference typed as plain ListView gets the
' base collection. WndProc turns focus and click messages into Enter calls and disposes the
' control when its window is destroyed. Show, Close, Hwnd and ZOrder add VB6-style members.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

Public Class SmartListview
    Inherits ListView

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Items = New ListViewItemCollectionNewEvent(Me)


        Me.ShowGroups = False
        Me.View = System.Windows.Forms.View.Details
        Me.FullRowSelect = True
        Me.HideSelection = False

    End Sub

    ' **********************************************************************
    ' InterOp control base
    ' **********************************************************************

    ''' <summary>
    '''   Override that surfaces the OnEnter event when the Control gets the
    '''   focus message directly. Required for Focus handling when
    '''   control is hosted in ActiveX controls.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Each branch only raises Enter or disposes; every message, including WM_DESTROY, still
        ' reaches the base WndProc at the end.
        If m.Msg = &H7 Then
            ' WM_SETFOCUS
            Me.OnEnter(New System.EventArgs())

        ElseIf ((m.Msg = &H210 AndAlso (m.WParam.ToInt32() = &H201 OrElse m.WParam.ToInt32() = &H204))) Then
            ' WM_PARENTNOTIFY (0x210)
            ' WM_LBUTTONDOWN (0x201)
            ' WM_RBUTTONDOWN (0x204)

            ' Cheesy, but required for some reason in WebBrowserEx
            If (Not Me.ContainsFocus()) Then
                ' Checking ContainsFocus first keeps a click inside a control that already holds
                ' focus from raising Enter again.
                Me.OnEnter(New System.EventArgs())
            End If
        ElseIf ((m.Msg = &H2 AndAlso Not Me.IsDisposed) AndAlso Not Me.Disposing AndAlso Not Me.RecreatingHandle) Then
            ' WM_DESTROY dispose self - required since some containers
            ' like .NET 1.1 and lesser aren't hosting controls as Children
            Me.Dispose()
        End If

        MyBase.WndProc(m)
    End Sub

    Sub Show()
        Me.Visible = True
        Me.BringToFront()
        MyBase.Show()
    End Sub
    Sub Close()
        Me.Dispose()
    End Sub
    ReadOnly Property Hwnd() As Integer
        Get
            ' Reading Handle creates the native window if it does not exist yet.
            Return Me.Handle.ToInt32()
        End Get
    End Property
    ''' <summary>
    ''' Values other than these two leave the order unchanged.
    ''' </summary>
    Sub ZOrder(ByVal index As VB6.ZOrderConstants)
        Select Case index
            Case VB6.ZOrderConstants.BringToFront
                Me.BringToFront()
            Case VB6.ZOrderConstants.SendToBack
                Me.SendToBack()
        End Select
    End Sub

    Public Delegate Sub ListViewItemDelegate(ByRef sender As Object, ByVal item As ListViewItem)
    Public Delegate Sub ListViewItemRangeDelegate(ByRef sender As Object, ByVal item As ListViewItem())
    Public Delegate Sub ListViewRemoveAtDelegate(ByRef sender As Object, ByVal index As Integer, ByVal item As ListViewItem)
    Public Delegate Sub ListViewRemoveDelegate(ByRef sender As Object, ByVal item As ListViewItem)
    Public Delegate Sub ListViewRemovesDelegate(ByRef sender As Object, ByVal item As ListViewItem())

    Public Shadows Event ItemAdded As ListViewItemDelegate
    Public Shadows Event ItemRangeAdded As ListViewItemRangeDelegate
    Public Shadows Event ItemRemoved As ListViewRemoveDelegate
    Public Shadows Event ItemsRemoved As ListViewRemovesDelegate
    Public Shadows Event ItemRemovedAt As ListViewRemoveAtDelegate
    ''' <summary>
    ''' Assigned in the constructor, so it is set before any caller can add items.
    ''' </summary>
    Public Shadows Items As ListViewItemCollectionNewEvent
    Public Sub AddedItem(ByVal lvi As ListViewItem)
        RaiseEvent ItemAdded(Me, lvi)
    End Sub
    Public Sub AddedItemRange(ByVal lvi() As ListViewItem)
        RaiseEvent ItemRangeAdded(Me, lvi)
    End Sub
    Public Sub RemovedItem(ByVal lvi As ListViewItem)
        RaiseEvent ItemRemoved(Me, lvi)
    End Sub
    Public Sub RemovedItem(ByVal index As Integer, ByVal item As ListViewItem)
        RaiseEvent ItemRemovedAt(Me, index, item)
    End Sub
    Public Sub RemovedItems(ByVal lvi() As ListViewItem)
        RaiseEvent ItemsRemoved(Me, lvi)
    End Sub

End Class
''' <summary>
''' Each method does the base operation first and then casts the owner to SmartListview, so the
''' change is already made when the event is raised.
''' </summary>
Public Class ListViewItemCollectionNewEvent
    Inherits ListView.ListViewItemCollection
    Private parent As System.Windows.Forms.ListView
    Public Sub New(ByVal owner As ListView)
        MyBase.New(owner)
        parent = owner
    End Sub
    ''' <summary>
    ''' Only this ListViewItem overload raises ItemAdded; the inherited Add overloads taking text
    ''' stay callable and raise nothing.
    ''' </summary>
    Public Overloads Sub Add(ByVal Lvi As ListViewItem)
        MyBase.Add(Lvi)
        CType(parent, SmartListview).AddedItem(Lvi)
    End Sub
    Public Overloads Sub AddRange(ByVal Lvi() As ListViewItem)
        MyBase.AddRange(Lvi)
        CType(parent, SmartListview).AddedItemRange(Lvi)
    End Sub
    ''' <summary>
    ''' This overrides the base Remove, so removals made through a base collection reference also
    ''' raise ItemRemoved.
    ''' </summary>
    Public Overloads Overrides Sub Remove(ByVal Lvi As ListViewItem)
        MyBase.Remove(Lvi)
        CType(parent, SmartListview).RemovedItem(Lvi)
    End Sub
    Public Overloads Sub Remove(ByVal Lvis() As ListViewItem)
        Dim l As ListViewItem
        ' Items are removed one at a time, then a single ItemsRemoved carries the whole array.
        For Each l In Lvis
            MyBase.Remove(l)
        Next
        CType(parent, SmartListview).RemovedItems(Lvis)
    End Sub
    Public Overloads Sub RemoveAt(ByVal index As Integer)
        ' The item is read before removal because the index then refers to the next item or is out
        ' of range; removing index 2 of 5 reports the item that was at 2.
        Dim lvi As ListViewItem = Me.Item(index)
        MyBase.RemoveAt(index)
        CType(parent, SmartListview).RemovedItem(index, lvi)
    End Sub
End Class
