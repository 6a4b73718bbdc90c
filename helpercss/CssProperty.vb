' Hosts a PropertyGrid that edits a CssFriend and re-raises the grid's changes as events carrying
' the current cssText. A value edit raises StylePropertyChanged with the old and new values, then
' forwards the grid's own PropertyValueChanged. When the selection leaves the "BorderADesign" or
' "designbar" row, the finished design is reported and the grid redrawn. ClearCss swaps in a
' fresh, empty CssFriend.
Imports System.ComponentModel

Public Class CssProperty
    ''' <summary>
    ''' Whenever this is replaced, PropertyGrid1.SelectedObject must be pointed at the new instance,
    ''' or the grid keeps editing the old one.
    ''' </summary>
    Public css1 As CssFriend = New CssFriend()


    Public Event ScrollBarDesignUpdated(ByVal NewCssStyle As String)
    Public Event BorderDesignUpdated(ByVal NewCssStyle As String)
    Public Event StylePropertyChanged(ByVal oldvalue As String, ByVal NewValue As String, ByVal NewCssStyle As String)


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        css1 = New CssFriend()
        css1.cssText = ""
        PropertyGrid1.SelectedObject = css1
    End Sub
    Public Sub ClearCss()
        css1 = New CssFriend()
        css1.cssText = ""

        PropertyGrid1.SelectedObject = css1


    End Sub
    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        ' A property with no prior value gives Nothing here, which is passed on as the old value.
        If Not e.OldValue Is Nothing Then
            RaiseEvent StylePropertyChanged(e.OldValue.ToString, e.ChangedItem.Value.ToString, css1.cssText)
        Else
            RaiseEvent StylePropertyChanged(Nothing, e.ChangedItem.Value.ToString, css1.cssText)
        End If
        Try
            ' Any exception thrown by a subscriber is caught and discarded.
            RaiseEvent PropertyValueChanged(s, e)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PropertyGrid1_SelectedGridItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles PropertyGrid1.SelectedGridItemChanged
        Try
            If Not e.OldSelection Is Nothing Then
                ' A design is reported only once its row loses selection, so the text includes
                ' every edit made there.
                If e.OldSelection.Label = "BorderADesign" Then

                    RaiseEvent BorderDesignUpdated(css1.cssText)


                    RaiseEvent StylePropertyChanged("", "Border", css1.cssText)

                    ' Redraws the other rows so they show what the design changed.
                    PropertyGrid1.Refresh()
                ElseIf e.OldSelection.Label = "designbar" Then

                    RaiseEvent ScrollBarDesignUpdated(css1.cssText)

                    RaiseEvent StylePropertyChanged("", "ScrollBar", css1.cssText)
                    PropertyGrid1.Refresh()
                End If
            End If
        Catch ex As Exception

        End Try


        ' A separate Try forwards the event even if the design reporting above failed.
        Try
            RaiseEvent SelectedGridItemChanged(sender, e)
        Catch ex As Exception

        End Try
    End Sub
    Public Event SelectedGridItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs)
    Public Event PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs)

End Class
