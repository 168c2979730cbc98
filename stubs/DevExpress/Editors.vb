' Stand-in for the DevExpress WinForms controls: DevExpress.XtraEditors (form, message box, editors,
' label and button), with their Controls and Repository parts. Each editor is built on the WinForms
' control it resembles: TextEdit/ButtonEdit/MemoEdit on TextBox, SpinEdit on NumericUpDown,
' LabelControl on Label, SimpleButton on Button, XtraForm on Form.

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        MiddleCenter
    End Enum

    Public Enum LabelAutoSizeMode
        None
        Vertical
    End Enum

    ''' <summary>Something that lends its style to editors (LayoutControl is one).</summary>
    Public Interface IStyleController
    End Interface

    ''' <summary>Skin settings of a form (plain properties).</summary>
    Public Class UserLookAndFeel
        Public Property SkinName As String = ""
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

    Public Class XtraForm
        Inherits Form

        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _lookAndFeel As New UserLookAndFeel()

        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property

        ''' <summary>
        ''' LookAndFeel and Appearance are only stored: this stub form never takes a skin from them,
        ''' unlike DevExpress's XtraForm, which paints itself with the chosen skin.
        ''' </summary>
        Public ReadOnly Property LookAndFeel As UserLookAndFeel
            Get
                Return _lookAndFeel
            End Get
        End Property
    End Class

    Public NotInheritable Class XtraMessageBox
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Shows the plain WinForms MessageBox, unlike DevExpress's XtraMessageBox, which draws its
        ''' own skinned dialog.
        ''' </summary>
        Public Shared Function Show(text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    ''' <summary>A one-line text editor: EditValue and Text are kept in step.</summary>
    Public Class TextEdit
        Inherits TextBox

        Private ReadOnly _properties As RepositoryItemTextEdit
        Private _editValue As Object
        Private _settingText As Boolean

        Public Event EditValueChanged(sender As Object, e As EventArgs)

        Public Sub New()
            _properties = CreateProperties()
            _properties.OwnerEdit = Me
        End Sub

        Friend Overridable Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemTextEdit()
        End Function

        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return _properties
            End Get
        End Property

        ''' <summary>
        ''' Only stored: the editor takes no style from it here, while in DevExpress the
        ''' controller's appearance is applied to the editor.
        ''' </summary>
        Public Property StyleController As IStyleController

        Public Property EnterMoveNextControl As Boolean

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                If Object.Equals(_editValue, value) Then Return
                _editValue = value
                _settingText = True
                Try
                    MyBase.Text = If(value Is Nothing, "", value.ToString())
                Finally
                    _settingText = False
                End Try
                RaiseEditValueChanged()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If _settingText Then Return
            ' Typed text (or Text set from code) becomes the value.
            If _editValue IsNot Nothing AndAlso String.Equals(_editValue.ToString(), Text) Then Return
            _editValue = Text
            RaiseEditValueChanged()
        End Sub

        Private Sub RaiseEditValueChanged()
            ' No change events while the designer is still initialising the properties.
            If _properties.IsInitializing Then Return
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If EnterMoveNextControl AndAlso e.KeyCode = Keys.Enter AndAlso e.Modifiers = Keys.None AndAlso Not Multiline Then
                e.Handled = True
                e.SuppressKeyPress = True
                Dim f As Form = FindForm()
                If f IsNot Nothing Then f.SelectNextControl(Me, True, True, True, True)
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>A text editor with buttons; each button raises ButtonClick.</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Public Event ButtonClick(sender As Object, e As ButtonPressedEventArgs)

        Friend Overrides Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemButtonEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        ''' <summary>Puts a WinForms button for the editor button at the editor's right edge.</summary>
        Friend Sub AddButton(editorButton As EditorButton)
            Dim b As New EditorButtonControl()
            If editorButton.Caption <> "" Then
                b.Caption = editorButton.Caption
            ElseIf editorButton.Kind = ButtonPredefines.Ellipsis Then
                b.Caption = "..."
            End If
            b.Width = If(editorButton.Width > 0, editorButton.Width, 24)
            b.Dock = DockStyle.Right
            b.Enabled = editorButton.Enabled
            b.Visible = editorButton.Visible
            b.TabStop = False
            b.Cursor = Cursors.Default
            ' Not the text box's colours.
            b.BackColor = SystemColors.Control
            b.ForeColor = SystemColors.ControlText
            AddHandler b.Click, Sub(s, e) RaiseEvent ButtonClick(Me, New ButtonPressedEventArgs(editorButton))
            Controls.Add(b)
        End Sub
    End Class

    ''' <summary>The WinForms button shown for an editor button; it draws its caption itself, so that
    ''' the caption shows on a button as low as a one-line text box.</summary>
    Friend Class EditorButtonControl
        Inherits Button

        Friend Caption As String = ""

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Caption, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText),
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPadding)
        End Sub
    End Class

    ''' <summary>A multi-line text editor.</summary>
    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            Multiline = True
            AcceptsReturn = True
            ScrollBars = ScrollBars.Vertical
            WordWrap = True
        End Sub

        Friend Overrides Function CreateProperties() As RepositoryItemTextEdit
            Return New RepositoryItemMemoEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property
    End Class

    ''' <summary>A numeric editor: EditValue is a Decimal kept within MinValue/MaxValue.</summary>
    Public Class SpinEdit
        Inherits NumericUpDown

        Private ReadOnly _properties As New RepositoryItemSpinEdit()

        Public Event EditValueChanged(sender As Object, e As EventArgs)

        Public Sub New()
            _properties.OwnerEdit = Me
            ' MinValue = MaxValue = 0 means no limits.
            Minimum = Decimal.MinValue
            Maximum = Decimal.MaxValue
            ' Mono's NumericUpDown draws no text when it inherits a right-to-left form's layout.
            RightToLeft = RightToLeft.No
        End Sub

        Public ReadOnly Property Properties As RepositoryItemSpinEdit
            Get
                Return _properties
            End Get
        End Property

        Public Property EnterMoveNextControl As Boolean

        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                ' Null or DBNull becomes 0 here and the getter never gives null, while
                ' DevExpress's SpinEdit can hold a null EditValue and show an empty box.
                Dim d As Decimal = If(value Is Nothing OrElse TypeOf value Is DBNull, 0D, Convert.ToDecimal(value))
                Me.Value = Math.Min(Math.Max(d, Minimum), Maximum)
            End Set
        End Property

        Friend Sub ApplyRange()
            If _properties.MinValue = 0D AndAlso _properties.MaxValue = 0D Then
                Minimum = Decimal.MinValue
                Maximum = Decimal.MaxValue
            ElseIf _properties.MinValue <= _properties.MaxValue Then
                ' NumericUpDown clamps Value into the new range.
                Minimum = _properties.MinValue
                Maximum = _properties.MaxValue
            End If
        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            If Not _properties.IsInitializing Then RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Overrides Sub UpButton()
            If Not [ReadOnly] Then MyBase.UpButton()
        End Sub

        Public Overrides Sub DownButton()
            If Not [ReadOnly] Then MyBase.DownButton()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If EnterMoveNextControl AndAlso e.KeyCode = Keys.Enter AndAlso e.Modifiers = Keys.None Then
                e.Handled = True
                e.SuppressKeyPress = True
                ValidateEditText()
                Dim f As Form = FindForm()
                If f IsNot Nothing Then f.SelectNextControl(Me, True, True, True, True)
                Return
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>A label; AutoSizeMode Vertical keeps its width and fits its height to the text.</summary>
    Public Class LabelControl
        Inherits Label

        Private _autoSizeMode As LabelAutoSizeMode
        Private _fitting As Boolean

        Public Property StyleController As IStyleController

        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                FitHeight()
            End Set
        End Property

        Private Sub FitHeight()
            If _autoSizeMode <> LabelAutoSizeMode.Vertical OrElse _fitting Then Return
            _fitting = True
            Try
                Dim h As Integer = 0
                If Text <> "" Then
                    h = TextRenderer.MeasureText(Text, Font, New Size(Math.Max(Width - Padding.Horizontal, 1), Integer.MaxValue),
                                                 TextFormatFlags.WordBreak).Height + Padding.Vertical
                End If
                If Height <> h Then Height = h
            Finally
                _fitting = False
            End Try
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            FitHeight()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            FitHeight()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            FitHeight()
        End Sub
    End Class

    ''' <summary>The image settings of a SimpleButton; the image is shown on the button.</summary>
    Public Class SimpleButtonImageOptions
        Private ReadOnly _owner As SimpleButton

        Friend Sub New(owner As SimpleButton)
            _owner = owner
        End Sub

        Public Property Image As Image
            Get
                Return _owner.Image
            End Get
            Set(value As Image)
                _owner.Image = value
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button

        Private ReadOnly _imageOptions As SimpleButtonImageOptions

        Public Sub New()
            _imageOptions = New SimpleButtonImageOptions(Me)
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public ReadOnly Property ImageOptions As SimpleButtonImageOptions
            Get
                Return _imageOptions
            End Get
        End Property

        Public Property StyleController As IStyleController
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Glyph = 0
        Ellipsis = 1
    End Enum

    Public Class EditorButtonImageOptions
        Public Property EnableTransparency As Boolean = True
    End Class

    ''' <summary>A button of a ButtonEdit.</summary>
    Public Class EditorButton
        Friend ReadOnly Kind As ButtonPredefines
        Friend ReadOnly Caption As String
        Friend ReadOnly Width As Integer
        Friend ReadOnly Enabled As Boolean
        Friend ReadOnly Visible As Boolean

        Public Sub New()
            Me.New(ButtonPredefines.Ellipsis, "", -1, True, True, False)
        End Sub

        ''' <summary>
        ''' isLeft is dropped, so every button is docked right in this stub, while DevExpress puts a
        ''' button created with isLeft True at the editor's left edge.
        ''' </summary>
        Private Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean)
            Me.Kind = kind
            Me.Caption = If(caption, "")
            Me.Width = width
            Me.Enabled = enabled
            Me.Visible = visible
        End Sub

        ''' <summary>
        ''' imageLocation and image are ignored, so no image shows on the button, unlike DevExpress.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean,
                       imageLocation As ImageLocation, Optional image As Image = Nothing)
            Me.New(kind, caption, width, enabled, visible, isLeft)
        End Sub

        ''' <summary>
        ''' The image options, shortcut, the four appearances, tool tip, tag and super tip are all
        ''' ignored here; in DevExpress the shortcut presses the button and the tool tip shows on
        ''' hover.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean,
                       imageOptions As EditorButtonImageOptions, shortcut As KeyShortcut,
                       appearance As SerializableAppearanceObject, appearanceHovered As SerializableAppearanceObject,
                       appearancePressed As SerializableAppearanceObject, appearanceDisabled As SerializableAppearanceObject,
                       toolTip As String, Optional tag As Object = Nothing, Optional superTip As Object = Nothing,
                       Optional toolTipAnchor As ToolTipAnchor = ToolTipAnchor.Default)
            Me.New(kind, caption, width, enabled, visible, isLeft)
        End Sub
    End Class

    ''' <summary>The buttons of a ButtonEdit (or SpinEdit) properties object.</summary>
    Public Class EditorButtonCollection
        Private ReadOnly _owner As RepositoryItemButtonEdit
        Private ReadOnly _items As New List(Of EditorButton)()

        Friend Sub New(owner As RepositoryItemButtonEdit)
            _owner = owner
        End Sub

        Public Sub AddRange(buttons As EditorButton())
            For Each b As EditorButton In buttons
                _items.Add(b)
                ' A SpinEdit's own arrows stand for its buttons; a ButtonEdit shows each one.
                Dim edit As ButtonEdit = TryCast(_owner.OwnerEdit, ButtonEdit)
                If edit IsNot Nothing Then edit.AddButton(b)
            Next
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs

        Private ReadOnly _button As EditorButton

        Public Sub New(button As EditorButton)
            _button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
            Get
                Return _button
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>The Properties object of an editor; BeginInit/EndInit hold back change events.</summary>
    Public Class RepositoryItemTextEdit
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly _appearance As New AppearanceObject()
        Private ReadOnly _appearanceFocused As New AppearanceObject()
        Private _initCount As Integer
        Private _readOnly As Boolean
        Private _autoHeight As Boolean = True

        Friend OwnerEdit As Control

        Friend ReadOnly Property IsInitializing As Boolean
            Get
                Return _initCount > 0
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
        End Sub

        ''' <summary>
        ''' Nothing here passes these appearances to the owning editor, so font and colour settings
        ''' made through them do not show, unlike DevExpress.
        ''' </summary>
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return _appearance
            End Get
        End Property

        Public ReadOnly Property AppearanceFocused As AppearanceObject
            Get
                Return _appearanceFocused
            End Get
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                If TypeOf OwnerEdit Is TextBoxBase Then DirectCast(OwnerEdit, TextBoxBase).ReadOnly = value
                If TypeOf OwnerEdit Is UpDownBase Then DirectCast(OwnerEdit, UpDownBase).ReadOnly = value
            End Set
        End Property

        ''' <summary>False lets the editor take the height it is given.</summary>
        Public Property AutoHeight As Boolean
            Get
                Return _autoHeight
            End Get
            Set(value As Boolean)
                _autoHeight = value
                If TypeOf OwnerEdit Is TextBoxBase Then DirectCast(OwnerEdit, TextBoxBase).AutoSize = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private ReadOnly _buttons As EditorButtonCollection

        Public Sub New()
            _buttons = New EditorButtonCollection(Me)
        End Sub

        Public ReadOnly Property Buttons As EditorButtonCollection
            Get
                Return _buttons
            End Get
        End Property
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Private _minValue As Decimal
        Private _maxValue As Decimal

        Public Property MinValue As Decimal
            Get
                Return _minValue
            End Get
            Set(value As Decimal)
                _minValue = value
                ApplyRange()
            End Set
        End Property

        Public Property MaxValue As Decimal
            Get
                Return _maxValue
            End Get
            Set(value As Decimal)
                _maxValue = value
                ApplyRange()
            End Set
        End Property

        Private Sub ApplyRange()
            Dim spin As SpinEdit = TryCast(OwnerEdit, SpinEdit)
            If spin IsNot Nothing Then spin.ApplyRange()
        End Sub
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit

        Public Property Name As String = ""
    End Class

End Namespace
