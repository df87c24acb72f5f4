''' <summary>
''' Provides shared helpers for a WinForms app: file, save and folder dialogs, startup checks,
''' clearing the temporary folder, image zoom, tray balloon notices, INI-file settings, a
''' recent-files list and an update check. Gen and reGen both require Appdata\config.ini under the
''' startup folder and end the process when it is missing. They then make sure the temporary folder
''' named in config.ini exists and is empty, and refill or clear controls on mainForm. Settings go
''' through config.readvalue and config.writevalue. While Update.check runs, the shared config.path
''' points reads at a downloaded file, and it is reset to Nothing afterwards.
''' </summary>
Public Class App
    Public Class Filemanager
        ''' <summary>
        ''' Path chosen by the last confirmed Open call that did not ask for the path to be
        ''' returned.
        ''' </summary>
        Public Shared _openpath As String
        ''' <summary>
        ''' Path chosen by the last confirmed Save call of either overload.
        ''' </summary>
        Public Shared _savepath As String
        ''' <summary>
        ''' On OK, either returns the chosen file name or stores it in _openpath and returns True,
        ''' depending on returnPath. On any other result the function falls through and returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function Open(ByVal Title As String, ByVal Filter As String, Optional ByVal returnPath As Boolean = False)
            Dim ofd As New OpenFileDialog

            ofd.Title = Title
            ofd.Filter = Filter
            Dim dialogResult = ofd.ShowDialog

            If dialogResult = Windows.Forms.DialogResult.OK Then
                If returnPath = True Then
                    Return ofd.FileName
                Else
                    _openpath = ofd.FileName
                    Return True
                End If
            End If
        End Function
        ''' <summary>
        ''' Copies the existing file at Path to the chosen location, records that location in
        ''' _savepath, and optionally shows a balloon notice.
        ''' </summary>
        Public Shared Function Save(ByVal Title As String, ByVal Filter As String, ByVal Path As String, Optional ByVal RecFileName As String = "", Optional ByVal notify As Boolean = True, Optional ByVal NotifyText As String = "File Successfully Saved")
            Dim sfd As New SaveFileDialog
            sfd.Title = Title
            sfd.Filter = Filter
            sfd.FileName = RecFileName
            Dim dialogResult = sfd.ShowDialog

            If dialogResult = Windows.Forms.DialogResult.OK Then
                FileCopy(Path, sfd.FileName)
                _savepath = sfd.FileName
                If notify = True Then
                    App.notify(NotifyText)
                End If
                Return True
            End If
        End Function
        ''' <summary>
        ''' Unlike the overload above, writes no file: it only records the chosen path in _savepath,
        ''' so the caller must write to it afterwards.
        ''' </summary>
        Public Shared Function Save(ByVal Title As String, ByVal Filter As String, Optional ByVal RecFileName As String = "", Optional ByVal notify As Boolean = True, Optional ByVal NotifyText As String = "File Successfully Saved")
            Dim sfd As New SaveFileDialog
            sfd.Title = Title
            sfd.Filter = Filter
            sfd.FileName = RecFileName
            Dim dialogResult = sfd.ShowDialog

            If dialogResult = Windows.Forms.DialogResult.OK Then
                _savepath = sfd.FileName
                If notify = True Then
                    App.notify(NotifyText)
                End If
                Return True
            End If
        End Function

        ''' <summary>
        ''' The dialog result is not checked; the path is returned only when SelectedPath is
        ''' non-empty, otherwise the function returns Nothing.
        ''' </summary>
        Public Shared Function BrowseFolder(Optional ByVal showNewFolderButton As Boolean = True)
            Dim _FBD As New FolderBrowserDialog()
            _FBD.ShowNewFolderButton = showNewFolderButton
            _FBD.ShowDialog()
            If _FBD.SelectedPath.Length > 0 Then
                Return _FBD.SelectedPath
            End If
        End Function
    End Class
    ''' <summary>
    ''' Startup setup, run before the recent-files menu is used, since that menu is rebuilt from
    ''' config.ini here.
    ''' </summary>
    Public Shared Function Gen()
        If Not IO.Directory.Exists(Application.StartupPath & "\Appdata") Then
            MsgBox("ERROR : Appdata not found", MsgBoxStyle.Critical)
            End
        End If
        If Not IO.File.Exists(Application.StartupPath & "\Appdata\config.ini") Then
            MsgBox("ERROR : Invalid Appdata", MsgBoxStyle.Critical)
            End
        End If
        '---Temporary Folder Setup---
        If IO.Directory.Exists(config.readvalue("TemporaryFolder", "Path")) Then
            'Directory=application.startuppath + \Appdata\Temp 
            emptyDirectory(config.readvalue("TemporaryFolder", "Path"))
        Else
            If Not IO.Directory.Exists(Application.StartupPath & "\Appdata\Temp") Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\Appdata\Temp")
            End If
            ' Stores the default folder so later reads of TemporaryFolder/Path, including the one
            ' on the next line, resolve to it.
            config.writevalue("TemporaryFolder", "Path", Application.StartupPath & "\Appdata\Temp")
            emptyDirectory(config.readvalue("TemporaryFolder", "Path"))
        End If
        mainForm.RecentFiles.DropDownItems.Clear()
        Dim i As Double = 0
        ' Adds one menu item per key num0 to num(Count-1); for example, with Count=3 it reads
        ' num0, num1 and num2.
        Do Until i > (CDbl(config.readvalue("RecentFiles", "Count")) - 1)
            mainForm.RecentFiles.DropDownItems.Add(config.readvalue("RecentFiles", "num" & CStr(i)))
            i += 1
        Loop
    End Function
    ''' <summary>
    ''' Runs the same Appdata checks and temp-folder reset as Gen, then clears the main list, the
    ''' data list and the image list instead of rebuilding the recent-files menu.
    ''' </summary>
    Public Shared Function reGen()
        If Not IO.Directory.Exists(Application.StartupPath & "\Appdata") Then
            MsgBox("ERROR : Appdata not found", MsgBoxStyle.Critical)
            End
        End If
        If Not IO.File.Exists(Application.StartupPath & "\Appdata\config.ini") Then
            MsgBox("ERROR : Invalid Appdata", MsgBoxStyle.Critical)
            End
        End If
        '---Temporary Folder Setup---
        If IO.Directory.Exists(config.readvalue("TemporaryFolder", "Path")) Then
            'Directory=application.startuppath + \Appdata\Temp 
            emptyDirectory(config.readvalue("TemporaryFolder", "Path"))
        Else
            If Not IO.Directory.Exists(Application.StartupPath & "\Appdata\Temp") Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\Appdata\Temp")
            End If
            config.writevalue("TemporaryFolder", "Path", Application.StartupPath & "\Appdata\Temp")
            emptyDirectory(config.readvalue("TemporaryFolder", "Path"))
        End If
        mainForm.MainList.Items.Clear()
        mainForm.Datalist.Items.Clear()
        mainForm.imageList.Images.Clear()
    End Function
    ''' <summary>
    ''' Deletes files first and then each subdirectory recursively. The first failure shows a
    ''' message and skips whatever remains.
    ''' </summary>
    Public Shared Function emptyDirectory(ByVal directory As String)
        Try
            Dim di As New IO.DirectoryInfo(directory)
            For Each file As IO.FileInfo In di.GetFiles
                file.Delete()
            Next
            For Each dir As IO.DirectoryInfo In di.GetDirectories
                dir.Delete(True)
            Next
        Catch ex As Exception
            MsgBox("ERROR : " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Function
    Public Shared Function zoomimage(ByVal picture As Windows.Forms.PictureBox, ByVal _image As System.Drawing.Image, ByVal _zoomFactor As Double, ByVal _Width As String, ByVal _Height As String)
        Try
            ' Clamps the zoom to -9..9 steps of 10%, so the result stays between 10% and 190% of
            ' the given size.
            If _zoomFactor > 9 Then
                _zoomFactor = 9
            ElseIf _zoomFactor < -9 Then
                _zoomFactor = -9
            End If
            ' Standard zoom is 10% of the original image
            Dim widthStep As Long = CDbl(_Width) / 100 * 10
            Dim heightStep As Long = CDbl(_Height) / 100 * 10
            ' Example: with width "200" and zoom 3, widthStep is 20 and newWidth is 200 + 60 =
            ' 260; with zoom -9 it is 200 - 180 = 20.
            Dim newWidth As Long = CDbl(_Width) + (_zoomFactor * widthStep)
            Dim newHeight As Long = CDbl(_Height) + (_zoomFactor * heightStep)

            Dim myBmp As New Drawing.Bitmap(_image, CInt(newWidth), CInt(newHeight))
            Dim g As System.Drawing.Graphics
            g = Drawing.Graphics.FromImage(myBmp)
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            g.Dispose()
            ' The previous picture is disposed only when it is not the source image, so the
            ' caller's image stays usable for the next zoom.
            Dim oldBmp As Drawing.Image = picture.Image
            picture.Image = myBmp
            If oldBmp IsNot Nothing AndAlso oldBmp IsNot _image Then oldBmp.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Function
    ''' <summary>
    ''' Shows a balloon tip on mainForm's tray icon, lasting 5000 ms with an info icon by default.
    ''' </summary>
    Public Shared Function notify(ByVal Text As String, Optional ByVal TimeOut As Integer = 5000, Optional ByVal TipIcon As ToolTipIcon = ToolTipIcon.Info)
        mainForm.Notify.BalloonTipIcon = TipIcon
        mainForm.Notify.BalloonTipText = Text
        mainForm.Notify.ShowBalloonTip(TimeOut)
    End Function
    Public Class config
        ''' <summary>
        ''' When set, readvalue reads from this file instead of config.ini; writevalue always writes
        ''' to config.ini.
        ''' </summary>
        Public Shared path As String
        Private Declare Function WritePrivateProfileString Lib "kernel32" (ByVal _
        section As String, ByVal key As String, ByVal val As String, ByVal _
        filePath As String) As Long
        Public Shared Function writevalue(ByVal Section As String, ByVal Key As String, ByVal Value As String)
            WritePrivateProfileString(Section, Key, Value, Application.StartupPath & "\Appdata\config.ini")
        End Function

        Private Declare Function GetPrivateProfileString Lib "kernel32" (ByVal _
        section As String, ByVal key As String, ByVal def As String, ByVal _
        retVal As System.Text.StringBuilder, ByVal size As Integer, ByVal _
        filePath As String) As Integer

        ''' <summary>
        ''' Reads into a 255-character buffer, so longer values come back cut short; a missing key
        ''' yields the empty default.
        ''' </summary>
        Public Shared Function readvalue(ByVal section As String, ByVal key As String) As String
            Dim RetVal As New System.Text.StringBuilder(255)
            If Not IsNothing(path) Then
                GetPrivateProfileString(section, key, "", RetVal, 255, path)
            Else
                GetPrivateProfileString(section, key, "", RetVal, 255, Application.StartupPath & "\Appdata\config.ini")
            End If
            Return RetVal.ToString
        End Function
        ''' <summary>
        ''' Keeps the list at a fixed length of Count entries and puts newPath first. The array,
        ''' menu and keys num0..num(Count-1) are rewritten together.
        ''' </summary>
        Public Shared Function recentFiles(ByVal newPath As String)
            Dim count As Integer = CInt(readvalue("RecentFiles", "Count"))
            Dim recent(count - 1) As String
            Dim isExists As Boolean = False
            Dim matchindex As Integer
            For i As Integer = 0 To count - 1
                If readvalue("RecentFiles", "num" & CStr(i)) = newPath Then
                    isExists = True
                    matchindex = i
                    Exit For
                End If
            Next
            ' Entries before the match move down one slot, the matched entry is dropped and later
            ' entries keep their slots. Example: [a,b,c] with b gives [b,a,c].
            If isExists = True Then
                For i As Integer = 0 To count - 1
                    If i >= matchindex Then
                        If i + 1 > recent.Count - 1 Then
                            Exit For
                        Else
                            recent(i + 1) = readvalue("RecentFiles", "num" & CStr(i + 1))
                        End If
                    Else
                        recent(i + 1) = readvalue("RecentFiles", "num" & CStr(i))
                    End If
                Next
                recent(0) = newPath
                mainForm.RecentFiles.DropDownItems.Clear()
                For i As Integer = 0 To count - 1
                    mainForm.RecentFiles.DropDownItems.Add(recent(i))
                    writevalue("RecentFiles", "num" & CStr(i), recent(i))
                Next
            Else
                ' A new path pushes every entry down one slot and the last one falls off. Example:
                ' [a,b,c] with d gives [d,a,b].
                For i As Integer = 0 To count - 1
                    If i + 1 > recent.Count - 1 Then
                        Exit For
                    Else
                        recent(i + 1) = readvalue("RecentFiles", "num" & CStr(i))
                    End If
                Next
                recent(0) = newPath
                mainForm.RecentFiles.DropDownItems.Clear()
                For i As Integer = 0 To count - 1
                    mainForm.RecentFiles.DropDownItems.Add(recent(i))
                    writevalue("RecentFiles", "num" & CStr(i), recent(i))
                Next
            End If

        End Function
        ''' <summary>
        ''' Sends a request to a public site; any exception, such as no network or a timeout, is
        ''' reported as False.
        ''' </summary>
        Public Shared Function IsConnectionAvailable() As Boolean
            Dim checkuri As New System.Uri("http://www.google.com/")
            Dim WebReq As System.Net.WebRequest
            WebReq = System.Net.WebRequest.Create(checkuri)
            Dim WebResp As System.Net.WebResponse
            Try
                WebResp = WebReq.GetResponse()
                WebResp.Close()
                WebReq = Nothing
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Shared fields hold the version, info text and link read from the downloaded file when it
        ''' differs from the running version.
        ''' </summary>
        Public Class Update
            Public Shared info As String
            Public Shared ver As String
            Public Shared link As String
            ''' <summary>
            ''' Returns Nothing when offline, False when the downloaded version equals
            ''' Application.ProductVersion, and True after filling ver, info and link.
            ''' </summary>
            Public Shared Function check()
                If config.IsConnectionAvailable = False Then
                    Exit Function
                End If
                Dim _syncFile As New System.Net.WebClient
                _syncFile.DownloadFile("https://updates.example/DES/up.txt", config.readvalue("TemporaryFolder", "Path") & "\up.txt")
                Dim _path As String = config.readvalue("TemporaryFolder", "Path") & "\up.txt"
                ' Points readvalue at the downloaded file; every exit path must set config.path
                ' back to Nothing, or later settings reads would come from this file.
                config.path = _path
                ' A plain string comparison, so any difference in the version text counts as an
                ' update.
                If config.readvalue("Version", "ver") = Application.ProductVersion Then
                    FileSystem.Kill(_path)
                    config.path = Nothing
                    Return False
                Else
                    ver = config.readvalue("Version", "ver")
                    info = config.readvalue("Info", "str")
                    link = config.readvalue("Link", "url")
                End If
                If IO.File.Exists(_path) Then
                    FileSystem.Kill(_path)
                End If
                config.path = Nothing
                Return True
            End Function
        End Class
    End Class
End Class
