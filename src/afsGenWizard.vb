' Builds an archive with a chosen slot count, optionally importing a folder's contents, and writes
' it to a path picked by the user. The Next handler checks the settings page, calls
' Tools.afs.merge, then copies the "_afs.tmp" result from the configured temporary folder to the
' save path and deletes the temporary copy. Cancel and Finish both empty that temporary folder
' before closing the form.
#Region "Imports"

Imports System.Windows.Forms

#End Region

''' <summary>
''' Create a new afs file 
''' </summary>
''' <remarks></remarks>
Public Class afsGenWizard

  Private Sub RadWizard1_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadWizard1.Cancel
    App.emptyDirectory(App.config.readvalue("TemporaryFolder", "Path"))
    Me.Close()
  End Sub

  Private Sub RadWizard1_Finish(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadWizard1.Finish
    App.emptyDirectory(App.config.readvalue("TemporaryFolder", "Path"))
    Me.Close()
  End Sub

  ''' <summary>
  ''' Only leaving WizardPage1 is handled; each failed check shows a message and calls
  ''' SelectPreviousPage, so the wizard stays on the settings page instead of advancing.
  ''' </summary>
  Private Sub RadWizard1_Next(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.WizardCancelEventArgs) Handles RadWizard1.Next
    If RadWizard1.SelectedPage.Equals(WizardPage1) Then
      If slotCounter.Value <= 0 Then
        MsgBox("ERROR : Slots count must have the value between 1 to 2147483647", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        RadWizard1.SelectPreviousPage()
        Exit Sub
      ElseIf chkImportfolder.IsChecked AndAlso txtOpenFolder.Text.Length <= 0 Then
        MsgBox("ERROR : Import Folder path can't be null", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        RadWizard1.SelectPreviousPage()
        Exit Sub
      ElseIf IsNothing(txtSaveAfs.Text) Or txtSaveAfs.Text.Length <= 0 Then
        MsgBox("ERROR : Save Path can't be null", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        RadWizard1.SelectPreviousPage()
        Exit Sub
      Else
        ' Cancel and Back stay disabled while the merge runs. They are re-enabled only on failure;
        ' on success the wizard jumps straight to the completion page.
        RadWizard1.CancelButton.Enabled = False
        RadWizard1.BackButton.Enabled = False
        RadWaitingBar1.Visible = True
        RadWaitingBar1.StartWaiting()
        Dim result As Boolean = False
        ' With import unchecked, merge gets an empty folder path and True; otherwise it gets the
        ' chosen folder and False.
        If chkImportfolder.IsChecked = False Then
          result = Tools.afs.merge(slotCounter.Value, "", True)
        Else
          result = Tools.afs.merge(slotCounter.Value, txtOpenFolder.Text, False)
        End If
        If result = True Then
          ' The merge output is read from the fixed name "_afs.tmp" in the temporary folder, so
          ' the copy must finish before Kill removes it.
          FileCopy(App.config.readvalue("TemporaryFolder", "Path") & "\_afs.tmp", txtSaveAfs.Text)
          Kill(App.config.readvalue("TemporaryFolder", "Path") & "\_afs.tmp")
          App.notify("Generated Successfully", 5000, ToolTipIcon.Info)
          RadWizard1.SelectedPage = WizardCompletionPage1
        Else
          ' A failed merge has shown its error: the settings page stays, to be left or tried again.
          RadWizard1.CancelButton.Enabled = True
          RadWizard1.BackButton.Enabled = True
          RadWaitingBar1.StopWaiting()
          RadWaitingBar1.Visible = False
          RadWizard1.SelectPreviousPage()
        End If
      End If
    End If
  End Sub

  Private Sub chkImportfolder_ToggleStateChanged(sender As System.Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkImportfolder.ToggleStateChanged
    ' The folder controls inside the group box are usable only while importing is checked.
    RadGroupBox1.Enabled = chkImportfolder.IsChecked
  End Sub

  Private Sub btnOpenFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenFolder.Click
    txtOpenFolder.Text = App.Filemanager.BrowseFolder(False)
  End Sub

  Private Sub btnSaveAfs_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveAfs.Click
    If App.Filemanager.Save("SAVE AFS", "PES IMG Archive (*.img)|*.img|PES AFS Archive (*.afs)|*.afs", "", False, "File Successfully Saved") Then
      ' The path is read only when Save returns True, so a cancelled dialog leaves the previous
      ' text unchanged.
      txtSaveAfs.Text = App.Filemanager._savepath
    End If
  End Sub

End Class
