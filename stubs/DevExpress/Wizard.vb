' Stand-in for the DevExpress WinForms controls: DevExpress.XtraWizard. WizardControl shows its pages
' one at a time (the first at the start) under a title showing the page's Text, with Back, Next
' (Finish on the last page) and Cancel buttons that the page's AllowBack/AllowNext/AllowCancel
' enable. It raises SelectedPageChanged, FinishClick and CancelClick.

Namespace DevExpress.XtraWizard

    Public Enum WizardStyle
        WizardAero
    End Enum

    Public Enum Direction
        Forward
        Backward
    End Enum

    Public Class WizardPageChangedEventArgs
        Inherits EventArgs

        Private ReadOnly _page As BaseWizardPage
        Private ReadOnly _direction As Global.DevExpress.XtraWizard.Direction

        Public Sub New(page As BaseWizardPage, direction As Global.DevExpress.XtraWizard.Direction)
            _page = page
            _direction = direction
        End Sub

        Public ReadOnly Property Page As BaseWizardPage
            Get
                Return _page
            End Get
        End Property

        Public ReadOnly Property Direction As Global.DevExpress.XtraWizard.Direction
            Get
                Return _direction
            End Get
        End Property
    End Class

    ''' <summary>A page of a WizardControl.</summary>
    Public Class BaseWizardPage
        Inherits Panel

        Private _allowNext As Boolean = True
        Private _allowBack As Boolean = True
        Private _allowCancel As Boolean = True

        Friend Owner As WizardControl

        Public Property AllowNext As Boolean
            Get
                Return _allowNext
            End Get
            Set(value As Boolean)
                _allowNext = value
                If Owner IsNot Nothing Then Owner.UpdateButtons()
            End Set
        End Property

        Public Property AllowBack As Boolean
            Get
                Return _allowBack
            End Get
            Set(value As Boolean)
                _allowBack = value
                If Owner IsNot Nothing Then Owner.UpdateButtons()
            End Set
        End Property

        Public Property AllowCancel As Boolean
            Get
                Return _allowCancel
            End Get
            Set(value As Boolean)
                _allowCancel = value
                If Owner IsNot Nothing Then Owner.UpdateButtons()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If Owner IsNot Nothing Then Owner.UpdateTitle()
        End Sub
    End Class

    Public Class WelcomeWizardPage
        Inherits BaseWizardPage
    End Class

    Public Class WizardPage
        Inherits BaseWizardPage
    End Class

    Public Class CompletionWizardPage
        Inherits BaseWizardPage
    End Class

    Public Class WizardPageCollection
        Private ReadOnly _owner As WizardControl
        Friend ReadOnly List As New List(Of BaseWizardPage)()

        Friend Sub New(owner As WizardControl)
            _owner = owner
        End Sub

        Public Sub AddRange(pages As BaseWizardPage())
            For Each p As BaseWizardPage In pages
                List.Add(p)
                p.Owner = _owner
            Next
            _owner.PagesAdded()
        End Sub
    End Class

    Public Class WizardControl
        Inherits Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 56
        Private Const FooterHeight As Integer = 50
        Private Const PageMargin As Integer = 30
        Private Const ButtonWidth As Integer = 100
        Private Const ButtonHeight As Integer = 30

        Private ReadOnly _pages As WizardPageCollection
        Private ReadOnly _title As New Label()
        Private ReadOnly _backButton As New Button()
        Private ReadOnly _nextButton As New Button()
        Private ReadOnly _cancelButton As New Button()
        Private _selected As BaseWizardPage
        Private _initCount As Integer
        Private _nextText As String = "Next >"
        Private _previousText As String = "< Back"
        Private _cancelText As String = "Cancel"
        Private _finishText As String = "Finish"

        ''' <summary>
        ''' Only these three events exist here; DevExpress also raises SelectedPageChanging, which
        ''' can cancel or redirect a page change, and NextClick and PrevClick before the buttons
        ''' act.
        ''' </summary>
        Public Event SelectedPageChanged(sender As Object, e As WizardPageChangedEventArgs)
        Public Event FinishClick(sender As Object, e As EventArgs)
        Public Event CancelClick(sender As Object, e As EventArgs)

        Public Sub New()
            _pages = New WizardPageCollection(Me)
            _title.AutoSize = False
            _title.AutoEllipsis = True
            _title.TextAlign = ContentAlignment.MiddleLeft
            _title.Font = New Font(Font.FontFamily, Font.Size + 3, FontStyle.Bold)
            For Each b As Button In {_backButton, _nextButton, _cancelButton}
                b.Size = New Size(ButtonWidth, ButtonHeight)
                Controls.Add(b)
            Next
            Controls.Add(_title)
            AddHandler _backButton.Click, AddressOf BackButton_Click
            AddHandler _nextButton.Click, AddressOf NextButton_Click
            AddHandler _cancelButton.Click, AddressOf CancelButton_Click
            UpdateButtons()
        End Sub

        ''' <summary>
        ''' The style is stored only, and this stub always shows the same plain title, page area and
        ''' button row, whereas DevExpress changes the wizard's look between its Wizard97 and
        ''' WizardAero styles.
        ''' </summary>
        Public Property WizardStyle As Global.DevExpress.XtraWizard.WizardStyle

        Public ReadOnly Property Pages As WizardPageCollection
            Get
                Return _pages
            End Get
        End Property

        Public Property NextText As String
            Get
                Return _nextText
            End Get
            Set(value As String)
                _nextText = value
                UpdateButtons()
            End Set
        End Property

        Public Property PreviousText As String
            Get
                Return _previousText
            End Get
            Set(value As String)
                _previousText = value
                UpdateButtons()
            End Set
        End Property

        Public Property CancelText As String
            Get
                Return _cancelText
            End Get
            Set(value As String)
                _cancelText = value
                UpdateButtons()
            End Set
        End Property

        Public Property FinishText As String
            Get
                Return _finishText
            End Get
            Set(value As String)
                _finishText = value
                UpdateButtons()
            End Set
        End Property

        ''' <summary>Moves on to the next page, as the Next button does before the last page.</summary>
        Public Sub SetNextPage()
            Dim i As Integer = _pages.List.IndexOf(_selected)
            If i + 1 < _pages.List.Count Then SelectPage(_pages.List(i + 1), Direction.Forward)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            PagesAdded()
        End Sub

        ''' <summary>Shows the first page once there are pages, and only the selected page.</summary>
        Friend Sub PagesAdded()
            For Each p As BaseWizardPage In _pages.List
                If p.Parent IsNot Me Then Controls.Add(p)
            Next
            If _selected Is Nothing AndAlso _pages.List.Count > 0 Then _selected = _pages.List(0)
            For Each p As BaseWizardPage In _pages.List
                p.Visible = p Is _selected
            Next
            UpdateTitle()
            UpdateButtons()
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is BaseWizardPage AndAlso _selected IsNot Nothing AndAlso e.Control IsNot _selected Then e.Control.Visible = False
        End Sub

        Private ReadOnly Property IsFinishPage As Boolean
            Get
                Return _selected IsNot Nothing AndAlso
                    (TypeOf _selected Is CompletionWizardPage OrElse _pages.List.IndexOf(_selected) = _pages.List.Count - 1)
            End Get
        End Property

        Private Sub SelectPage(page As BaseWizardPage, direction As Global.DevExpress.XtraWizard.Direction)
            If _selected IsNot Nothing Then _selected.Visible = False
            _selected = page
            page.Visible = True
            UpdateTitle()
            UpdateButtons()
            PerformLayout()
            RaiseEvent SelectedPageChanged(Me, New WizardPageChangedEventArgs(page, direction))
        End Sub

        Friend Sub UpdateTitle()
            _title.Text = If(_selected Is Nothing, "", _selected.Text)
        End Sub

        Friend Sub UpdateButtons()
            Dim i As Integer = _pages.List.IndexOf(_selected)
            _backButton.Text = _previousText
            _nextButton.Text = If(IsFinishPage, _finishText, _nextText)
            _cancelButton.Text = _cancelText
            _backButton.Enabled = _selected IsNot Nothing AndAlso i > 0 AndAlso _selected.AllowBack
            _nextButton.Enabled = _selected IsNot Nothing AndAlso _selected.AllowNext
            _cancelButton.Enabled = _selected Is Nothing OrElse _selected.AllowCancel
        End Sub

        Private Sub BackButton_Click(sender As Object, e As EventArgs)
            Dim i As Integer = _pages.List.IndexOf(_selected)
            If i > 0 Then SelectPage(_pages.List(i - 1), Direction.Backward)
        End Sub

        Private Sub NextButton_Click(sender As Object, e As EventArgs)
            If IsFinishPage Then
                RaiseEvent FinishClick(Me, EventArgs.Empty)
            Else
                SetNextPage()
            End If
        End Sub

        Private Sub CancelButton_Click(sender As Object, e As EventArgs)
            RaiseEvent CancelClick(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnRightToLeftChanged(e As EventArgs)
            MyBase.OnRightToLeftChanged(e)
            PerformLayout()
        End Sub

        ''' <summary>Title on top, the selected page in the middle, the buttons at the bottom.</summary>
        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim w As Integer = ClientSize.Width
            Dim h As Integer = ClientSize.Height
            Dim rtl As Boolean = RightToLeft = RightToLeft.Yes
            _title.Bounds = New Rectangle(PageMargin, 8, Math.Max(w - 2 * PageMargin, 0), HeaderHeight - 16)
            Dim pageBounds As New Rectangle(PageMargin, HeaderHeight, Math.Max(w - 2 * PageMargin, 0), Math.Max(h - HeaderHeight - FooterHeight, 0))
            For Each p As BaseWizardPage In _pages.List
                p.Bounds = pageBounds
            Next
            ' Left to right: Back and Next, then Cancel at the right edge; mirrored when right-to-left.
            Dim y As Integer = h - FooterHeight + (FooterHeight - ButtonHeight) \ 2
            Dim xCancel As Integer = w - 12 - ButtonWidth
            Dim xNext As Integer = xCancel - 12 - ButtonWidth
            Dim xBack As Integer = xNext - 4 - ButtonWidth
            If rtl Then
                xCancel = w - xCancel - ButtonWidth
                xNext = w - xNext - ButtonWidth
                xBack = w - xBack - ButtonWidth
            End If
            _cancelButton.Location = New Point(xCancel, y)
            _nextButton.Location = New Point(xNext, y)
            _backButton.Location = New Point(xBack, y)
        End Sub
    End Class

End Namespace
