''' <summary>
''' The flow panel of FlowLab. Buttons are placed by their Margin only.
''' </summary>
Public Class EXFlow
    Inherits System.Windows.Forms.FlowLayoutPanel

    Public Property Hs As Boolean
    Public Property Ws As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub
End Class

''' <summary>
''' The list of Saverlist.
''' </summary>
Public Class EXList
    Inherits System.Windows.Forms.ListBox

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub
End Class

''' <summary>
''' A button of ButtonArray, closed like the other controls for VB6 hosts.
''' </summary>
Public Class EXButton
    Inherits System.Windows.Forms.Button

    Sub Close()
        Me.Dispose()
    End Sub
End Class

''' <summary>
''' A label of SmartControl, closed like the other controls for VB6 hosts.
''' </summary>
Public Class EXlabel
    Inherits System.Windows.Forms.Label

    Sub Close()
        Me.Dispose()
    End Sub
End Class
