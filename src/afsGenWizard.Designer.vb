<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class afsGenWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(afsGenWizard))
        Me.RadWizard1 = New Telerik.WinControls.UI.RadWizard()
        Me.WizardCompletionPage1 = New Telerik.WinControls.UI.WizardCompletionPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtSaveAfs = New Telerik.WinControls.UI.RadTextBox()
        Me.btnSaveAfs = New Telerik.WinControls.UI.RadButton()
        Me.chkDefault = New Telerik.WinControls.UI.RadRadioButton()
        Me.chkImportfolder = New Telerik.WinControls.UI.RadRadioButton()
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtOpenFolder = New Telerik.WinControls.UI.RadTextBox()
        Me.btnOpenFolder = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.slotCounter = New Telerik.WinControls.UI.RadSpinEditor()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadWaitingBar1 = New Telerik.WinControls.UI.RadWaitingBar()
        Me.WizardWelcomePage1 = New Telerik.WinControls.UI.WizardWelcomePage()
        Me.WizardPage1 = New Telerik.WinControls.UI.WizardPage()
        Me.TelerikMetroBlueTheme1 = New Telerik.WinControls.Themes.TelerikMetroBlueTheme()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Worker = New System.ComponentModel.BackgroundWorker()
        CType(Me.RadWizard1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadWizard1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.txtSaveAfs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSaveAfs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkImportfolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox1.SuspendLayout()
        CType(Me.txtOpenFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOpenFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.slotCounter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadWaitingBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadWizard1
        '
        Me.RadWizard1.AutoScroll = True
        Me.RadWizard1.CompletionPage = Me.WizardCompletionPage1
        Me.RadWizard1.Controls.Add(Me.Panel1)
        Me.RadWizard1.Controls.Add(Me.Panel2)
        Me.RadWizard1.Controls.Add(Me.Panel3)
        Me.RadWizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadWizard1.HideCompletionImage = True
        Me.RadWizard1.HideWelcomeImage = True
        Me.RadWizard1.Location = New System.Drawing.Point(0, 0)
        Me.RadWizard1.Name = "RadWizard1"
        Me.RadWizard1.PageHeaderIcon = CType(resources.GetObject("RadWizard1.PageHeaderIcon"), System.Drawing.Image)
        Me.RadWizard1.Pages.Add(Me.WizardWelcomePage1)
        Me.RadWizard1.Pages.Add(Me.WizardPage1)
        Me.RadWizard1.Pages.Add(Me.WizardCompletionPage1)
        Me.RadWizard1.Size = New System.Drawing.Size(453, 361)
        Me.RadWizard1.TabIndex = 0
        Me.RadWizard1.Text = "AFS Wizard"
        Me.RadWizard1.ThemeName = "TelerikMetroBlue"
        Me.RadWizard1.WelcomePage = Me.WizardWelcomePage1
        '
        'WizardCompletionPage1
        '
        Me.WizardCompletionPage1.ContentArea = Me.Panel3
        Me.WizardCompletionPage1.Header = "AFS Generate Wizard"
        Me.WizardCompletionPage1.Name = "WizardCompletionPage1"
        Me.WizardCompletionPage1.Title = "AFS Wizard Compeleted"
        Me.WizardCompletionPage1.TitleVisibility = Telerik.WinControls.ElementVisibility.Visible
        Me.WizardCompletionPage1.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.RadLabel6)
        Me.Panel3.Location = New System.Drawing.Point(0, 69)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(453, 244)
        Me.Panel3.TabIndex = 2
        '
        'RadLabel6
        '
        Me.RadLabel6.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.RadLabel6.ForeColor = System.Drawing.Color.Black
        Me.RadLabel6.Location = New System.Drawing.Point(12, 12)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(208, 42)
        Me.RadLabel6.TabIndex = 3
        Me.RadLabel6.Text = "<html><p>AFS file generated successfully</p><p>Good Luck</p></html>"
        Me.RadLabel6.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.RadLabel2)
        Me.Panel1.Controls.Add(Me.RadLabel1)
        Me.Panel1.Location = New System.Drawing.Point(0, 69)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(453, 244)
        Me.Panel1.TabIndex = 0
        '
        'RadLabel2
        '
        Me.RadLabel2.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.RadLabel2.ForeColor = System.Drawing.Color.Black
        Me.RadLabel2.Location = New System.Drawing.Point(7, 52)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(440, 62)
        Me.RadLabel2.TabIndex = 1
        Me.RadLabel2.Text = "<html><p>by this capability of <strong>Data Explore Studio</strong> </p><p>you have" & _
    " the ability to make your own AFS file with selected slot</p><p>count and selected" & _
    " files</p></html>"
        '
        'RadLabel1
        '
        Me.RadLabel1.Font = New System.Drawing.Font("Segoe UI", 21.25!)
        Me.RadLabel1.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.RadLabel1.Location = New System.Drawing.Point(7, 3)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(426, 43)
        Me.RadLabel1.TabIndex = 0
        Me.RadLabel1.Text = "Welcome to afs generate wizard"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.RadWaitingBar1)
        Me.Panel2.Location = New System.Drawing.Point(0, 94)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(453, 219)
        Me.Panel2.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtSaveAfs)
        Me.Panel4.Controls.Add(Me.btnSaveAfs)
        Me.Panel4.Controls.Add(Me.chkDefault)
        Me.Panel4.Controls.Add(Me.chkImportfolder)
        Me.Panel4.Controls.Add(Me.RadGroupBox1)
        Me.Panel4.Controls.Add(Me.RadLabel4)
        Me.Panel4.Controls.Add(Me.slotCounter)
        Me.Panel4.Controls.Add(Me.RadLabel3)
        Me.Panel4.Location = New System.Drawing.Point(3, 10)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(447, 174)
        Me.Panel4.TabIndex = 10
        '
        'txtSaveAfs
        '
        Me.txtSaveAfs.Location = New System.Drawing.Point(78, 137)
        Me.txtSaveAfs.Name = "txtSaveAfs"
        Me.txtSaveAfs.ReadOnly = True
        Me.txtSaveAfs.Size = New System.Drawing.Size(317, 23)
        Me.txtSaveAfs.TabIndex = 17
        Me.txtSaveAfs.TabStop = False
        Me.txtSaveAfs.ThemeName = "TelerikMetroBlue"
        '
        'btnSaveAfs
        '
        Me.btnSaveAfs.Location = New System.Drawing.Point(395, 137)
        Me.btnSaveAfs.Name = "btnSaveAfs"
        Me.btnSaveAfs.Size = New System.Drawing.Size(29, 23)
        Me.btnSaveAfs.TabIndex = 16
        Me.btnSaveAfs.Text = "..."
        Me.btnSaveAfs.ThemeName = "TelerikMetroBlue"
        '
        'chkDefault
        '
        Me.chkDefault.Location = New System.Drawing.Point(115, 44)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(153, 19)
        Me.chkDefault.TabIndex = 15
        Me.chkDefault.TabStop = True
        Me.chkDefault.Text = "Generate By Default File"
        Me.chkDefault.ThemeName = "TelerikMetroBlue"
        Me.chkDefault.ToggleState = Telerik.WinControls.Enumerations.ToggleState.[On]
        '
        'chkImportfolder
        '
        Me.chkImportfolder.Location = New System.Drawing.Point(12, 44)
        Me.chkImportfolder.Name = "chkImportfolder"
        Me.chkImportfolder.Size = New System.Drawing.Size(97, 19)
        Me.chkImportfolder.TabIndex = 14
        Me.chkImportfolder.Text = "Import Folder"
        Me.chkImportfolder.ThemeName = "TelerikMetroBlue"
        '
        'RadGroupBox1
        '
        Me.RadGroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox1.Controls.Add(Me.txtOpenFolder)
        Me.RadGroupBox1.Controls.Add(Me.btnOpenFolder)
        Me.RadGroupBox1.Controls.Add(Me.RadLabel5)
        Me.RadGroupBox1.Enabled = False
        Me.RadGroupBox1.HeaderText = "Sub Files"
        Me.RadGroupBox1.Location = New System.Drawing.Point(12, 70)
        Me.RadGroupBox1.Name = "RadGroupBox1"
        Me.RadGroupBox1.RootElement.Padding = New System.Windows.Forms.Padding(2, 18, 2, 2)
        Me.RadGroupBox1.Size = New System.Drawing.Size(423, 58)
        Me.RadGroupBox1.TabIndex = 13
        Me.RadGroupBox1.Text = "Sub Files"
        Me.RadGroupBox1.ThemeName = "TelerikMetroBlue"
        '
        'txtOpenFolder
        '
        Me.txtOpenFolder.Location = New System.Drawing.Point(120, 27)
        Me.txtOpenFolder.Name = "txtOpenFolder"
        Me.txtOpenFolder.ReadOnly = True
        Me.txtOpenFolder.Size = New System.Drawing.Size(263, 23)
        Me.txtOpenFolder.TabIndex = 8
        Me.txtOpenFolder.TabStop = False
        Me.txtOpenFolder.ThemeName = "TelerikMetroBlue"
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.Location = New System.Drawing.Point(383, 27)
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(29, 23)
        Me.btnOpenFolder.TabIndex = 7
        Me.btnOpenFolder.Text = "..."
        Me.btnOpenFolder.ThemeName = "TelerikMetroBlue"
        '
        'RadLabel5
        '
        Me.RadLabel5.Location = New System.Drawing.Point(8, 27)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(106, 18)
        Me.RadLabel5.TabIndex = 6
        Me.RadLabel5.Text = "Import Folder Path :"
        '
        'RadLabel4
        '
        Me.RadLabel4.Location = New System.Drawing.Point(12, 140)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(60, 18)
        Me.RadLabel4.TabIndex = 11
        Me.RadLabel4.Text = "Save Path :"
        '
        'slotCounter
        '
        Me.slotCounter.Location = New System.Drawing.Point(82, 14)
        Me.slotCounter.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.slotCounter.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.slotCounter.Name = "slotCounter"
        Me.slotCounter.Size = New System.Drawing.Size(92, 23)
        Me.slotCounter.TabIndex = 10
        Me.slotCounter.TabStop = False
        Me.slotCounter.TextAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.slotCounter.ThemeName = "TelerikMetroBlue"
        Me.slotCounter.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(12, 16)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(69, 18)
        Me.RadLabel3.TabIndex = 9
        Me.RadLabel3.Text = "Slots Count :"
        '
        'RadWaitingBar1
        '
        Me.RadWaitingBar1.Location = New System.Drawing.Point(15, 197)
        Me.RadWaitingBar1.Name = "RadWaitingBar1"
        Me.RadWaitingBar1.Size = New System.Drawing.Size(423, 10)
        Me.RadWaitingBar1.TabIndex = 9
        Me.RadWaitingBar1.Text = "RadWaitingBar1"
        Me.RadWaitingBar1.ThemeName = "TelerikMetroBlue"
        Me.RadWaitingBar1.Visible = False
        '
        'WizardWelcomePage1
        '
        Me.WizardWelcomePage1.ContentArea = Me.Panel1
        Me.WizardWelcomePage1.Header = "AFS Generate Wizard"
        Me.WizardWelcomePage1.Icon = CType(resources.GetObject("WizardWelcomePage1.Icon"), System.Drawing.Image)
        Me.WizardWelcomePage1.Name = "WizardWelcomePage1"
        Me.WizardWelcomePage1.Title = "AFS Wizard"
        Me.WizardWelcomePage1.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'WizardPage1
        '
        Me.WizardPage1.ContentArea = Me.Panel2
        Me.WizardPage1.CustomizePageHeader = False
        Me.WizardPage1.Header = "AFS Wizard"
        Me.WizardPage1.Icon = CType(resources.GetObject("WizardPage1.Icon"), System.Drawing.Image)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Title = "Preliminary datas"
        Me.WizardPage1.Visibility = Telerik.WinControls.ElementVisibility.Visible
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Worker
        '
        '
        'afsGenWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 361)
        Me.ControlBox = False
        Me.Controls.Add(Me.RadWizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(469, 400)
        Me.MinimumSize = New System.Drawing.Size(469, 400)
        Me.Name = "afsGenWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AFS Generate Wizard"
        CType(Me.RadWizard1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadWizard1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.txtSaveAfs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSaveAfs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDefault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkImportfolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox1.ResumeLayout(False)
        Me.RadGroupBox1.PerformLayout()
        CType(Me.txtOpenFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOpenFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.slotCounter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadWaitingBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadWizard1 As Telerik.WinControls.UI.RadWizard
    Friend WithEvents WizardCompletionPage1 As Telerik.WinControls.UI.WizardCompletionPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents WizardWelcomePage1 As Telerik.WinControls.UI.WizardWelcomePage
    Friend WithEvents WizardPage1 As Telerik.WinControls.UI.WizardPage
    Friend WithEvents TelerikMetroBlueTheme1 As Telerik.WinControls.Themes.TelerikMetroBlueTheme
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkDefault As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents chkImportfolder As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents slotCounter As Telerik.WinControls.UI.RadSpinEditor
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadWaitingBar1 As Telerik.WinControls.UI.RadWaitingBar
    Friend WithEvents Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtSaveAfs As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnSaveAfs As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtOpenFolder As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnOpenFolder As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
End Class
