<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class configForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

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

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TelerikMetroBlueTheme1 = New Telerik.WinControls.Themes.TelerikMetroBlueTheme()
        Me.RadPanorama1 = New Telerik.WinControls.UI.RadPanorama()
        Me.TileGroupElement1 = New Telerik.WinControls.UI.TileGroupElement()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.tabGeneral = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.tempFolder = New Telerik.WinControls.UI.RadBrowseEditor()
        Me.RadGroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.hexeditor = New Telerik.WinControls.UI.RadBrowseEditor()
        Me.RadGroupBox3 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.recentCounter = New Telerik.WinControls.UI.RadSpinEditor()
        Me.RadGroupBox4 = New Telerik.WinControls.UI.RadGroupBox()
        Me.singleopenfile = New Telerik.WinControls.UI.RadCheckBox()
        Me.singleopenblock = New Telerik.WinControls.UI.RadCheckBox()
        Me.btnChkupdates = New Telerik.WinControls.UI.RadToggleButton()
        Me.tabLanguage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadListView1 = New Telerik.WinControls.UI.RadListView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.btnCancel = New Telerik.WinControls.UI.RadButton()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox1.SuspendLayout()
        CType(Me.tempFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox2.SuspendLayout()
        CType(Me.hexeditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox3.SuspendLayout()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.recentCounter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox4.SuspendLayout()
        CType(Me.singleopenfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.singleopenblock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnChkupdates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLanguage.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadPanorama1
        '
        Me.RadPanorama1.Name = "RadPanorama1"
        '
        'RadPageView1
        '
        Me.RadPageView1.Controls.Add(Me.tabGeneral)
        Me.RadPageView1.Controls.Add(Me.tabLanguage)
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView1.Location = New System.Drawing.Point(0, 0)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.SelectedPage = Me.tabGeneral
        Me.RadPageView1.Size = New System.Drawing.Size(480, 336)
        Me.RadPageView1.TabIndex = 0
        Me.RadPageView1.Text = "RadPageView1"
        Me.RadPageView1.ThemeName = "TelerikMetroBlue"
        Me.RadPageView1.ViewMode = Telerik.WinControls.UI.PageViewMode.Strip
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.RadGroupBox1)
        Me.tabGeneral.Controls.Add(Me.RadGroupBox2)
        Me.tabGeneral.Controls.Add(Me.RadGroupBox3)
        Me.tabGeneral.Controls.Add(Me.RadGroupBox4)
        Me.tabGeneral.Controls.Add(Me.btnChkupdates)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(472, 310)
        Me.tabGeneral.Text = "General"
        '
        'RadGroupBox1
        '
        Me.RadGroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadGroupBox1.Controls.Add(Me.tempFolder)
        Me.RadGroupBox1.HeaderText = "Temporary Folder"
        Me.RadGroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.RadGroupBox1.Name = "RadGroupBox1"
        Me.RadGroupBox1.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox1.Size = New System.Drawing.Size(460, 54)
        Me.RadGroupBox1.TabIndex = 0
        Me.RadGroupBox1.Text = "Temporary Folder"
        Me.RadGroupBox1.ThemeName = "TelerikMetroBlue"
        '
        'tempFolder
        '
        Me.tempFolder.DialogType = Telerik.WinControls.UI.BrowseEditorDialogType.FolderBrowseDialog
        Me.tempFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tempFolder.Location = New System.Drawing.Point(10, 20)
        Me.tempFolder.Name = "tempFolder"
        Me.tempFolder.Size = New System.Drawing.Size(440, 24)
        Me.tempFolder.TabIndex = 0
        Me.tempFolder.ThemeName = "TelerikMetroBlue"
        '
        'RadGroupBox2
        '
        Me.RadGroupBox2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadGroupBox2.Controls.Add(Me.hexeditor)
        Me.RadGroupBox2.HeaderText = "Hex Editor"
        Me.RadGroupBox2.Location = New System.Drawing.Point(6, 66)
        Me.RadGroupBox2.Name = "RadGroupBox2"
        Me.RadGroupBox2.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox2.Size = New System.Drawing.Size(460, 54)
        Me.RadGroupBox2.TabIndex = 1
        Me.RadGroupBox2.Text = "Hex Editor"
        Me.RadGroupBox2.ThemeName = "TelerikMetroBlue"
        '
        'hexeditor
        '
        Me.hexeditor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hexeditor.Location = New System.Drawing.Point(10, 20)
        Me.hexeditor.Name = "hexeditor"
        Me.hexeditor.Size = New System.Drawing.Size(440, 24)
        Me.hexeditor.TabIndex = 0
        Me.hexeditor.ThemeName = "TelerikMetroBlue"
        '
        'RadGroupBox3
        '
        Me.RadGroupBox3.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox3.Controls.Add(Me.RadLabel1)
        Me.RadGroupBox3.Controls.Add(Me.recentCounter)
        Me.RadGroupBox3.HeaderText = "Recent Files"
        Me.RadGroupBox3.Location = New System.Drawing.Point(6, 126)
        Me.RadGroupBox3.Name = "RadGroupBox3"
        Me.RadGroupBox3.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox3.Size = New System.Drawing.Size(180, 76)
        Me.RadGroupBox3.TabIndex = 2
        Me.RadGroupBox3.Text = "Recent Files"
        Me.RadGroupBox3.ThemeName = "TelerikMetroBlue"
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(10, 24)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(42, 18)
        Me.RadLabel1.TabIndex = 0
        Me.RadLabel1.Text = "Count :"
        '
        'recentCounter
        '
        Me.recentCounter.Location = New System.Drawing.Point(60, 22)
        Me.recentCounter.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.recentCounter.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.recentCounter.Name = "recentCounter"
        Me.recentCounter.Size = New System.Drawing.Size(80, 21)
        Me.recentCounter.TabIndex = 1
        Me.recentCounter.TextAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.recentCounter.ThemeName = "TelerikMetroBlue"
        Me.recentCounter.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadGroupBox4
        '
        Me.RadGroupBox4.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadGroupBox4.Controls.Add(Me.singleopenfile)
        Me.RadGroupBox4.Controls.Add(Me.singleopenblock)
        Me.RadGroupBox4.HeaderText = "Click Modes"
        Me.RadGroupBox4.Location = New System.Drawing.Point(192, 126)
        Me.RadGroupBox4.Name = "RadGroupBox4"
        Me.RadGroupBox4.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox4.Size = New System.Drawing.Size(274, 76)
        Me.RadGroupBox4.TabIndex = 3
        Me.RadGroupBox4.Text = "Click Modes"
        Me.RadGroupBox4.ThemeName = "TelerikMetroBlue"
        '
        'singleopenfile
        '
        Me.singleopenfile.Location = New System.Drawing.Point(10, 22)
        Me.singleopenfile.Name = "singleopenfile"
        Me.singleopenfile.Size = New System.Drawing.Size(220, 18)
        Me.singleopenfile.TabIndex = 0
        Me.singleopenfile.Text = "Open file with single click"
        Me.singleopenfile.ThemeName = "TelerikMetroBlue"
        '
        'singleopenblock
        '
        Me.singleopenblock.Location = New System.Drawing.Point(10, 46)
        Me.singleopenblock.Name = "singleopenblock"
        Me.singleopenblock.Size = New System.Drawing.Size(220, 18)
        Me.singleopenblock.TabIndex = 1
        Me.singleopenblock.Text = "Open block with single click"
        Me.singleopenblock.ThemeName = "TelerikMetroBlue"
        '
        'btnChkupdates
        '
        Me.btnChkupdates.Location = New System.Drawing.Point(6, 212)
        Me.btnChkupdates.Name = "btnChkupdates"
        Me.btnChkupdates.Size = New System.Drawing.Size(180, 24)
        Me.btnChkupdates.TabIndex = 4
        Me.btnChkupdates.Text = "Check for updates at start"
        Me.btnChkupdates.ThemeName = "TelerikMetroBlue"
        '
        'tabLanguage
        '
        Me.tabLanguage.Controls.Add(Me.RadListView1)
        Me.tabLanguage.Controls.Add(Me.Panel2)
        Me.tabLanguage.Location = New System.Drawing.Point(4, 22)
        Me.tabLanguage.Name = "tabLanguage"
        Me.tabLanguage.Size = New System.Drawing.Size(472, 310)
        Me.tabLanguage.Text = "Language"
        '
        'RadListView1
        '
        Me.RadListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadListView1.Location = New System.Drawing.Point(0, 0)
        Me.RadListView1.Name = "RadListView1"
        Me.RadListView1.Size = New System.Drawing.Size(472, 274)
        Me.RadListView1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadButton1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 274)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(472, 36)
        Me.Panel2.TabIndex = 1
        '
        'RadButton1
        '
        Me.RadButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadButton1.Location = New System.Drawing.Point(382, 6)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(84, 24)
        Me.RadButton1.TabIndex = 0
        Me.RadButton1.Text = "Apply"
        Me.RadButton1.ThemeName = "TelerikMetroBlue"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 336)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 44)
        Me.Panel1.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(296, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(84, 24)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.ThemeName = "TelerikMetroBlue"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(386, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.ThemeName = "TelerikMetroBlue"
        '
        'configForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(480, 380)
        Me.Controls.Add(Me.RadPageView1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "configForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox1.ResumeLayout(False)
        CType(Me.tempFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox2.ResumeLayout(False)
        CType(Me.hexeditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox3.ResumeLayout(False)
        Me.RadGroupBox3.PerformLayout()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.recentCounter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox4.ResumeLayout(False)
        CType(Me.singleopenfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.singleopenblock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnChkupdates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLanguage.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents TelerikMetroBlueTheme1 As Telerik.WinControls.Themes.TelerikMetroBlueTheme
    Friend WithEvents RadPanorama1 As Telerik.WinControls.UI.RadPanorama
    Friend WithEvents TileGroupElement1 As Telerik.WinControls.UI.TileGroupElement
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents tabGeneral As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents tabLanguage As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnChkupdates As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadGroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents hexeditor As Telerik.WinControls.UI.RadBrowseEditor
    Friend WithEvents tempFolder As Telerik.WinControls.UI.RadBrowseEditor
    Friend WithEvents RadListView1 As Telerik.WinControls.UI.RadListView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadGroupBox3 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents recentCounter As Telerik.WinControls.UI.RadSpinEditor
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGroupBox4 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents singleopenblock As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents singleopenfile As Telerik.WinControls.UI.RadCheckBox
End Class
