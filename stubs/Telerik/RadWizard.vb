' Stand-in for Telerik's RadWizard: shows one page's content panel at a time under a title header and above a Back/Next/Finish/Cancel bar.

Namespace Telerik.WinControls.UI

    ''' <summary>
    ''' Passed to Next; setting Cancel keeps the wizard where the handlers left it.
    ''' </summary>
    Public Class WizardCancelEventArgs
        Inherits CancelEventArgs
    End Class

    ''' <summary>
    ''' A wizard page: its ContentArea panel is shown while the page is selected, with Title and
    ''' Header in the header above it.
    ''' </summary>
    Public Class WizardPage
        Private _contentArea As Panel
        Friend Owner As RadWizard

        Public Property Header As String
        Public Property Title As String
        Public Property Icon As Image
        Public Property Name As String
        Public Property Visibility As ElementVisibility = ElementVisibility.Visible
        Public Property TitleVisibility As ElementVisibility = ElementVisibility.Visible
        Public Property CustomizePageHeader As Boolean

        Public Property ContentArea As Panel
            Get
                Return _contentArea
            End Get
            Set(value As Panel)
                _contentArea = value
                If Owner IsNot Nothing Then Owner.ShowSelectedPage()
            End Set
        End Property
    End Class

    Public Class WizardWelcomePage
        Inherits WizardPage
    End Class

    Public Class WizardCompletionPage
        Inherits WizardPage
    End Class

    ''' <summary>
    ''' The pages of a RadWizard in the order they are stepped through.
    ''' </summary>
    Public Class WizardPageCollection
        Inherits Collection(Of WizardPage)

        Private ReadOnly _owner As RadWizard

        Friend Sub New(owner As RadWizard)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As WizardPage)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            _owner.ShowSelectedPage()
        End Sub
    End Class

    ''' <summary>
    ''' Back is hidden on the first page; Next is hidden and Finish shown on the last page. The
    ''' wizard never changes the buttons' Enabled, so the program may disable Back or Cancel.
    ''' </summary>
    Public Class RadWizard
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _headerPanel As New Panel()
        Private ReadOnly _titleLabel As New Label()
        Private ReadOnly _headerLabel As New Label()
        Private ReadOnly _iconBox As New PictureBox()
        Private ReadOnly _buttonBar As New FlowLayoutPanel()
        Private _selectedPage As WizardPage

        ''' <summary>
        ''' Raised by Next; unless e.Cancel is set, the wizard then moves one page on from the page
        ''' selected after the handlers ran.
        ''' </summary>
        Public Event [Next](sender As Object, e As WizardCancelEventArgs)
        Public Event Cancel(sender As Object, e As EventArgs)
        Public Event Finish(sender As Object, e As EventArgs)

        Public Sub New()
            Pages = New WizardPageCollection(Me)

            _titleLabel.AutoSize = True
            _titleLabel.Font = New Font(Font, FontStyle.Bold)
            _titleLabel.Location = New Point(12, 12)
            _headerLabel.AutoSize = True
            _headerLabel.Location = New Point(24, 36)
            _iconBox.Dock = DockStyle.Right
            _iconBox.Width = 64
            _iconBox.SizeMode = PictureBoxSizeMode.CenterImage
            _headerPanel.Dock = DockStyle.Top
            _headerPanel.Height = 64
            _headerPanel.BackColor = Color.White
            _headerPanel.Controls.AddRange(New Control() {_iconBox, _titleLabel, _headerLabel})

            _buttonBar.Dock = DockStyle.Bottom
            _buttonBar.Height = 44
            _buttonBar.FlowDirection = FlowDirection.RightToLeft
            _buttonBar.Padding = New Padding(6, 8, 6, 0)
            ' Right to left: the first button added sits rightmost.
            CancelButton = AddButton("Cancel", AddressOf PerformCancel)
            FinishButton = AddButton("Finish", AddressOf PerformFinish)
            NextButton = AddButton("Next >", AddressOf PerformNext)
            BackButton = AddButton("< Back", AddressOf PerformBack)

            Controls.Add(_headerPanel)
            Controls.Add(_buttonBar)
            ShowSelectedPage()
        End Sub

        Public ReadOnly Property Pages As WizardPageCollection
        Public ReadOnly Property BackButton As Button
        Public ReadOnly Property NextButton As Button
        Public ReadOnly Property FinishButton As Button
        Public ReadOnly Property CancelButton As Button

        Public Property WelcomePage As WizardWelcomePage
        Public Property CompletionPage As WizardCompletionPage
        Public Property HideWelcomeImage As Boolean
        Public Property HideCompletionImage As Boolean
        Public Property ThemeName As String

        ''' <summary>
        ''' Shown in the header of pages that have no Icon of their own.
        ''' </summary>
        Public Property PageHeaderIcon As Image

        ''' <summary>
        ''' The page on show; it starts as the first page added.
        ''' </summary>
        Public Property SelectedPage As WizardPage
            Get
                Return _selectedPage
            End Get
            Set(value As WizardPage)
                _selectedPage = value
                ShowSelectedPage()
            End Set
        End Property

        Public Sub SelectNextPage()
            Dim index As Integer = Pages.IndexOf(_selectedPage)
            If index < Pages.Count - 1 Then SelectedPage = Pages(index + 1)
        End Sub

        Public Sub SelectPreviousPage()
            Dim index As Integer = Pages.IndexOf(_selectedPage)
            If index > 0 Then SelectedPage = Pages(index - 1)
        End Sub

        ''' <summary>
        ''' Does what clicking Next does: raises Next, then unless cancelled moves one page on
        ''' (never past the last page). Nothing happens on the last page, where Next is hidden.
        ''' </summary>
        Public Sub PerformNext()
            If IsOnLastPage() OrElse Not NextButton.Enabled Then Return
            Dim e As New WizardCancelEventArgs()
            RaiseEvent [Next](Me, e)
            If Not e.Cancel Then SelectNextPage()
        End Sub

        ''' <summary>
        ''' Does what clicking Back does: selects the previous page, unless Back is disabled.
        ''' </summary>
        Public Sub PerformBack()
            If Not BackButton.Enabled Then Return
            SelectPreviousPage()
        End Sub

        ''' <summary>
        ''' Does what clicking Finish does: raises Finish, only on the last page.
        ''' </summary>
        Public Sub PerformFinish()
            If Not IsOnLastPage() OrElse Not FinishButton.Enabled Then Return
            RaiseEvent Finish(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Does what clicking Cancel does: raises Cancel, unless Cancel is disabled.
        ''' </summary>
        Public Sub PerformCancel()
            If Not CancelButton.Enabled Then Return
            RaiseEvent Cancel(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowSelectedPage()
        End Sub

        ''' <summary>
        ''' Shows the selected page's content filling the space between header and buttons, hides
        ''' the other pages' content, and updates the header and buttons.
        ''' </summary>
        Friend Sub ShowSelectedPage()
            If _selectedPage Is Nothing AndAlso Pages.Count > 0 Then _selectedPage = Pages(0)
            For Each page As WizardPage In Pages
                Dim area As Panel = page.ContentArea
                If area Is Nothing Then Continue For
                If area.Parent IsNot Me Then Controls.Add(area)
                If page Is _selectedPage Then
                    area.Dock = DockStyle.Fill
                    area.Visible = True
                    ' Docked last, so it fills what header and button bar leave.
                    area.BringToFront()
                Else
                    area.Visible = False
                End If
            Next
            If _selectedPage IsNot Nothing Then
                _titleLabel.Text = _selectedPage.Title
                _titleLabel.Visible = (_selectedPage.TitleVisibility = ElementVisibility.Visible)
                _headerLabel.Text = _selectedPage.Header
                _iconBox.Image = If(_selectedPage.Icon, PageHeaderIcon)
            End If
            BackButton.Visible = Pages.IndexOf(_selectedPage) > 0
            NextButton.Visible = Not IsOnLastPage()
            FinishButton.Visible = IsOnLastPage()
        End Sub

        Private Function IsOnLastPage() As Boolean
            Return Pages.IndexOf(_selectedPage) >= Pages.Count - 1
        End Function

        Private Function AddButton(text As String, action As Action) As Button
            Dim button As New Button()
            button.Text = text
            button.Size = New Size(75, 24)
            AddHandler button.Click, Sub(sender As Object, e As EventArgs) action()
            _buttonBar.Controls.Add(button)
            Return button
        End Function
    End Class

End Namespace
