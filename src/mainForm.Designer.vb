<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mainForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainForm))
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.lblFilename = New Telerik.WinControls.UI.RadLabelElement()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSaveas = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAfsEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.MainList = New System.Windows.Forms.ListView()
        Me.mName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MainMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnExportEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblAFScount = New Telerik.WinControls.UI.RadLabel()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.Datalist = New System.Windows.Forms.ListView()
        Me.DataMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnExportPng32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExportPng24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExportPng8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExportDds = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHexEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.imageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblDataBlockcount = New Telerik.WinControls.UI.RadLabel()
        Me.previewPanel = New System.Windows.Forms.Panel()
        Me.picture = New System.Windows.Forms.PictureBox()
        Me.blockPanel = New System.Windows.Forms.Panel()
        Me.palettePanel = New System.Windows.Forms.Panel()
        Me.zoom = New Telerik.WinControls.UI.RadSpinEditor()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.lblInfo = New Telerik.WinControls.UI.RadLabel()
        Me.Notify = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TelerikMetroBlueTheme1 = New Telerik.WinControls.Themes.TelerikMetroBlueTheme()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        CType(Me.lblAFScount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.DataMenu.SuspendLayout()
        CType(Me.lblDataBlockcount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.previewPanel.SuspendLayout()
        CType(Me.picture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.blockPanel.SuspendLayout()
        CType(Me.zoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.lblFilename})
        Me.RadStatusStrip1.Location = New System.Drawing.Point(0, 636)
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Size = New System.Drawing.Size(984, 25)
        Me.RadStatusStrip1.TabIndex = 2
        Me.RadStatusStrip1.Text = "RadStatusStrip1"
        Me.RadStatusStrip1.ThemeName = "TelerikMetroBlue"
        '
        'lblFilename
        '
        Me.lblFilename.Name = "lblFilename"
        Me.RadStatusStrip1.SetSpring(Me.lblFilename, False)
        Me.lblFilename.Text = "-"
        Me.lblFilename.TextWrap = True
        Me.lblFilename.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(984, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOpen, Me.RecentFiles, Me.ToolStripSeparator1, Me.btnSave, Me.btnSaveas, Me.ToolStripSeparator2, Me.btnExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'btnOpen
        '
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.btnOpen.Size = New System.Drawing.Size(186, 22)
        Me.btnOpen.Text = "Open"
        '
        'RecentFiles
        '
        Me.RecentFiles.Name = "RecentFiles"
        Me.RecentFiles.Size = New System.Drawing.Size(186, 22)
        Me.RecentFiles.Text = "Recent Files"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(183, 6)
        '
        'btnSave
        '
        Me.btnSave.Name = "btnSave"
        Me.btnSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.btnSave.Size = New System.Drawing.Size(186, 22)
        Me.btnSave.Text = "Save"
        '
        'btnSaveas
        '
        Me.btnSaveas.Name = "btnSaveas"
        Me.btnSaveas.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.btnSaveas.Size = New System.Drawing.Size(186, 22)
        Me.btnSaveas.Text = "Save As"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(183, 6)
        '
        'btnExit
        '
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(186, 22)
        Me.btnExit.Text = "Exit"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAfsEditor, Me.btnSettings})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'btnAfsEditor
        '
        Me.btnAfsEditor.Name = "btnAfsEditor"
        Me.btnAfsEditor.Size = New System.Drawing.Size(152, 22)
        Me.btnAfsEditor.Text = "AFS Editor"
        '
        'btnSettings
        '
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(152, 22)
        Me.btnSettings.Text = "Settings"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 612)
        Me.SplitContainer1.SplitterDistance = 261
        Me.SplitContainer1.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.MainList)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblAFScount)
        Me.SplitContainer2.Size = New System.Drawing.Size(261, 612)
        Me.SplitContainer2.SplitterDistance = 580
        Me.SplitContainer2.TabIndex = 0
        '
        'MainList
        '
        Me.MainList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.mName, Me.mSize})
        Me.MainList.ContextMenuStrip = Me.MainMenu
        Me.MainList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainList.FullRowSelect = True
        Me.MainList.GridLines = True
        Me.MainList.HideSelection = False
        Me.MainList.Location = New System.Drawing.Point(0, 0)
        Me.MainList.MultiSelect = False
        Me.MainList.Name = "MainList"
        Me.MainList.Size = New System.Drawing.Size(261, 580)
        Me.MainList.TabIndex = 0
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
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportEntry})
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(140, 26)
        '
        'btnExportEntry
        '
        Me.btnExportEntry.Name = "btnExportEntry"
        Me.btnExportEntry.Size = New System.Drawing.Size(139, 22)
        Me.btnExportEntry.Text = "Export Entry"
        '
        'lblAFScount
        '
        Me.lblAFScount.Location = New System.Drawing.Point(0, 3)
        Me.lblAFScount.Name = "lblAFScount"
        Me.lblAFScount.Size = New System.Drawing.Size(85, 18)
        Me.lblAFScount.TabIndex = 0
        Me.lblAFScount.Text = "- item(s) loaded"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.previewPanel)
        Me.SplitContainer3.Panel2.Controls.Add(Me.blockPanel)
        Me.SplitContainer3.Size = New System.Drawing.Size(719, 612)
        Me.SplitContainer3.SplitterDistance = 330
        Me.SplitContainer3.TabIndex = 0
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
        Me.SplitContainer4.Panel1.Controls.Add(Me.Datalist)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblDataBlockcount)
        Me.SplitContainer4.Size = New System.Drawing.Size(330, 612)
        Me.SplitContainer4.SplitterDistance = 580
        Me.SplitContainer4.TabIndex = 0
        '
        'Datalist
        '
        Me.Datalist.ContextMenuStrip = Me.DataMenu
        Me.Datalist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Datalist.HideSelection = False
        Me.Datalist.LargeImageList = Me.imageList
        Me.Datalist.Location = New System.Drawing.Point(0, 0)
        Me.Datalist.MultiSelect = False
        Me.Datalist.Name = "Datalist"
        Me.Datalist.Size = New System.Drawing.Size(330, 580)
        Me.Datalist.TabIndex = 0
        Me.Datalist.UseCompatibleStateImageBehavior = False
        '
        'DataMenu
        '
        Me.DataMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportPng32, Me.btnExportPng24, Me.btnExportPng8, Me.btnExportDds, Me.ToolStripSeparator3, Me.btnImport, Me.ToolStripSeparator4, Me.btnHexEditor})
        Me.DataMenu.Name = "DataMenu"
        Me.DataMenu.Size = New System.Drawing.Size(181, 148)
        '
        'btnExportPng32
        '
        Me.btnExportPng32.Name = "btnExportPng32"
        Me.btnExportPng32.Size = New System.Drawing.Size(180, 22)
        Me.btnExportPng32.Text = "Export PNG 32 bit"
        '
        'btnExportPng24
        '
        Me.btnExportPng24.Name = "btnExportPng24"
        Me.btnExportPng24.Size = New System.Drawing.Size(180, 22)
        Me.btnExportPng24.Text = "Export PNG 24 bit"
        '
        'btnExportPng8
        '
        Me.btnExportPng8.Name = "btnExportPng8"
        Me.btnExportPng8.Size = New System.Drawing.Size(180, 22)
        Me.btnExportPng8.Text = "Export PNG 8 bit"
        '
        'btnExportDds
        '
        Me.btnExportDds.Name = "btnExportDds"
        Me.btnExportDds.Size = New System.Drawing.Size(180, 22)
        Me.btnExportDds.Text = "Export DDS"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(177, 6)
        '
        'btnImport
        '
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(180, 22)
        Me.btnImport.Text = "Import Texture"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(177, 6)
        '
        'btnHexEditor
        '
        Me.btnHexEditor.Name = "btnHexEditor"
        Me.btnHexEditor.Size = New System.Drawing.Size(180, 22)
        Me.btnHexEditor.Text = "Open in Hex Editor"
        '
        'imageList
        '
        Me.imageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imageList.ImageSize = New System.Drawing.Size(64, 64)
        Me.imageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblDataBlockcount
        '
        Me.lblDataBlockcount.Location = New System.Drawing.Point(0, 3)
        Me.lblDataBlockcount.Name = "lblDataBlockcount"
        Me.lblDataBlockcount.Size = New System.Drawing.Size(85, 18)
        Me.lblDataBlockcount.TabIndex = 0
        Me.lblDataBlockcount.Text = "- item(s) loaded"
        '
        'previewPanel
        '
        Me.previewPanel.AutoScroll = True
        Me.previewPanel.Controls.Add(Me.picture)
        Me.previewPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.previewPanel.Location = New System.Drawing.Point(0, 130)
        Me.previewPanel.Name = "previewPanel"
        Me.previewPanel.Size = New System.Drawing.Size(385, 482)
        Me.previewPanel.TabIndex = 1
        '
        'picture
        '
        Me.picture.Location = New System.Drawing.Point(3, 3)
        Me.picture.Name = "picture"
        Me.picture.Size = New System.Drawing.Size(16, 16)
        Me.picture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picture.TabIndex = 0
        Me.picture.TabStop = False
        '
        'blockPanel
        '
        Me.blockPanel.Controls.Add(Me.palettePanel)
        Me.blockPanel.Controls.Add(Me.zoom)
        Me.blockPanel.Controls.Add(Me.RadLabel1)
        Me.blockPanel.Controls.Add(Me.lblInfo)
        Me.blockPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.blockPanel.Location = New System.Drawing.Point(0, 0)
        Me.blockPanel.Name = "blockPanel"
        Me.blockPanel.Size = New System.Drawing.Size(385, 130)
        Me.blockPanel.TabIndex = 0
        '
        'palettePanel
        '
        Me.palettePanel.Location = New System.Drawing.Point(260, 6)
        Me.palettePanel.Name = "palettePanel"
        Me.palettePanel.Size = New System.Drawing.Size(112, 112)
        Me.palettePanel.TabIndex = 3
        '
        'zoom
        '
        Me.zoom.Location = New System.Drawing.Point(52, 96)
        Me.zoom.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.zoom.Minimum = New Decimal(New Integer() {9, 0, 0, -2147483648})
        Me.zoom.Name = "zoom"
        Me.zoom.Size = New System.Drawing.Size(60, 24)
        Me.zoom.TabIndex = 2
        Me.zoom.TextAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.zoom.ThemeName = "TelerikMetroBlue"
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(6, 98)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(40, 18)
        Me.RadLabel1.TabIndex = 1
        Me.RadLabel1.Text = "Zoom :"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = False
        Me.lblInfo.Location = New System.Drawing.Point(6, 6)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(240, 84)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "-"
        '
        'Notify
        '
        Me.Notify.Icon = CType(resources.GetObject("Notify.Icon"), System.Drawing.Icon)
        Me.Notify.Text = "Data Explore Studio"
        Me.Notify.Visible = True
        '
        'mainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "mainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Explore Studio"
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.MainMenu.ResumeLayout(False)
        CType(Me.lblAFScount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.DataMenu.ResumeLayout(False)
        CType(Me.lblDataBlockcount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.previewPanel.ResumeLayout(False)
        Me.previewPanel.PerformLayout()
        CType(Me.picture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.blockPanel.ResumeLayout(False)
        Me.blockPanel.PerformLayout()
        CType(Me.zoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents lblFilename As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAfsEditor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents MainList As System.Windows.Forms.ListView
    Friend WithEvents mName As System.Windows.Forms.ColumnHeader
    Friend WithEvents mSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents MainMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnExportEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAFScount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents Datalist As System.Windows.Forms.ListView
    Friend WithEvents DataMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnExportPng32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPng24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPng8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportDds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHexEditor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imageList As System.Windows.Forms.ImageList
    Friend WithEvents lblDataBlockcount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents previewPanel As System.Windows.Forms.Panel
    Friend WithEvents picture As System.Windows.Forms.PictureBox
    Friend WithEvents blockPanel As System.Windows.Forms.Panel
    Friend WithEvents palettePanel As System.Windows.Forms.Panel
    Friend WithEvents zoom As Telerik.WinControls.UI.RadSpinEditor
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblInfo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Notify As System.Windows.Forms.NotifyIcon
    Friend WithEvents TelerikMetroBlueTheme1 As Telerik.WinControls.Themes.TelerikMetroBlueTheme

End Class
