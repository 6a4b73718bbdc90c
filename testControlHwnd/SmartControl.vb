''' <summary>
''' Keeps EXlabel controls in the inner list of CollectionBase. After SetOwner receives a Control,
''' each added label is also placed in that host's Controls, and removal takes it back out of the
''' host. Without a host, removal closes the label instead. Each label's Click, MouseHover and
''' MouseLeave are routed through private handlers. These find the sender's list position and
''' re-raise it as ArrayClicked, ArrayMouseHover or ArrayMouseLeave. SetOwner must come before
''' adding labels, or those labels are never placed on the host.
''' </summary>
Public Class SmartControl
    Inherits CollectionBase
    ''Useful type for arrays of controls
    Private HostForm As Control
    ''' <summary>
    ''' True only after SetOwner got a Control. It decides whether removal detaches from the host or
    ''' closes the label.
    ''' </summary>
    Private _IsHostset As Boolean

    Sub New()
        _IsHostset = False

    End Sub
    'Sets the owner of the control
    Public Sub SetOwner(ByVal host As Object)
        ' A host that is not a Control makes DirectCast throw. The carrier is then marked unhosted
        ' and HostForm keeps its earlier value.
        Try
            'Cast the Host 
            HostForm = DirectCast(host, Control)
            _IsHostset = True
        Catch ex As Exception
            _IsHostset = False
        End Try

    End Sub
    'Indexer used to reference controls
    Default ReadOnly Property Item(ByVal Index As Integer) As EXlabel
        Get
            Try
                ' An index outside the list, or an item that is not an EXlabel, gives Nothing
                ' rather than an exception.
                Return DirectCast(List(Index), EXlabel)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    ''remove an item from the carrier
    Public Sub Removeitem(ByVal value As Integer)
        If Count < value Then
            Exit Sub
        End If
        Try

            ' Hosted labels are only taken off the host, not closed.
            If _IsHostset Then
                HostForm.Controls.Remove(Me(value))
            Else
                Me(value).Close()
            End If
            ' Any exception is swallowed. If it happens before RemoveAt, the label stays in the
            ' list.
            List.RemoveAt(value)
        Catch ex As Exception
        End Try

    End Sub
    ''Remove an item from top of the carrier
    Public Sub Remove()

        ' Items are taken from the end, so the other indices do not shift.
        If Count > 0 Then
            Try
                If _IsHostset Then
                    HostForm.Controls.Remove(Me(Count - 1))
                Else

                    Me(Count - 1).Close()
                End If
                List.RemoveAt(Count - 1)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''Create and add a new label to the carrier, initialize its property to Ctl,
    Public Sub AddNewLabel(Optional ByVal Caption As String = "", Optional ByVal Labheight As Integer = 50, Optional ByVal LabWidth As Integer = 100, Optional ByVal LabTop As Integer = 0, Optional ByVal Lableft As Integer = 0)

        Dim Ctl As EXlabel
        Ctl = New EXlabel
        ' The label is added before Tag and the caption are set, so Count already includes it. For
        ' example, on an empty carrier with Caption "Lab", Tag becomes 1 and the text becomes
        ' "Lab1".
        List.Add(Ctl)
        If _IsHostset Then
            HostForm.Controls.Add(Ctl)
        End If
        Ctl.Height = Labheight
        Ctl.BackColor = System.Drawing.Color.Transparent
        Ctl.Top = LabTop
        Ctl.Width = LabWidth
        Ctl.Left = Lableft
        Ctl.Tag = Me.Count
        Ctl.Text = Caption + Me.Count.ToString()
    End Sub
    Public Sub AddNewEXLabel(ByVal Labcontrol As EXlabel)
        List.Add(Labcontrol)
        If _IsHostset Then
            HostForm.Controls.Add(Labcontrol)
        End If
        ' As in AddNewLabel, Tag is the 1-based count after adding.
        Labcontrol.Tag = Me.Count
        Labcontrol.Visible = True
    End Sub
    Public Sub AddEventItem(ByVal obj As Object, ByVal value As Integer)

        ' The collection-level events are hooked to obj only while no listener is hooked, so a
        ' listener is subscribed once; the label's own events are wired on every call. obj is
        ' late-bound and needs ArrayClicked, ArrayMouseHover and ArrayMouseLeave members.
        If ArrayClickedEvent Is Nothing Then
            AddHandler ArrayClicked, AddressOf obj.ArrayClicked
            AddHandler ArrayMouseHover, AddressOf obj.ArrayMouseHover
            AddHandler ArrayMouseLeave, AddressOf obj.ArrayMouseLeave
            AddHandler Me(value).Click, AddressOf MycontrolArray_click
            AddHandler Me(value).MouseHover, AddressOf MycontrolArray_MouseHover
            AddHandler Me(value).MouseLeave, AddressOf MycontrolArray_MouseLeave

        Else
            AddHandler Me(value).MouseHover, AddressOf MycontrolArray_MouseHover
            AddHandler Me(value).MouseLeave, AddressOf MycontrolArray_MouseLeave
            AddHandler Me(value).Click, AddressOf MycontrolArray_click
        End If
    End Sub
    Public Sub RemoveEventItem(ByVal obj As Object, ByVal value As Integer)
        Try
            ' Only Click is detached. The hover and leave handlers and the collection-level
            ' subscriptions to obj stay in place.
            RemoveHandler Me(value).Click, AddressOf MycontrolArray_click

        Catch ex As Exception

        End Try
    End Sub
#Region "Eventmanagement of the smartcontrol when it contain controls"
    Public Event ArrayClicked(ByVal index As Integer, ByVal Thisname As String)
    Public Event ArrayMouseHover(ByVal Index As Integer)
    Public Event ArrayMouseLeave(ByVal Index As Integer)


    Private Sub MycontrolArray_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer
        ' IndexOf gives the 0-based position, which is one less than the Tag given when the label
        ' was appended. It gives -1 if the sender is no longer in the list.
        index = List.IndexOf(sender)
        Try
            ' Exceptions thrown by listeners are swallowed here.
            RaiseEvent ArrayMouseHover(index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MycontrolArray_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer
        index = List.IndexOf(sender)
        Try
            RaiseEvent ArrayMouseLeave(index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MycontrolArray_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim aname As String = ""
        Dim index As Integer

        index = List.IndexOf(sender)
        ' The late-bound Text read works for any sender that has a Text member.
        aname = sender.text.ToString
        ' Unlike in the hover and leave handlers, exceptions from ArrayClicked listeners reach the
        ' caller.
        RaiseEvent ArrayClicked(index, aname)
    End Sub
#End Region
    'Close the control  carrier and remove all items
    Public Overloads Sub Close()
        ' The loop runs once per item and each pass closes and removes the last label. Labels are
        ' closed here even when hosted.
        For i As Integer = Count To 1 Step -1
            If Count > 0 Then
                Me(Count - 1).Close()
                List.RemoveAt(Count - 1)

            End If
        Next
        MyBase.Finalize()
    End Sub
End Class
