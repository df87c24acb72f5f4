' Stand-in for Telerik.WinControls: plain WinForms controls with the members this program's forms use.

Namespace Telerik.WinControls

    Public Enum ElementVisibility
        Visible
        Hidden
        Collapsed
    End Enum

    ''' <summary>
    ''' Base of the items a RadStatusStrip shows; a status label that also has a Visibility.
    ''' </summary>
    Public Class RadItem
        Inherits ToolStripStatusLabel

        Private _visibility As ElementVisibility = ElementVisibility.Visible

        Public Property Visibility As ElementVisibility
            Get
                Return _visibility
            End Get
            Set(value As ElementVisibility)
                _visibility = value
                Visible = (value = ElementVisibility.Visible)
            End Set
        End Property
    End Class

End Namespace

Namespace Telerik.WinControls.Enumerations

    Public Enum ToggleState
        Off = 0
        [On]
        Indeterminate
    End Enum

End Namespace

Namespace Telerik.WinControls.Themes

    ''' <summary>
    ''' Theme component; themes are not applied, so it does nothing.
    ''' </summary>
    Public Class TelerikMetroBlueTheme
        Inherits Component
    End Class

End Namespace

Namespace Telerik.WinControls.UI.Data

    Public Class PositionChangedEventArgs
        Inherits EventArgs

        Public Sub New(position As Integer)
            Me.Position = position
        End Sub

        Public ReadOnly Property Position As Integer
    End Class

End Namespace

Namespace Telerik.WinControls.UI

    Public Enum PageViewMode
        Strip
        Stack
    End Enum

    Public Enum BrowseEditorDialogType
        OpenFileDialog
        FolderBrowseDialog
    End Enum

    Public Class StateChangedEventArgs
        Inherits EventArgs

        Public Sub New(state As Enumerations.ToggleState)
            ToggleState = state
        End Sub

        Public ReadOnly Property ToggleState As Enumerations.ToggleState
    End Class

    Public Class RadButton
        Inherits Button
        Implements ISupportInitialize

        Public Property ThemeName As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Sizes itself to its text. Text starting with "&lt;html&gt;" is shown without its tags, one
    ''' line per paragraph.
    ''' </summary>
    Public Class RadLabel
        Inherits Label
        Implements ISupportInitialize

        Public Sub New()
            AutoSize = True
        End Sub

        Public Property ThemeName As String

        Public Property TextAlignment As ContentAlignment
            Get
                Return TextAlign
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                If value IsNot Nothing AndAlso value.StartsWith("<html>", StringComparison.OrdinalIgnoreCase) Then
                    value = Regex.Replace(value, "</p>\s*<p>|<br\s*/?>", Environment.NewLine, RegexOptions.IgnoreCase)
                    value = Regex.Replace(value, "<[^>]*>", "").Trim()
                End If
                MyBase.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Property ThemeName As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBoxControl
        Inherits TextBox
        Implements ISupportInitialize

        Public Property ThemeName As String

        Public Property IsReadOnly As Boolean
            Get
                Return [ReadOnly]
            End Get
            Set(value As Boolean)
                [ReadOnly] = value
            End Set
        End Property

        ''' <summary>
        ''' Shows a vertical scroll bar when True (it appears once Multiline is on).
        ''' </summary>
        Public Property AutoScroll As Boolean
            Get
                Return ScrollBars <> System.Windows.Forms.ScrollBars.None
            End Get
            Set(value As Boolean)
                ScrollBars = If(value, System.Windows.Forms.ScrollBars.Vertical, System.Windows.Forms.ScrollBars.None)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' NumericUpDown already has BeginInit/EndInit, Minimum, Maximum and Value.
    ''' </summary>
    Public Class RadSpinEditor
        Inherits NumericUpDown

        Public Property ThemeName As String

        Public Property TextAlignment As HorizontalAlignment
            Get
                Return TextAlign
            End Get
            Set(value As HorizontalAlignment)
                TextAlign = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ToggleState follows CheckState (both number Off/Unchecked, On/Checked, Indeterminate alike).
    ''' </summary>
    Public Class RadCheckBox
        Inherits CheckBox
        Implements ISupportInitialize

        Public Event ToggleStateChanged(sender As Object, args As StateChangedEventArgs)

        Public Property ThemeName As String

        Public Property ToggleState As Enumerations.ToggleState
            Get
                Return CType(CheckState, Enumerations.ToggleState)
            End Get
            Set(value As Enumerations.ToggleState)
                CheckState = CType(value, CheckState)
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Protected Overrides Sub OnCheckStateChanged(e As EventArgs)
            MyBase.OnCheckStateChanged(e)
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(ToggleState))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A check box drawn as a push button that stays down while On.
    ''' </summary>
    Public Class RadToggleButton
        Inherits RadCheckBox

        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
        End Sub
    End Class

    ''' <summary>
    ''' Turning one radio button On turns Off the other RadRadioButtons in the same container, each
    ''' raising its own ToggleStateChanged.
    ''' </summary>
    Public Class RadRadioButton
        Inherits RadioButton
        Implements ISupportInitialize

        Public Event ToggleStateChanged(sender As Object, args As StateChangedEventArgs)

        Public Property ThemeName As String

        Public Property ToggleState As Enumerations.ToggleState
            Get
                Return If(Checked, Enumerations.ToggleState.On, Enumerations.ToggleState.Off)
            End Get
            Set(value As Enumerations.ToggleState)
                Checked = (value = Enumerations.ToggleState.On)
            End Set
        End Property

        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            If Checked AndAlso Parent IsNot Nothing Then
                For Each sibling As Control In Parent.Controls
                    Dim radio As RadRadioButton = TryCast(sibling, RadRadioButton)
                    If radio IsNot Nothing AndAlso radio IsNot Me Then radio.Checked = False
                Next
            End If
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(ToggleState))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' An entry of a RadDropDownList; the list shows its Text.
    ''' </summary>
    Public Class RadListDataItem
        Public Property Text As String
        Public Property TextWrap As Boolean

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>
    ''' A drop-down list (no typing) whose SelectedIndexChanged carries the new position.
    ''' </summary>
    Public Class RadDropDownList
        Inherits ComboBox
        Implements ISupportInitialize

        Public Shadows Event SelectedIndexChanged(sender As Object, e As Data.PositionChangedEventArgs)

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        Public Property ThemeName As String

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedIndexChanged(Me, New Data.PositionChangedEventArgs(SelectedIndex))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Tabs; pages are added with Controls.Add. ViewMode is kept but every mode shows as tabs.
    ''' </summary>
    Public Class RadPageView
        Inherits TabControl
        Implements ISupportInitialize

        Public Property ThemeName As String
        Public Property ViewMode As PageViewMode = PageViewMode.Strip

        Public Property SelectedPage As RadPageViewPage
            Get
                Return TryCast(SelectedTab, RadPageViewPage)
            End Get
            Set(value As RadPageViewPage)
                SelectedTab = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadPageViewPage
        Inherits TabPage
    End Class

    ''' <summary>
    ''' Holds the RootElement settings of a RadGroupBox; they are kept but not applied.
    ''' </summary>
    Public Class GroupBoxRootElement
        Public Property Padding As Padding
    End Class

    Public Class RadGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Property ThemeName As String
        Public ReadOnly Property RootElement As New GroupBoxRootElement()

        Public Property HeaderText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadStatusStrip
        Inherits StatusStrip
        Implements ISupportInitialize

        Public Property ThemeName As String

        ''' <summary>
        ''' A springing item takes the width the other items leave.
        ''' </summary>
        Public Sub SetSpring(item As RadItem, value As Boolean)
            item.Spring = value
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A text item of a RadStatusStrip; TextWrap is kept but the text stays on one line.
    ''' </summary>
    Public Class RadLabelElement
        Inherits RadItem

        Public Property TextWrap As Boolean
    End Class

    ''' <summary>
    ''' A progress bar that runs a marquee between StartWaiting and StopWaiting.
    ''' </summary>
    Public Class RadWaitingBar
        Inherits ProgressBar
        Implements ISupportInitialize

        Public Property ThemeName As String
        Public Property WaitingIndicatorSize As Size

        Public Sub StartWaiting()
            MarqueeAnimationSpeed = 30
            Style = ProgressBarStyle.Marquee
        End Sub

        Public Sub StopWaiting()
            Style = ProgressBarStyle.Blocks
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A path field with a "..." button that picks a file; the path can also be typed.
    ''' </summary>
    Public Class RadBrowseEditor
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly _pathBox As New TextBox()
        Private ReadOnly _browseButton As New Button()

        Public Sub New()
            _pathBox.Dock = DockStyle.Fill
            _browseButton.Dock = DockStyle.Right
            _browseButton.Width = 28
            _browseButton.Text = "..."
            AddHandler _browseButton.Click, AddressOf BrowseButton_Click
            ' The filling box goes first so the docked button keeps its place on the right.
            Controls.Add(_pathBox)
            Controls.Add(_browseButton)
            Size = New Size(200, 24)
        End Sub

        Public Property ThemeName As String

        Public Property DialogType As BrowseEditorDialogType = BrowseEditorDialogType.OpenFileDialog

        Public Property Value As String
            Get
                Return _pathBox.Text
            End Get
            Set(value As String)
                _pathBox.Text = value
            End Set
        End Property

        Private Sub BrowseButton_Click(sender As Object, e As EventArgs)
            If DialogType = BrowseEditorDialogType.FolderBrowseDialog Then
                Using folderDialog As New FolderBrowserDialog()
                    If folderDialog.ShowDialog(Me) = DialogResult.OK Then Value = folderDialog.SelectedPath
                End Using
                Return
            End If
            Using dialog As New OpenFileDialog()
                If dialog.ShowDialog(Me) = DialogResult.OK Then Value = dialog.FileName
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Only needs to exist: an empty control.
    ''' </summary>
    Public Class RadPanorama
        Inherits Control
    End Class

    ''' <summary>
    ''' Only needs to exist.
    ''' </summary>
    Public Class TileGroupElement
    End Class

    ''' <summary>
    ''' Only needs to exist: a plain list view.
    ''' </summary>
    Public Class RadListView
        Inherits ListView
    End Class

End Namespace
