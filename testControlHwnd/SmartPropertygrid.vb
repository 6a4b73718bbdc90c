Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Wraps PropertyGrid for VB6 and ActiveX hosts. It exposes the window handle, the owner window
''' handle and VB6 z-order.
''' </summary>
Public Class SmartPropertygrid
    Inherits PropertyGrid
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.		
    End Sub
    Sub Show()
        Me.Visible = True
        Me.BringToFront()
        MyBase.Show()
    End Sub

    Sub Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' In a 64-bit process, ToInt32 throws OverflowException when the handle does not fit in 32
    ''' bits.
    ''' </summary>
    ReadOnly Property Hwnd() As Integer
        Get
            Return Me.Handle.ToInt32()
        End Get
    End Property

    ReadOnly Property GetownerformHwnd() As Integer
        Get
            ' This throws NullReferenceException while the grid has no top-level parent.
            Return Me.TopLevelControl.Handle.ToInt32()
        End Get
    End Property
    ''' <summary>
    ''' Values other than BringToFront and SendToBack are ignored.
    ''' </summary>
    Sub ZOrder(ByVal index As VB6.ZOrderConstants)
        Select Case index
            Case VB6.ZOrderConstants.BringToFront
                Me.BringToFront()
            Case VB6.ZOrderConstants.SendToBack
                Me.SendToBack()
        End Select
    End Sub


    ' ********************************************************************** 
    ' InterOp control base
    ' **********************************************************************

    ''' <summary>
    ''' Override that surfaces the OnEnter event when the Control gets the
    ''' focus message directly. Required for Focus handling when
    ''' control is hosted in ActiveX controls.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Enter can be raised both here and by the framework, so handlers should allow for
        ' repeats.
        If m.Msg = &H7 Then
            ' WM_SETFOCUS
            Me.OnEnter(New System.EventArgs())

        ElseIf ((m.Msg = &H210 AndAlso (m.WParam.ToInt32() = &H201 OrElse m.WParam.ToInt32() = &H204))) Then
            ' WM_PARENTNOTIFY (0x210)
            ' WM_LBUTTONDOWN (0x201)
            ' WM_RBUTTONDOWN (0x204)

            ' Cheesy, but required for some reason in WebBrowserEx
            If (Not Me.ContainsFocus()) Then
                Me.OnEnter(New System.EventArgs())
            End If
        ElseIf ((m.Msg = &H2 AndAlso Not Me.IsDisposed) AndAlso Not Me.Disposing AndAlso Not Me.RecreatingHandle) Then
            ' WM_DESTROY dispose self - required since some containers
            ' like .NET 1.1 and lesser aren't hosting controls as Children
            Me.Dispose()
        End If

        ' The base procedure always runs, including after Dispose on WM_DESTROY.
        MyBase.WndProc(m)
    End Sub
End Class
