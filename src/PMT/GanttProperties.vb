Namespace PMT
    ''' <summary>
    ''' Holds the style objects of the chart: default, dragged and invalid-drop operation styles,
    ''' resource, chart and time span settings, and the two cursors.
    ''' </summary>
    Public Class GanttProperties
        Friend m_Resource As ResourceProperties
        Friend ChartStore As ChartProperties
        Friend OperationStore As OperationProperties
        Friend MovingOperationStore As OperationProperties
        Friend InvalidOperationStore As OperationProperties
        Friend TimeSpanStore As TimeSpanProperties
        Friend NoCursorStore As Cursor
        Friend DefaultCursorStore As Cursor

        ''' <summary>
        ''' The setter stores the given object itself, not a copy, so a caller that keeps editing
        ''' that object after assigning it keeps changing the chart's default operation style.
        ''' Nothing is accepted and stored as is. The Description attribute supplies the text a
        ''' property grid shows for this property.
        ''' </summary>
        <System.ComponentModel.Description("Gets or sets the default design and layout for all operations.")> _
        Public Property Operation() As OperationProperties
            Get
                Return OperationStore
            End Get
            Set(ByVal Value As OperationProperties)
                OperationStore = Value
            End Set
        End Property
        ''' <summary>
        ''' Same pattern as Operation. GanttProperties.Reset gives this style no shadow and
        ''' semi-transparent fills, and assigning a new object here replaces all of those settings
        ''' at once.
        ''' </summary>
        <System.ComponentModel.Description("Styledefinition for an operation, that is being draged over the chart.")> _
        Public Property MovingOperation() As OperationProperties
            Get
                Return MovingOperationStore
            End Get
            Set(ByVal Value As OperationProperties)
                MovingOperationStore = Value
            End Set
        End Property
        ''' <summary>
        ''' Reset builds this style the same way as MovingOperation but in red. The setter keeps
        ''' whatever object is given, Nothing included.
        ''' </summary>
        <System.ComponentModel.Description("Styledefinition for an operation, that is being draged over the chart onto an invalid insertion point.")> _
        Public Property InvalidOperation() As OperationProperties
            Get
                Return InvalidOperationStore
            End Get
            Set(ByVal Value As OperationProperties)
                InvalidOperationStore = Value
            End Set
        End Property
        ''' <summary>
        ''' Reads and writes m_Resource, which Reset replaces with a fresh ResourceProperties. A
        ''' reference a caller obtained here before Reset keeps pointing at the old object.
        ''' </summary>
        <System.ComponentModel.Description("Gets or sets the default design and layout for all resources.")> _
        Public Property Resource() As ResourceProperties
            Get
                Return m_Resource
            End Get
            Set(ByVal Value As ResourceProperties)
                m_Resource = Value
            End Set
        End Property
        ''' <summary>
        ''' Reset creates a new ChartProperties, whose constructor runs ChartProperties.Reset. The
        ''' defaults listed there therefore apply again after every GanttProperties.Reset.
        ''' </summary>
        <System.ComponentModel.Description("Gets or sets the default design and layout for all chart related properties.")> _
        Public Property Chart() As ChartProperties
            Get
                Return ChartStore
            End Get
            Set(ByVal Value As ChartProperties)
                ChartStore = Value
            End Set
        End Property
        ''' <summary>
        ''' Reset assigns a new TimeSpanProperties. Its constructor builds a blend that runs from
        ''' transparent to red.
        ''' </summary>
        <System.ComponentModel.Description("Gets or sets the default design and layout for all time span related properties.")> _
        Public Property TimeSpan() As TimeSpanProperties
            Get
                Return TimeSpanStore
            End Get
            Set(ByVal Value As TimeSpanProperties)
                TimeSpanStore = Value
            End Set
        End Property
        ''' <summary>
        ''' Order matters. Each OperationProperties must exist before its ShadowWidthStore and
        ''' FillColors are edited, because those writes go to the object just created. The plain
        ''' Operation style keeps its own Reset values: a shadow width of 6 and opaque
        ''' CornflowerBlue and White fills.
        ''' </summary>
        Public Sub Reset()
            ' Every style object is replaced by a new instance, so references a caller held to the
            ' old objects no longer affect these settings. The cursors are not touched here.
            m_Resource = New ResourceProperties
            ChartStore = New ChartProperties
            ' The plain operation style is left exactly as OperationProperties.Reset sets it. Only
            ' the dragged and invalid-drop styles are adjusted below.
            OperationStore = New OperationProperties
            MovingOperationStore = New OperationProperties
            ' The dragged and invalid-drop styles have no shadow. They fill at alpha 100 of 255,
            ' about 39% opaque. FillColors returns the live array, so these index writes change
            ' the new style itself.
            MovingOperationStore.ShadowWidthStore = 0
            ' Color.FromArgb(alpha, baseColor) keeps the red, green and blue of the named color
            ' and replaces only its alpha. CornflowerBlue therefore keeps its hue at 100 of 255.
            MovingOperationStore.FillColors(0) = Color.FromArgb(100, Color.CornflowerBlue)
            MovingOperationStore.FillColors(1) = Color.FromArgb(100, Color.White)
            ' This is a separate instance, not a copy of the dragged style, so a later change to
            ' one leaves the other untouched.
            InvalidOperationStore = New OperationProperties
            InvalidOperationStore.ShadowWidthStore = 0
            ' Built the same way as the dragged style, but tinted red.
            InvalidOperationStore.FillColors(0) = Color.FromArgb(100, Color.Red)
            InvalidOperationStore.FillColors(1) = Color.FromArgb(100, Color.White)
            TimeSpanStore = New TimeSpanProperties
        End Sub
        Public Sub New()
            ' Reset does not cover the cursors, so they are set after it. Calling Reset later
            ' keeps any custom cursors.
            Me.Reset()
            ' Cursors.No and Cursors.Default are shared framework instances.
            Me.NoCursorStore = Cursors.No
            Me.DefaultCursorStore = Cursors.Default
        End Sub

        ''' <summary>
        ''' A tick interval for the time axis and one for the resource axis. Also holds the label
        ''' font, format, date format, shift and grid pen used at each tick.
        ''' </summary>
        Public Class TickStep
            ''' <summary>
            ''' m_Time and m_Capacity hold the two step sizes that Time and Capacity read back.
            ''' SetTickSteps is the only other code that writes them.
            ''' </summary>
            Private m_Time As Single
            Private m_Capacity As Single
            ''' <summary>
            ''' LabelFont and LabelFormat store and return these references without copying. A
            ''' caller that edits the returned StringFormat changes this tick step.
            ''' </summary>
            Private m_LabelFont As Font
            Private m_LabelFormat As StringFormat
            ''' <summary>
            ''' Neither constructor assigns m_LabelShift, so it starts at 0. Only the LabelShift
            ''' setter changes it, and any Single, including a negative one, is accepted.
            ''' </summary>
            Private m_LabelShift As Single
            ''' <summary>
            ''' DateFormatText is Friend, so other code in the assembly can write it without the
            ''' wrapping the DateFormat setter applies. DateFormat reads this stored form back
            ''' through Substring.
            ''' </summary>
            Friend DateFormatText As String
            ''' <summary>
            ''' GridLinePen is Friend and is also exposed through GridPen. Both routes reach the
            ''' same Pen object.
            ''' </summary>
            Friend GridLinePen As Pen

            ''' <summary>
            ''' Getter and setter work on one reference. Changing the color or dash style of the
            ''' returned pen changes this tick step's pen directly.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the pen for drawing vertical grid lines.")> _
            Public Property GridPen() As Pen
                Get
                    Return Me.GridLinePen
                End Get
                Set(ByVal Value As Pen)
                    Me.GridLinePen = Value
                End Set
            End Property
            Public Sub New()
                ' Only the two-argument constructor creates the label font, label format, date
                ' format and grid pen, so an instance made here has all four as Nothing.
                ' ChartProperties.AdjustFontSizes reads LabelFont.Name and therefore needs tick
                ' steps built with the two-argument form.
                SetTickSteps(1, 1)
            End Sub
            ''' <summary>
            ''' Each instance built here gets its own new Font, StringFormat and Pen. Two tick steps
            ''' share none of these objects unless a setter assigns the same one to both.
            ''' </summary>
            Public Sub New(ByVal initialTime As Single, ByVal initialCapacity As Single)
                SetTickSteps(initialTime, initialCapacity)
                ' Font(String, Single) measures in points. AdjustFontSizes in ChartProperties
                ' rebuilds this font from its name, size, style and unit.
                Me.m_LabelFont = New Font("Arial", 5)
                Me.m_LabelFormat = New StringFormat
                ' Only horizontal alignment is set. LineAlignment stays at the StringFormat
                ' default of Near.
                Me.m_LabelFormat.Alignment = StringAlignment.Center
                ' In a VB string literal, \n is two ordinary characters, a backslash and an n, not
                ' a line break. The field is written directly here, so the DateFormat setter's
                ' trimming, space-to-newline conversion and wrapping are not applied.
                Me.DateFormatText = "dd MMM yyyy\nHH:mm"
                ' The pen is created per instance and then given a dashed style. The major and
                ' minor steps built by ChartProperties.Reset therefore each own a separate dashed
                ' DarkGray pen.
                Me.GridLinePen = New Pen(Color.DarkGray)
                Me.GridLinePen.DashStyle = Drawing2D.DashStyle.Dash
            End Sub
            ''' <summary>
            ''' Private helper shared by both constructors. The parameterless form calls it with 1
            ''' and 1, giving steps of 1 on both axes.
            ''' </summary>
            Private Sub SetTickSteps(ByVal timeStep As Single, ByVal capacityStep As Single)
                ' The fields are written directly, so constructor arguments are not raised to the
                ' minimum of 1 that the Time and Capacity setters apply.
                Me.m_Time = timeStep
                Me.m_Capacity = capacityStep
            End Sub
            <System.ComponentModel.Description("Gets or sets the string used for formating a label on the time axis (use \n for newline).")> _
            Public Property DateFormat() As String
                Get
                    ' VB's = on strings treats Nothing as equal to "". This branch therefore also
                    ' catches the Nothing left by the parameterless constructor and returns ""
                    ' instead of reaching Substring. For a value stored by the setter, "((dd" +
                    ' NewLine + "MMM))" slices to dd, NewLine, MMM and reads back as "dd MMM".
                    If Me.DateFormatText = "" Then
                        Return ""
                    Else
                        ' Returns the slice that starts at index 2 and is Length - 4 long, with
                        ' line breaks shown as spaces. A non-empty DateFormatText shorter than 4
                        ' characters makes Substring throw. The setter always adds four wrapping
                        ' characters, so only a direct write to the Friend field can produce such
                        ' a value.
                        Return Me.DateFormatText.Substring(2, Me.DateFormatText.Length - 4).Replace(System.Environment.NewLine, " ")
                    End If

                End Get
                Set(ByVal Value As String)

                    ' Turning Nothing into "" keeps the Trim call below from running on a null
                    ' reference.
                    If Value Is Nothing Then
                        Value = ""
                    End If
                    ' Whitespace-only input such as "   " does not count as empty here. Trim
                    ' reduces it to "" and it is stored as "(())", which the getter returns as ""
                    ' because Substring(2, 0) is empty. Each space inside the text becomes a
                    ' separate NewLine, so "dd  MMM" with two spaces is stored with two line
                    ' breaks and read back with two spaces.
                    If Value = "" Then
                        Me.DateFormatText = ""
                    Else
                        ' Non-empty formats are trimmed, each space becomes Environment.NewLine,
                        ' and the result is wrapped in "((" and "))". For example, "dd MMM HH:mm"
                        ' is stored as "((dd" + NewLine + "MMM" + NewLine + "HH:mm))". Nothing is
                        ' treated as empty, and empty is stored as "".
                        Me.DateFormatText = "((" + Value.Trim().Replace(" ", System.Environment.NewLine) + "))"
                    End If

                End Set
            End Property
            ''' <summary>
            ''' Values between 0 and 1 cannot be set through this property. Math.Max returns NaN
            ''' when either argument is NaN, so a NaN input is stored as NaN.
            ''' </summary>
            <System.ComponentModel.Description("Tick step interval for the time axis.")> _
            Public Property Time() As Single
                Get
                    Return Me.m_Time
                End Get
                Set(ByVal Value As Single)
                    ' Values below 1 are raised to 1, for example 0.25 becomes 1. Through this
                    ' setter the step is never zero or negative.
                    Me.m_Time = Math.Max(1.0!, Value)
                End Set
            End Property
            ''' <summary>
            ''' Step on the resource axis. It has the same minimum of 1 and the same NaN
            ''' pass-through as Time.
            ''' </summary>
            <System.ComponentModel.Description("Tick step interval for the resource axis.")> _
            Public Property Capacity() As Single
                Get
                    Return Me.m_Capacity
                End Get
                Set(ByVal Value As Single)
                    ' Same minimum of 1 as Time.
                    Me.m_Capacity = Math.Max(1.0!, Value)
                End Set
            End Property

            ''' <summary>
            ''' The setter stores the reference. ChartProperties.AdjustFontSizes goes through this
            ''' setter to put a newly scaled Font in place, so a reference a caller held to the
            ''' previous font keeps its old size.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the font for drawing the labels for each major tick below the x-axis.")> _
            Public Property LabelFont() As Font
                Get
                    Return Me.m_LabelFont
                End Get
                Set(ByVal Value As Font)
                    Me.m_LabelFont = Value
                End Set
            End Property
            ''' <summary>
            ''' The setter keeps the given object, so assigning one StringFormat instance to several
            ''' tick steps makes them share it.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the format for drawing the labels for each major tick below the x-axis.")> _
            Public Property LabelFormat() As StringFormat
                Get
                    Return Me.m_LabelFormat
                End Get
                Set(ByVal Value As StringFormat)
                    Me.m_LabelFormat = Value
                End Set
            End Property
            ''' <summary>
            ''' No clamp is applied. The value starts at 0 and is kept exactly as given.
            ''' </summary>
            <System.ComponentModel.Description("Shifts major tick labels to the right.")> _
            Public Property LabelShift() As Single
                Get
                    Return Me.m_LabelShift
                End Get
                Set(ByVal Value As Single)
                    Me.m_LabelShift = Value
                End Set
            End Property
        End Class
        ''' <summary>
        ''' Mode and Value are public fields with no checks. Any Double, including zero or a
        ''' negative number, can be assigned, and Mode can change without Value changing.
        ''' ResourceProperties.Reset gives each resource style its own instance.
        ''' </summary>
        Public Class HeightBehaviour

            Public Mode As HeightModes
            Public Value As Double
            Public Sub New()
                Reset()
            End Sub
            ''' <summary>
            ''' The constructor calls Reset, so a new instance and a reset one hold the same two
            ''' values.
            ''' </summary>
            Public Sub Reset()
                ' Defaults to relative mode with value 1.0.
                Mode = HeightModes.Relative
                Value = 1.0
            End Sub
        End Class

        ''' <summary>
        ''' Enum members without explicit values are numbered from 0 in declaration order, so
        ''' Absolute is 0 and Relative is 1. A HeightModes field that is never assigned holds
        ''' Absolute, not the Relative that HeightBehaviour.Reset chooses.
        ''' </summary>
        Public Enum HeightModes
            Absolute
            Relative
        End Enum
        ''' <summary>
        ''' NoCaption is 0, the value of a CaptionTypes field that is never assigned.
        ''' ChartProperties.Reset selects OperationCaption instead. Reordering the members would
        ''' change the stored numbers.
        ''' </summary>
        Public Enum CaptionTypes
            NoCaption
            JobCaption
            OperationCaption
        End Enum
        ''' <summary>
        ''' Holds one ColorBlend, exposed both by FillBlend and by the Friend field FillBlendData.
        ''' Both reach the same object, so edits through either are shared.
        ''' </summary>
        Public Class TimeSpanProperties
            Friend FillBlendData As Drawing2D.ColorBlend
            ''' <summary>
            ''' The constructor defers to Reset, so a new instance and a reset one have identical
            ''' blends.
            ''' </summary>
            Public Sub New()
                Reset()
            End Sub
            ''' <summary>
            ''' The setter stores the given blend as is, Nothing included. It does not check that
            ''' Colors and Positions have the same length.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the color blending for time spans.")> _
            Public Property FillBlend() As Drawing2D.ColorBlend
                Get
                    Return Me.FillBlendData
                End Get
                Set(ByVal Value As Drawing2D.ColorBlend)
                    Me.FillBlendData = Value
                End Set
            End Property
            ''' <summary>
            ''' Reset replaces the whole ColorBlend instead of editing the old one, so a blend a
            ''' caller still holds keeps its previous colors. A parameterless ColorBlend starts with
            ''' one-element arrays, and the next two lines replace both with three-element arrays.
            ''' </summary>
            Public Sub Reset()
                FillBlend = New Drawing2D.ColorBlend
                ' Goes through the FillBlend getter, which returns the object assigned on the
                ' previous line. Positions are fractions from 0 to 1. The color moves from
                ' transparent to red over the first tenth and stays red to the end.
                Me.FillBlend.Colors = New Color() {Color.Transparent, Color.Red, Color.Red}
                Me.FillBlend.Positions = New Single() {0, 0.1, 1}
            End Sub
        End Class
        ''' <summary>
        ''' Numbered from 0 in declaration order: Years is 0 and Seconds is 6. ChartProperties.Reset
        ''' selects Days.
        ''' </summary>
        Enum DateUnits
            Years
            Month
            Weeks
            Days
            Hours
            Minutes
            Seconds
        End Enum
        ''' <summary>
        ''' Minor is 0 and Major is 1, following declaration order.
        ''' </summary>
        Enum TickTypes
            Minor
            Major
        End Enum
        ''' <summary>
        ''' VisibleNever is 0, so a scroll bar mode field that is never assigned holds VisibleNever.
        ''' ChartProperties.Reset sets both bars to VisibleIfNeeded.
        ''' </summary>
        Enum ScrollBarMode
            VisibleNever
            VisibleAlways
            VisibleIfNeeded
        End Enum
        ''' <summary>
        ''' Drawing settings for resource rows and the load chart: labels, load and capacity fills
        ''' and outlines, the load label format, row height and the load axis tick step.
        ''' </summary>
        Public Class ResourceProperties
            ''' <summary>
            ''' Each of these Friend fields has a matching property below that reads and writes the
            ''' same field. Code using either route sees one shared object.
            ''' </summary>
            Friend LabelFontStore As Font
            Friend LabelFormatStore As StringFormat
            Friend LabelBrushStore As Brush

            Friend LoadLabelFontStore As Font
            Friend LoadLabelFormatStore As StringFormat
            Friend LoadLabelBrushStore As Brush

            ''' <summary>
            ''' Brush and pen pairs for three states: valid load, capacity and invalid load. Reset
            ''' gives each one a new SolidBrush or Pen owned by this instance.
            ''' </summary>
            Friend LoadBrushStore As Brush
            Friend LoadPenStore As Pen
            Friend CapacityBrushStore As Brush
            Friend CapacityPenStore As Pen
            Friend InvalidLoadBrushStore As Brush
            Friend InvalidLoadPenStore As Pen
            ''' <summary>
            ''' LoadFormatText holds the wrapped form that the LoadFormat setter produces. Reset
            ''' writes a value into it directly.
            ''' </summary>
            Friend LoadFormatText As String

            ''' <summary>
            ''' Height is a public field, so callers can replace the HeightBehaviour object itself,
            ''' and can set it to Nothing.
            ''' </summary>
            Public Height As HeightBehaviour

            ''' <summary>
            ''' m_MajorTickStep is Friend and backs MajorTickStep.
            ''' </summary>
            Friend m_MajorTickStep As Single

            Public Sub New()
                Reset()
            End Sub
            ''' <summary>
            ''' A Sub declared without an access modifier in a class is Public. Reset assigns every
            ''' field anew, so the defaults return even after callers replaced objects through the
            ''' properties. Objects that callers still hold keep their current state.
            ''' </summary>
            Sub Reset()
                ' Exceptions are caught and dropped. A failure part-way leaves the later fields,
                ' including Height and LoadFormatText, unset.
                Try
                    ' Resource labels use a 10-point font, larger than the 6-point load labels
                    ' below. AdjustFontSizes scales both by the same factor, so that ratio is
                    ' kept.
                    Me.LabelFontStore = New Font("Arial", 10)
                    Me.LabelFormatStore = New StringFormat
                    ' Far alignment with Center line alignment puts left-to-right text against the
                    ' right edge of its layout box, vertically centered.
                    Me.LabelFormatStore.Alignment = StringAlignment.Far
                    Me.LabelFormatStore.LineAlignment = StringAlignment.Center
                    ' Brushes.Black is a shared framework brush, not one owned by this object.
                    Me.LabelBrushStore = Brushes.Black


                    ' The load labels follow the same layout as the resource labels, with a
                    ' smaller font.
                    Me.LoadLabelFontStore = New Font("Arial", 6)
                    Me.LoadLabelFormatStore = New StringFormat
                    Me.LoadLabelFormatStore.Alignment = StringAlignment.Far
                    Me.LoadLabelFormatStore.LineAlignment = StringAlignment.Center
                    Me.LoadLabelBrushStore = Brushes.Black

                    ' Load, capacity and invalid-load areas fill in blue, green and red at alpha
                    ' 100, about 39% opaque. Each has an opaque outline of the same hue.
                    Me.LoadBrushStore = New SolidBrush(Color.FromArgb(100, 0, 0, 255))
                    ' Pen(Color) creates a pen of width 1.
                    Me.LoadPenStore = New Pen(Color.FromArgb(255, 0, 0, 255))

                    Me.CapacityBrushStore = New SolidBrush(Color.FromArgb(100, 0, 255, 0))
                    ' The capacity outline uses a green channel of 192 while the capacity fill
                    ' uses 255, so the outline is darker than the fill's base color.
                    Me.CapacityPenStore = New Pen(Color.FromArgb(255, 0, 192, 0))

                    Me.InvalidLoadBrushStore = New SolidBrush(Color.FromArgb(100, 255, 0, 0))
                    Me.InvalidLoadPenStore = New Pen(Color.FromArgb(255, 255, 0, 0))
                    ' Written directly, so the LoadFormat setter's trimming, space-to-newline
                    ' conversion and wrapping are not applied to this value.
                    Me.LoadFormatText = "IW #0.0;-#0.0"

                    ' A new HeightBehaviour starts in relative mode with value 1.0 through its own
                    ' Reset.
                    Height = New HeightBehaviour

                    ' This is the last assignment in the Try. If anything earlier throws, the step
                    ' keeps its previous value, which is 0 on a new instance.
                    Me.m_MajorTickStep = 1.0!

                Catch ex As Exception

                End Try


            End Sub


            <System.ComponentModel.Description("Gets or sets the interval for the ticks drawn on a load label axis.")> _
            Public Property MajorTickStep() As Single

                Get
                    Return m_MajorTickStep
                End Get
                Set(ByVal Value As Single)
                    ' No minimum is applied here, unlike TickStep.Time and TickStep.Capacity. Zero
                    ' or negative values are stored as given.
                    m_MajorTickStep = Value

                End Set
            End Property
            ''' <summary>
            ''' The setter stores the reference. AdjustFontSizes later replaces this field with a
            ''' new scaled Font, so a reference a caller kept to the old font does not change size.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the font for drawing resource labels on the y-axis.")> _
            Public Property LabelFont() As Font
                Get
                    Return Me.LabelFontStore
                End Get
                Set(ByVal Value As Font)
                    Me.LabelFontStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the format for drawing resource labels on the y-axis.")> _
            Public Property LabelFormat() As StringFormat
                Get
                    Return Me.LabelFormatStore
                End Get
                Set(ByVal Value As StringFormat)
                    Me.LabelFormatStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the brush for drwing resource labels on the y-axis.")> _
            Public Property LabelBrush() As Brush
                Get
                    Return Me.LabelBrushStore
                End Get
                Set(ByVal Value As Brush)
                    Me.LabelBrushStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Typed as Brush, so any kind of brush can be assigned, such as a hatch or gradient
            ''' brush.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the brush for filling valid load areas in the load chart.")> _
            Public Property LoadBrush() As Brush
                Get
                    Return Me.LoadBrushStore
                End Get
                Set(ByVal Value As Brush)
                    Me.LoadBrushStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the font for drawing load labels on the resource axis.")> _
            Public Property LoadLabelFont() As Font
                Get
                    Return Me.LoadLabelFontStore
                End Get
                Set(ByVal Value As Font)
                    Me.LoadLabelFontStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the format for drawing load labels on the resource axis.")> _
            Public Property LoadLabelFormat() As StringFormat
                Get
                    Return Me.LoadLabelFormatStore
                End Get
                Set(ByVal Value As StringFormat)
                    Me.LoadLabelFormatStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the brush for drawing load labels on the resource axis.")> _
            Public Property LoadLabelBrush() As Brush
                Get
                    Return Me.LoadLabelBrushStore
                End Get
                Set(ByVal Value As Brush)
                    Me.LoadLabelBrushStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the brush for filling valid capacity areas in the load chart.")> _
            Public Property CapacityBrush() As Brush
                Get
                    Return Me.CapacityBrushStore
                End Get
                Set(ByVal Value As Brush)
                    Me.CapacityBrushStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the brush for filling invalid load areas in the load chart.")> _
            Public Property InvalidLoadBrush() As Brush
                Get
                    Return Me.InvalidLoadBrushStore
                End Get
                Set(ByVal Value As Brush)
                    Me.InvalidLoadBrushStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the pen for outlining valid load areas in the load chart.")> _
            Public Property LoadPen() As Pen
                Get
                    Return Me.LoadPenStore
                End Get
                Set(ByVal Value As Pen)
                    Me.LoadPenStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the string used for formating a label on the time axis (use \n for newline).")> _
            Public Property LoadFormat() As String
                Get
                    ' A stored text of 4 characters or fewer reads back as empty. A blank or
                    ' Nothing input to the setter produces "(())", exactly 4 characters, so it
                    ' reads back as "". LoadFormatText must not be Nothing when this runs.
                    If Me.LoadFormatText.Length - 4 <= 0 Then
                        Return ""
                    Else
                        ' For example, "((IW" + NewLine + "0.0))" slices to IW, NewLine, 0.0 and
                        ' reads back as "IW 0.0".
                        Return Me.LoadFormatText.Substring(2, Me.LoadFormatText.Length - 4).Replace(System.Environment.NewLine, " ")
                    End If

                End Get
                Set(ByVal Value As String)

                    ' Converting Nothing to "" lets Trim run on a real string. An empty input is
                    ' then stored as "(())".
                    If Value Is Nothing Then
                        Value = ""
                    End If
                    ' Unlike DateFormat, empty input is still wrapped, giving "(())". Spaces
                    ' become Environment.NewLine, so "IW 0.0" is stored as "((IW" + NewLine +
                    ' "0.0))".
                    Me.LoadFormatText = "((" + Value.Trim().Replace(" ", System.Environment.NewLine) + "))"

                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the pen for outlining valid capacity areas in the load chart.")> _
            Public Property CapacityPen() As Pen
                Get
                    Return Me.CapacityPenStore
                End Get
                Set(ByVal Value As Pen)
                    Me.CapacityPenStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the pen for outlining invalid load areas in the load chart.")> _
            Public Property InvalidLoadPen() As Pen
                Get
                    Return Me.InvalidLoadPenStore
                End Get
                Set(ByVal Value As Pen)
                    Me.InvalidLoadPenStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Only the two label fonts are scaled. Fills, pens and Height stay as they are. Both
            ''' fonts must be non-null, which holds after a Reset that ran to completion.
            ''' </summary>
            Public Sub AdjustFontSizes(ByVal sizeFactor As Double)
                ' Zero or negative factors are ignored. The factor applies to the current size,
                ' for example a 10 pt label × 0.8 = 8 pt and a 6 pt load label × 0.8 = 4.8 pt.
                If sizeFactor > 0 Then
                    ' The old unit is passed to the new Font, so a font measured in pixels stays
                    ' in pixels at the scaled size.
                    Me.LabelFontStore = New Font(Me.LabelFontStore.Name, Me.LabelFontStore.Size * sizeFactor, Me.LabelFontStore.Style, Me.LabelFontStore.Unit)
                    Me.LoadLabelFontStore = New Font(Me.LoadLabelFontStore.Name, Me.LoadLabelFontStore.Size * sizeFactor, Me.LoadLabelFontStore.Style, Me.LoadLabelFontStore.Unit)
                End If
            End Sub

        End Class
        ''' <summary>
        ''' Holds four independent settings, exposed by ChartProperties as ResourceHighlighting.
        ''' None of its properties checks its input.
        ''' </summary>
        Public Class ResourceHighlightingProperties

            ''' <summary>
            ''' The field names speak of selection while the property names speak of background,
            ''' mode, caption area and rectangle color. Each property maps to exactly one field.
            ''' </summary>
            Private m_backgroundBrush As Brush
            Private m_selectionMode As ResourceHighlightingModes
            Private m_selectionRectangleOnCaptionAreaOnly As Boolean
            Private m_selectRectangleStroke As Color

            Public Sub New()
                ' Black at alpha 20, about 8% opaque.
                Me.m_backgroundBrush = New SolidBrush(Color.FromArgb(20, Color.Black))

                ' Highlighting is off until Mode is changed.
                Me.m_selectionMode = ResourceHighlightingModes.NoHighlighting
                Me.m_selectionRectangleOnCaptionAreaOnly = False
                ' LightGreen at alpha 50, about 20% opaque. Color is a value type, so
                ' SelectionRectColor returns a copy, and a change to that copy cannot reach this
                ' field.
                Me.m_selectRectangleStroke = Color.FromArgb(50, Color.LightGreen)
            End Sub

            ''' <summary>
            ''' The constructor creates this brush for each instance. The setter replaces the
            ''' reference, Nothing included, without any check.
            ''' </summary>
            Public Property BackgroundBrush() As Brush
                Get
                    Return Me.m_backgroundBrush
                End Get
                Set(value As Brush)
                    Me.m_backgroundBrush = value
                End Set
            End Property

            Public Property CaptionAreaOnly() As Boolean
                Get
                    Return Me.m_selectionRectangleOnCaptionAreaOnly
                End Get
                Set(value As Boolean)
                    Me.m_selectionRectangleOnCaptionAreaOnly = value
                End Set
            End Property
            ''' <summary>
            ''' Starts at NoHighlighting. The other two values are SingleResourceToggle and
            ''' MultipleResourceToggle.
            ''' </summary>
            Public Property Mode() As ResourceHighlightingModes
                Get
                    Return Me.m_selectionMode
                End Get
                Set(value As ResourceHighlightingModes)
                    Me.m_selectionMode = value
                End Set
            End Property
            Public Property SelectionRectColor() As Color
                Get
                    Return Me.m_selectRectangleStroke
                End Get
                Set(value As Color)
                    Me.m_selectRectangleStroke = value
                End Set
            End Property
        End Class
        ''' <summary>
        ''' NoHighlighting is 0, matching both the constructor's default and the value of a field
        ''' that is never assigned.
        ''' </summary>
        Public Enum ResourceHighlightingModes
            NoHighlighting
            SingleResourceToggle
            MultipleResourceToggle
        End Enum


        ''' <summary>
        ''' Holds a background brush and a two-color shadow with a length. The constructor sets all
        ''' four, and no property checks its input.
        ''' </summary>
        Public Class FixedAreaProperties

            Private m_backgroundBrush As Brush
            Private m_shadowStartColor As Color
            Private m_shadowEndColor As Color
            Private m_shadowLength As Single

            Public Sub New()
                ' Black at alpha 20, about 8% opaque.
                Me.m_backgroundBrush = New SolidBrush(Color.FromArgb(20, Color.Black))

                ' The shadow runs from black at alpha 95 to transparent over a length of 10.
                Me.m_shadowStartColor = Color.FromArgb(95, Color.Black)
                Me.m_shadowEndColor = Color.Transparent
                Me.m_shadowLength = 10
            End Sub
            ''' <summary>
            ''' The setter stores the given brush itself, Nothing included.
            ''' </summary>
            Public Property BackgroundBrush() As Brush
                Get
                    Return Me.m_backgroundBrush
                End Get
                Set(value As Brush)
                    Me.m_backgroundBrush = value
                End Set
            End Property
            ''' <summary>
            ''' Both shadow colors are Color values, so the getters return copies. Changing a color
            ''' requires the setter.
            ''' </summary>
            Public Property ShadowStartColor() As Color
                Get
                    Return Me.m_shadowStartColor
                End Get
                Set(value As Color)
                    Me.m_shadowStartColor = value
                End Set
            End Property
            Public Property ShadowEndColor() As Color
                Get
                    Return Me.m_shadowEndColor
                End Get
                Set(value As Color)
                    Me.m_shadowEndColor = value
                End Set
            End Property
            ''' <summary>
            ''' No clamp is applied here, unlike ChartProperties.Spacing and Padding, so a negative
            ''' length is stored as given.
            ''' </summary>
            Public Property ShadowLength() As Single
                Get
                    Return Me.m_shadowLength
                End Get
                Set(value As Single)
                    Me.m_shadowLength = value
                End Set
            End Property
        End Class
        ''' <summary>
        ''' Chart-wide layout and behaviour: spacing, axes, captions, ticks, period brushes, scroll
        ''' bars, zoom and resizing, fixed area, row highlighting and the tooltip delimiter.
        ''' </summary>
        Public Class ChartProperties
            ''' <summary>
            ''' Each Friend field in this block except m_ReservedFlag has a property below. That
            ''' property reads and writes the field with no check unless its own comment says
            ''' otherwise.
            ''' </summary>
            Friend CaptionFontXStore As Font
            Friend CaptionFormatXStore As StringFormat
            Friend CaptionFontYStore As Font
            Friend CaptionFormatYStore As StringFormat
            Friend LabelFontYStore As Font
            Friend LabelFormatYStore As StringFormat
            Friend MaxBarHeightStore As Single
            Friend MaxResourceHeightStore As Single
            Friend ChartAreaBrushStore As Brush
            Friend OddPeriodBrushStore As SolidBrush
            Friend EvenPeriodBrushStore As SolidBrush
            Friend BaseDateStore As Date
            ''' <summary>
            ''' m_ReservedFlag has no property. Reset sets it to False, and only code with Friend
            ''' access can change it.
            ''' </summary>
            Friend m_ReservedFlag As Boolean
            Friend ResourceSeparatorsStore As Boolean
            Friend ResourceLabelsStore As Boolean
            ''' <summary>
            ''' m_VScrollBarMode backs VScrollBarMode and HScrollBarModeStore backs HScrollBarMode.
            ''' Reset sets both to VisibleIfNeeded.
            ''' </summary>
            Friend m_VScrollBarMode As ScrollBarMode
            Friend HScrollBarModeStore As ScrollBarMode

            ''' <summary>
            ''' Both tick step objects are held by reference. AdjustFontSizes dereferences both of
            ''' them and their label fonts, so none may be Nothing when it runs.
            ''' </summary>
            Friend MajorTickStepStore As TickStep
            Friend MinorTickStepStore As TickStep
            Friend TickOffsetStore As Single
            Friend UnitsStore As DateUnits
            Friend TickLengthXStore As Single
            Friend TickLengthYStore As Single
            ''' <summary>
            ''' These two fields are Double, while the ArrowHeight and ArrowWidth properties are
            ''' Single.
            ''' </summary>
            Friend ArrowHeightStore As Double
            Friend ArrowWidthStore As Double
            Friend CaptionXStore As String
            Friend CaptionYStore As String
            Friend CaptionTypeStore As CaptionTypes
            Friend TopStretchStore As Single
            Friend BackgroundStore As OperationProperties
            Friend SpacingStore As Single
            Friend TickLabelVerticalSpacingStore As Single
            Friend PaddingStore As Single
            ''' <summary>
            ''' m_fixedArea and m_ResourceHighlighting are Private, so code outside this class
            ''' reaches them only through FixedArea and ResourceHighlighting.
            ''' </summary>
            Private m_fixedArea As FixedAreaProperties
            Private m_ResourceHighlighting As ResourceHighlightingProperties

            Friend AllowZoomStore As Boolean
            Friend AllowResourceResizingStore As Boolean
            Friend TickLabelSpacingStore As Single
            ''' <summary>
            ''' Reset does not assign m_clipChartArea. It starts False on construction, and a later
            ''' Reset keeps whatever value ClipChartArea last set.
            ''' </summary>
            Private m_clipChartArea As Boolean
            Public Property ClipChartArea() As Boolean
                Get
                    Return m_clipChartArea
                End Get
                Set(ByVal Value As Boolean)
                    m_clipChartArea = Value
                End Set
            End Property
            ''' <summary>
            ''' Math.Max returns NaN when given NaN, so a NaN input is stored unchanged. Reset sets
            ''' 0.
            ''' </summary>
            <System.ComponentModel.Description("Gets or set the width of the space around the chart including the chart border defined by the Background property.")> _
            Public Property Spacing() As Single
                Get
                    Return SpacingStore
                End Get
                Set(ByVal Value As Single)
                    ' Negative values become 0.
                    SpacingStore = Math.Max(0.0F, Value)
                End Set
            End Property

            ''' <summary>
            ''' No clamp is applied. Reset sets 5.
            ''' </summary>
            Public Property TickLabelVerticalSpacing() As Single
                Get
                    Return TickLabelVerticalSpacingStore
                End Get
                Set(ByVal Value As Single)
                    TickLabelVerticalSpacingStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Padding and Spacing are clamped the same way and both start at 0 after Reset.
            ''' </summary>
            <System.ComponentModel.Description("Gets or set the width of the space around the inner chart area within the chart border defined by the Background property.")> _
            Public Property Padding() As Single
                Get
                    Return PaddingStore
                End Get
                Set(ByVal Value As Single)
                    ' Negative values become 0.
                    PaddingStore = Math.Max(0.0F, Value)
                End Set
            End Property
            ''' <summary>
            ''' Reset leaves this as Nothing, so any code that reads Background has to allow for
            ''' Nothing. The setter stores the given OperationProperties itself.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the properties for the reactangle to be drawn in the background of the chart. Set this property to null/nothing, if no rectangle should be drawn.")> _
            Public Property Background() As OperationProperties
                Get
                    Return BackgroundStore
                End Get
                Set(ByVal Value As OperationProperties)
                    BackgroundStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Reset sets both captions to "" rather than Nothing. The setters accept Nothing as
            ''' well.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the x-axis caption.")> _
            Public Property CaptionX() As String
                Get
                    Return CaptionXStore
                End Get
                Set(ByVal Value As String)
                    CaptionXStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the y-axis caption.")> _
            Public Property CaptionY() As String
                Get
                    Return CaptionYStore
                End Get
                Set(ByVal Value As String)
                    CaptionYStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Reset sets 1, the upper end of the clamped range.
            ''' </summary>
            <System.ComponentModel.Description("Sets the vertical position if not all of the vertical space is used.")> _
            Public Property TopStretch() As Single
                Get
                    Return TopStretchStore
                End Get
                Set(ByVal Value As Single)
                    ' Clamped to [0, 1], for example 2 becomes 1 and -0.5 becomes 0.
                    TopStretchStore = Math.Min(1.0F, Math.Max(0.0F, Value))
                End Set
            End Property
            ''' <summary>
            ''' Reset selects OperationCaption, even though NoCaption is the enum's zero value.
            ''' </summary>
            <System.ComponentModel.Description("Specifies whether job names or operation names should be used to label the operations on the chart.")> _
            Public Property CaptionType() As CaptionTypes
                Get
                    Return CaptionTypeStore
                End Get
                Set(ByVal Value As CaptionTypes)
                    CaptionTypeStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Specifies the height of the arrow on the x-axis.")> _
            Public Property ArrowHeight() As Single
                Get
                    ' The field is a Double but is read and written as Single, so it never holds
                    ' more than Single precision set through this property.
                    Return CSng(ArrowHeightStore)
                End Get
                Set(ByVal Value As Single)
                    ArrowHeightStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Specifies the width of the arrow on the x-axis.")> _
            Public Property ArrowWidth() As Single
                Get
                    ' Same Single conversion as ArrowHeight.
                    Return CSng(ArrowWidthStore)
                End Get
                Set(ByVal Value As Single)
                    ArrowWidthStore = Value
                End Set
            End Property

            ''' <summary>
            ''' Reset enables both zooming and resource resizing.
            ''' </summary>
            <System.ComponentModel.Description("Determines whether zooming by dragging a rectangle is allowed.")> _
            Public Property AllowZoom() As Boolean
                Get
                    Return AllowZoomStore
                End Get
                Set(ByVal Value As Boolean)
                    AllowZoomStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Determines whether resizing of resources using the mouse is allowed.")> _
            Public Property AllowResourceResizing() As Boolean
                Get
                    Return AllowResourceResizingStore
                End Get
                Set(ByVal Value As Boolean)
                    AllowResourceResizingStore = Value
                End Set
            End Property
            ''' <summary>
            ''' No clamp is applied. Reset sets 10.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the gap between x- or y-axis tick labels and adjecent captions.")> _
            Public Property TickLabelSpacing() As Single
                Get
                    Return TickLabelSpacingStore
                End Get
                Set(ByVal Value As Single)
                    TickLabelSpacingStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Reset sets 10 for both tick lengths, and neither setter clamps.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the length of x-axis tick marks.")> _
            Public Property TickLengthX() As Single
                Get
                    Return TickLengthXStore
                End Get
                Set(ByVal Value As Single)
                    TickLengthXStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the length of y-axis tick marks.")> _
            Public Property TickLengthY() As Single
                Get
                    Return TickLengthYStore
                End Get
                Set(ByVal Value As Single)
                    TickLengthYStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Reset selects Days.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the length of base period.")> _
            Public Property Units() As DateUnits
                Get
                    Return UnitsStore
                End Get
                Set(ByVal Value As DateUnits)
                    UnitsStore = Value
                End Set
            End Property
            ''' <summary>
            ''' The setter accepts Nothing, or a TickStep made with the parameterless constructor,
            ''' whose LabelFont is Nothing. Either one makes AdjustFontSizes throw
            ''' NullReferenceException.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the major tick step interval.")> _
            Public Property MajorTickStep() As TickStep
                Get
                    Return MajorTickStepStore
                End Get
                Set(ByVal Value As TickStep)
                    MajorTickStepStore = Value
                End Set
            End Property
            ''' <summary>
            ''' No clamp is applied. Reset sets 0.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the tick offset.")> _
            Public Property TickOffset() As Single
                Get
                    Return TickOffsetStore
                End Get
                Set(ByVal Value As Single)
                    TickOffsetStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the minor tick step interval.")> _
            Public Property MinorTickStep() As TickStep
                Get
                    Return MinorTickStepStore
                End Get
                Set(ByVal Value As TickStep)
                    MinorTickStepStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the visibility of the vertical scrollbar.")> _
            Public Property VScrollBarMode() As ScrollBarMode
                Get
                    Return m_VScrollBarMode
                End Get
                Set(ByVal Value As ScrollBarMode)
                    m_VScrollBarMode = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the visibility of the vertical scrollbar.")> _
            Public Property HScrollBarMode() As ScrollBarMode
                Get
                    Return HScrollBarModeStore
                End Get
                Set(ByVal Value As ScrollBarMode)
                    HScrollBarModeStore = Value
                End Set
            End Property
            ''' <summary>
            ''' AdjustFontSizes replaces CaptionFontXStore with a new Font. A reference a caller
            ''' obtained here earlier then no longer matches the current font.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the font for drawing the x-axis caption.")> _
            Public Property CaptionFontX() As Font
                Get
                    Return Me.CaptionFontXStore
                End Get
                Set(ByVal Value As Font)
                    Me.CaptionFontXStore = Value
                End Set
            End Property

            <System.ComponentModel.Description("Gets or sets the format for drawing the x-axis caption.")> _
            Public Property CaptionFormatX() As StringFormat
                Get
                    Return Me.CaptionFormatXStore
                End Get
                Set(ByVal Value As StringFormat)
                    Me.CaptionFormatXStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the font for drawing the y-axis caption.")> _
            Public Property CaptionFontY() As Font
                Get
                    Return Me.CaptionFontYStore
                End Get
                Set(ByVal Value As Font)
                    Me.CaptionFontYStore = Value
                End Set
            End Property

            <System.ComponentModel.Description("Gets or sets the format for drawing the y-axis caption.")> _
            Public Property CaptionFormatY() As StringFormat
                Get
                    Return Me.CaptionFormatYStore
                End Get
                Set(ByVal Value As StringFormat)
                    Me.CaptionFormatYStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the font for drawing the labels for each resource to the left of the y-axis.")> _
            Public Property LabelFontY() As Font
                Get
                    Return Me.LabelFontYStore
                End Get
                Set(ByVal Value As Font)
                    Me.LabelFontYStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the format for drawing the labels for each resource to the left of the y-axis.")> _
            Public Property LabelFormatY() As StringFormat
                Get
                    Return Me.LabelFormatYStore
                End Get
                Set(ByVal Value As StringFormat)
                    Me.LabelFormatYStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Reset sets 100. No clamp is applied.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the maximal height for an operation on the chart.")> _
            Public Property MaxBarHeight() As Single
                Get
                    Return Me.MaxBarHeightStore
                End Get
                Set(ByVal Value As Single)
                    Me.MaxBarHeightStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Reset sets NaN. The setter stores any value, NaN included.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the maximal height for a resource on the chart.")> _
            Public Property MaxResourceHeight() As Single
                Get
                    Return Me.MaxResourceHeightStore
                End Get
                Set(ByVal Value As Single)
                    Me.MaxResourceHeightStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Reset sets an opaque white SolidBrush.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the brush for painting the background of the chart area.")> _
            Public Property ChartAreaBrush() As Brush
                Get
                    Return Me.ChartAreaBrushStore
                End Get
                Set(ByVal Value As Brush)
                    Me.ChartAreaBrushStore = Value
                End Set
            End Property
            ''' <summary>
            ''' The public name keeps this spelling. Reset turns separators off and resource labels
            ''' on.
            ''' </summary>
            <System.ComponentModel.Description("Hides/unhides horizontal lines seperating the resources inside the chart area.")> _
            Public Property ResourceSepeartors() As Boolean
                Get
                    Return Me.ResourceSeparatorsStore
                End Get
                Set(ByVal Value As Boolean)
                    Me.ResourceSeparatorsStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Hides/unhides the resource labels on the y-axis.")> _
            Public Property ResourceLabels() As Boolean
                Get
                    Return Me.ResourceLabelsStore
                End Get
                Set(ByVal Value As Boolean)
                    Me.ResourceLabelsStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Typed SolidBrush, unlike ChartAreaBrush, so a gradient or hatch brush cannot be
            ''' assigned to the period brushes.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the brush for filling the background of odd minor tick intervals.")> _
            Public Property OddPeriodBrush() As SolidBrush
                Get
                    Return Me.OddPeriodBrushStore
                End Get
                Set(ByVal Value As SolidBrush)
                    Me.OddPeriodBrushStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the brush for filling the background of even minor tick intervals.")> _
            Public Property EvenPeriodBrush() As SolidBrush
                Get
                    Return Me.EvenPeriodBrushStore
                End Get
                Set(ByVal Value As SolidBrush)
                    Me.EvenPeriodBrushStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Date is a value type, so the getter's local copy returns the same value as returning
            ''' BaseDateStore directly.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the date to be used for period 0.")> _
            Public Property BaseDate() As Date
                Get
                    Dim Result As Date = BaseDateStore
                    Return Result
                End Get
                Set(ByVal Value As Date)
                    BaseDateStore = Value
                End Set
            End Property
            ''' <summary>
            ''' The constructor does nothing but call Reset, so every default a property depends on
            ''' comes from Reset.
            ''' </summary>
            Public Sub New()
                Reset()
            End Sub
            ''' <summary>
            ''' A Sub without an access modifier is Public in a class. Reset assigns new font,
            ''' format, brush, tick step, fixed area and highlighting objects, so older objects that
            ''' callers still hold keep their old state.
            ''' </summary>
            Sub Reset()
                Me.SpacingStore = 0.0F
                Me.TickLabelVerticalSpacingStore = 5
                Me.ArrowHeightStore = 10.0
                Me.ArrowWidthStore = 20.0
                Me.TickLabelSpacingStore = 10
                Me.PaddingStore = 0.0F
                Me.TopStretchStore = 1.0F
                Me.CaptionXStore = ""
                Me.CaptionYStore = ""
                Me.CaptionTypeStore = CaptionTypes.OperationCaption
                Me.MaxBarHeightStore = 100.0F
                ' NaN compares False with everything, itself included. Any test for this default
                ' has to use Single.IsNaN.
                Me.MaxResourceHeightStore = Single.NaN
                Me.ResourceSpacingStore = 0.8F
                Me.TickLengthXStore = 10
                Me.TickLengthYStore = 10
                Me.TickOffsetStore = 0.0F

                ' Major steps of 2 and minor steps of 1 on both axes. The two-argument constructor
                ' is used so label font, format and grid pen exist.
                Me.MajorTickStepStore = New TickStep(2.0F, 2.0F)
                Me.MinorTickStepStore = New TickStep(1.0F, 1.0F)
                Me.UnitsStore = DateUnits.Days
                ' The base date is a fixed constant, so period 0 does not depend on the current
                ' clock.
                Me.BaseDateStore = New Date(2006, 10, 25, 1, 35, 0)
                ' Odd minor tick intervals get LightGoldenrodYellow. The even brush is fully
                ' transparent, so filling with it paints nothing visible.
                Me.OddPeriodBrushStore = New SolidBrush(Color.LightGoldenrodYellow)
                Me.EvenPeriodBrushStore = New SolidBrush(Color.Transparent)
                Me.ChartAreaBrushStore = New SolidBrush(Color.White)
                ' The captions use 7-point fonts and the y-axis labels use a 5-point font.
                ' AdjustFontSizes scales these three together with both tick label fonts.
                Me.CaptionFontXStore = New Font("Arial", 7)
                Me.CaptionFormatXStore = New StringFormat
                Me.CaptionFormatXStore.Alignment = StringAlignment.Center
                Me.CaptionFormatXStore.LineAlignment = StringAlignment.Center
                Me.CaptionFontYStore = New Font("Arial", 7)
                Me.CaptionFormatYStore = New StringFormat
                Me.CaptionFormatYStore.Alignment = StringAlignment.Center
                Me.CaptionFormatYStore.LineAlignment = StringAlignment.Center
                Me.LabelFontYStore = New Font("Arial", 5)
                Me.LabelFormatYStore = New StringFormat
                ' Far alignment right-aligns left-to-right y-axis labels, and Center line
                ' alignment centers them vertically.
                Me.LabelFormatYStore.Alignment = StringAlignment.Far
                Me.LabelFormatYStore.LineAlignment = StringAlignment.Center
                Me.m_ReservedFlag = False
                Me.ResourceSeparatorsStore = False
                Me.ResourceLabelsStore = True
                Me.m_VScrollBarMode = ScrollBarMode.VisibleIfNeeded
                Me.HScrollBarModeStore = ScrollBarMode.VisibleIfNeeded
                Me.AllowZoomStore = True
                Me.AllowResourceResizingStore = True
                ' According to the Background property's description, Nothing means no background
                ' rectangle is drawn.
                Me.BackgroundStore = Nothing

                ' Fresh objects on each Reset. FixedArea and ResourceHighlighting objects from
                ' before the Reset are no longer referenced by this chart.
                Me.m_fixedArea = New FixedAreaProperties
                Me.m_ResourceHighlighting = New ResourceHighlightingProperties
                ' Two line breaks, so joined tooltip fragments are separated by a blank line.
                Me.m_ToolTipFragmentDelimiter = System.Environment.NewLine & System.Environment.NewLine

            End Sub
            ''' <summary>
            ''' The setter accepts Nothing and stores it as given.
            ''' </summary>
            Public Property FixedArea() As FixedAreaProperties
                Get
                    Return m_fixedArea
                End Get
                Set(ByVal Value As FixedAreaProperties)
                    m_fixedArea = Value
                End Set

            End Property
            Public Property ResourceHighlighting() As ResourceHighlightingProperties
                Get
                    Return m_ResourceHighlighting
                End Get
                Set(ByVal Value As ResourceHighlightingProperties)
                    m_ResourceHighlighting = Value
                End Set

            End Property

            ''' <summary>
            ''' Math.Min and Math.Max both return NaN for a NaN argument, so a NaN input passes
            ''' through the clamp and is stored.
            ''' </summary>
            Public Property ResourceSpacing As Single
                Get
                    Return Me.ResourceSpacingStore
                End Get
                Set(value As Single)
                    ' Clamped to [0, 1], for example 1.3 becomes 1 and -0.2 becomes 0. Reset
                    ' writes its 0.8 to the field directly.
                    Me.ResourceSpacingStore = Math.Max(Math.Min(value, 1.0F), 0.0F)
                End Set
            End Property
            ''' <summary>
            ''' Declared after the property that uses it. Declaration order inside a class does not
            ''' affect access in VB.
            ''' </summary>
            Friend ResourceSpacingStore As Single
            ''' <summary>
            ''' Protected, so derived classes can read and write the delimiter directly. Reset sets
            ''' two NewLines.
            ''' </summary>
            Protected m_ToolTipFragmentDelimiter As String


            ''' <summary>
            ''' The setter stores any string, Nothing and "" included.
            ''' </summary>
            Public Property ToolTipFragmentDelimiter As String
                Get
                    Return Me.m_ToolTipFragmentDelimiter
                End Get
                Set(value As String)
                    Me.m_ToolTipFragmentDelimiter = value
                End Set
            End Property

            Public Sub AdjustFontSizes(ByVal sizeFactor As Double)
                ' sizeFactor multiplies the current size, so repeated calls compound. For example,
                ' 5 pt × 1.5 = 7.5 pt, and a second call gives 11.25 pt. Zero or negative factors
                ' are ignored. A new Font is built because a Font's size cannot be changed in
                ' place; name, style and unit are kept.
                If sizeFactor > 0 Then
                    ' Tick step fonts are set through the LabelFont property. Both tick steps and
                    ' their label fonts must be non-null.
                    Me.MinorTickStepStore.LabelFont = New Font(Me.MinorTickStepStore.LabelFont.Name, Me.MinorTickStepStore.LabelFont.Size * sizeFactor, Me.MinorTickStepStore.LabelFont.Style, Me.MinorTickStepStore.LabelFont.Unit)
                    Me.MajorTickStepStore.LabelFont = New Font(Me.MajorTickStepStore.LabelFont.Name, Me.MajorTickStepStore.LabelFont.Size * sizeFactor, Me.MajorTickStepStore.LabelFont.Style, Me.MajorTickStepStore.LabelFont.Unit)
                    ' Fonts held by ResourceProperties and OperationProperties are not touched
                    ' here. Those classes scale their own fonts through their own AdjustFontSizes.
                    Me.LabelFontYStore = New Font(Me.LabelFontYStore.Name, Me.LabelFontYStore.Size * sizeFactor, Me.LabelFontYStore.Style, Me.LabelFontYStore.Unit)
                    Me.CaptionFontXStore = New Font(Me.CaptionFontXStore.Name, Me.CaptionFontXStore.Size * sizeFactor, Me.CaptionFontXStore.Style, Me.CaptionFontXStore.Unit)
                    Me.CaptionFontYStore = New Font(Me.CaptionFontYStore.Name, Me.CaptionFontYStore.Size * sizeFactor, Me.CaptionFontYStore.Style, Me.CaptionFontYStore.Unit)
                End If
            End Sub
        End Class
        ''' <summary>
        ''' Look and drag behaviour of an operation bar. Also used for the dragged and invalid-drop
        ''' styles.
        ''' </summary>
        Public Class OperationProperties
            ''' <summary>
            ''' ShadowWidthStore, CaptionFontStore, CaptionColorStore, CaptionFormatStore,
            ''' HeightStore and AllowDraggingStore are Friend, and GanttProperties.Reset writes
            ''' ShadowWidthStore directly. The Private fields are reached only through their
            ''' properties.
            ''' </summary>
            Friend ShadowWidthStore As Single
            Friend CaptionFontStore As Font
            Friend CaptionColorStore As Brush
            Friend CaptionFormatStore As StringFormat
            Private m_RoundRectRadius As Single
            Private m_ShadowFill As Drawing2D.ColorBlend
            ''' <summary>
            ''' Both constructors ReDim m_FillColors to two slots, and the FillColors setter copies
            ''' into that array instead of replacing it. The array therefore stays the same two-slot
            ''' object for the life of the instance.
            ''' </summary>
            Private m_FillColors() As Color
            Private m_FillMode As System.Drawing.Drawing2D.LinearGradientMode
            Private m_TimeSpanFill As Drawing2D.ColorBlend
            Friend HeightStore As Single
            ''' <summary>
            ''' Reset sets UnRestricted, and the copy constructor copies the source's value.
            ''' </summary>
            Friend AllowDraggingStore As POMGantt.DragTypes

            ''' <summary>
            ''' Reset never assigns m_separatorPen, so it stays Nothing on a new instance until
            ''' SeparatorPen is set.
            ''' </summary>
            Private m_borderPen As Pen
            Private m_separatorPen As Pen

            ''' <summary>
            ''' The setter accepts Nothing. Nothing is also the value on every newly built or copied
            ''' instance.
            ''' </summary>
            Public Property SeparatorPen() As Pen
                Get
                    Return Me.m_separatorPen
                End Get
                Set(ByVal Value As Pen)
                    Me.m_separatorPen = Value
                End Set
            End Property
            ''' <summary>
            ''' copyFrom must not be Nothing. Its ShadowFill, CaptionFont, CaptionColor,
            ''' CaptionFormat, TimeSpanFill and border pen must all be set, or a
            ''' NullReferenceException is thrown. Unlike the parameterless constructor, nothing here
            ''' is wrapped in Try, so such failures reach the caller.
            ''' </summary>
            Public Sub New(ByVal copyFrom As OperationProperties)
                ' This is the same two-slot array as in the parameterless constructor. Color is a
                ' value type, so the copied elements do not follow later edits to the source's
                ' colors.
                ReDim m_FillColors(1)
                ' Read through the property. The setter clamped negatives when the value was
                ' stored, so the copied radius is not negative unless it is NaN.
                Me.m_RoundRectRadius = copyFrom.RoundRectRadius
                Me.ShadowWidthStore = copyFrom.ShadowWidth
                ' ColorBlend(3) creates Colors and Positions arrays of three elements each. A
                ' source with fewer entries leaves the remaining slots at Color.Empty and 0.
                Me.m_ShadowFill = New Drawing2D.ColorBlend(3)
                ' ShadowFill is copied into fresh three-entry arrays. A source blend with more
                ' than three colors or positions makes CopyTo throw ArgumentException.
                copyFrom.ShadowFill.Colors.CopyTo(Me.m_ShadowFill.Colors, 0)
                copyFrom.ShadowFill.Positions.CopyTo(Me.m_ShadowFill.Positions, 0)
                Me.m_FillColors(0) = copyFrom.FillColors(0)
                Me.m_FillColors(1) = copyFrom.FillColors(1)
                Me.m_FillMode = copyFrom.FillMode
                ' The font, caption brush and string format are cloned, so changing or disposing
                ' them on the source does not affect the copy.
                Me.CaptionFontStore = CType(copyFrom.CaptionFont.Clone(), Font)
                ' Clone without parentheses is the same call, since VB allows empty parentheses to
                ' be left off.
                Me.CaptionColorStore = CType(copyFrom.CaptionColor.Clone, Brush)
                Me.CaptionFormatStore = CType(copyFrom.CaptionFormat.Clone(), StringFormat)
                ' TimeSpanFill gets arrays sized to the source's colors, so every slot is filled
                ' from the source.
                Me.m_TimeSpanFill = New Drawing2D.ColorBlend(copyFrom.TimeSpanFill.Colors.Length)
                copyFrom.TimeSpanFill.Colors.CopyTo(Me.m_TimeSpanFill.Colors, 0)
                ' Positions are copied into an array sized by the source's Colors length. A source
                ' with more positions than colors makes CopyTo throw ArgumentException.
                copyFrom.TimeSpanFill.Positions.CopyTo(Me.m_TimeSpanFill.Positions, 0)
                ' Height is a Single and AllowDragging an enum value, so both are copied by value.
                Me.HeightStore = copyFrom.Height
                Me.AllowDraggingStore = copyFrom.AllowDragging
                ' Only the color and width of the border pen carry over. Other pen settings, such
                ' as dash style, start at Pen defaults.
                Me.m_borderPen = New Pen(copyFrom.m_borderPen.Color, copyFrom.m_borderPen.Width)
                ' The separator pen is never copied. A copy always starts without one, whatever
                ' the source has.
                Me.m_separatorPen = Nothing
            End Sub
            ''' <summary>
            ''' The setter accepts Nothing. The copy constructor reads m_borderPen.Color on its
            ''' source, so copying a style whose border pen is Nothing throws
            ''' NullReferenceException.
            ''' </summary>
            Public Property BorderPen() As Pen
                Get
                    Return Me.m_borderPen
                End Get
                Set(ByVal value As Pen)
                    Me.m_borderPen = value
                End Set
            End Property
            Public Sub New()
                ' Reset writes indexes 0 and 1, so the two-slot array must exist before it runs.
                ' ReDim (1) gives indexes 0..1.
                ReDim m_FillColors(1)
                ' Any exception from Reset is caught and dropped. Construction does not fail, but
                ' fields Reset had not reached keep their type defaults.
                Try
                    Reset()
                Catch ex As Exception

                End Try
            End Sub
            ''' <summary>
            ''' Reset is Public and can run on a style already in use. It replaces the blends, font,
            ''' format and border pen with new objects but writes the two fill colors in place. A
            ''' reference obtained earlier from FillColors therefore sees the reset colors, while
            ''' earlier references from ShadowFill or CaptionFont do not. m_separatorPen is left as
            ''' it is.
            ''' </summary>
            Public Sub Reset()
                Me.m_ShadowFill = New Drawing2D.ColorBlend(3)
                ' The shadow is transparent at position 0 and DimGray at alpha 180 from 10%
                ' onward. A ColorBlend needs Colors and Positions of equal length, starting at 0
                ' and ending at 1.
                Me.m_ShadowFill.Colors = New Color() {Color.Transparent, Color.FromArgb(180, Color.DimGray), Color.FromArgb(180, Color.DimGray)}
                Me.m_ShadowFill.Positions = New Single() {0.0F, 0.1F, 1.0F}
                ' The default shadow width is 6. GanttProperties.Reset sets 0 for the dragged and
                ' invalid-drop styles.
                Me.ShadowWidthStore = 6.0F
                Me.m_RoundRectRadius = 0.0F

                Me.m_FillColors(0) = Color.CornflowerBlue
                Me.m_FillColors(1) = Color.White
                Me.m_FillMode = Drawing2D.LinearGradientMode.Vertical

                ' The caption font is a 7-point regular font, paired with the shared
                ' Brushes.Black. The copy constructor clones that brush rather than sharing it.
                Me.CaptionFontStore = New Font("Arial", 7, FontStyle.Regular)
                Me.CaptionColorStore = Brushes.Black

                Me.CaptionFormatStore = New StringFormat
                Me.CaptionFormatStore.Alignment = StringAlignment.Center
                Me.CaptionFormatStore.LineAlignment = StringAlignment.Center

                ' The ColorBlend(4) arrays are replaced on the next two lines by three-element
                ' ones, so TimeSpanFill ends with three colors and three positions. The copy
                ' constructor then sizes its copy to three.
                Me.m_TimeSpanFill = New Drawing2D.ColorBlend(4)
                ' Positions 0, 0 and 1 put transparent and red at the same spot. The blend starts
                ' straight at red and fades to transparent at the end.
                Me.m_TimeSpanFill.Colors = New Color() {Color.Transparent, Color.FromArgb(180, Color.Red), Color.Transparent}
                Me.m_TimeSpanFill.Positions = New Single() {0.0F, 0.0F, 1.0F}

                Me.HeightStore = 1.0F

                ' New styles allow unrestricted dragging.
                Me.AllowDraggingStore = POMGantt.DragTypes.UnRestricted
                ' A DimGray border of width 1.
                Me.m_borderPen = New Pen(Color.DimGray, 1.0)

            End Sub
            ''' <summary>
            ''' No clamp is applied, so a negative width is stored as given.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the width of the drop shadow of the bottom and right hand side of an operation.")> _
            Public Property ShadowWidth() As Single
                Get
                    Return Me.ShadowWidthStore
                End Get
                Set(ByVal Value As Single)
                    Me.ShadowWidthStore = Value
                End Set
            End Property
            ''' <summary>
            ''' AdjustFontSizes replaces this font with a new scaled one rather than changing it.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the font used for labeling operations.")> _
            Public Property CaptionFont() As Font
                Get
                    Return Me.CaptionFontStore
                End Get
                Set(ByVal Value As Font)
                    Me.CaptionFontStore = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or set the color used for labeling operations.")> _
            Public Property CaptionColor() As Brush
                Get
                    Return Me.CaptionColorStore
                End Get
                Set(ByVal Value As Brush)
                    Me.CaptionColorStore = Value
                End Set
            End Property
            ''' <summary>
            ''' The setter stores any DragTypes value without a check.
            ''' </summary>
            <System.ComponentModel.Description("If true, the operation can not be dragged.")> _
            Public Property AllowDragging() As POMGantt.DragTypes
                Get
                    Return Me.AllowDraggingStore
                End Get
                Set(ByVal value As POMGantt.DragTypes)
                    Me.AllowDraggingStore = value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the string format used for labeling operations.")> _
            Public Property CaptionFormat() As StringFormat
                Get
                    Return Me.CaptionFormatStore
                End Get
                Set(ByVal Value As StringFormat)
                    Me.CaptionFormatStore = Value
                End Set
            End Property
            ''' <summary>
            ''' For example, -3 becomes 0 and 2.5 stays 2.5. IIf evaluates both branches and returns
            ''' Object, hence the CSng. NaN &lt; 0 is False, so NaN is stored.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the radius of the arc used for drawing an operations's corners.")> _
            Public Property RoundRectRadius() As Single
                Get
                    Return Me.m_RoundRectRadius
                End Get
                Set(ByVal Value As Single)
                    ' Negative radii become 0.
                    Me.m_RoundRectRadius = CSng(IIf(Value < 0, 0, Value))
                End Set
            End Property
            ''' <summary>
            ''' The setter stores the blend itself. The copy constructor accepts at most three
            ''' colors and three positions from it.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the colors used for drawing the shadow of an operation.")> _
            Public Property ShadowFill() As Drawing2D.ColorBlend
                Get
                    Return Me.m_ShadowFill
                End Get
                Set(ByVal Value As Drawing2D.ColorBlend)
                    Me.m_ShadowFill = Value
                End Set
            End Property
            <System.ComponentModel.Description("Gets or sets the colors used for drawing the background of an operation.")> _
            Public Property FillColors() As Color()
                Get
                    ' Returns the live array, so writing an element changes this style directly.
                    ' GanttProperties.Reset relies on this.
                    Return Me.m_FillColors
                End Get
                Set(ByVal Value As Color())
                    ' Elements 0 and 1 are copied into the existing two-slot array, and Value
                    ' itself is not kept, so the caller's array stays independent. Value needs at
                    ' least two elements: fewer throws IndexOutOfRangeException, and Nothing
                    ' throws NullReferenceException. Extra elements are ignored.
                    Me.m_FillColors(0) = Value(0)
                    Me.m_FillColors(1) = Value(1)
                End Set
            End Property
            ''' <summary>
            ''' Reset sets Vertical. The copy constructor copies the source's mode.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the fill mode used for drawing the background of an operation.")> _
            Public Property FillMode() As System.Drawing.Drawing2D.LinearGradientMode
                Get
                    Return Me.m_FillMode
                End Get
                Set(ByVal Value As System.Drawing.Drawing2D.LinearGradientMode)
                    Me.m_FillMode = Value
                End Set
            End Property
            ''' <summary>
            ''' The setter stores the blend as given. The copy constructor needs its Positions to be
            ''' no longer than its Colors.
            ''' </summary>
            <System.ComponentModel.Description("Gets or sets the ColorBlend object used for drawing time spans within an operation's processing time.")> _
            Public Property TimeSpanFill() As Drawing2D.ColorBlend
                Get
                    Return Me.m_TimeSpanFill
                End Get
                Set(ByVal Value As Drawing2D.ColorBlend)
                    Me.m_TimeSpanFill = Value
                End Set
            End Property
            ''' <summary>
            ''' No clamp is applied. Reset sets 1, and the copy constructor copies the source's
            ''' value.
            ''' </summary>
            Public Property Height() As Single
                Get
                    Return Me.HeightStore

                End Get
                Set(ByVal Value As Single)
                    Me.HeightStore = Value
                End Set
            End Property
            ''' <summary>
            ''' Only the caption font is scaled. Shadow, fills and border pen are not touched.
            ''' </summary>
            Public Sub AdjustFontSizes(ByVal sizeFactor As Double)

                ' Zero or negative factors are ignored. The factor applies to the current size,
                ' for example a 7 pt caption × 2 = 14 pt.
                If sizeFactor > 0 Then

                    Me.CaptionFontStore = New Font(Me.CaptionFontStore.Name, Me.CaptionFontStore.Size * sizeFactor, Me.CaptionFontStore.Style, Me.CaptionFontStore.Unit)
                End If
            End Sub
        End Class
        ''' <summary>
        ''' An operation style that also carries an Id, a type string and an arbitrary Tag.
        ''' </summary>
        Public Class OperationType
            Inherits OperationProperties
            ''' <summary>
            ''' IdStore starts at 0, and only Friend code can assign it. OperationType declares no
            ''' constructor, so VB gives it an implicit parameterless one, which runs the
            ''' OperationProperties parameterless constructor and its Reset defaults.
            ''' </summary>
            Friend IdStore As Integer
            ''' <summary>
            ''' Read-only to callers. Only IdStore, which is Friend, can set it.
            ''' </summary>
            ReadOnly Property Id As Integer
                Get
                    Return Me.IdStore
                End Get

            End Property
            ''' <summary>
            ''' m_Type and m_Tag start as Nothing, and their setters perform no checks.
            ''' </summary>
            Private m_Type As String
            Private m_Tag As Object
            ''' <summary>
            ''' Tag stores any object by reference. Nothing in this class reads it.
            ''' </summary>
            Property Tag As Object
                Get
                    Return Me.m_Tag
                End Get
                Set(value As Object)
                    Me.m_Tag = value
                End Set
            End Property
            ''' <summary>
            ''' Type holds any string, Nothing included.
            ''' </summary>
            Property Type As String
                Get
                    Return Me.m_Type
                End Get
                Set(value As String)
                    Me.m_Type = value
                End Set
            End Property


        End Class

        ''' <summary>
        ''' The setter accepts Nothing. The constructor starts this at Cursors.No, and
        ''' GanttProperties.Reset does not change it.
        ''' </summary>
        Property NoCursor As Cursor
            Get
                Return Me.NoCursorStore
            End Get
            Set(value As Cursor)
                Me.NoCursorStore = value
            End Set
        End Property
        ''' <summary>
        ''' The constructor starts this at Cursors.Default. The setter stores any Cursor, Nothing
        ''' included, and Reset leaves it untouched.
        ''' </summary>
        Property DefaultCursor As Cursor
            Get
                Return Me.DefaultCursorStore
            End Get
            Set(value As Cursor)
                Me.DefaultCursorStore = value
            End Set
        End Property
    End Class
End Namespace
