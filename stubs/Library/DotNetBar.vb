' Stand-in for the DevComponents DotNetBar control library (not available here): only the
' controls and members the program's designers and handlers use, each handing its work on to
' plain Windows Forms. Style-only properties are kept as plain values.

Namespace DevComponents.DotNetBar

    Public Enum eButtonStyle
        [Default]
        ImageAndText
    End Enum
    Public Enum eImagePosition
        Left
        Right
    End Enum
    Public Enum eShortcut
        None
        CtrlO
        CtrlS
    End Enum
    Public Enum eButtonColor
        [Default]
        BlueWithBackground
    End Enum
    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum
    Public Enum eDotNetBarStyle
        Office2003
        Office2007
    End Enum
    Public Enum eSliderLabelPosition
        Left
        Bottom
    End Enum
    Public Enum ePopupSide
        [Default]
        Left
    End Enum
    Public Enum eCornerType
        Square
        Rounded
    End Enum
    Public Enum eBorderType
        None
        RaisedInner
    End Enum
    ''' <summary>Who changed a value; the program compares Code with 2.</summary>
    Public Enum eEventSource
        Keyboard = 0
        Mouse = 1
        Code = 2
    End Enum
    Public Enum eColorSchemePart
        None
        BarBackground
        BarBackground2
        BarCaptionInactiveBackground
        BarCaptionInactiveBackground2
        BarDockedBorder
        BarOuterBorder
        ItemText
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Class BackgroundColorBlend
        Public Color As Color
        Public Position As Single
        Public Sub New(ByVal c As Color, ByVal pos As Single)
            Color = c
            Position = pos
        End Sub
    End Class

    ''' <summary>A colour of a style; Changed lets the owning control repaint with it.</summary>
    Public Class ElementColor
        Private m_color As Color
        Public ColorSchemePart As eColorSchemePart
        Public Event Changed As EventHandler
        Public Property Color As Color
            Get
                Return m_color
            End Get
            Set(ByVal value As Color)
                m_color = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Class ElementStyle
        Public ReadOnly BackColor1 As New ElementColor, BackColor2 As New ElementColor, BorderColor As New ElementColor, ForeColor As New ElementColor
        Public ReadOnly BackColorBlend As New List(Of BackgroundColorBlend)
        Public Alignment As StringAlignment
        Public Border As eBorderType
        Public CornerType As eCornerType
        Public WordWrap As Boolean
        Public [Class] As String
        Public GradientAngle, BorderBottomWidth, BorderLeftWidth, BorderRightWidth, BorderTopWidth As Integer
        Public BackColorSchemePart, BackColor2SchemePart, BorderColorSchemePart, BorderColor2SchemePart, BorderColorLightSchemePart, BorderColorLight2SchemePart, BorderTopColorSchemePart As eColorSchemePart
    End Class

    Public Class ColorScheme
        Public BarBackground, BarBackground2, BarCaptionBackground, BarCaptionBackground2, BarCaptionInactiveBackground, BarCaptionInactiveBackground2,
            BarCaptionInactiveText, BarCaptionText, BarDockedBorder, BarFloatingBorder, BarPopupBackground, BarPopupBorder, BarStripeColor,
            CustomizeBackground, CustomizeBackground2, ItemCheckedBackground, ItemCheckedBackground2, ItemCheckedBorder, ItemDesignTimeBorder,
            ItemDisabledText, ItemExpandedBackground, ItemExpandedBorder, ItemHotBackground, ItemHotBackground2, ItemHotBorder,
            ItemPressedBackground, ItemPressedBackground2, ItemPressedBorder, ItemSeparator, ItemSeparatorShade, MenuBackground,
            MenuBarBackground, MenuBorder, MenuSide, MenuUnusedBackground, MenuUnusedSide As Color
    End Class

    ''' <summary>An item of a bar or of a button's drop-down: a menu item.</summary>
    Public Class BaseItem
        Inherits ToolStripMenuItem
        Public Property GlobalItem As Boolean

        ''' <summary>What a drop-down or bar shows for this item.</summary>
        Friend Overridable ReadOnly Property Shown As ToolStripItem
            Get
                Return Me
            End Get
        End Property
    End Class

    Public Class ButtonItem
        Inherits BaseItem
        Public Property ButtonStyle As eButtonStyle
        Public Property Icon As Icon
        Public Property PressedImage As Image
        Public Property ImageFixedSize As Size
        Public Property ImagePaddingHorizontal As Integer
        Public Property OptionGroup As String
        Public Property PopupSide As ePopupSide
        Public Property PopupWidth As Integer
        Public Property AutoCollapseOnClick As Boolean
        Public Property AutoExpandOnClick As Boolean
    End Class

    ''' <summary>A check item; in radio style a click checks it and clears the others beside it.</summary>
    Public Class CheckBoxItem
        Inherits BaseItem
        Public Property CheckBoxStyle As eCheckBoxStyle

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If CheckBoxStyle = eCheckBoxStyle.RadioButton AndAlso Owner IsNot Nothing Then
                For Each other As ToolStripItem In Owner.Items
                    If TypeOf other Is CheckBoxItem Then CType(other, CheckBoxItem).Checked = other Is Me
                Next
            Else
                Checked = Not Checked
            End If
            MyBase.OnClick(e)
        End Sub
    End Class

    ''' <summary>A text box item: the drop-down shows its text box, whose keys it raises.</summary>
    Public Class TextBoxItem
        Inherits BaseItem
        Private ReadOnly m_host As New ToolStripTextBox()
        Public Property Caption As String
        Public Event KeyDown As KeyEventHandler

        Public Sub New()
            AddHandler m_host.KeyDown, Sub(s, e) RaiseEvent KeyDown(Me, e)
            ' Mono's finalizer of a tool strip text box lays out its text box off the UI thread and
            ' fails when the process ends.
            GC.SuppressFinalize(m_host)
        End Sub
        Public ReadOnly Property TextBox As TextBox
            Get
                Return m_host.TextBox
            End Get
        End Property
        Friend Overrides ReadOnly Property Shown As ToolStripItem
            Get
                Return m_host
            End Get
        End Property
    End Class

    ''' <summary>A button that can stay checked; with sub-items a click raises PopupShowing and
    ''' shows them as a drop-down menu below it.</summary>
    Public Class ButtonX
        Inherits Button
        Private m_popup As ContextMenuStrip
        Public ReadOnly SubItems As New List(Of BaseItem)
        Public ReadOnly Shortcuts As New List(Of eShortcut)
        Private m_checked As Boolean
        Public Property PressedImage As Image
        Public Property ImageFixedSize As Size
        Public Property ImagePosition As eImagePosition
        Public Property ColorTable As eButtonColor
        Public Property SplitButton As Boolean
        Public Property AutoExpandOnClick As Boolean
        Public Property StopPulseOnMouseOver As Boolean
        Public Event PopupShowing As EventHandler

        ''' <summary>A checked button is drawn with a highlighted frame.</summary>
        Public Property Checked As Boolean
            Get
                Return m_checked
            End Get
            Set(ByVal value As Boolean)
                m_checked = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Mono draws no text in a button lower than its padded line, as the designers'
        ''' 16 to 18 px buttons are; the text is drawn here over the whole button instead, without
        ''' its markup tags.</summary>
        Private m_painting As Boolean
        Public Overrides Property Text As String
            Get
                Return If(m_painting, "", MyBase.Text)
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            m_painting = True
            Try
                MyBase.OnPaint(e)
            Finally
                m_painting = False
            End Try
            TextRenderer.DrawText(e.Graphics, System.Text.RegularExpressions.Regex.Replace(Text, "<[^>]*>", ""), Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText),
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            If Not m_checked Then Return
            Using pen As New Pen(SystemColors.Highlight, 3)
                e.Graphics.DrawRectangle(pen, 1, 1, Width - 3, Height - 3)
            End Using
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If SubItems.Count = 0 Then
                MyBase.OnClick(e)
                Return
            End If
            RaiseEvent PopupShowing(Me, EventArgs.Empty)
            If m_popup Is Nothing Then
                m_popup = New Popup()
                For Each item As BaseItem In SubItems
                    m_popup.Items.Add(item.Shown)
                Next
            End If
            m_popup.Show(Me, 0, Height)
        End Sub

        ''' <summary>A drop-down that leaves Enter in its focused text box to the text box; Mono's
        ''' drop-down takes it first once it was clicked.</summary>
        Private Class Popup
            Inherits ContextMenuStrip
            Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
                If keyData = Keys.Enter AndAlso Items.OfType(Of ToolStripTextBox)().Any(Function(t) t.Focused) Then Return False
                Return MyBase.ProcessDialogKey(keyData)
            End Function
        End Class

        ''' <summary>Hiding the button closes its drop-down.</summary>
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible AndAlso m_popup IsNot Nothing Then m_popup.Close()
        End Sub
    End Class

    ''' <summary>A label whose text may carry markup tags; it shows the text without them.</summary>
    Public Class LabelX
        Inherits Label
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            TextRenderer.DrawText(e.Graphics, System.Text.RegularExpressions.Regex.Replace(Text, "<[^>]*>", ""), Font, ClientRectangle, ForeColor,
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub
    End Class

    ''' <summary>A tool bar that shows its items.</summary>
    Public Class Bar
        Inherits ToolStrip
        Implements ISupportInitialize
        Public Property Style As eDotNetBarStyle
        Public Sub New()
            MyBase.New(New ToolStripItem() {})
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Balloons shown through a tool tip beside the control they are set for.</summary>
    Public Class BalloonTip
        Inherits Component
        Private ReadOnly m_tip As New ToolTip()
        Private ReadOnly m_captions As New Dictionary(Of Control, String)
        Private ReadOnly m_texts As New Dictionary(Of Control, String)
        Public Property AutoClose As Boolean
        Public Property AutoCloseTimeOut As Integer
        Public Property CaptionIcon As Icon
        Public Property InitialDelay As Integer
        Public Property ShowAlways As Boolean

        Public Sub SetBalloonCaption(ByVal c As Control, ByVal caption As String)
            m_captions(c) = caption
        End Sub
        Public Sub SetBalloonText(ByVal c As Control, ByVal text As String)
            m_texts(c) = text
        End Sub
        Public Sub ShowBalloon(ByVal c As Control)
            Dim caption As String = Nothing, text As String = Nothing
            m_captions.TryGetValue(c, caption)
            m_texts.TryGetValue(c, text)
            m_tip.ToolTipTitle = caption
            m_tip.Show(text, c, 0, c.Height, If(AutoCloseTimeOut > 0, AutoCloseTimeOut * 1000, 5000))
        End Sub
    End Class

    Public Class DockContainerItem
        Inherits Component
        Public Property Control As Control
        Public Property Icon As Icon
        Public Property Name As String
        Public Property Text As String
    End Class

    Public Class PanelDockContainer
        Inherits Panel
        Public ReadOnly Style As New ElementStyle
    End Class

    Public Class ExpandedChangeEventArgs
        Inherits EventArgs
        Public ReadOnly EventSource As eEventSource
        Public ReadOnly NewExpandedValue As Boolean
        Public Sub New(ByVal source As eEventSource, ByVal newValue As Boolean)
            EventSource = source
            NewExpandedValue = newValue
        End Sub
    End Class
    Public Delegate Sub ExpandedChangeEventHandler(ByVal sender As Object, ByVal e As ExpandedChangeEventArgs)

    ''' <summary>A panel with a title bar; collapsed, only the title shows.</summary>
    Public Class ExpandablePanel
        Inherits Panel
        Private ReadOnly m_title As New Label With {.Dock = DockStyle.Top, .TextAlign = ContentAlignment.MiddleCenter}
        Private m_expanded As Boolean = True
        Private m_height As Integer
        Public ReadOnly Style As New ElementStyle, TitleStyle As New ElementStyle
        Public ReadOnly ColorScheme As New ColorScheme
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property CanvasColor As Color
        Public Property ExpandOnTitleClick As Boolean
        Public Event ExpandedChanged As ExpandedChangeEventHandler

        Public Sub New()
            Controls.Add(m_title)
            AddHandler m_title.Click, Sub() If ExpandOnTitleClick Then SetExpanded(Not m_expanded, eEventSource.Mouse)
            AddHandler TitleStyle.ForeColor.Changed, Sub() m_title.ForeColor = TitleStyle.ForeColor.Color
        End Sub
        Public Property TitleText As String
            Get
                Return m_title.Text
            End Get
            Set(ByVal value As String)
                m_title.Text = value
            End Set
        End Property
        Public Property TitleHeight As Integer
            Get
                Return m_title.Height
            End Get
            Set(ByVal value As Integer)
                m_title.Height = value
            End Set
        End Property
        Public Property Expanded As Boolean
            Get
                Return m_expanded
            End Get
            Set(ByVal value As Boolean)
                SetExpanded(value, eEventSource.Code)
            End Set
        End Property
        Private Sub SetExpanded(ByVal value As Boolean, ByVal source As eEventSource)
            If value = m_expanded Then Return
            If Not value Then m_height = Height
            m_expanded = value
            For Each c As Control In Controls
                If c IsNot m_title Then c.Visible = value
            Next
            If Not AutoSize Then Height = If(value, m_height, m_title.Height)
            RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs(source, value))
        End Sub
        ''' <summary>The title stays docked above every control added later.</summary>
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control IsNot m_title Then m_title.SendToBack()
        End Sub
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Controls

    Public Class CheckBoxXChangeEventArgs
        Inherits EventArgs
        Public Cancel As Boolean
        Public ReadOnly EventSource As eEventSource
        Public Sub New(ByVal source As eEventSource)
            EventSource = source
        End Sub
    End Class
    Public Delegate Sub CheckBoxXChangeEventHandler(ByVal sender As Object, ByVal e As CheckBoxXChangeEventArgs)

    ''' <summary>A check box that asks CheckedChanging first; a handler may cancel the change.
    ''' EventSource tells a change made by code from a click.</summary>
    Public Class CheckBoxX
        Inherits CheckBox
        Public Property CheckValue As Object
        Public Event CheckedChanging As CheckBoxXChangeEventHandler

        Public Sub New()
            AutoCheck = False
        End Sub
        Public Shadows Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(ByVal value As Boolean)
                SetChecked(value, eEventSource.Code)
            End Set
        End Property
        Private Sub SetChecked(ByVal value As Boolean, ByVal source As eEventSource)
            If value = MyBase.Checked Then Return
            Dim e As New CheckBoxXChangeEventArgs(source)
            RaiseEvent CheckedChanging(Me, e)
            If Not e.Cancel Then MyBase.Checked = value
        End Sub
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            SetChecked(Not MyBase.Checked, eEventSource.Mouse)
            MyBase.OnClick(e)
        End Sub

        ''' <summary>Mono draws no text in a check box lower than a line, as the designers' 15 px
        ''' boxes are once their table rows take their margins; the text is drawn here instead,
        ''' right of the box.</summary>
        Private m_painting As Boolean
        Public Overrides Property Text As String
            Get
                Return If(m_painting, "", MyBase.Text)
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            m_painting = True
            Try
                MyBase.OnPaint(e)
            Finally
                m_painting = False
            End Try
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(17, 0, Width - 17, Height), If(Enabled, ForeColor, SystemColors.GrayText),
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        End Sub
    End Class

    ''' <summary>A combo box; its items show their Text.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox
        ''' <summary>Kept as a value only, so the items are drawn by the combo box itself.</summary>
        Public Shadows Property DrawMode As DrawMode
    End Class

    Public Class ListViewEx
        Inherits ListView
        Public ReadOnly Border As New ElementStyle
    End Class

    Public Class ProgressBarX
        Inherits ProgressBar
        Public Property TextVisible As Boolean
    End Class

    ''' <summary>A track bar with its Text shown in a label under it.</summary>
    Public Class Slider
        Inherits TrackBar
        Private ReadOnly m_label As New Label With {.Dock = DockStyle.Bottom, .Height = 15}
        Public Property LabelPosition As eSliderLabelPosition
        Public Property LabelWidth As Integer

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Controls.Add(m_label)
        End Sub
        Public Overrides Property Text As String
            Get
                Return m_label.Text
            End Get
            Set(ByVal value As String)
                m_label.Text = value
            End Set
        End Property
    End Class
End Namespace

Namespace DevComponents.Editors
    Public Class ComboItem
        Public Property Text As String
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class
End Namespace
