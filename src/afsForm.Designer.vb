<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class afsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(afsForm))
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.lblFilename = New Telerik.WinControls.UI.RadLabelElement()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSaveas = New System.Windows.Forms.ToolStripMenuItem()
        Me.waiting = New Telerik.WinControls.UI.RadWaitingBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.MainList = New System.Windows.Forms.ListView()
        Me.mName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblAFScount = New Telerik.WinControls.UI.RadLabel()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.tabExpandslots = New Telerik.WinControls.UI.RadPageViewPage()
        Me.btnApplyString = New Telerik.WinControls.UI.RadButton()
        Me.chkDefault = New Telerik.WinControls.UI.RadRadioButton()
        Me.chkSelectfile = New Telerik.WinControls.UI.RadRadioButton()
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.btnOpenFileSlot = New Telerik.WinControls.UI.RadButton()
        Me.txtOpenFileSlot = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.slotCounter = New Telerik.WinControls.UI.RadSpinEditor()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.TelerikMetroBlueTheme1 = New Telerik.WinControls.Themes.TelerikMetroBlueTheme()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.waiting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.lblAFScount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView1.SuspendLayout()
        Me.tabExpandslots.SuspendLayout()
        CType(Me.btnApplyString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSelectfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox1.SuspendLayout()
        CType(Me.btnOpenFileSlot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOpenFileSlot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.slotCounter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.lblFilename})
        Me.RadStatusStrip1.Location = New System.Drawing.Point(0, 586)
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Size = New System.Drawing.Size(784, 25)
        Me.RadStatusStrip1.TabIndex = 7
        Me.RadStatusStrip1.Text = "RadStatusStrip1"
        Me.RadStatusStrip1.ThemeName = "TelerikMetroBlue"
        '
        'lblFilename
        '
        Me.lblFilename.AccessibleDescription = "-"
        Me.lblFilename.AccessibleName = "-"
        Me.lblFilename.Name = "lblFilename"
        Me.RadStatusStrip1.SetSpring(Me.lblFilename, False)
        Me.lblFilename.Text = "-"
        Me.lblFilename.TextWrap = True
        Me.lblFilename.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 5)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 23)
        Me.MenuStrip1.TabIndex = 5
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.ToolStripSeparator2, Me.btnOpen, Me.ToolStripSeparator1, Me.btnSave, Me.btnSaveas})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 19)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'btnNew
        '
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNew.Name = "btnNew"
        Me.btnNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.btnNew.Size = New System.Drawing.Size(186, 22)
        Me.btnNew.Text = "New"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(183, 6)
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.btnOpen.Size = New System.Drawing.Size(186, 22)
        Me.btnOpen.Text = "Open"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(183, 6)
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.btnSave.Size = New System.Drawing.Size(186, 22)
        Me.btnSave.Text = "Save"
        '
        'btnSaveas
        '
        Me.btnSaveas.Enabled = False
        Me.btnSaveas.Image = CType(resources.GetObject("btnSaveas.Image"), System.Drawing.Image)
        Me.btnSaveas.Name = "btnSaveas"
        Me.btnSaveas.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.btnSaveas.Size = New System.Drawing.Size(186, 22)
        Me.btnSaveas.Text = "Save As"
        '
        'waiting
        '
        Me.waiting.BackColor = System.Drawing.SystemColors.Control
        Me.waiting.Dock = System.Windows.Forms.DockStyle.Top
        Me.waiting.Location = New System.Drawing.Point(0, 0)
        Me.waiting.Name = "waiting"
        Me.waiting.Size = New System.Drawing.Size(784, 5)
        Me.waiting.TabIndex = 6
        Me.waiting.ThemeName = "TelerikMetroBlue"
        Me.waiting.WaitingIndicatorSize = New System.Drawing.Size(70, 14)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RadPageView1)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 558)
        Me.SplitContainer1.SplitterDistance = 261
        Me.SplitContainer1.TabIndex = 8
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.MainList)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblAFScount)
        Me.SplitContainer4.Size = New System.Drawing.Size(261, 558)
        Me.SplitContainer4.SplitterDistance = 522
        Me.SplitContainer4.TabIndex = 2
        '
        'MainList
        '
        Me.MainList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.mName, Me.mSize})
        Me.MainList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainList.FullRowSelect = True
        Me.MainList.GridLines = True
        Me.MainList.Location = New System.Drawing.Point(0, 0)
        Me.MainList.MultiSelect = False
        Me.MainList.Name = "MainList"
        Me.MainList.Size = New System.Drawing.Size(261, 522)
        Me.MainList.TabIndex = 13
        Me.MainList.UseCompatibleStateImageBehavior = False
        Me.MainList.View = System.Windows.Forms.View.Details
        '
        'mName
        '
        Me.mName.Text = "Name"
        Me.mName.Width = 165
        '
        'mSize
        '
        Me.mSize.Text = "Size"
        Me.mSize.Width = 74
        '
        'lblAFScount
        '
        Me.lblAFScount.Location = New System.Drawing.Point(0, 3)
        Me.lblAFScount.Name = "lblAFScount"
        Me.lblAFScount.Size = New System.Drawing.Size(85, 18)
        Me.lblAFScount.TabIndex = 6
        Me.lblAFScount.Text = "- item(s) loaded"
        '
        'RadPageView1
        '
        Me.RadPageView1.Controls.Add(Me.tabExpandslots)
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView1.Location = New System.Drawing.Point(0, 0)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.SelectedPage = Me.tabExpandslots
        Me.RadPageView1.Size = New System.Drawing.Size(519, 558)
        Me.RadPageView1.TabIndex = 0
        Me.RadPageView1.Text = "RadPageView1"
        Me.RadPageView1.ThemeName = "TelerikMetroBlue"
        Me.RadPageView1.ViewMode = Telerik.WinControls.UI.PageViewMode.Stack
        '
        'tabExpandslots
        '
        Me.tabExpandslots.Controls.Add(Me.btnApplyString)
        Me.tabExpandslots.Controls.Add(Me.chkDefault)
        Me.tabExpandslots.Controls.Add(Me.chkSelectfile)
        Me.tabExpandslots.Controls.Add(Me.RadGroupBox1)
        Me.tabExpandslots.Controls.Add(Me.slotCounter)
        Me.tabExpandslots.Controls.Add(Me.RadLabel3)
        Me.tabExpandslots.Location = New System.Drawing.Point(5, 37)
        Me.tabExpandslots.Name = "tabExpandslots"
        Me.tabExpandslots.Size = New System.Drawing.Size(509, 485)
        Me.tabExpandslots.Text = "Expand Slots"
        '
        'btnApplyString
        '
        Me.btnApplyString.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyString.Location = New System.Drawing.Point(396, 154)
        Me.btnApplyString.Name = "btnApplyString"
        Me.btnApplyString.Size = New System.Drawing.Size(110, 24)
        Me.btnApplyString.TabIndex = 21
        Me.btnApplyString.Text = "Apply"
        Me.btnApplyString.ThemeName = "TelerikMetroBlue"
        '
        'chkDefault
        '
        Me.chkDefault.Location = New System.Drawing.Point(106, 42)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(153, 19)
        Me.chkDefault.TabIndex = 20
        Me.chkDefault.TabStop = True
        Me.chkDefault.Text = "Generate By Default File"
        Me.chkDefault.ThemeName = "TelerikMetroBlue"
        Me.chkDefault.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
        '
        'chkSelectfile
        '
        Me.chkSelectfile.Location = New System.Drawing.Point(3, 42)
        Me.chkSelectfile.Name = "chkSelectfile"
        Me.chkSelectfile.Size = New System.Drawing.Size(77, 19)
        Me.chkSelectfile.TabIndex = 19
        Me.chkSelectfile.Text = "Select File"
        Me.chkSelectfile.ThemeName = "TelerikMetroBlue"
        '
        'RadGroupBox1
        '
        Me.RadGroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadGroupBox1.Controls.Add(Me.btnOpenFileSlot)
        Me.RadGroupBox1.Controls.Add(Me.txtOpenFileSlot)
        Me.RadGroupBox1.Controls.Add(Me.RadLabel5)
        Me.RadGroupBox1.Enabled = False
        Me.RadGroupBox1.HeaderText = "Sub File For New Slots"
        Me.RadGroupBox1.Location = New System.Drawing.Point(3, 75)
        Me.RadGroupBox1.Name = "RadGroupBox1"
        Me.RadGroupBox1.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox1.Size = New System.Drawing.Size(503, 67)
        Me.RadGroupBox1.TabIndex = 18
        Me.RadGroupBox1.Text = "Sub File For New Slots"
        Me.RadGroupBox1.ThemeName = "TelerikMetroBlue"
        '
        'btnOpenFileSlot
        '
        Me.btnOpenFileSlot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFileSlot.Location = New System.Drawing.Point(463, 30)
        Me.btnOpenFileSlot.Name = "btnOpenFileSlot"
        Me.btnOpenFileSlot.Size = New System.Drawing.Size(29, 23)
        Me.btnOpenFileSlot.TabIndex = 7
        Me.btnOpenFileSlot.Text = "..."
        Me.btnOpenFileSlot.ThemeName = "TelerikMetroBlue"
        '
        'txtOpenFileSlot
        '
        Me.txtOpenFileSlot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOpenFileSlot.Location = New System.Drawing.Point(90, 30)
        Me.txtOpenFileSlot.Name = "txtOpenFileSlot"
        Me.txtOpenFileSlot.ReadOnly = True
        Me.txtOpenFileSlot.Size = New System.Drawing.Size(373, 23)
        Me.txtOpenFileSlot.TabIndex = 8
        Me.txtOpenFileSlot.TabStop = False
        Me.txtOpenFileSlot.ThemeName = "TelerikMetroBlue"
        '
        'RadLabel5
        '
        Me.RadLabel5.Location = New System.Drawing.Point(8, 30)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(76, 18)
        Me.RadLabel5.TabIndex = 6
        Me.RadLabel5.Text = "Sub File Path :"
        '
        'slotCounter
        '
        Me.slotCounter.Location = New System.Drawing.Point(106, 0)
        Me.slotCounter.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.slotCounter.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.slotCounter.Name = "slotCounter"
        Me.slotCounter.Size = New System.Drawing.Size(92, 24)
        Me.slotCounter.TabIndex = 17
        Me.slotCounter.TabStop = False
        Me.slotCounter.TextAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.slotCounter.ThemeName = "TelerikMetroBlue"
        Me.slotCounter.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(3, 3)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(69, 18)
        Me.RadLabel3.TabIndex = 16
        Me.RadLabel3.Text = "Slots Count :"
        '
        'afsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 611)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.waiting)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 650)
        Me.Name = "afsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PES AFS Archive :: Editor"
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.waiting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.lblAFScount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView1.ResumeLayout(False)
        Me.tabExpandslots.ResumeLayout(False)
        Me.tabExpandslots.PerformLayout()
        CType(Me.btnApplyString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDefault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSelectfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox1.ResumeLayout(False)
        Me.RadGroupBox1.PerformLayout()
        CType(Me.btnOpenFileSlot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOpenFileSlot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.slotCounter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents lblFilename As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents waiting As Telerik.WinControls.UI.RadWaitingBar
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents tabExpandslots As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TelerikMetroBlueTheme1 As Telerik.WinControls.Themes.TelerikMetroBlueTheme
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents MainList As System.Windows.Forms.ListView
    Friend WithEvents mName As System.Windows.Forms.ColumnHeader
    Friend WithEvents mSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblAFScount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkDefault As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents chkSelectfile As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtOpenFileSlot As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnOpenFileSlot As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents slotCounter As Telerik.WinControls.UI.RadSpinEditor
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnApplyString As Telerik.WinControls.UI.RadButton

End Class
