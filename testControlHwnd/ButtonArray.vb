''' <summary>
''' Keeps an ordered list of EXButton controls that act like a control array, placing each one on a
''' host container once SetOwner has set one. AddEventItem subscribes a listener by late binding to
''' its ArrayClicked, ArrayMouseHover and ArrayMouseLeave methods. It also wires each button to
''' private handlers that turn button events into array-level events carrying the button's list
''' position. Without a host, removal closes buttons instead of detaching them.
''' </summary>
Public Class ButtonArray
    Inherits CollectionBase
    Dim HostForm As System.Windows.Forms.Control
    Private _IsHostset As Boolean
    Public Event ArrayClicked(ByVal index As Integer, ByVal Thisname As String)
    Public Event ArrayMouseLeave(ByVal Index As Integer)
    Public Event ArrayMouseHover(ByVal Index As Integer)

    Public Sub AddNewEXButton(ByVal Labcontrol As EXButton)
        List.Add(Labcontrol)
        ' The button goes on the host only if SetOwner has succeeded; the list keeps it either
        ' way.
        If _IsHostset = True Then HostForm.Controls.Add(Labcontrol)
        ' Tag is set after the add, so it is 1-based: the first button gets Tag 1 while its list
        ' index is 0.
        Labcontrol.Tag = Count
        Labcontrol.Visible = True
    End Sub
    Public Sub New()
        MyBase.New()
        _IsHostset = False
    End Sub
    Public Sub SetOwner(ByVal host As Object)
        Try
            ' Assigning an Object to a Control converts it, so a host that is not a Control throws
            ' here and the catch leaves _IsHostset False.
            HostForm = host
            _IsHostset = True
        Catch ex As System.Exception
            _IsHostset = False
        End Try
    End Sub
    Default Public ReadOnly Property Item(ByVal Index As Integer) As EXButton
        Get
            ' An out-of-range index yields Nothing instead of an exception.
            Try
                Item = List.Item(Index)
            Catch ex As System.Exception
                Item = Nothing
            End Try
        End Get
    End Property
    Public Sub Removeitem(ByVal value As Integer)
        If Count >= value Then
            Try
                ' Hosted buttons are only detached from the host, while unhosted ones are closed;
                ' if that step throws, the list entry is not removed.
                If _IsHostset = True Then
                    HostForm.Controls.Remove(Item(value))
                Else
                    Item(value).Close()
                End If
                List.RemoveAt(value)
            Catch ex As System.Exception
            End Try
        End If
    End Sub
    Public Sub Remove()
        If Count > 0 Then
            Try

                If _IsHostset = True Then
                    ' Removes the most recently added button, the last list entry.
                    HostForm.Controls.Remove(Item(Count - 1))
                Else
                    Item(Count - 1).Close()
                End If
                List.RemoveAt(Count - 1)
            Catch ex As System.Exception
            End Try
        End If
    End Sub
    Public Sub AddEventItem(ByVal obj As Object, ByVal value As Integer)
        ' The listener's handlers are attached only while none is attached, so it is subscribed
        ' once, when events are added for the first button.
        If ArrayClickedEvent Is Nothing Then
            AddHandler ArrayClicked, AddressOf obj.ArrayClicked
            AddHandler ArrayMouseHover, AddressOf obj.ArrayMouseHover
            AddHandler ArrayMouseLeave, AddressOf obj.ArrayMouseLeave
            AddHandler Item(value).Click, AddressOf MycontrolArray_click
            AddHandler Item(value).MouseHover, AddressOf MycontrolArray_MouseHover
            AddHandler Item(value).MouseLeave, AddressOf MycontrolArray_MouseLeave
        Else
            ' Later buttons get only the button-level handlers, so every button feeds the same
            ' three private handlers.
            AddHandler Item(value).MouseHover, AddressOf MycontrolArray_MouseHover
            AddHandler Item(value).MouseLeave, AddressOf MycontrolArray_MouseLeave
            AddHandler Item(value).Click, AddressOf MycontrolArray_click
        End If
    End Sub
    Public Sub RemoveEventItem(ByVal obj As Object, ByVal value As Integer)
        Try
            ' Only the Click handler is detached; hover and leave handlers stay attached.
            RemoveHandler Me.Item(value).Click, AddressOf MycontrolArray_click
        Catch ex As Exception

        End Try
    End Sub
    Private Sub MycontrolArray_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ' IndexOf gives the 0-based list position, matching Item's indexing, or -1 if the sender
        ' is not in the list.
        Dim Index As Integer = List.IndexOf(sender)
        Try
            RaiseEvent ArrayMouseHover(Index)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub MycontrolArray_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = List.IndexOf(sender)
        Try
            RaiseEvent ArrayMouseLeave(Index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MycontrolArray_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Name As String = ""
        Dim Index As Integer = List.IndexOf(sender)
        ' Text is read late-bound from the sender, so the clicked button's caption travels with
        ' its index.
        Name = sender.text.ToString
        RaiseEvent ArrayClicked(Index, Name)
    End Sub
    Public Sub Close()
        Dim I As Integer = Count()
        Do While I >= 0
            If Count > 0 Then
                Item(Count - 1).Close()
                List.RemoveAt(Count - 1)
            End If
            I -= 1
        Loop
        MyBase.Finalize()
    End Sub
End Class
