''' <summary>
''' The string table of a STR data block, edited through strForm.
''' </summary>
Public Class binaryForm
    Private blockIndex As Integer
    ''' <summary>
    ''' True when the block was read as a string table.
    ''' </summary>
    Public ReadOnly opened As Boolean

    Sub New(ByVal index As Integer)
        ' This call is required by the designer.
        InitializeComponent()

        blockIndex = index
        Tools.stringlist = Stringlist
        opened = CBool(Tools.binary.str.read(Tools.binary._subfiles(index)))
    End Sub

    Private Sub Stringlist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stringlist.DoubleClick
        If Stringlist.SelectedIndices.Count = 0 Then Exit Sub
        strForm.referer = Me
        strForm.index = Stringlist.SelectedIndices(0)
        Using editor As New strForm()
            editor.txtoldString.Text = Stringlist.SelectedItems(0).SubItems(1).Text
            editor.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Writes the table back into its block, keeping the table's own id.
    ''' </summary>
    Public Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim id As Integer = BitConverter.ToInt32(Tools.binary._subfiles(blockIndex).ToArray(), 4)
        Dim table As IO.MemoryStream = Tools.binary.str.write(New Tools.binary.str._string With {.id = id})
        If IsNothing(table) Then Exit Sub
        Tools.binary._subfiles(blockIndex) = table
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
