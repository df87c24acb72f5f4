<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class strForm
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
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(strForm))
        Me.btnApply = New Telerik.WinControls.UI.RadButton()
        Me.TelerikMetroBlueTheme1 = New Telerik.WinControls.Themes.TelerikMetroBlueTheme()
        Me.txtnewString = New Telerik.WinControls.UI.RadTextBoxControl()
        Me.btnCancel = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtoldString = New Telerik.WinControls.UI.RadTextBoxControl()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.lstInputLanguage = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.lblFilename = New Telerik.WinControls.UI.RadLabelElement()
        CType(Me.btnApply, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnewString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtoldString, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstInputLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(410, 313)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(84, 24)
        Me.btnApply.TabIndex = 2
        Me.btnApply.Text = "&Apply"
        Me.btnApply.ThemeName = "TelerikMetroBlue"
        '
        'txtnewString
        '
        Me.txtnewString.AutoScroll = True
        Me.txtnewString.Location = New System.Drawing.Point(108, 144)
        Me.txtnewString.Multiline = True
        Me.txtnewString.Name = "txtnewString"
        Me.txtnewString.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtnewString.Size = New System.Drawing.Size(386, 163)
        Me.txtnewString.TabIndex = 2
        Me.txtnewString.ThemeName = "TelerikMetroBlue"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(320, 313)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.ThemeName = "TelerikMetroBlue"
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(61, 12)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(41, 18)
        Me.RadLabel1.TabIndex = 1
        Me.RadLabel1.Text = "String :"
        '
        'txtoldString
        '
        Me.txtoldString.AutoScroll = True
        Me.txtoldString.IsReadOnly = True
        Me.txtoldString.Location = New System.Drawing.Point(108, 12)
        Me.txtoldString.Multiline = True
        Me.txtoldString.Name = "txtoldString"
        Me.txtoldString.Size = New System.Drawing.Size(386, 127)
        Me.txtoldString.TabIndex = 0
        Me.txtoldString.ThemeName = "TelerikMetroBlue"
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(35, 144)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(67, 18)
        Me.RadLabel2.TabIndex = 3
        Me.RadLabel2.Text = "New String :"
        '
        'lstInputLanguage
        '
        Me.lstInputLanguage.AutoSize = False
        RadListDataItem1.Text = "English"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Persian"
        RadListDataItem2.TextWrap = True
        Me.lstInputLanguage.Items.Add(RadListDataItem1)
        Me.lstInputLanguage.Items.Add(RadListDataItem2)
        Me.lstInputLanguage.Location = New System.Drawing.Point(108, 313)
        Me.lstInputLanguage.Name = "lstInputLanguage"
        Me.lstInputLanguage.Size = New System.Drawing.Size(206, 24)
        Me.lstInputLanguage.TabIndex = 4
        Me.lstInputLanguage.ThemeName = "TelerikMetroBlue"
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(12, 313)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel3.TabIndex = 2
        Me.RadLabel3.Text = "Input Language :"
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.lblFilename})
        Me.RadStatusStrip1.Location = New System.Drawing.Point(0, 351)
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Size = New System.Drawing.Size(509, 25)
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
        'strForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(509, 376)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.lstInputLanguage)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.txtnewString)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.txtoldString)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(525, 415)
        Me.MinimumSize = New System.Drawing.Size(525, 415)
        Me.Name = "strForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PES Binary Archive :: String Editor"
        CType(Me.btnApply, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnewString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtoldString, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstInputLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As Telerik.WinControls.UI.RadButton
    Friend WithEvents TelerikMetroBlueTheme1 As Telerik.WinControls.Themes.TelerikMetroBlueTheme
    Friend WithEvents txtnewString As Telerik.WinControls.UI.RadTextBoxControl
    Friend WithEvents btnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtoldString As Telerik.WinControls.UI.RadTextBoxControl
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lstInputLanguage As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents lblFilename As Telerik.WinControls.UI.RadLabelElement
End Class
