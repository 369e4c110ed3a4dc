' Draws a themed push button entirely by hand with GDI+, keeping four separate palettes: normal
' (Up), hovered (Over), pressed (Down) and disabled. The Paint handler draws only the Up or
' Disabled palette, chosen by Enabled, while the MouseEnter and MouseDown handlers paint the Over
' and Down looks straight onto a Graphics from CreateGraphics, so those looks last only until the
' next Paint. MouseLeave brings back the Up look through Refresh, and MouseUp re-runs the hover
' drawing. Every drawing pass uses the same layout: two vertical gradient halves, a 2-pixel band
' at the middle, a five-pass outlined caption, two bevel lines on each edge and a border rectangle
' drawn last. The VisualTheme setter loads a preset into the palette fields, every palette
' property setter stores its value and then switches the theme to Custom, and several inherited
' properties are overridden or hidden so they return fixed values and ignore assignments.
Imports System.ComponentModel

Public Class CustomGDIBtn

	''' <summary>
	''' MyBase.New has to run before InitializeComponent so the base control exists first; the
	''' double-buffered user-paint styles are not set here but later, in the Load handler.
	''' </summary>
	Sub New()
		MyBase.New()

		InitializeComponent()
	End Sub

	'*****************************************
	'**** Below are the availible options ****
	'*****************************************
#Region " Properties "
#Region " Visual Designer Properties "
	'The below properties are properties we do not want the designer to see and their appropriate attributes

#Region " Properties Not Used in Designer "
	'Below are properties we do not want shown in the VS.NET designer
	'the code region is collapsed by default, so it shouldn't be too ugly
	' ***** Image *****
	<Category("Accessibility"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Overrides Property [BackgroundImage]() As System.Drawing.Image
		Get
			' Returns Nothing unconditionally and the setter discards its value, so no background
			' image is ever stored; because this is Overrides, base-class code that reads
			' BackgroundImage also gets Nothing. Paint never draws an image anyway, since every
			' pixel comes from the palette fields.
			Return Nothing
		End Get
		Set(ByVal Value As System.Drawing.Image)

		End Set
	End Property

	' ***** Desc *****
	<Category("Accessibility"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Property [AccessibleDescription]() As String
		Get
			' Declared without Overrides, so it hides the inherited member by name: a
			' CustomGDIBtn-typed reference reads Nothing and its assignments are dropped, while a
			' Control-typed reference still reaches the base property and whatever it stores.
			Return Nothing
		End Get
		Set(ByVal Value As String)
		End Set
	End Property

	' ***** Name *****
	<Category("Accessibility"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Property [AccessibleName]() As String
		Get
			' Same hiding rule as AccessibleDescription: Nothing through this type, the base value
			' through a Control-typed reference, and assignments through this type are lost.
			Return Nothing
		End Get
		Set(ByVal Value As String)
		End Set
	End Property

	' ***** Role *****
	<Category("Accessibility"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Property [AccessibleRole]() As System.Windows.Forms.AccessibleRole
		Get
			' Hides the inherited AccessibleRole; through this type it reads Default whatever is
			' assigned, because the setter body is empty.
			Return System.Windows.Forms.AccessibleRole.Default
		End Get
		Set(ByVal Value As System.Windows.Forms.AccessibleRole)
		End Set
	End Property

	' ***** RightToLeft *****
	<Category("Appearance"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Overrides Property RightToLeft() As System.Windows.Forms.RightToLeft
		Get
			' Overrides the base property, so base-class code that asks for RightToLeft also gets
			' No; the caption is always centred by CharX in the drawing code, never mirrored.
			Return System.Windows.Forms.RightToLeft.No
		End Get
		Set(ByVal Value As System.Windows.Forms.RightToLeft)

		End Set
	End Property

	' ***** BackColor *****
	<Category("Appearance"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Overrides Property BackColor() As System.Drawing.Color
		Get
			' Nothing converted to a Color structure is its default value, the empty colour. The
			' drawing code never reads BackColor; the face is painted from the UpBack, OverBack,
			' DownBack and DisBack fields instead.
			Return Nothing
		End Get
		Set(ByVal Value As System.Drawing.Color)

		End Set
	End Property


	' ***** ForeColor *****
	<Category("Appearance"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Overrides Property ForeColor() As System.Drawing.Color
		Get
			' Returns the empty colour like BackColor. Caption colour comes from UpText, OverText,
			' DownText or DisText, so setting ForeColor has no visible effect.
			Return Nothing
		End Get
		Set(ByVal Value As System.Drawing.Color)

		End Set
	End Property

	' ***** AllowDrop *****
	<Category("Behavior"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Overrides Property AllowDrop() As Boolean
		Get
			' Overridden to read False and to ignore assignments, so drag-and-drop cannot be
			' switched on through this property.
			Return False
		End Get
		Set(ByVal Value As Boolean)

		End Set
	End Property

	' ***** TabIndex *****
	<Category("Behavior"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Property [TabIndex]() As Integer
		Get
			' Declared without Overrides, so it hides the inherited TabIndex: through this type it
			' always reads 0 and the setter drops the value; only an assignment made through a
			' Control-typed reference reaches the real tab order.
			Return 0 'You need to set this yourself (ie: user.tabindex = 3)
		End Get
		Set(ByVal Value As Integer)

		End Set
	End Property


	' ***** TabStop *****
	<Category("Behavior"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Property [TabStop]() As Boolean
		Get
			' Hides the inherited TabStop the same way: through this type it reads True and
			' discards writes, and the base value is only reachable through a Control-typed
			' reference.
			Return True 'You need to set tabstop in code (ie: user.tabstop=true)
		End Get
		Set(ByVal Value As Boolean)

		End Set
	End Property

	' ***** ImeMode *****
	<Category("Behavior"), Browsable(False), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Property [ImeMode]() As System.Windows.Forms.ImeMode
		Get
			' Hides the inherited ImeMode; reads NoControl through this type, and assigned values
			' are discarded.
			Return System.Windows.Forms.ImeMode.NoControl
		End Get
		Set(ByVal Value As System.Windows.Forms.ImeMode)

		End Set
	End Property

	' ***** CausesValidation *****
	<Category("Focus"), Browsable(False), Bindable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Property CausesValidation() As Boolean
		Get
			' Hides the inherited CausesValidation; reads True through this type and drops
			' assignments, so the base setting is whatever it was given through a Control-typed
			' reference.
			Return True
		End Get
		Set(ByVal Value As Boolean)

		End Set
	End Property
#End Region

#Region " Properties Used in Designer "
	'Below are properties that we do want shown in the VS.NET designer
	' ***** Text *****
	<Category("Appearance"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Overrides Property [Text]() As String
		Get
			' The caption lives only in Txt, which starts as Nothing; this property never writes
			' the base Text storage. Because it is Overrides, base-class code that reads Text
			' receives Txt as well, and all drawing passes measure and draw this value.
			Return Txt
		End Get
		Set(ByVal Value As String)
			Txt = Value
			' Refresh invalidates and repaints at once through the Paint handler, so the new
			' caption appears immediately, drawn with the Up or Disabled palette even if the
			' pointer is over the button at that moment.
			Refresh()
		End Set
	End Property
#End Region
#End Region

#Region " Enumerators "
	''' <summary>
	''' The theme presets applied by the VisualTheme setter; the numbers run from 1 to 10 and are
	''' stored in the Integer field Theme, and the VisualTheme getter casts them back.
	''' </summary>
	Enum VisualThemes
		[Win32] = 1
		[Flat] = 2
		[Popup] = 3
		[FlatPopup] = 4
		[SystemGlass] = 5
		[LunaBlue] = 6
		[VisualStudio05] = 7
		[Office2007] = 8
		[Chrome] = 9
		''' <summary>
		''' Custom is the only member for which the setter changes no colours; every palette
		''' property setter assigns it, so the reported theme becomes Custom after any manual colour
		''' change.
		''' </summary>
		[Custom] = 10
	End Enum
#End Region

#Region " Variables "
	'***** Memory Variables for Property Set/Gets *****
	#Region " UP Defaults "
	''' <summary>
	''' Backing store for the overridden Text property; Nothing until a caption is assigned.
	''' </summary>
	Private Txt As String
	''' <summary>
	''' Starts at Win32 without running the VisualTheme setter. The field initializers below must
	''' hold the same colours as the Win32 case for the reported theme to match what is drawn, and
	''' they do.
	''' </summary>
	Private Theme As Integer = VisualThemes.Win32
	''' <summary>
	''' Up palette, read by the Paint handler while Enabled is True. Back1 to Back2 is the vertical
	''' gradient of the top half, Back3 to Back4 the gradient of the lower half, and Back3 also
	''' fills the 2-pixel middle band; Border is the rectangle drawn last.
	''' </summary>
	Private UpBack1 As Color = Color.FromKnownColor(KnownColor.Control)				'Default UpBackColor1
	Private UpBack2 As Color = Color.FromKnownColor(KnownColor.Control)				'Default UpBackColor2
	Private UpBack3 As Color = Color.FromKnownColor(KnownColor.Control)				'Default UpBackColor3
	Private UpBack4 As Color = Color.FromKnownColor(KnownColor.Control)				'Default UpBackColor4
	Private UpBorder As Color = Color.FromKnownColor(KnownColor.Control)				'Default UpBorderColor
	''' <summary>
	''' Bevel colours: DkDkShadow is the outermost bottom and right line, DkShadow the line just
	''' inside it, LtLtShadow the outermost top and left line and LtShadow the line inside that,
	''' which gives the raised look when the light ones are on top and left.
	''' </summary>
	Private UpDkDkShadow As Color = Color.FromKnownColor(KnownColor.ControlDarkDark)	'Default UpDarkDarkShadow
	Private UpDkShadow As Color = Color.FromKnownColor(KnownColor.ControlDark)			'Default UpDarkShadow
	Private UpLtLtShadow As Color = Color.FromKnownColor(KnownColor.ControlLightLight)	'Default UpLightLightShadow
	Private UpLtShadow As Color = Color.FromKnownColor(KnownColor.ControlLight)		'Default UpLightShadow
	''' <summary>
	''' OutlineDk is used for the two caption copies shifted right and down, OutlineLt for the
	''' copies shifted left and up; when both equal the face colour, as here, the copies blend in
	''' and only the plain UpText caption shows.
	''' </summary>
	Private UpOutlineDk As Color = Color.FromKnownColor(KnownColor.Control)				'Default UpOutlineDark
	Private UpOutlineLt As Color = Color.FromKnownColor(KnownColor.Control)				'Default UpOutlineLight
	Private UpText As Color = Color.FromKnownColor(KnownColor.ControlText)				'Default UpTextColor
	#End Region
	#Region " OVER Defaults "
	''' <summary>
	''' Over palette, read only by the MouseEnter drawing, which MouseUp also runs; the roles of
	''' each field match the Up palette.
	''' </summary>
	Private OverBack1 As Color = Color.FromKnownColor(KnownColor.Control)			'Default OverBackColor1
	Private OverBack2 As Color = Color.FromKnownColor(KnownColor.Control)			'Default OverBackColor2
	Private OverBack3 As Color = Color.FromKnownColor(KnownColor.Control)			'Default OverBackColor3
	Private OverBack4 As Color = Color.FromKnownColor(KnownColor.Control)			'Default OverBackColor4
	Private OverBorder As Color = Color.FromKnownColor(KnownColor.Control)			'Default OverBorderColor
	Private OverDkDkShadow As Color = Color.FromKnownColor(KnownColor.ControlDarkDark)	'Default OverDarkDarkShadow
	Private OverDkShadow As Color = Color.FromKnownColor(KnownColor.ControlDark)		'Default OverDarkShadow
	Private OverLtLtShadow As Color = Color.FromKnownColor(KnownColor.ControlLightLight)	'Default OverLightLightShadow
	Private OverLtShadow As Color = Color.FromKnownColor(KnownColor.ControlLight)			'Default OverLightShadow
	Private OverOutlineDk As Color = Color.FromKnownColor(KnownColor.Control)					'Default OverOutlineDark
	Private OverOutlineLt As Color = Color.FromKnownColor(KnownColor.Control)						'Default OverOutlineLight
	Private OverText As Color = Color.FromKnownColor(KnownColor.ControlText)					'Default OverTextColor
	''' <summary>
	''' Left at the language default of False until a theme preset or OverDrawSelection sets it;
	''' when True the hover drawing adds a dotted rectangle inside the border.
	''' </summary>
	Private OverSelect As Boolean 'default set below
	''' <summary>
	''' Pen colour of the dotted hover rectangle; it has no visible effect while OverSelect is
	''' False.
	''' </summary>
	Private OverSelectClr As Color = Color.FromKnownColor(KnownColor.GrayText)				'Default OverSelectionColor
	#End Region
	#Region " DOWN Defaults "
	''' <summary>
	''' Down palette, read only by the MouseDown drawing; field roles match the Up palette.
	''' </summary>
	Private DownBack1 As Color = Color.FromKnownColor(KnownColor.Control)			'Default DownBackColor1
	Private DownBack2 As Color = Color.FromKnownColor(KnownColor.Control)			'Default DownBackColor2
	Private DownBack3 As Color = Color.FromKnownColor(KnownColor.Control)			'Default DownBackColor3
	Private DownBack4 As Color = Color.FromKnownColor(KnownColor.Control)			'Default DownBackColor4
	Private DownBorder As Color = Color.FromKnownColor(KnownColor.Control)			'Default DownBorderColor
	''' <summary>
	''' DownDkDkShadow and DownLtLtShadow are both ControlText and DownDkShadow and DownLtShadow
	''' both ControlDark, so the pressed look is a dark two-line frame on all four edges instead of
	''' the light-over-dark split of the Up bevel.
	''' </summary>
	Private DownDkDkShadow As Color = Color.FromKnownColor(KnownColor.ControlText)			'Default DownDarkDarkShadow
	Private DownDkShadow As Color = Color.FromKnownColor(KnownColor.ControlDark)		'Default DownDarkShadow
	Private DownLtLtShadow As Color = Color.FromKnownColor(KnownColor.ControlText)			'Default DownLightLightShadow
	Private DownLtShadow As Color = Color.FromKnownColor(KnownColor.ControlDark)			'Default DownLightShadow
	Private DownOutlineDk As Color = Color.FromKnownColor(KnownColor.Control)					'Default DownOutlineDark
	Private DownOutlineLt As Color = Color.FromKnownColor(KnownColor.Control)						'Default DownOutlineLight
	Private DownText As Color = Color.FromKnownColor(KnownColor.ControlText)					'Default DownTextColor
	''' <summary>
	''' False by the language default until a theme preset or DownDrawSelection sets it; when True
	''' the press drawing adds a dotted rectangle inside the border.
	''' </summary>
	Private DownSelect As Boolean 'default set below
	''' <summary>
	''' Pen colour of the dotted pressed-state rectangle; only drawn while DownSelect is True.
	''' </summary>
	Private DownSelectClr As Color = Color.FromKnownColor(KnownColor.GrayText)				'Default DownSelectionColor
	#End Region
	#Region " DISABLED Defaults "
	''' <summary>
	''' Disabled palette, read by the Paint handler when Enabled is False; field roles match the Up
	''' palette.
	''' </summary>
	Private DisBack1 As Color = Color.FromKnownColor(KnownColor.Control)			'Default DisabledBackColor1
	Private DisBack2 As Color = Color.FromKnownColor(KnownColor.Control)			'Default DisabledBackColor2
	Private DisBack3 As Color = Color.FromKnownColor(KnownColor.Control)			'Default DisabledBackColor3
	Private DisBack4 As Color = Color.FromKnownColor(KnownColor.Control)			'Default DisabledBackColor4
	Private DisBorder As Color = Color.FromKnownColor(KnownColor.Control)			'Default DisabledBorderColor
	Private DisDkDkShadow As Color = Color.FromKnownColor(KnownColor.ControlDarkDark)	'Default DisabledDarkDarkShadow
	Private DisDkShadow As Color = Color.FromKnownColor(KnownColor.ControlDark)			'Default DisabledDarkShadow
	Private DisLtLtShadow As Color = Color.FromKnownColor(KnownColor.ControlLightLight)	'Default DisabledLightLightShadow
	Private DisLtShadow As Color = Color.FromKnownColor(KnownColor.ControlLight)		'Default DisabledLightShadow
	''' <summary>
	''' Unlike the other states, the right and down caption copies use ControlLightLight here, so
	''' the ControlDark disabled text gets a light fringe below and to the right of it.
	''' </summary>
	Private DisOutlineDk As Color = Color.FromKnownColor(KnownColor.ControlLightLight)					'Default DisabledOutlineDark
	Private DisOutlineLt As Color = Color.FromKnownColor(KnownColor.Control)						'Default DisabledOutlineLight
	''' <summary>
	''' Disabled caption colour, drawn last on top of the four shifted copies.
	''' </summary>
	Private DisText As Color = Color.FromKnownColor(KnownColor.ControlDark)						'Default DisabledTextColor
	#End Region
#End Region

#Region " Subs "
	' Add up the button control
	Private Sub CustomGDIBtn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load 'handles the re-draw area
		' Runs when the base raises Load, not in the constructor, so the styles below only take
		' effect from then on; any exception from SetStyle or UpdateStyles is swallowed and the
		' control keeps its previous styles.
		Try
			With Me
				' Paint draws to an off-screen buffer first, which keeps the many overlapping
				' fills and lines from flickering on screen.
				.SetStyle(ControlStyles.DoubleBuffer, True)
				' A resize triggers a full repaint, which is needed because every rectangle and
				' line below is computed from the current Width and Height.
				.SetStyle(ControlStyles.ResizeRedraw, True)
				' Skips the separate background erase; the Paint handler covers every pixel itself
				' (edge lines on the two outer rows and columns, the border on the third, fills
				' inside), so nothing is left unpainted.
				.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
				' The control paints itself instead of the operating system doing it, which is
				' what lets the Paint handler below own the whole appearance.
				.SetStyle(ControlStyles.UserPaint, True)
				' Applies the style bits set above to the existing window handle.
				.UpdateStyles()
			End With
		Catch

		End Try
	End Sub

	''' <summary>
	''' Redraws the resting look: the Up palette when Enabled, otherwise the Disabled palette.
	''' Nothing records hover or press state, so any repaint (Refresh from a property, MouseLeave, a
	''' resize or being uncovered) replaces the Over or Down drawing with this one. Any exception is
	''' swallowed, leaving whatever was drawn before it on screen.
	''' </summary>
	Private Sub CustomGDIBtn_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
		Try
			Dim RectBrush As Brush
			Dim startPoint As Point
			Dim endPoint As Point
			' One Rectangle value is reused for each fill and the border; each block resets X, Y,
			' Width and Height before use, so no block depends on what the previous one left in
			' it.
			Dim rect As Rectangle = New Rectangle 'This is the AREA we will draw on 
			With e.Graphics
				' Anti-aliasing applies to the lines and rectangle outlines drawn below; the
				' gradients and text are not affected by this setting.
				.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
				' Measures the caption in the current font; the size drives the centring below, so
				' a bold theme font changes the position as well as the look.
				Dim nSize As SizeF = .MeasureString(Text, MyBase.Font)
				' Centres the caption horizontally, then moves it 2 pixels right; for example a
				' 75-pixel-wide control and a 41-pixel-wide caption give (75 - 41) / 2 + 2 = 19.
				Dim CharX As Single = (((MyBase.Width - nSize.Width) / 2)) + 2  'x of where the text goes 
				' Centres vertically with no offset; for a 24-pixel-high control and a 14-pixel
				' caption this gives (24 - 14) / 2 = 5. The MouseDown drawing adds 1 to this value
				' to make the text look pressed in.
				Dim CharY As Single = ((MyBase.Height - nSize.Height) / 2)   'y of where the text goes
				' Enabled decides between the Up and Disabled palettes; both branches use
				' identical geometry and differ only in the fields they read.
				If MyBase.Enabled Then
					'**** Upper/Top Half Background ****
					rect.X = 2 'x 
					rect.Y = 2 'y
					rect.Width = MyBase.Width - 5
					' The / operator gives a Double and the assignment rounds it to an Integer;
					' for a height of 24 the top half starts at row 2 and is 12 - 2 = 10 rows
					' tall, covering rows 2 to 11.
					rect.Height = (MyBase.Height / 2) - 2
					' A vertical gradient runs from UpBack1 at the rectangle's top edge to UpBack2
					' at its bottom edge, so the top half shades downward.
					RectBrush = New Drawing2D.LinearGradientBrush(rect, UpBack1, UpBack2, Drawing2D.LinearGradientMode.Vertical)
					.FillRectangle(RectBrush, rect)

					'**** Lower/Bottom Half Background ****
					rect.X = 2 'x
					' The lower half starts exactly where the top half ends; for a height of 24
					' that is row 12, and its height of 12 reaches row 23, underneath the bottom
					' bevel lines drawn later.
					rect.Y = MyBase.Height / 2 'y
					rect.Width = MyBase.Width - 5
					rect.Height = MyBase.Height / 2 'Half of height
					' The lower gradient shades from UpBack3 at row H/2 down to UpBack4 at the
					' bottom.
					RectBrush = New Drawing2D.LinearGradientBrush(rect, UpBack3, UpBack4, Drawing2D.LinearGradientMode.Vertical)
					.FillRectangle(RectBrush, rect)

					'**** Lower/Bottom Bottom 1/6 Bacground ****
					rect.X = 2
					' The band starts one row above the middle; for a height of 24 that is row 11,
					' the last row of the top half.
					rect.Y = (MyBase.Height / 2) - 1
					rect.Width = MyBase.Width - 5
					' The two quarter-height terms cancel, so the height is always 2: with a
					' height of 24, 6 - 6 + 2 = 2, covering rows 11 and 12.
					rect.Height = (MyBase.Height / 4) - (MyBase.Height / 4) + 2
					' Filling the band with UpBack3, the lower gradient's starting colour, paints
					' over the last row of the top gradient and the first row of the lower one, so
					' the join between the halves is a flat 2-row strip.
					.FillRectangle(New System.Drawing.SolidBrush(UpBack3), rect)

					' **** Foreground Text ****
					'The text is drawn four times with the outline colors, shifted by one pixel each way, and once on top
					'with the text color, which gives it a 'glow type' shading. All you have to do is use APPROPRIATE colors to make it look nice.
					'Make sure there is a difference between the OutlineLt and the OutlineDk colors, otherwise there is no point.
					'The more color difference you use for the OutlineLt and the OutlineDk colors
					'the better the looking 'glow' effect will be (for example: don't use 255,255,255 and 0,0,0, but for example 
					'10,10,200 and 200,10,10 is ok. Or maybe 10,200,10 and 200,10,200 or something like that).
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(UpOutlineLt), CharX - 1, CharY) 'left
					' The left and up copies use the light outline colour and the right and down
					' copies the dark one, so the light fringe ends up on the top-left of the
					' glyphs and the dark fringe on the bottom-right.
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(UpOutlineLt), CharX, CharY - 1) 'up
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(UpOutlineDk), CharX + 1, CharY) 'right
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(UpOutlineDk), CharX, CharY + 1)  'down
					' Drawn last so the real caption colour sits on top of the four
					' one-pixel-shifted copies and only their fringes show.
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(UpText), CharX, CharY) 'Actual text on top

					'**** Bottom Inset in 'Black' ****
					startPoint = New Point(0, MyBase.Height - 1)
					' The outermost bottom row, H - 1, spanning the full width; together with the
					' right column below it forms the darkest outer edge.
					endPoint = New Point(MyBase.Width - 1, MyBase.Height - 1)
					.DrawLine(New System.Drawing.Pen(UpDkDkShadow), startPoint, endPoint)

					'**** Right Inset in 'Black' ****
					startPoint = New Point(MyBase.Width - 1, 0)
					endPoint = New Point(MyBase.Width - 1, MyBase.Height - 1)
					' The outermost right column, W - 1, from top to bottom, in the same colour as
					' the bottom line, so the bottom-right corner pixel is painted by both.
					.DrawLine(New System.Drawing.Pen(UpDkDkShadow), startPoint, endPoint)

					'**** Bottom Inset in 'Really Dark Gray' ****
					startPoint = New Point(1, MyBase.Height - 2)
					' The second bottom row, H - 2, inset one pixel at each end so it stays inside
					' the outer frame.
					endPoint = New Point(MyBase.Width - 2, MyBase.Height - 2)
					.DrawLine(New System.Drawing.Pen(UpDkShadow), startPoint, endPoint)

					'**** Right Inset in 'Really Dark Gray' ****
					startPoint = New Point(MyBase.Width - 2, 1)
					endPoint = New Point(MyBase.Width - 2, MyBase.Height - 2)
					' The second column from the right, W - 2, inset one pixel top and bottom,
					' matching the inner bottom line.
					.DrawLine(New System.Drawing.Pen(UpDkShadow), startPoint, endPoint)

					'**** Left Outset in 'White' ****
					startPoint = New Point(0, 0)
					' Column 0 from top to bottom; drawn after the dark lines, so the corner pixel
					' at (0, H - 1) ends up in the light colour.
					endPoint = New Point(0, MyBase.Height - 1)
					.DrawLine(New System.Drawing.Pen(UpLtLtShadow), startPoint, endPoint)

					'**** Top Outset in 'White' ****
					startPoint = New Point(0, 0)
					endPoint = New Point(MyBase.Width - 1, 0)
					' Row 0 across the full width; being drawn after the right dark line, the
					' corner pixel at (W - 1, 0) takes this light colour.
					.DrawLine(New System.Drawing.Pen(UpLtLtShadow), startPoint, endPoint)

					'**** Left Outset in 'LightGray' ****
					startPoint = New Point(1, 1)
					' The inner left column, column 1, from row 1 to H - 2, inside the outer light
					' line.
					endPoint = New Point(1, MyBase.Height - 2)
					.DrawLine(New System.Drawing.Pen(UpLtShadow), startPoint, endPoint)

					'**** Top Outset in 'LightGray' ****
					startPoint = New Point(1, 1)
					endPoint = New Point(MyBase.Width - 2, 1)
					' The inner top row, row 1, from column 1 to W - 2; together with the inner
					' left line it forms the second light step of the bevel.
					.DrawLine(New System.Drawing.Pen(UpLtShadow), startPoint, endPoint)

					'**** Main border ****
					'This is the main rectangle (border)
					'NOTE: You will always have to draw this LAST, because EVERYTHING has to go behind the border, otherwise 
					'you will still see bits of your other code
					rect.X = 2 'x
					rect.Y = 2 'y
					rect.Width = MyBase.Width - 5
					' DrawRectangle outlines a width and height one pixel larger than the given
					' size, so the border runs from column 2 to W - 3 and row 2 to H - 3; for a 75
					' by 24 control that is columns 2 to 72 and rows 2 to 21, just inside the two
					' bevel lines.
					rect.Height = MyBase.Height - 5
					.DrawRectangle(New Pen(UpBorder), rect)
				Else
					'If Not Enabled
					'**** Upper/Top Half Background ****
					rect.X = 2 'x 
					' Disabled branch: the same layout as the enabled branch, reading DisBack,
					' DisOutline, DisText and the Dis shadow fields; the caption is not shifted.
					rect.Y = 2 'y
					rect.Width = MyBase.Width - 5
					rect.Height = (MyBase.Height / 2) - 2
					' Top half gradient from DisBack1 to DisBack2, with the same bounds as the
					' enabled top half.
					RectBrush = New Drawing2D.LinearGradientBrush(rect, DisBack1, DisBack2, Drawing2D.LinearGradientMode.Vertical)
					.FillRectangle(RectBrush, rect)

					'**** Lower/Bottom Half Background ****
					rect.X = 2 'x
					rect.Y = MyBase.Height / 2 'y
					rect.Width = MyBase.Width - 5
					rect.Height = MyBase.Height / 2 'Half of height
					' Lower half gradient from DisBack3 to DisBack4, starting at row H/2.
					RectBrush = New Drawing2D.LinearGradientBrush(rect, DisBack3, DisBack4, Drawing2D.LinearGradientMode.Vertical)
					.FillRectangle(RectBrush, rect)

					'**** Lower/Bottom Bottom 1/6 Bacground ****
					rect.X = 2
					rect.Y = (MyBase.Height / 2) - 1
					rect.Width = MyBase.Width - 5
					' Always 2 rows tall, as in the enabled branch, because the quarter-height
					' terms cancel.
					rect.Height = (MyBase.Height / 4) - (MyBase.Height / 4) + 2
					' Covers the seam between the two disabled gradients with DisBack3.
					.FillRectangle(New System.Drawing.SolidBrush(DisBack3), rect)

					' **** Foreground Text ****
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DisOutlineLt), CharX - 1, CharY) 'left
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DisOutlineLt), CharX, CharY - 1) 'up
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DisOutlineDk), CharX + 1, CharY) 'right
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DisOutlineDk), CharX, CharY + 1)  'down
					.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DisText), CharX, CharY) 'Actual text on top

					'**** Bottom Inset in 'Black' ****
					startPoint = New Point(0, MyBase.Height - 1)
					endPoint = New Point(MyBase.Width - 1, MyBase.Height - 1)
					' Outer bottom line in DisDkDkShadow, spanning the full width at row H - 1.
					.DrawLine(New System.Drawing.Pen(DisDkDkShadow), startPoint, endPoint)


					'**** Right Inset in 'Black' ****
					startPoint = New Point(MyBase.Width - 1, 0)
					endPoint = New Point(MyBase.Width - 1, MyBase.Height - 1)
					' Outer right line in DisDkDkShadow at column W - 1.
					.DrawLine(New System.Drawing.Pen(DisDkDkShadow), startPoint, endPoint)

					'**** Bottom Inset in 'Really Dark Gray' ****
					startPoint = New Point(1, MyBase.Height - 2)
					endPoint = New Point(MyBase.Width - 2, MyBase.Height - 2)
					' Inner bottom line in DisDkShadow at row H - 2, inset one pixel at each end.
					.DrawLine(New System.Drawing.Pen(DisDkShadow), startPoint, endPoint)

					'**** Right Inset in 'Really Dark Gray' ****
					startPoint = New Point(MyBase.Width - 2, 1)
					endPoint = New Point(MyBase.Width - 2, MyBase.Height - 2)
					' Inner right line in DisDkShadow at column W - 2.
					.DrawLine(New System.Drawing.Pen(DisDkShadow), startPoint, endPoint)

					'**** Left Outset in 'White' ****
					startPoint = New Point(0, 0)
					endPoint = New Point(0, MyBase.Height - 1)
					' Outer left line in DisLtLtShadow; drawn after the dark lines, so it wins at
					' the shared corner pixel.
					.DrawLine(New System.Drawing.Pen(DisLtLtShadow), startPoint, endPoint)

					'**** Top Outset in 'White' ****
					startPoint = New Point(0, 0)
					endPoint = New Point(MyBase.Width - 1, 0)
					' Outer top line in DisLtLtShadow across row 0.
					.DrawLine(New System.Drawing.Pen(DisLtLtShadow), startPoint, endPoint)

					'**** Left Outset in 'LightGray' ****
					startPoint = New Point(1, 1)
					endPoint = New Point(1, MyBase.Height - 2)
					' Inner left line in DisLtShadow at column 1.
					.DrawLine(New System.Drawing.Pen(DisLtShadow), startPoint, endPoint)

					'**** Top Outset in 'LightGray' ****
					startPoint = New Point(1, 1)
					endPoint = New Point(MyBase.Width - 2, 1)
					' Inner top line in DisLtShadow at row 1.
					.DrawLine(New System.Drawing.Pen(DisLtShadow), startPoint, endPoint)

					'**** Main border ****
					'This is the main rectangle (border)
					'NOTE: You will always have to draw this LAST, because EVERYTHING has to go behind the border, otherwise 
					'you will still see bits of your other code
					rect.X = 2 'x
					rect.Y = 2 'y
					rect.Width = MyBase.Width - 5
					rect.Height = MyBase.Height - 5
					' Disabled border, drawn last over everything else, with the same bounds as
					' the enabled border.
					.DrawRectangle(New Pen(DisBorder), rect)
				End If
			End With
		Catch 'any error, don't care?


		End Try
	End Sub

	Private Sub CustomGDIBtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave
		' Refresh makes the Paint handler run at once, which replaces the hover or pressed drawing
		' with the resting Up or Disabled look.
		Refresh()
	End Sub

	''' <summary>
	''' Paints the hover look straight onto the screen with the Over palette. This drawing is not
	''' double-buffered and is not remembered: the next Paint for any reason draws the Up look over
	''' it while the pointer is still inside. MouseUp reuses this handler; exceptions are swallowed.
	''' </summary>
	Private Sub CustomGDIBtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter
		Try
			Dim RectBrush As Brush
			Dim startPoint As Point
			Dim endPoint As Point
			Dim rect As Rectangle = New Rectangle
			' A Graphics made by CreateGraphics draws directly on the control's window, bypassing
			' Paint and its buffer, which is why the result disappears on the next repaint.
			Dim g As Graphics = Me.CreateGraphics()
			With g
				.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
				Dim nSize As SizeF = .MeasureString(Text, MyBase.Font)
				' Same horizontal centring as in Paint: (W - text width) / 2 + 2.
				Dim CharX As Single = (((MyBase.Width - nSize.Width) / 2)) + 2  'x of where the text goes 
				' No vertical offset while hovering, so the text sits where the resting look has
				' it and only the colours change.
				Dim CharY As Single = ((MyBase.Height - nSize.Height) / 2)   'y of where the text goes
				'**** Upper/Top Half Background ****
				rect.X = 2 'x 
				rect.Y = 2 'y
				rect.Width = MyBase.Width - 5
				rect.Height = (MyBase.Height / 2) - 2
				' Top half gradient from OverBack1 to OverBack2; when a preset gives all four
				' OverBack fields one colour, as VisualStudio05 does, the face becomes a flat
				' fill.
				RectBrush = New Drawing2D.LinearGradientBrush(rect, OverBack1, OverBack2, Drawing2D.LinearGradientMode.Vertical)
				.FillRectangle(RectBrush, rect)

				'**** Lower/Bottom Half Background ****
				rect.X = 2 'x
				rect.Y = MyBase.Height / 2 'y
				rect.Width = MyBase.Width - 5
				rect.Height = MyBase.Height / 2 'Half of height
				' Lower half gradient from OverBack3 to OverBack4, starting at row H/2.
				RectBrush = New Drawing2D.LinearGradientBrush(rect, OverBack3, OverBack4, Drawing2D.LinearGradientMode.Vertical)
				.FillRectangle(RectBrush, rect)

				'**** Lower/Bottom Bottom 1/6 Bacground ****
				rect.X = 2
				rect.Y = (MyBase.Height / 2) - 1
				rect.Width = MyBase.Width - 5
				' Always 2 rows tall; filled with OverBack3 to cover the seam between the two
				' hover gradients.
				rect.Height = (MyBase.Height / 4) - (MyBase.Height / 4) + 2
				.FillRectangle(New System.Drawing.SolidBrush(OverBack3), rect)

				' **** Foreground Text ****
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(OverOutlineLt), CharX - 1, CharY) 'left
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(OverOutlineLt), CharX, CharY - 1) 'up
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(OverOutlineDk), CharX + 1, CharY) 'right
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(OverOutlineDk), CharX, CharY + 1)  'down
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(OverText), CharX, CharY) 'Actual text on top

				'**** Bottom Inset in 'Black' ****
				startPoint = New Point(0, MyBase.Height - 1)
				endPoint = New Point(MyBase.Width - 1, MyBase.Height - 1)
				' Outer bottom line in OverDkDkShadow at row H - 1.
				.DrawLine(New System.Drawing.Pen(OverDkDkShadow), startPoint, endPoint)


				'**** Right Inset in 'Black' ****
				startPoint = New Point(MyBase.Width - 1, 0)
				endPoint = New Point(MyBase.Width - 1, MyBase.Height - 1)
				' Outer right line in OverDkDkShadow at column W - 1.
				.DrawLine(New System.Drawing.Pen(OverDkDkShadow), startPoint, endPoint)

				'**** Bottom Inset in 'Really Dark Gray' ****
				startPoint = New Point(1, MyBase.Height - 2)
				endPoint = New Point(MyBase.Width - 2, MyBase.Height - 2)
				' Inner bottom line in OverDkShadow at row H - 2.
				.DrawLine(New System.Drawing.Pen(OverDkShadow), startPoint, endPoint)

				'**** Right Inset in 'Really Dark Gray' ****
				startPoint = New Point(MyBase.Width - 2, 1)
				endPoint = New Point(MyBase.Width - 2, MyBase.Height - 2)
				' Inner right line in OverDkShadow at column W - 2.
				.DrawLine(New System.Drawing.Pen(OverDkShadow), startPoint, endPoint)

				'**** Left Outset in 'White' ****
				startPoint = New Point(0, 0)
				endPoint = New Point(0, MyBase.Height - 1)
				' Outer left line in OverLtLtShadow, drawn after the dark lines so it wins the
				' shared corner.
				.DrawLine(New System.Drawing.Pen(OverLtLtShadow), startPoint, endPoint)

				'**** Top Outset in 'White' ****
				startPoint = New Point(0, 0)
				endPoint = New Point(MyBase.Width - 1, 0)
				.DrawLine(New System.Drawing.Pen(OverLtLtShadow), startPoint, endPoint)

				'**** Left Outset in 'LightGray' ****
				startPoint = New Point(1, 1)
				endPoint = New Point(1, MyBase.Height - 2)
				' Inner left line in OverLtShadow at column 1.
				.DrawLine(New System.Drawing.Pen(OverLtShadow), startPoint, endPoint)

				'**** Top Outset in 'LightGray' ****
				startPoint = New Point(1, 1)
				endPoint = New Point(MyBase.Width - 2, 1)
				' Inner top line in OverLtShadow at row 1.
				.DrawLine(New System.Drawing.Pen(OverLtShadow), startPoint, endPoint)

				'**** Main border ****
				'This is the main rectangle (border)
				'NOTE: You will always have to draw this LAST, because EVERYTHING has to go behind the border, otherwise 
				'you will still see bits of your other code
				rect.X = 2 'x
				rect.Y = 2 'y
				rect.Width = MyBase.Width - 5
				rect.Height = MyBase.Height - 5
				' Hover border over all the previous drawing, columns 2 to W - 3 and rows 2 to H -
				' 3.
				.DrawRectangle(New Pen(OverBorder), rect)

				' **** Selectable ****
				If OverSelect Then
					' The dotted rectangle sits 3 pixels inside the border: for a 75-pixel-wide
					' control it starts at column 5 and, with width 75 - 11 = 64 and DrawRectangle
					' adding one pixel, ends at column 69, three columns before the border at 72;
					' the rows work out the same way.
					rect.X = 5 'x
					rect.Y = 5 'y
					rect.Width = MyBase.Width - 11
					rect.Height = MyBase.Height - 11
					' A dotted pen with triangular dash caps gives the focus-style marquee; it is
					' drawn last, over the border and caption.
					Dim inRect As New Pen(OverSelectClr)
					inRect.DashCap = Drawing2D.DashCap.Triangle
					inRect.DashStyle = Drawing2D.DashStyle.Dot
					.DrawRectangle(inRect, rect)
				End If

			End With
			' Releases the screen Graphics created above once all hover drawing is done.
			g.Dispose()
		Catch 'any error, don't care?


		End Try
	End Sub

	''' <summary>
	''' Paints the pressed look onto the screen with the Down palette, the same way the hover
	''' drawing does. It lasts until MouseUp redraws the hover look or any Paint redraws the resting
	''' look; exceptions are swallowed.
	''' </summary>
	Private Sub CustomGDIBtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
		Try
			Dim RectBrush As Brush
			Dim startPoint As Point
			Dim endPoint As Point
			Dim rect As Rectangle = New Rectangle
			' Draws directly on the window, like the hover drawing, so a repaint while the button
			' is held replaces the pressed look.
			Dim g As Graphics = Me.CreateGraphics()
			With g
				.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
				Dim nSize As SizeF = .MeasureString(Text, MyBase.Font)
				Dim CharX As Single = (((MyBase.Width - nSize.Width) / 2)) + 2  'x of where the text goes 
				' The extra 1 moves the caption one pixel down compared with the Up and Over
				' drawings, so the text appears to sink when pressed; for a 24-pixel-high control
				' and a 14-pixel caption Y becomes 6 instead of 5.
				Dim CharY As Single = (((MyBase.Height - nSize.Height) / 2)) + 1  'y of where the text goes
				'**** Upper/Top Half Background ****
				rect.X = 2 'x 
				rect.Y = 2 'y
				rect.Width = MyBase.Width - 5
				rect.Height = (MyBase.Height / 2) - 2
				' Top half gradient from DownBack1 to DownBack2; LunaBlue and Chrome start this
				' with a darker colour than the Up palette, so the pressed face shades the other
				' way.
				RectBrush = New Drawing2D.LinearGradientBrush(rect, DownBack1, DownBack2, Drawing2D.LinearGradientMode.Vertical)
				.FillRectangle(RectBrush, rect)

				'**** Lower/Bottom Half Background ****
				rect.X = 2 'x
				rect.Y = MyBase.Height / 2 'y
				rect.Width = MyBase.Width - 5
				rect.Height = MyBase.Height / 2 'Half of height
				' Lower half gradient from DownBack3 to DownBack4, starting at row H/2.
				RectBrush = New Drawing2D.LinearGradientBrush(rect, DownBack3, DownBack4, Drawing2D.LinearGradientMode.Vertical)
				.FillRectangle(RectBrush, rect)

				'**** Lower/Bottom Bottom 1/6 Bacground ****
				rect.X = 2
				rect.Y = (MyBase.Height / 2) - 1
				rect.Width = MyBase.Width - 5
				' Always 2 rows tall; filled with DownBack3 to cover the seam between the two
				' pressed gradients.
				rect.Height = (MyBase.Height / 4) - (MyBase.Height / 4) + 2
				.FillRectangle(New System.Drawing.SolidBrush(DownBack3), rect)

				' **** Foreground Text ****
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DownOutlineLt), CharX - 1, CharY) 'left
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DownOutlineLt), CharX, CharY - 1) 'up
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DownOutlineDk), CharX + 1, CharY) 'right
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DownOutlineDk), CharX, CharY + 1)  'down
				.DrawString(Text, MyBase.Font, New System.Drawing.SolidBrush(DownText), CharX, CharY) 'Actual text on top

				'**** Bottom Inset in 'Black' ****
				startPoint = New Point(0, MyBase.Height - 1)
				endPoint = New Point(MyBase.Width - 1, MyBase.Height - 1)
				' Outer bottom line in DownDkDkShadow; the Popup and FlatPopup presets put a light
				' colour here and a dark one in DownLtLtShadow, which swaps the bevel so the
				' button looks sunken.
				.DrawLine(New System.Drawing.Pen(DownDkDkShadow), startPoint, endPoint)


				'**** Right Inset in 'Black' ****
				startPoint = New Point(MyBase.Width - 1, 0)
				endPoint = New Point(MyBase.Width - 1, MyBase.Height - 1)
				' Outer right line in DownDkDkShadow at column W - 1.
				.DrawLine(New System.Drawing.Pen(DownDkDkShadow), startPoint, endPoint)

				'**** Bottom Inset in 'Really Dark Gray' ****
				startPoint = New Point(1, MyBase.Height - 2)
				endPoint = New Point(MyBase.Width - 2, MyBase.Height - 2)
				' Inner bottom line in DownDkShadow at row H - 2.
				.DrawLine(New System.Drawing.Pen(DownDkShadow), startPoint, endPoint)

				'**** Right Inset in 'Really Dark Gray' ****
				startPoint = New Point(MyBase.Width - 2, 1)
				endPoint = New Point(MyBase.Width - 2, MyBase.Height - 2)
				' Inner right line in DownDkShadow at column W - 2.
				.DrawLine(New System.Drawing.Pen(DownDkShadow), startPoint, endPoint)

				'**** Left Outset in 'White' ****
				startPoint = New Point(0, 0)
				endPoint = New Point(0, MyBase.Height - 1)
				' Outer left line in DownLtLtShadow, drawn after the dark lines so it wins the
				' shared corner.
				.DrawLine(New System.Drawing.Pen(DownLtLtShadow), startPoint, endPoint)

				'**** Top Outset in 'White' ****
				startPoint = New Point(0, 0)
				endPoint = New Point(MyBase.Width - 1, 0)
				.DrawLine(New System.Drawing.Pen(DownLtLtShadow), startPoint, endPoint)

				'**** Left Outset in 'LightGray' ****
				startPoint = New Point(1, 1)
				endPoint = New Point(1, MyBase.Height - 2)
				' Inner left line in DownLtShadow at column 1.
				.DrawLine(New System.Drawing.Pen(DownLtShadow), startPoint, endPoint)

				'**** Top Outset in 'LightGray' ****
				startPoint = New Point(1, 1)
				endPoint = New Point(MyBase.Width - 2, 1)
				' Inner top line in DownLtShadow at row 1.
				.DrawLine(New System.Drawing.Pen(DownLtShadow), startPoint, endPoint)

				'**** Main border ****
				'This is the main rectangle (border)
				'NOTE: You will always have to draw this LAST, because EVERYTHING has to go behind the border, otherwise 
				'you will still see bits of your other code
				rect.X = 2 'x
				rect.Y = 2 'y
				rect.Width = MyBase.Width - 5
				rect.Height = MyBase.Height - 5
				' Pressed border drawn over everything before it.
				.DrawRectangle(New Pen(DownBorder), rect)

				' **** Selectable ****
				If DownSelect Then
					' Same 3-pixel inset as the hover marquee; the Flat, FlatPopup, LunaBlue and
					' Office2007 presets switch this on, the other presets switch it off.
					rect.X = 5 'x
					rect.Y = 5 'y
					rect.Width = MyBase.Width - 11
					rect.Height = MyBase.Height - 11
					' Dotted pen in DownSelectClr; drawn after the border so it lies on top of the
					' face and caption.
					Dim inRect As New Pen(DownSelectClr)
					inRect.DashCap = Drawing2D.DashCap.Triangle
					inRect.DashStyle = Drawing2D.DashStyle.Dot
					.DrawRectangle(inRect, rect)
				End If

			End With
			' Releases the screen Graphics once the pressed drawing is finished.
			g.Dispose()
		Catch 'any error, don't care?


		End Try
	End Sub
	''' <summary>
	''' MouseEventArgs derives from EventArgs, so the hover handler can be called directly; it
	''' redraws the Over look without checking whether the pointer is still inside the control.
	''' </summary>
	Private Sub CustomGDIBtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
		CustomGDIBtn_MouseEnter(sender, e)
	End Sub
#End Region

#Region " Office XP/2003 Theme Properties "
	' ***** VisualTheme *****
	<Category("Misc."), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
	Property [VisualTheme]() As VisualThemes
		Get
			' Theme is stored as an Integer, so the getter casts it back; it reports whatever was
			' last assigned, including Custom after any palette property change.
			Return CType(Theme, VisualThemes)
		End Get
		Set(ByVal Value As VisualThemes)
			' Theme is stored before the Select, so the Select reads the new value; an Integer
			' that matches no Case leaves all colours unchanged, like Custom.
			Theme = Value
			' Each named case writes a complete palette for the four states, the two selection
			' flags and their colours, and then rebuilds the font, so switching presets overwrites
			' any custom colours set earlier.
			Select Case Theme
				' The Win32 preset: system colours throughout, with a raised bevel for Up and
				' Over, a dark frame for Down and no selection marquees.
				Case VisualThemes.Win32
					UpBack1 = Color.FromKnownColor(KnownColor.Control)
					UpBack2 = Color.FromKnownColor(KnownColor.Control)
					UpBack3 = Color.FromKnownColor(KnownColor.Control)
					UpBack4 = Color.FromKnownColor(KnownColor.Control)
					UpBorder = Color.FromKnownColor(KnownColor.Control)
					UpDkDkShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					UpDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					UpLtLtShadow = Color.FromKnownColor(KnownColor.ControlLightLight)
					UpLtShadow = Color.FromKnownColor(KnownColor.ControlLight)
					UpOutlineDk = Color.FromKnownColor(KnownColor.Control)
					UpOutlineLt = Color.FromKnownColor(KnownColor.Control)
					UpText = Color.FromKnownColor(KnownColor.ControlText)
					OverBack1 = Color.FromKnownColor(KnownColor.Control)
					OverBack2 = Color.FromKnownColor(KnownColor.Control)
					OverBack3 = Color.FromKnownColor(KnownColor.Control)
					OverBack4 = Color.FromKnownColor(KnownColor.Control)
					OverBorder = Color.FromKnownColor(KnownColor.Control)
					OverDkDkShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					OverDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					OverLtLtShadow = Color.FromKnownColor(KnownColor.ControlLightLight)
					OverLtShadow = Color.FromKnownColor(KnownColor.ControlLight)
					OverOutlineDk = Color.FromKnownColor(KnownColor.Control)
					OverOutlineLt = Color.FromKnownColor(KnownColor.Control)
					OverText = Color.FromKnownColor(KnownColor.ControlText)
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DownBack1 = Color.FromKnownColor(KnownColor.Control)
					DownBack2 = Color.FromKnownColor(KnownColor.Control)
					DownBack3 = Color.FromKnownColor(KnownColor.Control)
					DownBack4 = Color.FromKnownColor(KnownColor.Control)
					DownBorder = Color.FromKnownColor(KnownColor.Control)
					DownDkDkShadow = Color.FromKnownColor(KnownColor.ControlText)
					DownDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					DownLtLtShadow = Color.FromKnownColor(KnownColor.ControlText)
					DownLtShadow = Color.FromKnownColor(KnownColor.ControlDark)
					DownOutlineDk = Color.FromKnownColor(KnownColor.Control)
					DownOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DownText = Color.FromKnownColor(KnownColor.ControlText)
					DownSelect = False
					DownSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DisBack1 = Color.FromKnownColor(KnownColor.Control)
					DisBack2 = Color.FromKnownColor(KnownColor.Control)
					DisBack3 = Color.FromKnownColor(KnownColor.Control)
					DisBack4 = Color.FromKnownColor(KnownColor.Control)
					DisBorder = Color.FromKnownColor(KnownColor.Control)
					DisDkDkShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					DisDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					DisLtLtShadow = Color.FromKnownColor(KnownColor.ControlLightLight)
					DisLtShadow = Color.FromKnownColor(KnownColor.ControlLight)
					DisOutlineDk = Color.FromKnownColor(KnownColor.ControlLightLight)
					DisOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DisText = Color.FromKnownColor(KnownColor.ControlDark)
					' A new Font is built from the current name and size with only the Regular
					' style, so Bold, Italic, Underline or Strikeout set earlier are dropped; the
					' size and family are kept.
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Regular)
				' Flat: the Up and Disabled edges use ControlText on both outer lines and Control
				' on the inner ones, giving a single dark frame; hover turns the whole face
				' ControlDark, and press shows a ControlText dotted marquee.
				Case VisualThemes.Flat
					UpBack1 = Color.FromKnownColor(KnownColor.Control)
					UpBack2 = Color.FromKnownColor(KnownColor.Control)
					UpBack3 = Color.FromKnownColor(KnownColor.Control)
					UpBack4 = Color.FromKnownColor(KnownColor.Control)
					UpBorder = Color.FromKnownColor(KnownColor.Control)
					UpDkDkShadow = Color.FromKnownColor(KnownColor.ControlText)
					UpDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtLtShadow = Color.FromKnownColor(KnownColor.ControlText)
					UpLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpOutlineDk = Color.FromKnownColor(KnownColor.Control)
					UpOutlineLt = Color.FromKnownColor(KnownColor.Control)
					UpText = Color.FromKnownColor(KnownColor.ControlText)
					OverBack1 = Color.FromKnownColor(KnownColor.ControlDark)
					OverBack2 = Color.FromKnownColor(KnownColor.ControlDark)
					OverBack3 = Color.FromKnownColor(KnownColor.ControlDark)
					OverBack4 = Color.FromKnownColor(KnownColor.ControlDark)
					OverBorder = Color.FromKnownColor(KnownColor.ControlDark)
					OverDkDkShadow = Color.FromKnownColor(KnownColor.ControlText)
					OverDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					OverLtLtShadow = Color.FromKnownColor(KnownColor.ControlText)
					OverLtShadow = Color.FromKnownColor(KnownColor.ControlDark)
					OverOutlineDk = Color.FromKnownColor(KnownColor.ControlDark)
					OverOutlineLt = Color.FromKnownColor(KnownColor.ControlDark)
					OverText = Color.FromKnownColor(KnownColor.ControlText)
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DownBack1 = Color.FromKnownColor(KnownColor.Control)
					DownBack2 = Color.FromKnownColor(KnownColor.Control)
					DownBack3 = Color.FromKnownColor(KnownColor.Control)
					DownBack4 = Color.FromKnownColor(KnownColor.Control)
					DownBorder = Color.FromKnownColor(KnownColor.Control)
					DownDkDkShadow = Color.FromKnownColor(KnownColor.ControlText)
					DownDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtLtShadow = Color.FromKnownColor(KnownColor.ControlText)
					DownLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownOutlineDk = Color.FromKnownColor(KnownColor.Control)
					DownOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DownText = Color.FromKnownColor(KnownColor.ControlText)
					DownSelect = True
					DownSelectClr = Color.FromKnownColor(KnownColor.ControlText)
					DisBack1 = Color.FromKnownColor(KnownColor.Control)
					DisBack2 = Color.FromKnownColor(KnownColor.Control)
					DisBack3 = Color.FromKnownColor(KnownColor.Control)
					DisBack4 = Color.FromKnownColor(KnownColor.Control)
					DisBorder = Color.FromKnownColor(KnownColor.Control)
					DisDkDkShadow = Color.FromKnownColor(KnownColor.ControlText)
					DisDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtLtShadow = Color.FromKnownColor(KnownColor.ControlText)
					DisLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisOutlineDk = Color.FromKnownColor(KnownColor.Control)
					DisOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DisText = Color.FromKnownColor(KnownColor.ControlDark)
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Regular)
				' Popup: at rest the outer lines are ControlDark on every side; hover uses
				' ControlDarkDark bottom-right and ControlLightLight top-left to look raised, and
				' press swaps those two colours to look sunken.
				Case VisualThemes.Popup
					UpBack1 = Color.FromKnownColor(KnownColor.Control)
					UpBack2 = Color.FromKnownColor(KnownColor.Control)
					UpBack3 = Color.FromKnownColor(KnownColor.Control)
					UpBack4 = Color.FromKnownColor(KnownColor.Control)
					UpBorder = Color.FromKnownColor(KnownColor.Control)
					UpDkDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					UpDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtLtShadow = Color.FromKnownColor(KnownColor.ControlDark)
					UpLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpOutlineDk = Color.FromKnownColor(KnownColor.Control)
					UpOutlineLt = Color.FromKnownColor(KnownColor.Control)
					UpText = Color.FromKnownColor(KnownColor.ControlText)
					OverBack1 = Color.FromKnownColor(KnownColor.Control)
					OverBack2 = Color.FromKnownColor(KnownColor.Control)
					OverBack3 = Color.FromKnownColor(KnownColor.Control)
					OverBack4 = Color.FromKnownColor(KnownColor.Control)
					OverBorder = Color.FromKnownColor(KnownColor.Control)
					OverDkDkShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					OverDkShadow = Color.FromKnownColor(KnownColor.Control)
					OverLtLtShadow = Color.FromKnownColor(KnownColor.ControlLightLight)
					OverLtShadow = Color.FromKnownColor(KnownColor.Control)
					OverOutlineDk = Color.FromKnownColor(KnownColor.Control)
					OverOutlineLt = Color.FromKnownColor(KnownColor.Control)
					OverText = Color.FromKnownColor(KnownColor.ControlText)
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DownBack1 = Color.FromKnownColor(KnownColor.Control)
					DownBack2 = Color.FromKnownColor(KnownColor.Control)
					DownBack3 = Color.FromKnownColor(KnownColor.Control)
					DownBack4 = Color.FromKnownColor(KnownColor.Control)
					DownBorder = Color.FromKnownColor(KnownColor.Control)
					DownDkDkShadow = Color.FromKnownColor(KnownColor.ControlLightLight)
					DownDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtLtShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					DownLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownOutlineDk = Color.FromKnownColor(KnownColor.Control)
					DownOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DownText = Color.FromKnownColor(KnownColor.ControlText)
					DownSelect = False
					DownSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DisBack1 = Color.FromKnownColor(KnownColor.Control)
					DisBack2 = Color.FromKnownColor(KnownColor.Control)
					DisBack3 = Color.FromKnownColor(KnownColor.Control)
					DisBack4 = Color.FromKnownColor(KnownColor.Control)
					DisBorder = Color.FromKnownColor(KnownColor.Control)
					DisDkDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					DisDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtLtShadow = Color.FromKnownColor(KnownColor.ControlDark)
					DisLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisOutlineDk = Color.FromKnownColor(KnownColor.Control)
					DisOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DisText = Color.FromKnownColor(KnownColor.ControlDark)
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Regular)
				' FlatPopup: every Up edge and border is Control, so the resting button shows no
				' frame; hover adds the full raised bevel, and press shows the inverted bevel plus
				' a dotted marquee.
				Case VisualThemes.FlatPopup
					UpBack1 = Color.FromKnownColor(KnownColor.Control)
					UpBack2 = Color.FromKnownColor(KnownColor.Control)
					UpBack3 = Color.FromKnownColor(KnownColor.Control)
					UpBack4 = Color.FromKnownColor(KnownColor.Control)
					UpBorder = Color.FromKnownColor(KnownColor.Control)
					UpDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpOutlineDk = Color.FromKnownColor(KnownColor.Control)
					UpOutlineLt = Color.FromKnownColor(KnownColor.Control)
					UpText = Color.FromKnownColor(KnownColor.ControlText)
					OverBack1 = Color.FromKnownColor(KnownColor.Control)
					OverBack2 = Color.FromKnownColor(KnownColor.Control)
					OverBack3 = Color.FromKnownColor(KnownColor.Control)
					OverBack4 = Color.FromKnownColor(KnownColor.Control)
					OverBorder = Color.FromKnownColor(KnownColor.Control)
					OverDkDkShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					OverDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					OverLtLtShadow = Color.FromKnownColor(KnownColor.ControlLightLight)
					OverLtShadow = Color.FromKnownColor(KnownColor.ControlLight)
					OverOutlineDk = Color.FromKnownColor(KnownColor.Control)
					OverOutlineLt = Color.FromKnownColor(KnownColor.Control)
					OverText = Color.FromKnownColor(KnownColor.ControlText)
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DownBack1 = Color.FromKnownColor(KnownColor.Control)
					DownBack2 = Color.FromKnownColor(KnownColor.Control)
					DownBack3 = Color.FromKnownColor(KnownColor.Control)
					DownBack4 = Color.FromKnownColor(KnownColor.Control)
					DownBorder = Color.FromKnownColor(KnownColor.Control)
					DownDkDkShadow = Color.FromKnownColor(KnownColor.ControlLightLight)
					DownDkShadow = Color.FromKnownColor(KnownColor.ControlLight)
					DownLtLtShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					DownLtShadow = Color.FromKnownColor(KnownColor.ControlDark)
					DownOutlineDk = Color.FromKnownColor(KnownColor.Control)
					DownOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DownText = Color.FromKnownColor(KnownColor.ControlText)
					DownSelect = True
					DownSelectClr = Color.FromKnownColor(KnownColor.ControlText)
					DisBack1 = Color.FromKnownColor(KnownColor.Control)
					DisBack2 = Color.FromKnownColor(KnownColor.Control)
					DisBack3 = Color.FromKnownColor(KnownColor.Control)
					DisBack4 = Color.FromKnownColor(KnownColor.Control)
					DisBorder = Color.FromKnownColor(KnownColor.Control)
					DisDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisOutlineDk = Color.FromKnownColor(KnownColor.ControlLightLight)
					DisOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DisText = Color.FromKnownColor(KnownColor.ControlDark)
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Regular)
				' SystemGlass: the halves shade between ControlLightLight, ControlLight, Control
				' and ControlDark from the system palette, and pressing reverses the top gradient
				' to start from ControlDark.
				Case VisualThemes.SystemGlass
					UpBack1 = Color.FromKnownColor(KnownColor.ControlLightLight)
					UpBack2 = Color.FromKnownColor(KnownColor.ControlLight)
					UpBack3 = Color.FromKnownColor(KnownColor.Control)
					UpBack4 = Color.FromKnownColor(KnownColor.ControlLightLight)
					UpBorder = Color.FromKnownColor(KnownColor.ControlLight)
					UpDkDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					UpDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtLtShadow = Color.FromKnownColor(KnownColor.ControlDark)
					UpLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpOutlineDk = Color.FromKnownColor(KnownColor.ControlLightLight)
					UpOutlineLt = Color.FromKnownColor(KnownColor.ControlLightLight)
					UpText = Color.FromKnownColor(KnownColor.ControlText)
					OverBack1 = Color.FromKnownColor(KnownColor.ControlLightLight)
					OverBack2 = Color.FromKnownColor(KnownColor.ControlLight)
					OverBack3 = Color.FromKnownColor(KnownColor.ControlDark)
					OverBack4 = Color.FromKnownColor(KnownColor.Control)
					OverBorder = Color.FromKnownColor(KnownColor.Control)
					OverDkDkShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					OverDkShadow = Color.FromKnownColor(KnownColor.Control)
					OverLtLtShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					OverLtShadow = Color.FromKnownColor(KnownColor.Control)
					OverOutlineDk = Color.FromKnownColor(KnownColor.ControlLightLight)
					OverOutlineLt = Color.FromKnownColor(KnownColor.ControlLightLight)
					OverText = Color.FromKnownColor(KnownColor.ControlText)
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DownBack1 = Color.FromKnownColor(KnownColor.ControlDark)
					DownBack2 = Color.FromKnownColor(KnownColor.Control)
					DownBack3 = Color.FromKnownColor(KnownColor.ControlLight)
					DownBack4 = Color.FromKnownColor(KnownColor.ControlLightLight)
					DownBorder = Color.FromKnownColor(KnownColor.Control)
					DownDkDkShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					DownDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtLtShadow = Color.FromKnownColor(KnownColor.ControlDarkDark)
					DownLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownOutlineDk = Color.FromKnownColor(KnownColor.Control)
					DownOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DownText = Color.FromKnownColor(KnownColor.ControlText)
					DownSelect = False
					DownSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DisBack1 = Color.FromKnownColor(KnownColor.ControlLightLight)
					DisBack2 = Color.FromKnownColor(KnownColor.ControlLight)
					DisBack3 = Color.FromKnownColor(KnownColor.Control)
					DisBack4 = Color.FromKnownColor(KnownColor.ControlLightLight)
					DisBorder = Color.FromKnownColor(KnownColor.ControlLight)
					DisDkDkShadow = Color.FromKnownColor(KnownColor.ControlDark)
					DisDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtLtShadow = Color.FromKnownColor(KnownColor.ControlDark)
					DisLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisOutlineDk = Color.FromKnownColor(KnownColor.ControlLightLight)
					DisOutlineLt = Color.FromKnownColor(KnownColor.ControlLightLight)
					DisText = Color.FromKnownColor(KnownColor.ControlDark)
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Regular)
				' LunaBlue: fixed opaque colours, with all four bevel fields set to Control; it is
				' one of the two presets that switch to a bold font, and pressing shows a black
				' dotted marquee.
				Case VisualThemes.LunaBlue
					UpBack1 = Color.White
					UpBack2 = Color.FromArgb(255, 200, 225, 255)
					UpBack3 = Color.FromArgb(255, 130, 175, 250)
					UpBack4 = Color.FromArgb(255, 200, 225, 255)
					UpBorder = Color.FromArgb(255, 130, 175, 250)
					UpDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpOutlineDk = Color.FromArgb(255, 200, 225, 255)
					UpOutlineLt = Color.FromArgb(255, 200, 225, 255)
					UpText = Color.FromArgb(255, 0, 5, 80)
					OverBack1 = Color.White
					OverBack2 = Color.FromArgb(255, 220, 245, 255)
					OverBack3 = Color.FromArgb(255, 150, 195, 255)
					OverBack4 = Color.FromArgb(255, 220, 245, 255)
					OverBorder = Color.FromArgb(255, 150, 195, 255)
					OverDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					OverDkShadow = Color.FromKnownColor(KnownColor.Control)
					OverLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					OverLtShadow = Color.FromKnownColor(KnownColor.Control)
					OverOutlineDk = Color.FromArgb(255, 200, 225, 255)
					OverOutlineLt = Color.FromArgb(255, 200, 225, 255)
					OverText = Color.FromArgb(255, 0, 5, 80)
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DownBack1 = Color.FromArgb(255, 130, 175, 250)
					DownBack2 = Color.FromArgb(255, 200, 225, 255)
					DownBack3 = Color.FromArgb(255, 200, 225, 255)
					DownBack4 = Color.FromArgb(255, 200, 225, 255)
					DownBorder = Color.FromArgb(255, 130, 175, 250)
					DownDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownOutlineDk = Color.White
					DownOutlineLt = Color.White
					DownText = Color.FromArgb(255, 0, 5, 80)
					DownSelect = True
					DownSelectClr = Color.Black
					DisBack1 = Color.White
					DisBack2 = Color.FromArgb(255, 200, 225, 255)
					DisBack3 = Color.FromArgb(255, 130, 175, 250)
					DisBack4 = Color.FromArgb(255, 200, 225, 255)
					DisBorder = Color.FromArgb(255, 130, 175, 250)
					DisDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisOutlineDk = Color.FromArgb(255, 200, 225, 255)
					DisOutlineLt = Color.FromArgb(255, 200, 225, 255)
					DisText = Color.FromArgb(255, 130, 175, 250)
					' Bold is applied with the current name and size, so the caption gets wider
					' and the centring in the drawing code moves it accordingly.
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Bold)
				' VisualStudio05: hover and press each use one colour for all four face fields and
				' both outline fields, so the face is a flat fill and the shifted caption copies
				' blend into it, leaving only the border to change colour.
				Case VisualThemes.VisualStudio05
					UpBack1 = Color.FromKnownColor(KnownColor.ControlLightLight)
					UpBack2 = Color.FromKnownColor(KnownColor.Control)
					UpBack3 = Color.FromKnownColor(KnownColor.Control)
					UpBack4 = Color.FromKnownColor(KnownColor.ControlDark)
					UpBorder = Color.FromKnownColor(KnownColor.ControlDark)
					UpDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpOutlineDk = Color.FromKnownColor(KnownColor.ControlLight)
					UpOutlineLt = Color.FromKnownColor(KnownColor.ControlLight)
					UpText = Color.FromKnownColor(KnownColor.ControlText)
					OverBack1 = Color.FromArgb(255, 193, 210, 238)
					OverBack2 = Color.FromArgb(255, 193, 210, 238)
					OverBack3 = Color.FromArgb(255, 193, 210, 238)
					OverBack4 = Color.FromArgb(255, 193, 210, 238)
					OverBorder = Color.FromArgb(255, 49, 106, 197)
					OverDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					OverDkShadow = Color.FromKnownColor(KnownColor.Control)
					OverLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					OverLtShadow = Color.FromKnownColor(KnownColor.Control)
					OverOutlineDk = Color.FromArgb(255, 193, 210, 238)
					OverOutlineLt = Color.FromArgb(255, 193, 210, 238)
					OverText = Color.FromKnownColor(KnownColor.ControlText)
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DownBack1 = Color.FromArgb(255, 152, 181, 226)
					DownBack2 = Color.FromArgb(255, 152, 181, 226)
					DownBack3 = Color.FromArgb(255, 152, 181, 226)
					DownBack4 = Color.FromArgb(255, 152, 181, 226)
					DownBorder = Color.FromArgb(255, 75, 75, 111)
					DownDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownOutlineDk = Color.FromArgb(255, 152, 181, 226)
					DownOutlineLt = Color.FromArgb(255, 152, 181, 226)
					DownText = Color.FromKnownColor(KnownColor.ControlText)
					DownSelect = False
					DownSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DisBack1 = Color.FromKnownColor(KnownColor.ControlLightLight)
					DisBack2 = Color.FromKnownColor(KnownColor.Control)
					DisBack3 = Color.FromKnownColor(KnownColor.Control)
					DisBack4 = Color.FromKnownColor(KnownColor.ControlDark)
					DisBorder = Color.FromKnownColor(KnownColor.ControlDark)
					DisDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisOutlineDk = Color.FromKnownColor(KnownColor.Control)
					DisOutlineLt = Color.FromKnownColor(KnownColor.Control)
					DisText = Color.FromKnownColor(KnownColor.ControlDark)
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Regular)
				' Office2007: fixed opaque colours for every state; the disabled caption is white,
				' and pressing shows a black dotted marquee.
				Case VisualThemes.Office2007
					UpBack1 = Color.White
					UpBack2 = Color.FromArgb(255, 240, 240, 245)
					UpBack3 = Color.FromArgb(255, 200, 205, 215)
					UpBack4 = Color.FromArgb(255, 215, 220, 225)
					UpBorder = Color.FromArgb(255, 240, 240, 245)
					UpDkDkShadow = Color.FromArgb(255, 180, 180, 190)
					UpDkShadow = Color.FromArgb(255, 240, 240, 245)
					UpLtLtShadow = Color.FromArgb(255, 180, 180, 190)
					UpLtShadow = Color.FromArgb(255, 240, 240, 245)
					UpOutlineDk = Color.FromArgb(255, 240, 240, 245)
					UpOutlineLt = Color.FromArgb(255, 240, 240, 245)
					UpText = Color.Black
					OverBack1 = Color.FromArgb(255, 188, 207, 236)
					OverBack2 = Color.White
					OverBack3 = Color.FromArgb(255, 153, 202, 248)
					OverBack4 = Color.FromArgb(255, 226, 251, 254)
					OverBorder = Color.White
					OverDkDkShadow = Color.FromArgb(255, 177, 179, 186)
					OverDkShadow = Color.White
					OverLtLtShadow = Color.FromArgb(255, 177, 179, 186)
					OverLtShadow = Color.White
					OverOutlineDk = Color.FromArgb(255, 238, 253, 254)
					OverOutlineLt = Color.FromArgb(255, 238, 253, 254)
					OverText = Color.Black
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					DownBack1 = Color.FromArgb(255, 187, 208, 239)
					DownBack2 = Color.FromArgb(255, 235, 241, 250)
					DownBack3 = Color.FromArgb(255, 147, 189, 249)
					DownBack4 = Color.FromArgb(255, 220, 231, 247)
					DownBorder = Color.FromArgb(255, 235, 241, 250)
					DownDkDkShadow = Color.FromArgb(255, 177, 179, 186)
					DownDkShadow = Color.FromArgb(255, 235, 241, 250)
					DownLtLtShadow = Color.FromArgb(255, 177, 179, 186)
					DownLtShadow = Color.FromArgb(255, 235, 241, 250)
					DownOutlineDk = Color.FromArgb(255, 238, 253, 254)
					DownOutlineLt = Color.FromArgb(255, 238, 253, 254)
					DownText = Color.Black
					DownSelect = True
					DownSelectClr = Color.Black
					DisBack1 = Color.White
					DisBack2 = Color.FromArgb(255, 240, 240, 245)
					DisBack3 = Color.FromArgb(255, 200, 205, 215)
					DisBack4 = Color.FromArgb(255, 215, 220, 225)
					DisBorder = Color.FromArgb(255, 240, 240, 245)
					DisDkDkShadow = Color.FromArgb(255, 180, 180, 190)
					DisDkShadow = Color.FromArgb(255, 240, 240, 245)
					DisLtLtShadow = Color.FromArgb(255, 180, 180, 190)
					DisLtShadow = Color.FromArgb(255, 240, 240, 245)
					DisOutlineDk = Color.FromArgb(255, 200, 205, 215)
					DisOutlineLt = Color.FromArgb(255, 200, 205, 215)
					DisText = Color.White
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Regular)
				' Chrome: silver and grey gradients with white text and grey or black outline
				' copies; together with LunaBlue it is the only preset that makes the font bold.
				Case VisualThemes.Chrome
					'Up
					UpBack1 = Color.White
					UpBack2 = Color.Silver
					UpBack3 = Color.Gray
					UpBack4 = Color.FromArgb(255, 224, 224, 224)
					UpBorder = Color.Gray
					UpDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpDkShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpLtShadow = Color.FromKnownColor(KnownColor.Control)
					UpOutlineDk = Color.Gray
					UpOutlineLt = Color.Gray
					UpText = Color.White
					'Over
					OverBack1 = Color.White
					OverBack2 = Color.Gray
					OverBack3 = Color.Black
					OverBack4 = Color.White
					OverBorder = Color.Black
					OverDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					OverDkShadow = Color.FromKnownColor(KnownColor.Control)
					OverLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					OverLtShadow = Color.FromKnownColor(KnownColor.Control)
					OverOutlineDk = Color.Black
					OverOutlineLt = Color.Black
					OverText = Color.White
					OverSelect = False
					OverSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					'Down 
					DownBack1 = Color.Gray
					DownBack2 = Color.Silver
					DownBack3 = Color.Gray
					DownBack4 = Color.White
					DownBorder = Color.Black
					DownDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownDkShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownLtShadow = Color.FromKnownColor(KnownColor.Control)
					DownOutlineDk = Color.Black
					DownOutlineLt = Color.Black
					DownText = Color.White
					DownSelect = False
					DownSelectClr = Color.FromKnownColor(KnownColor.GrayText)
					'Disabled
					DisBack1 = Color.White
					DisBack2 = Color.Silver
					DisBack3 = Color.Gray
					DisBack4 = Color.FromArgb(255, 224, 224, 224)
					DisBorder = Color.Gray
					DisDkDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisDkShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisLtShadow = Color.FromKnownColor(KnownColor.Control)
					DisOutlineDk = Color.Silver
					DisOutlineLt = Color.Silver
					DisText = Color.Gray
					' Bold font for Chrome, rebuilt from the current name and size.
					MyBase.Font = New Font(MyBase.Font.Name, MyBase.Font.Size, FontStyle.Bold)
				' Colour fields and font keep their current values, so a bold font from an earlier
				' LunaBlue or Chrome selection stays bold after switching to Custom.
				Case VisualThemes.Custom
					'do nothing, properties are either their own, or the custom properties, but not a default theme
			End Select
			' Repaints at once with the new Up or Disabled colours; the new Over and Down colours
			' only show at the next hover or press.
			Refresh()
		End Set
	End Property
#End Region

#Region " Windows Theme Properties "
	' ***** Up Theme ****
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpBackColor1]() As Color
		Get
			' Each palette property below reads or writes exactly one backing field; only the
			' Paint, MouseEnter and MouseDown drawing code uses the values.
			Return UpBack1
		End Get
		Set(ByVal Value As Color)
			' The field is stored first, so the following VisualTheme assignment, whose Custom
			' case changes nothing, cannot overwrite it.
			UpBack1 = Value
			' Assigning Custom runs the VisualTheme setter, which stores 10 in Theme and calls
			' Refresh, and the Refresh on the next line repaints again. This also decides the
			' outcome of assignment order: a named VisualTheme assigned after this property
			' replaces the colour, and this property assigned after a named theme makes the
			' reported theme Custom.
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Up Theme ****
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpBackColor2]() As Color
		Get
			' Bottom colour of the top-half gradient in the resting enabled look.
			Return UpBack2
		End Get
		Set(ByVal Value As Color)
			UpBack2 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Up Theme ****
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpBackColor3]() As Color
		Get
			' Start colour of the lower-half gradient and also the fill of the 2-row middle band.
			Return UpBack3
		End Get
		Set(ByVal Value As Color)
			UpBack3 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Up Theme ****
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpBackColor4]() As Color
		Get
			' Bottom colour of the lower-half gradient in the resting enabled look.
			Return UpBack4
		End Get
		Set(ByVal Value As Color)
			UpBack4 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** UpBorderColor *******************************************************************
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpBorderColor]() As Color
		Get
			' Colour of the border rectangle drawn last in the resting enabled look.
			Return UpBorder
		End Get
		Set(ByVal Value As Color)
			UpBorder = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** UpDarkDarkShadow *******************************************************************
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpDarkDarkShadow]() As Color
		Get
			' Outermost bottom and right bevel line in the resting enabled look.
			Return UpDkDkShadow
		End Get
		Set(ByVal Value As Color)
			UpDkDkShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** UpDarkShadow *******************************************************************
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpDarkShadow]() As Color
		Get
			' Second bottom and right bevel line, one pixel inside the outermost one.
			Return UpDkShadow
		End Get
		Set(ByVal Value As Color)
			UpDkShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** UpLightLightShadow *******************************************************************
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpLightLightShadow]() As Color
		Get
			' Outermost top and left bevel line; it is drawn after the dark lines, so it wins the
			' two shared corner pixels.
			Return UpLtLtShadow
		End Get
		Set(ByVal Value As Color)
			UpLtLtShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** UpLightShadow *******************************************************************
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpLightShadow]() As Color
		Get
			' Second top and left bevel line, one pixel inside the outermost one.
			Return UpLtShadow
		End Get
		Set(ByVal Value As Color)
			UpLtShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** UpOutlineDark *******************************************************************
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpOutlineDark]() As Color
		Get
			' Colour of the two caption copies shifted one pixel right and one pixel down.
			Return UpOutlineDk
		End Get
		Set(ByVal Value As Color)
			UpOutlineDk = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** UpOutlineLight *******************************************************************
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpOutlineLight]() As Color
		Get
			' Colour of the two caption copies shifted one pixel left and one pixel up.
			Return UpOutlineLt
		End Get
		Set(ByVal Value As Color)
			UpOutlineLt = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** UpTextColor *******************************************************************
	<Category("MouseUp"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [UpTextColor]() As Color
		Get
			' Colour of the real caption, drawn over the four shifted copies.
			Return UpText
		End Get
		Set(ByVal Value As Color)
			UpText = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Over Theme ****
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverBackColor1]() As Color
		Get
			' Top colour of the hover top-half gradient; like every Over property it only shows
			' while the hover drawing is on screen.
			Return OverBack1
		End Get
		Set(ByVal Value As Color)
			OverBack1 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Over Theme ****
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverBackColor2]() As Color
		Get
			Return OverBack2
		End Get
		Set(ByVal Value As Color)
			OverBack2 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Over Theme ****
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverBackColor3]() As Color
		Get
			' Start colour of the hover lower-half gradient and fill of its middle band.
			Return OverBack3
		End Get
		Set(ByVal Value As Color)
			OverBack3 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Over Theme ****
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverBackColor4]() As Color
		Get
			Return OverBack4
		End Get
		Set(ByVal Value As Color)
			OverBack4 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverBorderColor *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverBorderColor]() As Color
		Get
			' Colour of the hover border rectangle.
			Return OverBorder
		End Get
		Set(ByVal Value As Color)
			OverBorder = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverDarkDarkShadow *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverDarkDarkShadow]() As Color
		Get
			' Outermost bottom and right bevel line while hovering.
			Return OverDkDkShadow
		End Get
		Set(ByVal Value As Color)
			OverDkDkShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverDarkShadow *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverDarkShadow]() As Color
		Get
			Return OverDkShadow
		End Get
		Set(ByVal Value As Color)
			OverDkShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverLightLightShadow *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverLightLightShadow]() As Color
		Get
			' Outermost top and left bevel line while hovering.
			Return OverLtLtShadow
		End Get
		Set(ByVal Value As Color)
			OverLtLtShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverLightShadow *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverLightShadow]() As Color
		Get
			Return OverLtShadow
		End Get
		Set(ByVal Value As Color)
			OverLtShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverOutlineDark *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverOutlineDark]() As Color
		Get
			' Colour of the right and down caption copies while hovering.
			Return OverOutlineDk
		End Get
		Set(ByVal Value As Color)
			OverOutlineDk = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverOutlineLight *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverOutlineLight]() As Color
		Get
			Return OverOutlineLt
		End Get
		Set(ByVal Value As Color)
			OverOutlineLt = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverTextColor *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverTextColor]() As Color
		Get
			' Colour of the real caption while hovering.
			Return OverText
		End Get
		Set(ByVal Value As Color)
			OverText = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Down Theme ****
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownBackColor1]() As Color
		Get
			' Top colour of the pressed top-half gradient; the Down properties only show between
			' MouseDown and the next redraw.
			Return DownBack1
		End Get
		Set(ByVal Value As Color)
			DownBack1 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Down Theme ****
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownBackColor2]() As Color
		Get
			Return DownBack2
		End Get
		Set(ByVal Value As Color)
			DownBack2 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Down Theme ****
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownBackColor3]() As Color
		Get
			' Start colour of the pressed lower-half gradient and fill of its middle band.
			Return DownBack3
		End Get
		Set(ByVal Value As Color)
			DownBack3 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Down Theme ****
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownBackColor4]() As Color
		Get
			Return DownBack4
		End Get
		Set(ByVal Value As Color)
			DownBack4 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownBorderColor *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownBorderColor]() As Color
		Get
			' Colour of the pressed border rectangle.
			Return DownBorder
		End Get
		Set(ByVal Value As Color)
			DownBorder = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownDarkDarkShadow *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownDarkDarkShadow]() As Color
		Get
			' Outermost bottom and right line while pressed; giving it a light colour and
			' DownLightLightShadow a dark one makes the button look sunken.
			Return DownDkDkShadow
		End Get
		Set(ByVal Value As Color)
			DownDkDkShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownDarkShadow *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownDarkShadow]() As Color
		Get
			Return DownDkShadow
		End Get
		Set(ByVal Value As Color)
			DownDkShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownLightLightShadow *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownLightLightShadow]() As Color
		Get
			' Outermost top and left line while pressed.
			Return DownLtLtShadow
		End Get
		Set(ByVal Value As Color)
			DownLtLtShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownLightShadow *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownLightShadow]() As Color
		Get
			Return DownLtShadow
		End Get
		Set(ByVal Value As Color)
			DownLtShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownOutlineDark *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownOutlineDark]() As Color
		Get
			' Colour of the right and down caption copies while pressed; these copies are drawn
			' around the lowered caption position.
			Return DownOutlineDk
		End Get
		Set(ByVal Value As Color)
			DownOutlineDk = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownOutlineLight *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownOutlineLight]() As Color
		Get
			Return DownOutlineLt
		End Get
		Set(ByVal Value As Color)
			DownOutlineLt = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownTextColor *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownTextColor]() As Color
		Get
			' Colour of the real pressed caption, drawn one pixel lower than in the other states.
			Return DownText
		End Get
		Set(ByVal Value As Color)
			DownText = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Disabled Theme ****
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledBackColor1]() As Color
		Get
			' Top colour of the disabled top-half gradient, used by Paint whenever Enabled is
			' False.
			Return DisBack1
		End Get
		Set(ByVal Value As Color)
			DisBack1 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Disabled Theme ****
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledBackColor2]() As Color
		Get
			Return DisBack2
		End Get
		Set(ByVal Value As Color)
			DisBack2 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Disabled Theme ****
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledBackColor3]() As Color
		Get
			' Start colour of the disabled lower-half gradient and fill of its middle band.
			Return DisBack3
		End Get
		Set(ByVal Value As Color)
			DisBack3 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** Disabled Theme ****
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledBackColor4]() As Color
		Get
			Return DisBack4
		End Get
		Set(ByVal Value As Color)
			DisBack4 = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DisabledBorderColor *******************************************************************
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledBorderColor]() As Color
		Get
			' Colour of the border rectangle in the disabled look.
			Return DisBorder
		End Get
		Set(ByVal Value As Color)
			DisBorder = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DisabledDarkDarkShadow *******************************************************************
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledDarkDarkShadow]() As Color
		Get
			' Outermost bottom and right line in the disabled look.
			Return DisDkDkShadow
		End Get
		Set(ByVal Value As Color)
			DisDkDkShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DisabledDarkShadow *******************************************************************
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledDarkShadow]() As Color
		Get
			Return DisDkShadow
		End Get
		Set(ByVal Value As Color)
			DisDkShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DisabledLightLightShadow *******************************************************************
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledLightLightShadow]() As Color
		Get
			' Outermost top and left line in the disabled look.
			Return DisLtLtShadow
		End Get
		Set(ByVal Value As Color)
			DisLtLtShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DisabledLightShadow *******************************************************************
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledLightShadow]() As Color
		Get
			Return DisLtShadow
		End Get
		Set(ByVal Value As Color)
			DisLtShadow = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DisabledOutlineDark *******************************************************************
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledOutlineDark]() As Color
		Get
			' Colour of the right and down copies of the disabled caption.
			Return DisOutlineDk
		End Get
		Set(ByVal Value As Color)
			DisOutlineDk = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DisabledOutlineLight *******************************************************************
	<Category("Disabled"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledOutlineLight]() As Color
		Get
			Return DisOutlineLt
		End Get
		Set(ByVal Value As Color)
			DisOutlineLt = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DisabledTextColor *******************************************************************
	<Category("Disabled"), Browsable(True), Bindable(True), _
		DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DisabledTextColor]() As Color
		Get
			' Colour of the disabled caption drawn over its four shifted copies.
			Return DisText
		End Get
		Set(ByVal Value As Color)
			DisText = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property


	' ***** OverDrawSelection *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverDrawSelection]() As Boolean
		Get
			' Turns the dotted marquee in the hover drawing on or off; it goes through the same
			' Custom switch as the colour properties, so turning it on also marks the theme as
			' Custom.
			Return OverSelect
		End Get
		Set(ByVal Value As Boolean)
			OverSelect = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** OverSelectionColor *******************************************************************
	<Category("MouseOver"), Browsable(True), Bindable(True), _
		DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [OverSelectionColor]() As Color
		Get
			Return OverSelectClr
		End Get
		Set(ByVal Value As Color)
			' Pen colour for the hover marquee; switches the theme to Custom even while
			' OverDrawSelection is False and the colour is never drawn.
			OverSelectClr = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property


	' ***** DownDrawSelection *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownDrawSelection]() As Boolean
		Get
			' Turns the dotted marquee in the pressed drawing on or off, and marks the theme as
			' Custom like every other palette setter.
			Return DownSelect
		End Get
		Set(ByVal Value As Boolean)
			DownSelect = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

	' ***** DownSelectionColor *******************************************************************
	<Category("MouseDown"), Browsable(True), Bindable(True), _
	DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Property [DownSelectionColor]() As Color
		Get
			Return DownSelectClr
		End Get
		Set(ByVal Value As Color)
			' Pen colour for the pressed marquee; stored before the theme is switched to Custom so
			' the Custom case leaves it in place.
			DownSelectClr = Value
			VisualTheme = VisualThemes.Custom
			Refresh()
		End Set
	End Property

#End Region
#End Region
End Class
