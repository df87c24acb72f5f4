''' <summary>
''' Edits string tables held inside a WESYS binary. OpenTable resets the program, opens a binary
''' whose third block is a table, and builds a binaryForm for block 2. Edit hands that form and a
''' row index to strForm through shared fields, types text in a chosen input language and applies
''' it, returning the messages shown. Tests then apply the table back into _subfiles and compare
''' bytes, or save, reopen and read the strings again.
''' </summary>
Public Class StringTests
    ''' <summary>
    ''' Right-to-left text whose visual order differs from its logical order, as the second test
    ''' asserts.
    ''' </summary>
    Private Shared ReadOnly persian As String = ChrW(&H633) & ChrW(&H644) & ChrW(&H627) & ChrW(&H645)

    ''' <summary>Opens a binary whose third block is a named string table, and its string window.</summary>
    Private Shared Function OpenTable(ByVal table As Byte()) As binaryForm
        Reset()
        Main.openFile(Save(Wesys({New Byte() {1, 2}, New Byte() {3}, table}, {"a", "b", "strings"}), "strings.bin"))
        Assert.Equal("STR", Tools.binary._subtypes(2))
        Return New binaryForm(2)
    End Function

    Private Shared Function Edit(ByVal table As binaryForm, ByVal index As Integer, ByVal text As String, ByVal language As Integer) As List(Of String)
        ' referer and index are shared fields, so they must be set before the editor is created.
        strForm.referer = table
        strForm.index = index
        Dim editor As New strForm()
        editor.Show()
        ' Language 0 stores the text as typed and language 1 in visual order.
        editor.lstInputLanguage.SelectedIndex = language
        editor.txtnewString.Text = text
        Return Answer(Sub() editor.btnApply.PerformClick())
    End Function

    <Fact>
    Public Sub ATableReadAndWrittenBackUnchangedKeepsItsBytes()
        ' Non-ASCII text and an empty last string test the sizes and terminators in the round
        ' trip.
        Dim data As Byte() = StringTable(77, "first", "ünïcode", "")
        Dim table As binaryForm = OpenTable(data)
        Assert.Equal({"1", "2", "3"}, table.Stringlist.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.Equal("ünïcode", table.Stringlist.Items(1).SubItems(1).Text)
        ' Applying with no edits must rebuild identical bytes, id 77 included.
        table.btnApply_Click(Nothing, EventArgs.Empty)
        Assert.Equal(data, Tools.binary._subfiles(2).ToArray())
    End Sub

    <Fact>
    Public Sub EnglishIsStoredAsTypedAndPersianInVisualOrder()
        Dim table As binaryForm = OpenTable(StringTable(77, "first", "second"))
        Assert.Empty(Edit(table, 0, "Hello ü", 0))
        Assert.Empty(Edit(table, 1, persian, 1))
        table.btnApply_Click(Nothing, EventArgs.Empty)
        Dim target As String = Path.Combine(NewFolder(), "saved.bin")
        Main.saveFile(target)
        Main.openFile(target)
        Dim reread As New binaryForm(2)
        Assert.Equal("Hello ü", reread.Stringlist.Items(0).SubItems(1).Text)
        Dim visual As String = reread.Stringlist.Items(1).SubItems(1).Text
        ' The stored text equals NBidi's visual order of the input, unlike the input itself, and
        ' the id in bytes 4 to 7 survives.
        Assert.Equal(NBidi.NBidi.LogicalToVisual(persian), visual)
        Assert.NotEqual(persian, visual)
        Assert.Equal(77, BitConverter.ToInt32(Tools.binary._subfiles(2).ToArray(), 4))
    End Sub

    <Fact>
    Public Sub AnEmptyStringIsRefusedWithAMessage()
        Dim table As binaryForm = OpenTable(StringTable(1, "keep"))
        Assert.Equal({"ERROR : Invalid data entery"}, Edit(table, 0, "", 0))
        ' The refused edit leaves the row's text as it was.
        Assert.Equal("keep", table.Stringlist.Items(0).SubItems(1).Text)
    End Sub
End Class
