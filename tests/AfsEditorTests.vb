''' <summary>
''' Exercises the AFS editor window and the archive wizard through shared program state. OpenEditor
''' resets the program, saves a three-entry archive and loads it with afsForm.AFS.Runfile, after
''' which the editor's list and expandSlots results are checked. EntriesOf turns any archive into
''' its entries by reading the count and exporting each entry in turn, so whole archives can be
''' compared entry by entry. Wizard resets, fills and advances afsGenWizard to its first page. Each
''' wizard test then moves it on and checks the page it lands on, the archive written and any
''' message boxes collected by Answer.
''' </summary>
Public Class AfsEditorTests
    ''' <summary>
    ''' Entries of 3, 200 and 1 bytes, the middle one all zeros; listings and rebuilt archives are
    ''' compared against these.
    ''' </summary>
    Private ReadOnly entries As Byte()() = {New Byte() {1, 2, 3}, New Byte(199) {}, New Byte() {9}}

    Private Function OpenEditor() As afsForm
        Reset()
        Dim editor As New afsForm()
        Dim file As String = Save(Afs(entries), "three.afs")
        afsForm.AFS.Runfile(file)
        editor.lblFilename.Text = file
        Return editor
    End Function

    Private Shared Function EntriesOf(ByVal archive As String) As Byte()()
        ' Afs writes "AFS\0" and then the count, so the count is the little-endian 32-bit word at
        ' offset 4.
        Dim count As Integer = BitConverter.ToInt32(File.ReadAllBytes(archive), 4)
        Dim target As String = Path.Combine(NewFolder(), "entry.bin")
        ' Every entry is exported to the same file, so each must be read back before the next
        ' export overwrites it; ToArray runs the lambda once per index, in order.
        Return Enumerable.Range(0, count).Select(Function(i)
                                                     Tools.afs.exportbin(archive, i, target)
                                                     Return File.ReadAllBytes(target)
                                                 End Function).ToArray()
    End Function

    <Fact>
    Public Sub RunfileListsAnAfsAndLeavesOtherFilesClosed()
        Dim editor As afsForm = OpenEditor()
        Assert.True(afsForm.AFS._opened)
        ' Sizes appear in the second column as "<n> b", in entry order.
        Assert.Equal({"3 b", "200 b", "1 b"}, editor.MainList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
        ' A WESYS binary is not an AFS: Runfile clears the opened flag, but the list keeps the
        ' three items it already showed.
        afsForm.AFS.Runfile(Save(Wesys({New Byte() {1}}), "not.afs"))
        Assert.False(afsForm.AFS._opened)
        Assert.Equal(3, editor.MainList.Items.Count)
    End Sub

    <Fact>
    Public Sub ExpandingAddsSlotsAfterTheUnchangedEntries()
        Dim defaultFile As Byte() = Global.Data_Explore_Studio.My.Resources._default
        ' Both the resource default file and a small WESYS binary are used as slot content, each
        ' on a freshly opened editor.
        For Each slot As Byte() In {defaultFile, Wesys({New Byte() {5, 5}})}
            Dim editor As afsForm = OpenEditor()
            Assert.True(editor.expandSlots(slot, 2))
            ' The expanded archive is read from _afs.tmp in the temporary folder, not from the
            ' opened file; the three original entries must come first and unchanged, then two
            ' copies of the slot.
            Dim result As Byte()() = EntriesOf(Path.Combine(Temp, "_afs.tmp"))
            Assert.Equal(entries.Concat({slot, slot}).ToArray(), result)
        Next
        ' Opened on its own, the default resource is a WESYS binary with no subfiles.
        Main.openFile(Save(defaultFile, "default.bin"))
        Assert.True(Tools.binary._wesys)
        Assert.Empty(Tools.binary._subfiles)
    End Sub

    Private Shared Function Wizard(ByVal slots As Integer, ByVal folder As String, ByVal target As String) As afsGenWizard
        Reset()
        Dim w As New afsGenWizard()
        w.Show()
        w.slotCounter.Value = slots
        If folder IsNot Nothing Then
            ' Folder import is switched on only when a folder is given; otherwise slots come from
            ' the default resource, as the first wizard test shows.
            w.chkImportfolder.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
            w.txtOpenFolder.Text = folder
        End If
        w.txtSaveAfs.Text = target
        w.RadWizard1.PerformNext()
        ' Every caller relies on being on WizardPage1 before its own next step.
        Assert.Same(w.WizardPage1, w.RadWizard1.SelectedPage)
        Return w
    End Function

    <Fact>
    Public Sub TheWizardBuildsAnArchiveFromTheDefaultFileOrAFolderInNaturalOrder()
        Dim target As String = Path.Combine(NewFolder(), "new.afs")
        Dim w As afsGenWizard = Wizard(2, Nothing, target)
        ' The second step builds the archive and, on success, moves to the completion page.
        w.RadWizard1.PerformNext()
        Assert.Same(w.WizardCompletionPage1, w.RadWizard1.SelectedPage)
        Dim defaultFile As Byte() = Global.Data_Explore_Studio.My.Resources._default
        Assert.Equal({defaultFile, defaultFile}, EntriesOf(target))
        w.RadWizard1.PerformFinish()
        Assert.False(w.Visible)

        Dim folder As String = NewFolder()
        ' Written as 10, 2, 1; the archive must hold 1, 2, 10, a numeric order that text sorting
        ' would not give, since "10" sorts before "2".
        For Each n As Integer In {10, 2, 1}
            File.WriteAllBytes(Path.Combine(folder, n & ".bin"), {CByte(n)})
        Next
        w = Wizard(3, folder, target)
        w.RadWizard1.PerformNext()
        Assert.Equal({New Byte() {1}, New Byte() {2}, New Byte() {10}}, EntriesOf(target))
    End Sub

    <Fact>
    Public Sub AFailedMergeLeavesTheWizardOnItsPageToBeLeftOrRetried()
        Dim folder As String = NewFolder()
        File.WriteAllBytes(Path.Combine(folder, "1.bin"), {1})
        Dim w As afsGenWizard = Wizard(2, folder, Path.Combine(NewFolder(), "new.afs"))
        ' Two slots but one file in the folder: the build shows exactly one message and the wizard
        ' stays on its page with Cancel and Back usable and the waiting bar hidden.
        Assert.Single(Answer(Sub() w.RadWizard1.PerformNext()))
        Assert.Same(w.WizardPage1, w.RadWizard1.SelectedPage)
        Assert.True(w.RadWizard1.CancelButton.Enabled AndAlso w.RadWizard1.BackButton.Enabled)
        Assert.False(w.RadWaitingBar1.Visible)
        ' With a second file in place, retrying from the same page succeeds.
        File.WriteAllBytes(Path.Combine(folder, "2.bin"), {2})
        w.RadWizard1.PerformNext()
        Assert.Same(w.WizardCompletionPage1, w.RadWizard1.SelectedPage)
    End Sub

    <Fact>
    Public Sub TheWizardRefusesAnEmptySavePath()
        Dim w As afsGenWizard = Wizard(2, Nothing, "")
        Assert.Equal({"ERROR : Save Path can't be null"}, Answer(Sub() w.RadWizard1.PerformNext()))
        Assert.Same(w.WizardPage1, w.RadWizard1.SelectedPage)
        ' The empty path is refused before any temporary archive is written.
        Assert.False(File.Exists(Path.Combine(Temp, "_afs.tmp")))
    End Sub
End Class
