' Opens an AFS-type archive, lists its entries in a shared ListView, and builds enlarged archives
' by appending copies of a slot file. The nested AFS class holds that list and an opened flag. The
' constructor binds AFS.mainList to this form's list, so Runfile only works after the form is
' built. Opening runs Runfile, then updates the labels and enables the page view only when _opened
' is true. Applying slots reads the slot bytes, calls expandSlots, saves the result, and reloads
' the saved file through Runfile.
Imports System
Imports System.Linq
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO

''' <summary>
''' AFS FILE
''' </summary>
Public Class afsForm

    ''' <summary>
    ''' Main Class
    ''' </summary>
    Public Class AFS
        ''' <summary>
        ''' A local mainList
        ''' </summary>
        Public Shared mainList As ListView
        ''' <summary>
        ''' A local listviewItem
        ''' </summary>
        Private Shared lvitems() As ListViewItem
        ''' <summary>
        ''' Check if the file is opened or not.
        ''' </summary>
        Public Shared _opened As Boolean = False

        ''' <summary>
        ''' Runfiles
        ''' </summary>
        ''' <param name="filepath">The file path</param>
        Public Shared Function Runfile(ByVal filepath As String)
            ' The flag is reset first, so a file of another type or a failed split leaves it
            ' false; callers read _opened because Runfile returns nothing.
            _opened = False
            If Tools.DESFile.fileType(filepath) = "AFS" Then _opened = split(filepath)
        End Function

        ''' <summary>
        ''' Split AFs archieve
        ''' </summary>
        ''' <param name="filepath">File Path</param>
        Public Shared Function split(ByVal filepath As String) As Boolean
            Try
                Using reader As New BinaryReader(File.OpenRead(filepath))
                    ' The entry count is an Int32 at offset 4, right after the first four bytes.
                    reader.BaseStream.Seek(4, SeekOrigin.Begin)
                    Dim count As Integer = reader.ReadInt32
                    ' Each table row is 8 bytes and reading stops at offset 12 + count*8. For
                    ' example, count 3 needs a stream of at least 36 bytes. Long arithmetic keeps
                    ' a huge count from overflowing.
                    If count < 0 OrElse 12L + count * 8L > reader.BaseStream.Length Then
                        Throw New InvalidDataException("Invalid archive entry count")
                    End If
                    ' A count of 0 gives ReDim lvitems(-1), an empty array, and leaves the list
                    ' empty.
                    ReDim lvitems(count - 1)
                    mainList.Items.Clear()
                    For i As Integer = 0 To count - 1
                        ' For entry i, the Int32 at 12 + i*8 is read and shown as its size; entry
                        ' 2 reads offset 28.
                        reader.BaseStream.Seek(12 + (i * 8), SeekOrigin.Begin)
                        ' No names are read from the archive, so rows are labelled by index.
                        lvitems(i) = mainList.Items.Add("unnamed_" & i)
                        lvitems(i).SubItems.Add(Tools.DESFile.formatSize(reader.ReadInt32))
                    Next
                End Using
                Return True
            Catch ex As Exception
                ' Any failure, including the count check, is reported here and returns False, so
                ' _opened stays false.
                MsgBox("ERROR : " & ex.Message, vbCritical)
                Return False
            End Try
        End Function


    End Class


    ''' <summary>
    ''' Form load
    ''' </summary>
    Private Sub afsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The page view stays disabled until an archive loads successfully.
        RadPageView1.Enabled = False
    End Sub
    ''' <summary>
    ''' AFS.mainList is shared, so the most recently constructed form owns it.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AFS.mainList = MainList
    End Sub

    ''' <summary>
    ''' Create a new AFS
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim newAFs As New afsGenWizard()
        newAFs.ShowDialog()

    End Sub

    Private Sub btnOpen_Click(sender As System.Object, e As System.EventArgs) Handles btnOpen.Click
        If Not CBool(App.Filemanager.Open("OPEN FILE",
                                    "PES Files (*.bin,*.img,*.afs)|*.img;*.bin;*.afs" _
                                    & "|Binary Archive (*.bin)|*.bin|IMG Archive (*.img)|*.img|AFS Archive (*.afs)|*.afs", False)) Then Return
        afsForm.AFS.Runfile(App.Filemanager._openpath)
        If afsForm.AFS._opened = False Then Return
        lblAFScount.Text = MainList.Items.Count & " item(s) loaded"
        lblFilename.Text = App.Filemanager._openpath
        ' This cap keeps entries + count within Int32, so the loop bounds in expandSlots cannot
        ' overflow.
        slotCounter.Maximum = System.Int32.MaxValue - MainList.Items.Count
        RadPageView1.Enabled = True
    End Sub

    Private Sub btnOpenFileSlot_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenFileSlot.Click
        txtOpenFileSlot.Text = App.Filemanager.Open("SELECT FILE", "Pes Binary Archive (*.bin)|*.bin", True)
    End Sub
    Private Sub chkSelectfile_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkSelectfile.ToggleStateChanged
        RadGroupBox1.Enabled = chkSelectfile.IsChecked
    End Sub

    Private Sub chkDefault_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkDefault.ToggleStateChanged
        ' Unchecking chkDefault does not re-enable the group; only chkSelectfile does that.
        If chkDefault.IsChecked Then RadGroupBox1.Enabled = False
    End Sub

    Private Sub btnApplyString_Click(sender As System.Object, e As System.EventArgs) Handles btnApplyString.Click
        ' The built-in resource is the slot content unless a file is chosen.
        Dim slot As Byte() = My.Resources._default
        If chkSelectfile.IsChecked Then
            If txtOpenFileSlot.Text.Length <= 0 Then
                MsgBox("ERROR : Sub File path can't be null", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            slot = File.ReadAllBytes(txtOpenFileSlot.Text)
        End If
        ' expandSlots reads the source archive from lblFilename.Text, so it depends on an archive
        ' already being open.
        If Not expandSlots(slot, slotCounter.Value) Then Exit Sub
        If App.Filemanager.Save("SAVE AFS", "PES IMG Archive (*.img)|*.img|PES AFS Archive (*.afs)|*.afs",
                                App.config.readvalue("TemporaryFolder", "Path") & "\_afs.tmp", "", True, "Slots Successfully Added") Then
            ' Reloading from the saved path refreshes the list and the count label to the new
            ' archive.
            AFS.Runfile(App.Filemanager._savepath)
            lblAFScount.Text = MainList.Items.Count & " item(s) loaded"
            lblFilename.Text = App.Filemanager._savepath
        End If
    End Sub

    ''' <summary>
    ''' Builds _afs.tmp in the temporary folder: the open archive's entries, unchanged, then count
    ''' new slots holding slot. The entries pass through a folder that Tools.afs.merge reads in
    ''' natural order.
    ''' </summary>
    Public Function expandSlots(ByVal slot As Byte(), ByVal count As Integer) As Boolean
        Dim folder As String = App.config.readvalue("TemporaryFolder", "Path") & "\slots"
        Directory.CreateDirectory(folder)
        ' Emptying the folder removes leftovers from earlier runs, so merge sees only this run's
        ' numbered files.
        App.emptyDirectory(folder)
        Dim entries As Integer = MainList.Items.Count
        For i As Integer = 0 To entries - 1
            Tools.afs.exportbin(lblFilename.Text, i, folder & "\" & i & ".bin")
        Next
        ' New slots continue the numbering; 5 entries and count 3 write 5.bin through 7.bin.
        For i As Integer = entries To entries + count - 1
            File.WriteAllBytes(folder & "\" & i & ".bin", slot)
        Next
        expandSlots = Tools.afs.merge(entries + count, folder)
        ' The folder is removed only after merge returns; an exception earlier leaves it behind.
        Directory.Delete(folder, True)
    End Function
End Class
