''' <summary>
''' Loads stored settings into the dialog's controls when it opens and, on save, writes each control
''' back under the same section and key pairs through config, so both handlers must use matching
''' names. Values are kept as strings, converted to Boolean or Decimal on load and back to text with
''' CType or CStr on save. Save closes the dialog after writing.
''' </summary>
Public Class configForm

    Private Sub configForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Update check

        If CType(config.readvalue("Update", "CheckforUpdate"), Boolean) = True Then
            btnChkupdates.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
        Else
            btnChkupdates.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
        End If


        tempFolder.Value = config.readvalue("TemporaryFolder", "Path")

        hexeditor.Value = config.readvalue("HexEditor", "Path")

        singleopenfile.Checked = CType(config.readvalue("ClickModes", "OpenFile"), Boolean)
        singleopenblock.Checked = CType(config.readvalue("ClickModes", "OpenBlock"), Boolean)

        recentCounter.Value = CType(config.readvalue("RecentFiles", "Count"), Decimal)

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        'Save config
        config.writevalue("Update", "CheckforUpdate", CType(CType(btnChkupdates.ToggleState, Boolean), String))


        ' Nothing and an empty string both fall back to the default folder, so a blank field never
        ' saves an empty path.
        If IsNothing(tempFolder.Value) Then
            'Default temp folder
            config.writevalue("TemporaryFolder", "Path", Application.StartupPath & "\Appdata\Temp")
        Else
            If tempFolder.Value.Length > 0 Then
                config.writevalue("TemporaryFolder", "Path", tempFolder.Value)
            Else
                config.writevalue("TemporaryFolder", "Path", Application.StartupPath & "\Appdata\Temp")
            End If

        End If

        ' A blank hex editor path is saved as the word "none" rather than left empty.
        If IsNothing(hexeditor.Value) Then
            config.writevalue("HexEditor", "Path", "none")
        Else
            If hexeditor.Value.Length > 0 Then
                config.writevalue("HexEditor", "Path", hexeditor.Value)
            Else
                config.writevalue("HexEditor", "Path", "none")
            End If
        End If


        config.writevalue("ClickModes", "OpenFile", CStr(singleopenfile.Checked))
        config.writevalue("ClickModes", "OpenBlock", CStr(singleopenblock.Checked))


        config.writevalue("RecentFiles", "Count", CStr(recentCounter.Value))

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click


        ' Closes without writing, so any edits made in the dialog are discarded.
        Me.Close()
    End Sub
End Class
