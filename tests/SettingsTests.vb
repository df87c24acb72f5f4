''' <summary>
''' Drives configForm and the update check against config.ini as Reset writes it. The first test
''' checks that the controls load the stored values, then changes them, saves, and reads the file
''' back with config.readvalue. The second checks that Cancel leaves the file untouched and that
''' blank paths are replaced on save. Check writes an update description, routes web requests
''' through a local proxy port served by a helper process, and returns what config.Update.check
''' reports.
''' </summary>
Public Class SettingsTests
    Private Shared Function ShowSettings() As configForm
        Dim settings As New configForm()
        settings.Show()
        Return settings
    End Function

    <Fact>
    Public Sub TheSettingsShowTheStoredValuesAndSaveTheNewOnes()
        ' ClickModes True, so singleopenfile must start checked.
        Reset(clickModes:="True")
        Dim settings As configForm = ShowSettings()
        Assert.Equal(Temp, settings.tempFolder.Value)
        Assert.Equal("none", settings.hexeditor.Value)
        Assert.True(settings.singleopenfile.Checked)
        Assert.Equal(3D, settings.recentCounter.Value)
        Assert.Equal(Telerik.WinControls.Enumerations.ToggleState.Off, settings.btnChkupdates.ToggleState)

        settings.btnChkupdates.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
        settings.hexeditor.Value = "/usr/bin/hexedit"
        settings.singleopenblock.Checked = False
        settings.recentCounter.Value = 5
        settings.btnSave.PerformClick()
        Assert.Equal({"True", "/usr/bin/hexedit", "True", "False", "5"},
                     {config.readvalue("Update", "CheckforUpdate"), config.readvalue("HexEditor", "Path"), config.readvalue("ClickModes", "OpenFile"),
                      config.readvalue("ClickModes", "OpenBlock"), config.readvalue("RecentFiles", "Count")})
        Assert.False(settings.Visible)
        ' The new Count applies at once: the next recentFiles call fills five menu entries.
        config.recentFiles("x")
        Assert.Equal(5, Main.RecentFiles.DropDownItems.Count)
    End Sub

    <Fact>
    Public Sub CancelWritesNothingAndEmptyPathsGetTheirDefaults()
        Reset()
        Dim before As String = File.ReadAllText(Path.Combine(Appdata, "config.ini"))
        Dim settings As configForm = ShowSettings()
        settings.tempFolder.Value = ""
        settings.hexeditor.Value = ""
        settings.btnCancel.PerformClick()
        ' After blank values and Cancel, the file must match the text read before.
        Assert.Equal(before, File.ReadAllText(Path.Combine(Appdata, "config.ini")))

        settings = ShowSettings()
        settings.tempFolder.Value = ""
        settings.hexeditor.Value = ""
        settings.btnSave.PerformClick()
        ' A blank temporary folder is saved as Appdata\Temp under the startup path, and a blank
        ' hex editor path as none.
        Assert.Equal(Application.StartupPath & "\Appdata\Temp", config.readvalue("TemporaryFolder", "Path"))
        Assert.Equal("none", config.readvalue("HexEditor", "Path"))
    End Sub

    ''' <summary>Runs the update check against the stand-in site on 127.0.0.1, serving up.txt with version ver.</summary>
    Private Shared Function Check(ByVal ver As String, Optional ByVal site As Boolean = True) As Boolean
        Reset()
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "up.txt"), "[Version]" & vbLf & "ver=" & ver & vbLf & "[Info]" & vbLf & "str=New things" & vbLf & "[Link]" & vbLf & "url=http://updates.example/get" & vbLf)
        ' All requests go through the proxy on port 8097, where the helper listens; with site
        ' False nothing serves that port.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:8097/")
        If Not site Then Return CBool(config.Update.check())
        Using server As Process = Process.Start(New ProcessStartInfo("mono", "UpdateSite.exe 8097 " & folder) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Try
                ' Blocks until the helper writes its first line of output.
                server.StandardOutput.ReadLine()
                ' As on a machine that trusts the stand-in site's self-signed certificate.
                Dim trusted As New Security.Cryptography.X509Certificates.X509Certificate2("updates.example.crt")
                ' The validation callback is process-wide, so Finally clears it and kills the
                ' server even when the check throws.
                Net.ServicePointManager.ServerCertificateValidationCallback = Function(sender, certificate, chain, errors) trusted.Equals(certificate)
                Return CBool(config.Update.check())
            Finally
                Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
                server.Kill()
            End Try
        End Using
    End Function

    <Fact>
    Public Sub TheUpdateCheckTellsOfANewerVersionOnly()
        Assert.True(Check("9.9.9.9"))
        Assert.Equal({"9.9.9.9", "New things", "http://updates.example/get"}, {config.Update.ver, config.Update.info, config.Update.link})
        ' Whatever the outcome, up.txt must not be left in Temp.
        Assert.False(File.Exists(Path.Combine(Temp, "up.txt")))

        Assert.False(Check(Application.ProductVersion))
        Assert.False(File.Exists(Path.Combine(Temp, "up.txt")))
        ' After a check that finds the same version, config.path is Nothing.
        Assert.Null(config.path)

        ' With nothing serving the port, the check reports False instead of throwing.
        Assert.False(Check("9.9.9.9", site:=False))
    End Sub
End Class
