''' <summary>
''' A dialog that replaces the second-column text of one row in another form's string list. The
''' caller sets the shared referer and index before showing it. Apply either stores the text as
''' typed or converts it from logical to visual order with NBidi, then selects and scrolls to that
''' row and closes.
''' </summary>
Public Class strForm

    ''' <summary>
    ''' Shared, so every instance edits the same target.
    ''' </summary>
    Public Shared referer As binaryForm
    Public Shared index As Integer

    Private Sub strForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        lstInputLanguage.SelectedIndex = 0

        Me.CancelButton = btnCancel

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        ' Empty input is rejected and the list stays unchanged.
        If txtnewString.Text.Length > 0 Then

            Try

                ' Any other selection writes nothing but still selects the row and closes.
                If lstInputLanguage.SelectedIndex = 0 Then

                    referer.Stringlist.Items(index).SubItems.Item(1).Text = txtnewString.Text

                ElseIf lstInputLanguage.SelectedIndex = 1 Then
                    referer.Stringlist.Items(index).SubItems.Item(1).Text = NBidi.NBidi.LogicalToVisual(txtnewString.Text)
                End If
                referer.Stringlist.Items(index).Selected = True
                referer.Stringlist.Items(index).Focused = True
                referer.Stringlist.Items(index).EnsureVisible()

                Me.Close()

            Catch ex As Exception

                ' An index outside the list or a missing subitem ends up here, and the dialog
                ' stays open.
                MsgBox("ERROR : " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)

            End Try

        Else

            MsgBox("ERROR : Invalid data entery", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub lstInputLanguage_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles lstInputLanguage.SelectedIndexChanged

        ' Typing right-to-left matches the visual reordering Apply does for this choice.
        If lstInputLanguage.SelectedIndex = 1 Then

            txtnewString.RightToLeft = System.Windows.Forms.RightToLeft.Yes

        Else

            txtnewString.RightToLeft = System.Windows.Forms.RightToLeft.No

        End If

    End Sub
End Class
