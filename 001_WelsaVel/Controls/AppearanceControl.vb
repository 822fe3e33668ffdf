' Keeps a complete set of tool strip colours on a designer component and paints strips with them.
' AppearanceControl owns one AppearanceProperties tree. It also owns a renderer whose
' AppearanceColorTable holds a reference to that same tree. The tree is filled at construction
' with copies of the default professional colours. When a strip draws, the renderer asks the table
' for a colour, and the table reads the current value out of the tree, so an edit made through
' CustomAppearance is used on the next paint without rebuilding the renderer. Each area class
' exposes every colour twice, as a Color and as an ARGB Integer that converts on each get and set,
' and both forms share one stored value.
Imports System.ComponentModel

Namespace Global.WavesControlsLib

    ''' <summary>
    ''' A component that holds the colours of a menu or tool strip, area by area, in CustomAppearance,
    ''' and paints strips through Renderer, a professional renderer whose colour table reads those
    ''' colours when it draws. Each colour also has an int* twin holding the same colour as an ARGB
    ''' Integer, the form the designer writes. CustomAppearance starts from the default professional
    ''' colours. Preset records which preset palette the colours were taken from.
    ''' </summary>
    Public Class AppearanceControl : Inherits Component

        ''' <summary>
        ''' Custom comes first and is therefore the value Preset holds until something assigns it;
        ''' the members are stored as their Integer positions, so inserting a member before OfficeXP
        ''' would shift what a saved value means.
        ''' </summary>
        Public Enum enumPresetStyles
            Custom
            OfficeXP
        End Enum

        ''' <summary>
        ''' The field initializer runs before the body of Sub New, so the colour table built there
        ''' receives a live object rather than Nothing. ReadOnly keeps CustomAppearance and the
        ''' renderer's table pointing at the same tree for the component's whole life; swapping in
        ''' another tree would leave the table reading the old one.
        ''' </summary>
        Private ReadOnly _customAppearance As New AppearanceProperties()
        ''' <summary>
        ''' Built once per component in the constructor; every strip given this renderer shares it,
        ''' and so shares its colour table and the tree behind it.
        ''' </summary>
        Private ReadOnly _renderer As ToolStripProfessionalRenderer
        Private _preset As enumPresetStyles = enumPresetStyles.Custom

        ''' <summary>
        ''' The table gets the tree by reference, not as a copy, which is what lets later colour
        ''' edits reach the renderer with no further wiring.
        ''' </summary>
        Public Sub New()
            _renderer = New ToolStripProfessionalRenderer(New AppearanceColorTable(_customAppearance))
        End Sub

        ''' <summary>
        ''' Me.New() must run first so the tree and renderer exist before the component is
        ''' registered. The ?. operator skips a Nothing container, leaving the component
        ''' unregistered but fully usable. Once added, the container lists the component and
        ''' disposes it when the container itself is disposed.
        ''' </summary>
        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        ''' <summary>
        ''' Content makes the designer write the nested colour values, reached through this getter,
        ''' instead of assigning a new object, which a ReadOnly property could not accept.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property CustomAppearance As AppearanceProperties
            Get
                Return _customAppearance
            End Get
        End Property

        Public Property Preset As enumPresetStyles
            Get
                Return _preset
            End Get
            Set(value As enumPresetStyles)
                ' Only stores the choice; this setter does not touch any colour in
                ' CustomAppearance, so the colours stay whatever they were before.
                _preset = value
            End Set
        End Property

        ''' <summary>The renderer a strip paints with; its RoundedEdges rounds the strip's corners.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Renderer As ToolStripProfessionalRenderer
            Get
                ' Returns the same instance on every read, so all strips that take it draw from
                ' one colour table.
                Return _renderer
            End Get
        End Property
    End Class

    ''' <summary>The colour groups of AppearanceControl.CustomAppearance, one per strip area.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class AppearanceProperties
        ''' <summary>
        ''' One table shared by every AppearanceProperties instance and read only by the
        ''' initializers below to seed starting colours. Color is a structure, so each area receives
        ''' its own copies; editing an area never reaches this table, and the table's later values
        ''' never reach an area already built.
        ''' </summary>
        Private Shared ReadOnly Defaults As New ProfessionalColorTable()


        ''' <summary>
        ''' Each area object is created once by its initializer and exposed read-only, so designer
        ''' code changes its colours in place. The initializers read nothing but Defaults, so their
        ''' order does not matter.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ButtonAppearance As New ButtonAppearanceProperties(Defaults)

        ''' <summary>
        ''' Grip and separator both derive from DarkLightAppearance but are separate instances, so
        ''' changing one leaves the other's colours alone.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property GripAppearance As New GripAppearanceProperties(Defaults)

        ''' <summary>
        ''' Holds two three-stop gradients, Normal and Revealed, each read by its own group of
        ''' ImageMargin overrides in AppearanceColorTable.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ImageMarginAppearance As New ImageMarginAppearanceProperties(Defaults)

        ''' <summary>
        ''' Menu item colours are kept flat on one class rather than split into state objects like
        ''' the button colours.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property MenuItemAppearance As New MenuItemAppearanceProperties(Defaults)

        ''' <summary>
        ''' Its Border is seeded from, and served back as, the table's MenuBorder colour.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property MenuStripAppearance As New MenuStripAppearanceProperties(Defaults)

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OverflowButtonAppearance As New OverflowButtonAppearanceProperties(Defaults)

        ''' <summary>
        ''' A two-stop gradient, served as RaftingContainerGradientBegin and
        ''' RaftingContainerGradientEnd.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property RaftingContainerAppearance As New RaftingContainerAppearanceProperties(Defaults)

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property SeparatorAppearance As New SeparatorAppearanceProperties(Defaults)

        ''' <summary>
        ''' Also two-stop; StatusStripAppearanceProperties shares GradientPairAppearance with the
        ''' rafting container area, not with the three-stop classes.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property StatusStripAppearance As New StatusStripAppearanceProperties(Defaults)

        ''' <summary>
        ''' Carries nine colours, more than any other area, covering the strip's border and
        ''' gradient, its panel and content panel gradients, and the drop-down background.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ToolStripAppearance As New ToolStripAppearanceProperties(Defaults)

    End Class

    ''' <summary>
    ''' Groups the three button states. Each state object reads its own slice of the same defaults
    ''' table, so the states start from distinct checked, pressed and selected colours.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ButtonAppearanceProperties
        ''' <summary>
        ''' The states are built here rather than in initializers because only the constructor can
        ''' see the defaults argument; a ReadOnly auto-property can still be assigned at this point.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            CheckedAppearance = New ButtonCheckedAppearance(defaults)
            PressedAppearance = New ButtonPressedAppearance(defaults)
            SelectedAppearance = New ButtonSelectedAppearance(defaults)
        End Sub
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property CheckedAppearance As ButtonCheckedAppearance
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PressedAppearance As ButtonPressedAppearance
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property SelectedAppearance As ButtonSelectedAppearance
    End Class

    ''' <summary>
    ''' ExpandableObjectConverter lets the property grid open this object and show Normal and
    ''' Revealed as nested entries.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ImageMarginAppearanceProperties
        ''' <summary>
        ''' Normal is seeded from the ImageMargin colours and Revealed from the ImageMarginRevealed
        ''' colours, and AppearanceColorTable serves each group back from the same object.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Normal = New ImageMarginNormalAppearance(defaults)
            Revealed = New ImageMarginRevealedAppearance(defaults)
        End Sub
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Normal As ImageMarginNormalAppearance
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Revealed As ImageMarginRevealedAppearance
    End Class


    ''' <summary>
    ''' Checked buttons carry three background colours besides their gradient: plain, pressed and
    ''' selected, which the table serves as CheckBackground, CheckPressedBackground and
    ''' CheckSelectedBackground. The class has no Border, so it stands alone instead of deriving
    ''' from ButtonStateAppearance.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ButtonCheckedAppearance
        ''' <summary>
        ''' The names here differ from the table's: Background comes from CheckBackground and
        ''' BorderHighlight from ButtonCheckedHighlightBorder. AppearanceColorTable reverses exactly
        ''' these pairings when it reads them back, so renaming on one side must be matched on the
        ''' other.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Background = defaults.CheckBackground
            BorderHighlight = defaults.ButtonCheckedHighlightBorder
            GradientBegin = defaults.ButtonCheckedGradientBegin
            GradientEnd = defaults.ButtonCheckedGradientEnd
            GradientMiddle = defaults.ButtonCheckedGradientMiddle
            Highlight = defaults.ButtonCheckedHighlight
            PressedBackground = defaults.CheckPressedBackground
            SelectedBackground = defaults.CheckSelectedBackground
        End Sub
        ''' <summary>
        ''' The only store for this colour; intBackground keeps no field of its own and converts
        ''' this value on every access.
        ''' </summary>
        Public Property Background As Color
        ''' <summary>
        ''' Browsable(False) keeps the Integer form out of the property grid, so only the Color form
        ''' is edited there.
        ''' </summary>
        <Browsable(False)>
        Public Property intBackground As Integer
            Get
                ' ToArgb packs alpha, red, green and blue into one Integer with alpha in the top
                ' byte, so an opaque colour is negative: Color.Red gives &HFFFF0000, which as an
                ' Integer is -65536.
                Return Background.ToArgb()
            End Get
            Set(value As Integer)
                ' FromArgb rebuilds the colour from the number alone, so a named colour comes back
                ' unnamed with the same components. Color equality also compares that naming
                ' state, so Color.FromArgb(-65536) does not equal Color.Red although both draw the
                ' same red.
                Background = Color.FromArgb(value)
            End Set
        End Property
        Public Property BorderHighlight As Color
        <Browsable(False)>
        Public Property intBorderHighlight As Integer
            Get
                Return BorderHighlight.ToArgb()
            End Get
            Set(value As Integer)
                ' Both forms read and write the same stored colour, so whichever of
                ' BorderHighlight or intBorderHighlight is set last wins.
                BorderHighlight = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientBegin As Color
        <Browsable(False)>
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                ' Color.Empty reads as 0 through a twin, and writing 0 back yields fully
                ' transparent black, which draws nothing but is not Color.Empty.
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientEnd As Color
        <Browsable(False)>
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientMiddle As Color
        <Browsable(False)>
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                ' A half-transparent blue, with alpha 128 and blue 255, reads as &H800000FF, which
                ' as an Integer is -2147483393; setting that number restores the same four
                ' components.
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        Public Property Highlight As Color
        <Browsable(False)>
        Public Property intHighlight As Integer
            Get
                Return Highlight.ToArgb()
            End Get
            Set(value As Integer)
                Highlight = Color.FromArgb(value)
            End Set
        End Property
        Public Property PressedBackground As Color
        <Browsable(False)>
        Public Property intPressedBackground As Integer
            Get
                Return PressedBackground.ToArgb()
            End Get
            Set(value As Integer)
                ' The table serves this value as CheckPressedBackground; the Pressed prefix here
                ' is not related to ButtonPressedAppearance.
                PressedBackground = Color.FromArgb(value)
            End Set
        End Property
        Public Property SelectedBackground As Color
        <Browsable(False)>
        Public Property intSelectedBackground As Integer
            Get
                Return SelectedBackground.ToArgb()
            End Get
            Set(value As Integer)
                SelectedBackground = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>The colours (and their ARGB twins the designer sets) of a pressed or selected button.</summary>
    Public MustInherit Class ButtonStateAppearance
        ''' <summary>
        ''' No constructor and no defaults here; every colour is Color.Empty until a derived
        ''' constructor assigns it, and both derived classes shown assign all six.
        ''' </summary>
        Public Property Border As Color
        <Browsable(False)>
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        ''' <summary>
        ''' Served by the table under the reverse word order, ButtonPressedHighlightBorder or
        ''' ButtonSelectedHighlightBorder, depending on which derived instance holds it.
        ''' </summary>
        Public Property BorderHighlight As Color
        <Browsable(False)>
        Public Property intBorderHighlight As Integer
            Get
                Return BorderHighlight.ToArgb()
            End Get
            Set(value As Integer)
                BorderHighlight = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientBegin As Color
        <Browsable(False)>
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientEnd As Color
        <Browsable(False)>
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientMiddle As Color
        <Browsable(False)>
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        Public Property Highlight As Color
        <Browsable(False)>
        Public Property intHighlight As Integer
            Get
                Return Highlight.ToArgb()
            End Get
            Set(value As Integer)
                Highlight = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pressed and selected buttons share this base class's six slots but are separate instances,
    ''' so the same member name, such as Border, holds two independent colours.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ButtonPressedAppearance
        Inherits ButtonStateAppearance
        ''' <summary>
        ''' Fills every slot of the base from the ButtonPressed members of the defaults;
        ''' AppearanceColorTable reads each back from PressedAppearance under the same table name.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Border = defaults.ButtonPressedBorder
            BorderHighlight = defaults.ButtonPressedHighlightBorder
            GradientBegin = defaults.ButtonPressedGradientBegin
            GradientEnd = defaults.ButtonPressedGradientEnd
            GradientMiddle = defaults.ButtonPressedGradientMiddle
            Highlight = defaults.ButtonPressedHighlight
        End Sub
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ButtonSelectedAppearance
        Inherits ButtonStateAppearance
        ''' <summary>
        ''' Same six slots as the pressed state, filled from the ButtonSelected members of the
        ''' defaults and read back from SelectedAppearance.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Border = defaults.ButtonSelectedBorder
            BorderHighlight = defaults.ButtonSelectedHighlightBorder
            GradientBegin = defaults.ButtonSelectedGradientBegin
            GradientEnd = defaults.ButtonSelectedGradientEnd
            GradientMiddle = defaults.ButtonSelectedGradientMiddle
            Highlight = defaults.ButtonSelectedHighlight
        End Sub
    End Class

    ''' <summary>The colours (and their ARGB twins the designer sets) of the dark and light lines of a grip or separator.</summary>
    Public MustInherit Class DarkLightAppearance
        ''' <summary>
        ''' Used by both grips and separators; the table serves it as GripDark or SeparatorDark
        ''' depending on which area instance holds it.
        ''' </summary>
        Public Property Dark As Color
        <Browsable(False)>
        Public Property intDark As Integer
            Get
                Return Dark.ToArgb()
            End Get
            Set(value As Integer)
                Dark = Color.FromArgb(value)
            End Set
        End Property
        Public Property Light As Color
        <Browsable(False)>
        Public Property intLight As Integer
            Get
                Return Light.ToArgb()
            End Get
            Set(value As Integer)
                Light = Color.FromArgb(value)
            End Set
        End Property
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GripAppearanceProperties
        Inherits DarkLightAppearance
        ''' <summary>
        ''' Copies GripDark and GripLight from the defaults; the table returns them unchanged until
        ''' one is edited.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Dark = defaults.GripDark
            Light = defaults.GripLight
        End Sub
    End Class

    ''' <summary>The colours (and their ARGB twins the designer sets) of a three-stop gradient.</summary>
    Public MustInherit Class GradientAppearance
        ''' <summary>
        ''' Begin, middle and end stops shared by the two image margin states and the overflow
        ''' button.
        ''' </summary>
        Public Property GradientBegin As Color
        <Browsable(False)>
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientEnd As Color
        <Browsable(False)>
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientMiddle As Color
        <Browsable(False)>
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ImageMarginNormalAppearance
        Inherits GradientAppearance
        ''' <summary>
        ''' Seeded from the ImageMargin members of the defaults, and read back by the
        ''' ImageMarginGradient overrides.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            GradientBegin = defaults.ImageMarginGradientBegin
            GradientEnd = defaults.ImageMarginGradientEnd
            GradientMiddle = defaults.ImageMarginGradientMiddle
        End Sub
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ImageMarginRevealedAppearance
        Inherits GradientAppearance
        ''' <summary>
        ''' Seeded from the ImageMarginRevealed members, kept apart from Normal so the two margins
        ''' can be coloured separately.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            GradientBegin = defaults.ImageMarginRevealedGradientBegin
            GradientEnd = defaults.ImageMarginRevealedGradientEnd
            GradientMiddle = defaults.ImageMarginRevealedGradientMiddle
        End Sub
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class MenuItemAppearanceProperties
        ''' <summary>
        ''' Reads seven members of the defaults: a border, a three-stop pressed gradient, a solid
        ''' Selected colour and a two-stop selected gradient. The table serves each back under the
        ''' MenuItem name it was read from.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Border = defaults.MenuItemBorder
            PressedGradientBegin = defaults.MenuItemPressedGradientBegin
            PressedGradientEnd = defaults.MenuItemPressedGradientEnd
            PressedGradientMiddle = defaults.MenuItemPressedGradientMiddle
            Selected = defaults.MenuItemSelected
            SelectedGradientBegin = defaults.MenuItemSelectedGradientBegin
            SelectedGradientEnd = defaults.MenuItemSelectedGradientEnd
        End Sub
        Public Property Border As Color
        <Browsable(False)>
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        Public Property PressedGradientBegin As Color
        <Browsable(False)>
        Public Property intPressedGradientBegin As Integer
            Get
                Return PressedGradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                PressedGradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property PressedGradientEnd As Color
        <Browsable(False)>
        Public Property intPressedGradientEnd As Integer
            Get
                Return PressedGradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                PressedGradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Public Property PressedGradientMiddle As Color
        <Browsable(False)>
        Public Property intPressedGradientMiddle As Integer
            Get
                Return PressedGradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                PressedGradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        ''' <summary>
        ''' A single solid colour, separate from the two selected gradient stops that follow.
        ''' </summary>
        Public Property Selected As Color
        <Browsable(False)>
        Public Property intSelected As Integer
            Get
                Return Selected.ToArgb()
            End Get
            Set(value As Integer)
                Selected = Color.FromArgb(value)
            End Set
        End Property
        Public Property SelectedGradientBegin As Color
        <Browsable(False)>
        Public Property intSelectedGradientBegin As Integer
            Get
                Return SelectedGradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                SelectedGradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property SelectedGradientEnd As Color
        <Browsable(False)>
        Public Property intSelectedGradientEnd As Integer
            Get
                Return SelectedGradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                SelectedGradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class MenuStripAppearanceProperties
        ''' <summary>
        ''' Only two gradient stops here, unlike the three-stop classes, and Border comes from the
        ''' table's MenuBorder rather than a MenuStrip-named member.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Border = defaults.MenuBorder
            GradientBegin = defaults.MenuStripGradientBegin
            GradientEnd = defaults.MenuStripGradientEnd
        End Sub
        Public Property Border As Color
        <Browsable(False)>
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientBegin As Color
        <Browsable(False)>
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientEnd As Color
        <Browsable(False)>
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class OverflowButtonAppearanceProperties
        Inherits GradientAppearance
        ''' <summary>
        ''' Seeded from the OverflowButton members and served back under the same names.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            GradientBegin = defaults.OverflowButtonGradientBegin
            GradientEnd = defaults.OverflowButtonGradientEnd
            GradientMiddle = defaults.OverflowButtonGradientMiddle
        End Sub
    End Class

    ''' <summary>The colours (and their ARGB twins the designer sets) of a two-stop gradient.</summary>
    Public MustInherit Class GradientPairAppearance
        ''' <summary>
        ''' Begin and end stops shared by the rafting container and status strip areas.
        ''' </summary>
        Public Property GradientBegin As Color
        <Browsable(False)>
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientEnd As Color
        <Browsable(False)>
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class RaftingContainerAppearanceProperties
        Inherits GradientPairAppearance
        ''' <summary>
        ''' Seeded from the RaftingContainer members of the defaults.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            GradientBegin = defaults.RaftingContainerGradientBegin
            GradientEnd = defaults.RaftingContainerGradientEnd
        End Sub
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class SeparatorAppearanceProperties
        Inherits DarkLightAppearance
        ''' <summary>
        ''' Seeded from SeparatorDark and SeparatorLight; the separator keeps its own pair
        ''' independent of the grip's.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Dark = defaults.SeparatorDark
            Light = defaults.SeparatorLight
        End Sub
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class StatusStripAppearanceProperties
        Inherits GradientPairAppearance
        ''' <summary>
        ''' Seeded from the StatusStrip members of the defaults.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            GradientBegin = defaults.StatusStripGradientBegin
            GradientEnd = defaults.StatusStripGradientEnd
        End Sub
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ToolStripAppearanceProperties
        ''' <summary>
        ''' Nine colours are seeded here, and each maps one to one onto the ToolStrip-prefixed
        ''' member it was read from in AppearanceColorTable.
        ''' </summary>
        Public Sub New(defaults As ProfessionalColorTable)
            Border = defaults.ToolStripBorder
            ContentPanelGradientBegin = defaults.ToolStripContentPanelGradientBegin
            ContentPanelGradientEnd = defaults.ToolStripContentPanelGradientEnd
            DropDownBackground = defaults.ToolStripDropDownBackground
            GradientBegin = defaults.ToolStripGradientBegin
            GradientEnd = defaults.ToolStripGradientEnd
            GradientMiddle = defaults.ToolStripGradientMiddle
            PanelGradientBegin = defaults.ToolStripPanelGradientBegin
            PanelGradientEnd = defaults.ToolStripPanelGradientEnd
        End Sub
        Public Property Border As Color
        <Browsable(False)>
        Public Property intBorder As Integer
            Get
                Return Border.ToArgb()
            End Get
            Set(value As Integer)
                Border = Color.FromArgb(value)
            End Set
        End Property
        Public Property ContentPanelGradientBegin As Color
        <Browsable(False)>
        Public Property intContentPanelGradientBegin As Integer
            Get
                Return ContentPanelGradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                ContentPanelGradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property ContentPanelGradientEnd As Color
        <Browsable(False)>
        Public Property intContentPanelGradientEnd As Integer
            Get
                Return ContentPanelGradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                ContentPanelGradientEnd = Color.FromArgb(value)
            End Set
        End Property
        ''' <summary>
        ''' A single solid colour for drop-downs, served as ToolStripDropDownBackground.
        ''' </summary>
        Public Property DropDownBackground As Color
        <Browsable(False)>
        Public Property intDropDownBackground As Integer
            Get
                Return DropDownBackground.ToArgb()
            End Get
            Set(value As Integer)
                DropDownBackground = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientBegin As Color
        <Browsable(False)>
        Public Property intGradientBegin As Integer
            Get
                Return GradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                GradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientEnd As Color
        <Browsable(False)>
        Public Property intGradientEnd As Integer
            Get
                Return GradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                GradientEnd = Color.FromArgb(value)
            End Set
        End Property
        Public Property GradientMiddle As Color
        <Browsable(False)>
        Public Property intGradientMiddle As Integer
            Get
                Return GradientMiddle.ToArgb()
            End Get
            Set(value As Integer)
                GradientMiddle = Color.FromArgb(value)
            End Set
        End Property
        Public Property PanelGradientBegin As Color
        <Browsable(False)>
        Public Property intPanelGradientBegin As Integer
            Get
                Return PanelGradientBegin.ToArgb()
            End Get
            Set(value As Integer)
                PanelGradientBegin = Color.FromArgb(value)
            End Set
        End Property
        Public Property PanelGradientEnd As Color
        <Browsable(False)>
        Public Property intPanelGradientEnd As Integer
            Get
                Return PanelGradientEnd.ToArgb()
            End Get
            Set(value As Integer)
                PanelGradientEnd = Color.FromArgb(value)
            End Set
        End Property
    End Class

    ''' <summary>The colour table of AppearanceControl.Renderer: every colour it overrides is read from the appearance.</summary>
    Friend Class AppearanceColorTable : Inherits ProfessionalColorTable
        ''' <summary>
        ''' A reference to the tree that AppearanceControl owns, not a copy; every getter below
        ''' reads through it on each call, so no colour is cached and an edit shows on the next
        ''' paint.
        ''' </summary>
        Private ReadOnly _appearance As AppearanceProperties

        ''' <summary>
        ''' Receives the tree once and never replaces it, so the table follows one component's
        ''' colours for its whole life.
        ''' </summary>
        Public Sub New(appearance As AppearanceProperties)
            _appearance = appearance
        End Sub

        ''' <summary>
        ''' Each override follows the same path, from area to state to colour. Adding a colour takes
        ''' three matching edits: a property on the area class, its seed in that class's
        ''' constructor, and an override here. Any colour property not overridden here still returns
        ''' the base table's own value.
        ''' </summary>
        Public Overrides ReadOnly Property CheckBackground As Color
            Get
                Return _appearance.ButtonAppearance.CheckedAppearance.Background
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedHighlightBorder As Color
            Get
                Return _appearance.ButtonAppearance.CheckedAppearance.BorderHighlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
            Get
                Return _appearance.ButtonAppearance.CheckedAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
            Get
                Return _appearance.ButtonAppearance.CheckedAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientMiddle As Color
            Get
                Return _appearance.ButtonAppearance.CheckedAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedHighlight As Color
            Get
                Return _appearance.ButtonAppearance.CheckedAppearance.Highlight
            End Get
        End Property
        Public Overrides ReadOnly Property CheckPressedBackground As Color
            Get
                Return _appearance.ButtonAppearance.CheckedAppearance.PressedBackground
            End Get
        End Property
        Public Overrides ReadOnly Property CheckSelectedBackground As Color
            Get
                Return _appearance.ButtonAppearance.CheckedAppearance.SelectedBackground
            End Get
        End Property
        ''' <summary>
        ''' Pressed and selected button colours come from two different ButtonStateAppearance
        ''' instances, so these overrides and the selected ones below never share a value.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonPressedBorder As Color
            Get
                Return _appearance.ButtonAppearance.PressedAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedHighlightBorder As Color
            Get
                Return _appearance.ButtonAppearance.PressedAppearance.BorderHighlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientBegin As Color
            Get
                Return _appearance.ButtonAppearance.PressedAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientEnd As Color
            Get
                Return _appearance.ButtonAppearance.PressedAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientMiddle As Color
            Get
                Return _appearance.ButtonAppearance.PressedAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedHighlight As Color
            Get
                Return _appearance.ButtonAppearance.PressedAppearance.Highlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedBorder As Color
            Get
                Return _appearance.ButtonAppearance.SelectedAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedHighlightBorder As Color
            Get
                Return _appearance.ButtonAppearance.SelectedAppearance.BorderHighlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedGradientBegin As Color
            Get
                Return _appearance.ButtonAppearance.SelectedAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedGradientEnd As Color
            Get
                Return _appearance.ButtonAppearance.SelectedAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedGradientMiddle As Color
            Get
                Return _appearance.ButtonAppearance.SelectedAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedHighlight As Color
            Get
                Return _appearance.ButtonAppearance.SelectedAppearance.Highlight
            End Get
        End Property
        ''' <summary>
        ''' Grip colours come from GripAppearance, a separate instance from the separator's, though
        ''' both use DarkLightAppearance.
        ''' </summary>
        Public Overrides ReadOnly Property GripDark As Color
            Get
                Return _appearance.GripAppearance.Dark
            End Get
        End Property
        Public Overrides ReadOnly Property GripLight As Color
            Get
                Return _appearance.GripAppearance.Light
            End Get
        End Property
        ''' <summary>
        ''' Three overrides read the Normal margin object, and the three ImageMarginRevealed
        ''' overrides below read the Revealed one.
        ''' </summary>
        Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
            Get
                Return _appearance.ImageMarginAppearance.Normal.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
            Get
                Return _appearance.ImageMarginAppearance.Normal.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
            Get
                Return _appearance.ImageMarginAppearance.Normal.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin As Color
            Get
                Return _appearance.ImageMarginAppearance.Revealed.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd As Color
            Get
                Return _appearance.ImageMarginAppearance.Revealed.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle As Color
            Get
                Return _appearance.ImageMarginAppearance.Revealed.GradientMiddle
            End Get
        End Property
        ''' <summary>
        ''' Menu item colours are read straight off the flat MenuItemAppearance object, with no
        ''' state level in between.
        ''' </summary>
        Public Overrides ReadOnly Property MenuItemBorder As Color
            Get
                Return _appearance.MenuItemAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemPressedGradientBegin As Color
            Get
                Return _appearance.MenuItemAppearance.PressedGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemPressedGradientEnd As Color
            Get
                Return _appearance.MenuItemAppearance.PressedGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemPressedGradientMiddle As Color
            Get
                Return _appearance.MenuItemAppearance.PressedGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemSelected As Color
            Get
                Return _appearance.MenuItemAppearance.Selected
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemSelectedGradientBegin As Color
            Get
                Return _appearance.MenuItemAppearance.SelectedGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemSelectedGradientEnd As Color
            Get
                Return _appearance.MenuItemAppearance.SelectedGradientEnd
            End Get
        End Property
        ''' <summary>
        ''' MenuBorder is served from MenuStripAppearance.Border, the one place where the table name
        ''' and the area name do not match.
        ''' </summary>
        Public Overrides ReadOnly Property MenuBorder As Color
            Get
                Return _appearance.MenuStripAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property MenuStripGradientBegin As Color
            Get
                Return _appearance.MenuStripAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property MenuStripGradientEnd As Color
            Get
                Return _appearance.MenuStripAppearance.GradientEnd
            End Get
        End Property
        ''' <summary>
        ''' Overflow button stops come from a GradientAppearance instance, like the image margins.
        ''' </summary>
        Public Overrides ReadOnly Property OverflowButtonGradientBegin As Color
            Get
                Return _appearance.OverflowButtonAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property OverflowButtonGradientEnd As Color
            Get
                Return _appearance.OverflowButtonAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property OverflowButtonGradientMiddle As Color
            Get
                Return _appearance.OverflowButtonAppearance.GradientMiddle
            End Get
        End Property
        ''' <summary>
        ''' Rafting container and status strip overrides read two-stop GradientPairAppearance
        ''' instances.
        ''' </summary>
        Public Overrides ReadOnly Property RaftingContainerGradientBegin As Color
            Get
                Return _appearance.RaftingContainerAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property RaftingContainerGradientEnd As Color
            Get
                Return _appearance.RaftingContainerAppearance.GradientEnd
            End Get
        End Property
        ''' <summary>
        ''' Separator colours come from their own DarkLightAppearance instance, separate from the
        ''' grip.
        ''' </summary>
        Public Overrides ReadOnly Property SeparatorDark As Color
            Get
                Return _appearance.SeparatorAppearance.Dark
            End Get
        End Property
        Public Overrides ReadOnly Property SeparatorLight As Color
            Get
                Return _appearance.SeparatorAppearance.Light
            End Get
        End Property
        Public Overrides ReadOnly Property StatusStripGradientBegin As Color
            Get
                Return _appearance.StatusStripAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property StatusStripGradientEnd As Color
            Get
                Return _appearance.StatusStripAppearance.GradientEnd
            End Get
        End Property
        ''' <summary>
        ''' Nine ToolStrip overrides read the largest area, one per colour it holds.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripBorder As Color
            Get
                Return _appearance.ToolStripAppearance.Border
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripContentPanelGradientBegin As Color
            Get
                Return _appearance.ToolStripAppearance.ContentPanelGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripContentPanelGradientEnd As Color
            Get
                Return _appearance.ToolStripAppearance.ContentPanelGradientEnd
            End Get
        End Property
        ''' <summary>
        ''' A solid colour, not a gradient stop, read from the same tool strip area object.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripDropDownBackground As Color
            Get
                Return _appearance.ToolStripAppearance.DropDownBackground
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientBegin As Color
            Get
                Return _appearance.ToolStripAppearance.GradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientEnd As Color
            Get
                Return _appearance.ToolStripAppearance.GradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientMiddle As Color
            Get
                Return _appearance.ToolStripAppearance.GradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripPanelGradientBegin As Color
            Get
                Return _appearance.ToolStripAppearance.PanelGradientBegin
            End Get
        End Property
        ''' <summary>
        ''' The last override; it reads the same tool strip area as the eight above it.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripPanelGradientEnd As Color
            Get
                Return _appearance.ToolStripAppearance.PanelGradientEnd
            End Get
        End Property
    End Class

End Namespace
