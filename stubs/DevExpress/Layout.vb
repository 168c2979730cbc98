' Stand-in for the DevExpress WinForms controls: DevExpress.XtraLayout. LayoutControl is a Panel
' that places each layout item's control at the item's bounds, shows item captions and simple
' label items as Labels, and hides an item's control when its Visibility is Never.
'
' Item Locations and Sizes are relative to the root group. As in the designer files' own control
' coordinates, the root group is indented 10 pixels inside the layout control and each item keeps
' 2 pixels of padding around its control (an item at (0,21) sized 710x33 puts its control at
' (12,33) sized 706x29). A caption takes TextSize.Width (plus a 3-pixel gap) on the item's left,
' or on its right when the layout control is right-to-left.

Namespace DevExpress.XtraLayout.Utils

    ''' <summary>
    ''' Only two values exist here; DevExpress also has OnlyInCustomization and OnlyInRuntime.
    ''' </summary>
    Public Enum LayoutVisibility
        Always
        Never
    End Enum

End Namespace

Namespace DevExpress.XtraLayout

    Public Enum SizeConstraintsType
        Custom
    End Enum

    Public Class LayoutOptionsView
        Public Property RightToLeftMirroringApplied As Boolean
    End Class

    Public Class LayoutOptionsCustomizationForm
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle?
    End Class

    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize, IStyleController

        Friend Const GroupIndent As Integer = 10
        Friend Const ItemPadding As Integer = 2
        Friend Const CaptionGap As Integer = 3

        Private ReadOnly _optionsView As New LayoutOptionsView()
        Private ReadOnly _optionsCustomizationForm As New LayoutOptionsCustomizationForm()
        Private _root As LayoutControlGroup
        Private _initCount As Integer
        Private _placing As Boolean

        Public ReadOnly Property OptionsView As LayoutOptionsView
            Get
                Return _optionsView
            End Get
        End Property

        Public ReadOnly Property OptionsCustomizationForm As LayoutOptionsCustomizationForm
            Get
                Return _optionsCustomizationForm
            End Get
        End Property

        Public Property Root As LayoutControlGroup
            Get
                Return _root
            End Get
            Set(value As LayoutControlGroup)
                If _root IsNot Nothing Then _root.LayoutHost = Nothing
                _root = value
                If _root IsNot Nothing Then _root.LayoutHost = Me
                PlaceItems()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            PlaceItems()
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            PlaceItems()
        End Sub

        ''' <summary>Puts every item of the root group (and its caption) at its bounds.</summary>
        Friend Sub PlaceItems()
            If _initCount > 0 OrElse _placing OrElse _root Is Nothing Then Return
            _placing = True
            Try
                ' Only the root group's direct items are placed, and a nested LayoutControlGroup's
                ' Place does nothing, so items inside a nested group never get positioned;
                ' DevExpress lays out nested groups and their items as well.
                For Each item As BaseLayoutItem In _root.Items.List
                    item.Place(Me)
                Next
            Finally
                _placing = False
            End Try
        End Sub

        Private _scale As New SizeF(1, 1)

        ''' <summary>The form's auto-scaling (e.g. a 120 DPI design shown at 96 DPI) scales the items too.</summary>
        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            _scale = New SizeF(_scale.Width * factor.Width, _scale.Height * factor.Height)
        End Sub

        ''' <summary>The area an item gives its content, in this control's coordinates.</summary>
        Friend Function ContentBounds(item As BaseLayoutItem) As Rectangle
            ' Items sit exactly at their stored Location and Size, and MinSize, MaxSize and
            ' SizeConstraintsType are held without being applied, whereas DevExpress computes item
            ' bounds from the layout and those constraints.
            Dim r As New Rectangle(item.Location.X + GroupIndent + ItemPadding, item.Location.Y + GroupIndent + ItemPadding,
                                 Math.Max(item.Size.Width - 2 * ItemPadding, 0), Math.Max(item.Size.Height - 2 * ItemPadding, 0))
            Return New Rectangle(CInt(r.X * _scale.Width), CInt(r.Y * _scale.Height), CInt(r.Width * _scale.Width), CInt(r.Height * _scale.Height))
        End Function

        Friend ReadOnly Property IsRightToLeft As Boolean
            Get
                Return RightToLeft = RightToLeft.Yes
            End Get
        End Property
    End Class

    ''' <summary>The common part of layout items and groups.</summary>
    Public Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize

        Private _location As Point
        Private _size As Size
        Private _text As String = ""
        Private _textSize As Size
        Private _textVisible As Boolean = True
        Private _visibility As LayoutVisibility = LayoutVisibility.Always

        Friend Group As LayoutControlGroup

        Public Property Name As String = ""
        Public Property AllowHotTrack As Boolean = True
        Public Property MaxSize As Size
        Public Property MinSize As Size
        Public Property SizeConstraintsType As Global.DevExpress.XtraLayout.SizeConstraintsType

        Public Property Location As Point
            Get
                Return _location
            End Get
            Set(value As Point)
                _location = value
                RequestPlace()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(value As Size)
                _size = value
                RequestPlace()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                RequestPlace()
            End Set
        End Property

        Public Property TextSize As Size
            Get
                Return _textSize
            End Get
            Set(value As Size)
                _textSize = value
                RequestPlace()
            End Set
        End Property

        Public Property TextVisible As Boolean
            Get
                Return _textVisible
            End Get
            Set(value As Boolean)
                _textVisible = value
                RequestPlace()
            End Set
        End Property

        Public Property Visibility As LayoutVisibility
            Get
                Return _visibility
            End Get
            Set(value As LayoutVisibility)
                Dim changed As Boolean = value <> _visibility
                _visibility = value
                If changed Then ApplyVisibility()
                RequestPlace()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RequestPlace()
        End Sub

        Friend ReadOnly Property Host As LayoutControl
            Get
                If Group Is Nothing Then Return Nothing
                Return Group.LayoutHost
            End Get
        End Property

        Friend Sub RequestPlace()
            Dim h As LayoutControl = Host
            If h IsNot Nothing Then h.PlaceItems()
        End Sub

        ''' <summary>Shows or hides what the item puts on screen when Visibility is changed.</summary>
        Friend Overridable Sub ApplyVisibility()
        End Sub

        Friend Overridable Sub Place(host As LayoutControl)
        End Sub

        ''' <summary>A Label in the layout control showing text (a caption or a simple label item).</summary>
        Friend Shared Sub ShowLabel(host As LayoutControl, ByRef label As Label, text As String, bounds As Rectangle)
            If label Is Nothing Then
                label = New Label()
                label.AutoSize = False
                label.AutoEllipsis = True
                label.TextAlign = ContentAlignment.MiddleLeft
            End If
            If label.Parent IsNot host Then host.Controls.Add(label)
            label.Text = text
            label.Bounds = bounds
            label.Visible = True
        End Sub
    End Class

    Public Class LayoutItemCollection
        Private ReadOnly _group As LayoutControlGroup
        Friend ReadOnly List As New List(Of BaseLayoutItem)()

        Friend Sub New(group As LayoutControlGroup)
            _group = group
        End Sub

        Public Sub AddRange(items As BaseLayoutItem())
            For Each item As BaseLayoutItem In items
                List.Add(item)
                item.Group = _group
            Next
            If _group.LayoutHost IsNot Nothing Then _group.LayoutHost.PlaceItems()
        End Sub
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem

        Private ReadOnly _items As LayoutItemCollection

        ''' <summary>The layout control whose Root this group is.</summary>
        Friend LayoutHost As LayoutControl

        Public Sub New()
            _items = New LayoutItemCollection(Me)
        End Sub

        Public Property EnableIndentsWithoutBorders As DefaultBoolean
        ''' <summary>
        ''' No group border or group caption is drawn in this stub, whatever GroupBordersVisible
        ''' says; DevExpress draws them when it is True.
        ''' </summary>
        Public Property GroupBordersVisible As Boolean = True

        Public ReadOnly Property Items As LayoutItemCollection
            Get
                Return _items
            End Get
        End Property
    End Class

    ''' <summary>An item holding one control, with an optional caption.</summary>
    Public Class LayoutControlItem
        Inherits BaseLayoutItem

        Private _control As Control
        Private _caption As Label

        ''' <summary>
        ''' ControlAlignment is only held, and the control always fills the item's content area,
        ''' while DevExpress uses it to align the control inside the item.
        ''' </summary>
        Public Property ControlAlignment As ContentAlignment

        Public Property Control As Control
            Get
                Return _control
            End Get
            Set(value As Control)
                _control = value
                RequestPlace()
            End Set
        End Property

        Friend Overrides Sub ApplyVisibility()
            Dim shown As Boolean = Visibility <> LayoutVisibility.Never
            If _control IsNot Nothing Then _control.Visible = shown
            If _caption IsNot Nothing AndAlso Not shown Then _caption.Visible = False
        End Sub

        Friend Overrides Sub Place(host As LayoutControl)
            Dim r As Rectangle = host.ContentBounds(Me)
            Dim shown As Boolean = Visibility <> LayoutVisibility.Never
            If shown AndAlso TextVisible AndAlso Text <> "" Then
                Dim w As Integer = If(TextSize.Width > 0, TextSize.Width, TextRenderer.MeasureText(Text, host.Font).Width)
                w = Math.Min(w, r.Width)
                Dim rest As Integer = Math.Max(r.Width - w - LayoutControl.CaptionGap, 0)
                If host.IsRightToLeft Then
                    ShowLabel(host, _caption, Text, New Rectangle(r.Right - w, r.Y, w, r.Height))
                    r = New Rectangle(r.X, r.Y, rest, r.Height)
                Else
                    ShowLabel(host, _caption, Text, New Rectangle(r.X, r.Y, w, r.Height))
                    r = New Rectangle(r.Right - rest, r.Y, rest, r.Height)
                End If
            ElseIf _caption IsNot Nothing Then
                _caption.Visible = False
            End If
            If _control IsNot Nothing Then
                If _control.Parent IsNot host Then host.Controls.Add(_control)
                _control.Bounds = r
                If Not shown Then _control.Visible = False
            End If
        End Sub
    End Class

    ''' <summary>An item showing its Text.</summary>
    Public Class SimpleLabelItem
        Inherits BaseLayoutItem

        ''' <summary>
        ''' The caption appearance is held but never applied, so the label shows with the layout
        ''' control's own font and colours, unlike DevExpress, which uses this appearance for the
        ''' item's text.
        ''' </summary>
        Private ReadOnly _appearanceItemCaption As New AppearanceObject()
        Private _label As Label

        Public ReadOnly Property AppearanceItemCaption As AppearanceObject
            Get
                Return _appearanceItemCaption
            End Get
        End Property

        Friend Overrides Sub ApplyVisibility()
            If _label IsNot Nothing AndAlso Visibility = LayoutVisibility.Never Then _label.Visible = False
        End Sub

        Friend Overrides Sub Place(host As LayoutControl)
            If Visibility = LayoutVisibility.Never Then
                If _label IsNot Nothing Then _label.Visible = False
            Else
                ShowLabel(host, _label, Text, host.ContentBounds(Me))
            End If
        End Sub
    End Class

    ''' <summary>An item that only takes up room.</summary>
    Public Class EmptySpaceItem
        Inherits BaseLayoutItem
    End Class

End Namespace
