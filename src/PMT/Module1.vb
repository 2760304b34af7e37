' Holds application-wide state as Public module fields, a few small data-holder classes, and the
' custom ToolStrip painting: a colour table and two renderers. Because VB module members are
' shared and unqualified, every form in the project reads and writes these fields directly, and
' their initializers run once, in declaration order, when the module is first touched. Both
' renderers reset item text to the colour boxed in ButtonMouseEnterForegroundFarbe on every
' background paint, so reassigning that field changes menu and button text globally. The renderers
' take most of their colours from BorderRenderer palette members, which therefore have to be
' readable whenever a strip paints.
Imports System.Windows.Forms
Namespace PMT
Module Module1
    'Modul
    Public GanttJa As Boolean = False
    Public OPLAusgabe As Boolean = True
    Public MIPAusgabe As Boolean = True
    ' Tiles und Kacheln
    Public TileEinzelBackcolor As Color = Color.Red
    Public TileEinzelForecolor As Color = Color.White
    Public TileBackcolor As Color = Color.MintCream
    Public TileGroupForecolor As Color = Color.Black
    Public LastAnw, WindowsverInfo As Object
    Public ListBorderStyle As C1.Win.C1FlexGrid.BorderStyleEnum = C1.Win.C1FlexGrid.BorderStyleEnum.None
    Public ListHorizontaleLinienStyle As C1.Win.C1FlexGrid.BorderStyleEnum = C1.Win.C1FlexGrid.BorderStyleEnum.None
    Public PrognoseFile As Object
    Public ImgXdimension, ImgYdimension As Integer
    Public nonNumberEntered As Boolean
    Public HilfeDatei As Object
    Public stp As Double
    ''' <summary>
    ''' Stored as Object, so callers index it late-bound or cast it back to Double(); New Double(6)
    ''' gives seven elements, indices 0 through 6.
    ''' </summary>
    Public cof As Object = New Double(6) {}
    Public U1 As Single
    Public IX As Long
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 101 strings (0..100), all Nothing until
    ''' assigned.
    ''' </summary>
    Public MenuEintrag As Object = New String(100) {}
    Public GlobalPerioden As Integer
    ''' <summary>
    ''' Two-dimensional Single array of 31 by 31 (indices 0..30 in both dimensions), boxed as Object
    ''' like the other arrays here.
    ''' </summary>
    Public GlobalPrimBedarf As Object = New Single(30, 30) {}
    Public FensterMaximized As Boolean
    Public FMSLL As Integer
    Public FMSB As Object = New Single(10) {}
    Public FMSP As Object = New Single(10) {}
    Public FMSS As Object = New Integer(10) {}
    Public SQBmenge, SQBpunkt, SQEvR, SQSvR, SQEvL, TSBNiv As Single
    Public TSBZykl As Integer
    Public SimLeadtime As Object = New Single(20) {}
    Public SimLeadtimeProb As Object = New Single(20) {}
    Public DDLTMY As Integer
    Public DDLTY As Object = New Integer(20) {}
    Public DDLTPY As Object = New Single(20) {}
    Public DDLTMR As Integer
    Public DDLTR As Object = New Integer(20) {}
    Public DDLTPR As Object = New Single(20) {}
    Public Saisonperioden As Integer
    Public SaisFakt As Object = New Single(12) {}
    Public B00, B10 As Single
    Public meld, strPunkt As Object
    Public TEXFlag, NCFORMN, NCFORMC As Integer
    Public NC, NL, GRFarb, GR3D As Object
    Public ResizeFontFlag As Boolean
    Public RestrictInv As Integer
    Public TexOutput As Boolean
    Public NumHistory As Integer
    ''' <summary>
    ''' Used only as an initial value here; nothing in this module limits it.
    ''' </summary>
    Public MaxResbelegPerioden As Integer = 1000
    Public POMVersion As Boolean = False
    Public Vormax As Integer = 20
    ''' <summary>
    ''' 31 rows by 3 columns (second index 0..2), indexed like the other 0..30 arrays below.
    ''' </summary>
    Public Knotenposition As Object = New Integer(30, 2) {}
    Public numv As Object = New Integer(30) {}
    Public numn As Object = New Integer(30) {}
    ''' <summary>
    ''' The following and preceding tables share the 31 by 31 shape, so one index range is valid for
    ''' both.
    ''' </summary>
    Public nachf As Object = New Integer(30, 30) {}
    Public vorg As Object = New Integer(30, 30) {}
    Public d As Object = New Single(30) {}
    Public AnzKnoten As Integer
    ''' <summary>
    ''' Holds 101 rows of three integers (0..100, 0..2); Kantendaten below uses the same 0..100 row
    ''' range.
    ''' </summary>
    Public Linie As Object = New Integer(100, 2) {}
    Public Bewertung As Object = New Single(100) {}
    Public Anzlinien As Integer
    Public Dirbed As Object = New Single(30, 30) {}
    Public MaximalAbstand As Object = New Integer(30, 30) {}
    Public Knotendaten As Object = New Single(30, 6) {}
    Public Kantendaten As Object = New Single(100, 6) {}
    ''' <summary>
    ''' Element type is Object, so cells can hold values of any type and must be converted by the
    ''' reader.
    ''' </summary>
    Public RCPSPDaten As Object = New Object(30, 6) {}
    Public RCPSPRessourcen As Integer
    Public MasterModul As Object
    Public KnotBez As Object = New String(30) {}
    Public Knotenzeilen As Integer
    Public Speichernabfragen As Boolean
    ''' <summary>
    ''' The grid control is created as soon as the module initializes and lives for the whole
    ''' process, shared by every user of txtReport.
    ''' </summary>
    Public txtReport As Object = New C1.Win.C1FlexGrid.C1FlexGrid()
    Public cntMenu As Object = New ContextMenuStrip()
    ''' <summary>
    ''' Microsoft.VisualBasic.Collection, whose indexes start at 1, not 0.
    ''' </summary>
    Public colMRUFiles As Object = New Collection()
    Public MaxNumRecentFiles As Integer
    Public ModulCaption As Object = New String(100) {}
    Public ModulKurzform As Object = New String(100) {}
    Public ModulRibbonCaption As Object = New String(100) {}
    Public ModulRibbonName As Object = New String(100) {}
    Public LastRibbonTab, LastOfficedesign As Integer
    Public c1tbWidth, c1tbHeight, c1tbLeft, c1tbTop As Integer
    Public c1rbNone, c1rbFit, c1rbMax, c1rbWidth, c1rbHeight, afSkalierung As Boolean
    Public Trennzeichen As Object
    ''' <summary>
    ''' A single space; Trennzeichen above has no initializer and stays Nothing until code assigns
    ''' it.
    ''' </summary>
    Public Leerzeichen As Object = " "
    Public Kopiert As Boolean  'True, wenn Kostenkoeffizienten der Synthese in die Optimierung übernommen wurden
    Public GanttFarbe As Boolean  '# Wenn ein neuer Optimierungslauf oder eine neue Simulation erfolgt, werden die Farben in den Gantt-Charts neu zugeordnet
    Public SizerRahmen As Color
    Public TrigonoFlag As Boolean = False
    Public ZeitreihenAggregation As Boolean = False
    Public NumLieferzeit As Integer
    Public Lieferzeit As Object = New Single(100) {}
    Public ProbLieferzeit As Object = New Single(100) {}
    ''' <summary>
    ''' Default sizes in pixels; AktScreenSize starts at 1680 by 1024 and MiniScreenSize at 800 by
    ''' 600 until code overwrites them.
    ''' </summary>
    Public AktScreenSize As Size = New Size(1680, 1024)
    Public MiniScreenSize As Size = New Size(800, 600)
    Public AktLocation As Point = New Point(0, 0)
    Public HeaderStyleBorderColor As Color = Color.Black
    Public HeaderStyleBackColor As Object = Color.White
    Public HeaderStyleBackColor2 As Object = Color.White
    Public ChartAreaPlotAreaBackColor As Object = Color.White
    Public ChartAreaPlotAreaBackColor2 As Object = Color.White
    Public ChartHeaderGradient As Integer = 0    'merkt sich für jede Grafik die Farbverlaufsrichtung
    Public ChartHeaderStyleBorderRounding As Integer = 0
    Public UseKachelDesign As Boolean = True
    Public ColorIndex As Integer = 24
    Public Wibu, WibuLizenzfrei, POMFusion, LizAbfrageJa As Boolean
    Public Aktuellerpfad As Object = Nothing
    Public AktuellerFormName As Object = Nothing
    Public HelpURLbasic As Object = ""
    Public MenuFontsize As Double = 10
    Public RibbonFontsize As Double = 13
    Public TooltipFontsize As Double = 8
    Public KachelFontsizefaktor As Double = 1.1
    'Globale Parameter
    Public StandardZeilenHoehe As Double = 36
    Public BreiteLinkesFeld As Double
    Public BildschirmHoehe, BildschirmBreite As Integer
    ''' <summary>
    ''' Tile groups are created when the module initializes, so they exist before any form adds
    ''' tiles to them.
    ''' </summary>
    Public groupMRP As Object = New C1.Win.C1Tile.Group()
    Public groupLosgroessen As Object = New C1.Win.C1Tile.Group()
    Public WartezeitproLieferung As Boolean = False
    ' Sonderfall mit Wartezeiten
    Public WarteZeitenErfassen As Boolean = False
    Public WarteZeitenSimulieren As Boolean
    Public Wartezeitverteilung As Object = New Single(50) {}
    Public ButtonBackcolorFarbe As Object = Color.White
    Public ButtonRandFarbe As Object = Color.LightBlue
    Public ButtonMouseEnterFarbe As Color = Color.RoyalBlue
    Public ButtonMouseEnterForegroundFarbe As Object = Color.White
    ''' <summary>
    ''' Copies the value at initialization; Color is a value type, so reassigning
    ''' ButtonMouseEnterFarbe later does not change this field.
    ''' </summary>
    Public MenuBackgroundFarbe As Color = ButtonMouseEnterFarbe
    ''' <summary>
    ''' Relies on declaration order: ButtonMouseEnterForegroundFarbe is declared and boxed above, so
    ''' the cast unboxes Color.White here.
    ''' </summary>
    Public MenuForegroundFarbe As Color = CType(ButtonMouseEnterForegroundFarbe, Color)

    'Sammleropertys der Grafikklassen
    Public Class GanttOperation
        Property Periode As Integer
        Property Maschine As Integer
        Property Produkt As Integer
        Property Ruestzustand As Integer
        Property Ruestvorgang As Integer
        Property Ruestzeit As Single
        Property Bearbeitungszeit As Single
        Property Name As String
        Property Menge As Single
    End Class
    ''' <summary>
    ''' Klasse zum Festhalten von Bestellungen (Bestelldatum,
    ''' Restlaufzeit, Bestellmenge)
    ''' </summary>
    Public Class Bestellung
        ''' <summary>
        ''' Public fields rather than properties, so instances can be changed in place.
        ''' </summary>
        Public Bestelldatum As Single
        Public RestLaufzeit As Single
        Public Bestellmenge As Single
    End Class

    ''' <summary>
    ''' Klasse zum Festhalten von Wareneingaengen (Ankunft, Menge)
    ''' </summary>
    Public Class Backorder
        Property Ankunft As Single
        Property Menge As Single
    End Class
    ''' <summary>
    ''' Pairs a Periode with the NeuerWert that applies from it; both Single.
    ''' </summary>
    Public Class RCPSPBestandAenderung
        Property Periode As Single
        Property NeuerWert As Single
    End Class
    ''' <summary>
    ''' Holds one X/Y pair of Double values; nothing here constrains them.
    ''' </summary>
    Public Class Bin
        Property Y As Double
        Property X As Double
    End Class

    'Hier vorsichtig sein, da die Formulare selbst dies schon so festlegen... Nur dort verwenden, wo Parameter global abzufragen sind
    'Das gilt ebenso für Grafikfarbabfragen, die vom Modul z.B. an Systemfarben angepasst werden

    Public Class HTColorScheme
        Inherits ProfessionalColorTable
        ''' <summary>
        ''' Begin, Middle and End return the same value, so a checked button paints as a flat colour
        ''' rather than a gradient.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonCheckedGradientMiddle As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property
        ''' <summary>
        ''' Pressed-button border; the three pressed gradient stops below also share one value, so
        ''' the pressed fill is flat.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonPressedBorder As Color
            Get
                Return Color.FromArgb(49, 106, 197)
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientBegin As Color
            Get
                Return Color.FromArgb(152, 181, 226)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedGradientEnd As Color
            Get
                Return Color.FromArgb(152, 181, 226)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonPressedGradientMiddle As Color
            Get
                Return Color.FromArgb(152, 181, 226)
            End Get
        End Property

        ''' <summary>
        ''' Returns the base value unchanged, so the selected border follows
        ''' ProfessionalColorTable's default while the selected fill below is overridden.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonSelectedBorder As Color
            Get
                Return MyBase.ButtonSelectedBorder
            End Get
        End Property

        ''' <summary>
        ''' Matches the checked-button stops above, so a selected button and a checked one get the
        ''' same fill.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonSelectedGradientBegin As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedGradientEnd As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonSelectedGradientMiddle As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property CheckBackground As Color
            Get
                Return Color.FromArgb(225, 230, 232)
            End Get
        End Property

        ''' <summary>
        ''' Pressed and selected check backgrounds share the value of ButtonPressedBorder.
        ''' </summary>
        Public Overrides ReadOnly Property CheckPressedBackground As Color
            Get
                Return Color.FromArgb(49, 106, 197)
            End Get
        End Property

        Public Overrides ReadOnly Property CheckSelectedBackground As Color
            Get
                Return Color.FromArgb(49, 106, 197)
            End Get
        End Property

        Public Overrides ReadOnly Property GripDark As Color
            Get
                Return Color.FromArgb(193, 190, 179)
            End Get
        End Property

        Public Overrides ReadOnly Property GripLight As Color
            Get
                Return Color.FromArgb(255, 255, 255)
            End Get
        End Property

        ''' <summary>
        ''' The three image-margin stops differ, so unlike the button colours this produces a
        ''' visible gradient across the margin.
        ''' </summary>
        Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
            Get
                Return Color.FromArgb(254, 254, 251)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
            Get
                Return Color.FromArgb(189, 189, 163)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
            Get
                Return Color.FromArgb(236, 231, 224)
            End Get
        End Property

        ''' <summary>
        ''' Revealed-margin stops reuse the values of the ToolStripGradient stops further down, so
        ''' both surfaces paint alike.
        ''' </summary>
        Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin As Color
            Get
                Return Color.FromArgb(247, 246, 239)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd As Color
            Get
                Return Color.FromArgb(230, 227, 210)
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle As Color
            Get
                Return Color.FromArgb(242, 240, 228)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuBorder As Color
            Get
                Return Color.Red
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemBorder As Color
            Get
                Return Color.RoyalBlue
            End Get
        End Property

        ''' <summary>
        ''' The three pressed menu-item stops defer to the base table and are overridden only to
        ''' return MyBase.
        ''' </summary>
        Public Overrides ReadOnly Property MenuItemPressedGradientBegin As Color
            Get
                Return MyBase.MenuItemPressedGradientBegin
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientEnd As Color
            Get
                Return MyBase.MenuItemPressedGradientEnd
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientMiddle As Color
            Get
                Return MyBase.MenuItemPressedGradientMiddle
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemSelected As Color
            Get
                Return Color.RoyalBlue
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemSelectedGradientBegin As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemSelectedGradientEnd As Color
            Get
                Return Color.FromArgb(193, 210, 238)
            End Get
        End Property

        ''' <summary>
        ''' The rafting container stops repeat these values, so both surfaces share one gradient.
        ''' </summary>
        Public Overrides ReadOnly Property MenuStripGradientBegin As Color
            Get
                Return Color.FromArgb(229, 229, 215)
            End Get
        End Property

        Public Overrides ReadOnly Property MenuStripGradientEnd As Color
            Get
                Return Color.FromArgb(244, 242, 232)
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientBegin As Color
            Get
                Return Color.FromArgb(243, 242, 240)
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientEnd As Color
            Get
                Return Color.FromArgb(146, 146, 118)
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientMiddle As Color
            Get
                Return Color.FromArgb(226, 225, 219)
            End Get
        End Property

        Public Overrides ReadOnly Property RaftingContainerGradientBegin As Color
            Get
                Return Color.FromArgb(229, 229, 215)
            End Get
        End Property

        Public Overrides ReadOnly Property RaftingContainerGradientEnd As Color
            Get
                Return Color.FromArgb(244, 242, 232)
            End Get
        End Property


        Public Overrides ReadOnly Property SeparatorDark As Color
            Get
                Return Color.FromArgb(197, 194, 184)
            End Get
        End Property

        Public Overrides ReadOnly Property SeparatorLight As Color
            Get
                Return Color.FromArgb(255, 255, 255)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripBorder As Color
            Get
                Return Color.FromArgb(163, 163, 124)
            End Get
        End Property

        ''' <summary>
        ''' Background of drop-down menus drawn through this table.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripDropDownBackground As Color
            Get
                Return Color.AliceBlue
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientBegin As Color
            Get
                Return Color.FromArgb(247, 246, 239)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientEnd As Color
            Get
                Return Color.FromArgb(230, 227, 210)
            End Get
        End Property

        Public Overrides ReadOnly Property ToolStripGradientMiddle As Color
            Get
                Return Color.FromArgb(242, 240, 228)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Builds on the bare ToolStripRenderer rather than the professional one, so all visible
    ''' painting of backgrounds, margins, checks, separators and items comes from the overrides
    ''' below.
    ''' </summary>
    Public Class clsMenuRenderer
        Inherits ToolStripRenderer

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Runs once per item when the renderer is attached, giving each item white text before the
        ''' first paint.
        ''' </summary>
        Protected Overrides Sub InitializeItem(ByVal item As ToolStripItem)
            MyBase.InitializeItem(item)
            item.ForeColor = Color.White
        End Sub

        ''' <summary>
        ''' Runs when the renderer is attached to a strip, setting the strip's own text colour to
        ''' white.
        ''' </summary>
        Protected Overrides Sub Initialize(ByVal toolStrip As ToolStrip)
            MyBase.Initialize(toolStrip)
            toolStrip.ForeColor = Color.White
        End Sub

        ''' <summary>
        ''' The base call runs first, then the horizontal gradient from PaletteColor01 to
        ''' PaletteColor02 covers AffectedBounds, painting over whatever the base drew.
        ''' </summary>
        Protected Overrides Sub OnRenderToolStripBackground(ByVal e As _
                        ToolStripRenderEventArgs)

            MyBase.OnRenderToolStripBackground(e)
            Dim gr As Drawing2D.LinearGradientBrush = New _
                                    Drawing2D.LinearGradientBrush(e.AffectedBounds,
                                        BorderRenderer.PaletteColor01,
                                        BorderRenderer.PaletteColor02, Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(gr, e.AffectedBounds)
            gr.Dispose()

        End Sub


        ''' <summary>
        ''' Paints the whole drop-down and then the image margin inside it; the order matters,
        ''' because filling rgSubmenu last would cover the margin.
        ''' </summary>
        Protected Overrides Sub OnRenderImageMargin(ByVal e As _
                     ToolStripRenderEventArgs)

            MyBase.OnRenderImageMargin(e)
            Dim k As Drawing2D.LinearGradientBrush = New _
                                     Drawing2D.LinearGradientBrush(e.AffectedBounds,
                                             BorderRenderer.PaletteColor04, BorderRenderer.PaletteColor04, Drawing2D.LinearGradientMode.Horizontal)
            Dim b As New SolidBrush(Color.Transparent)
            Dim b2 As New SolidBrush(Color.Transparent)
            ' A one-pixel-wide strip starting just right of the margin (x = margin width) and 2
            ' pixels down; rgLinie2 sits one pixel further right.
            Dim rgLinie1 As New System.Drawing.Rectangle _
                (e.AffectedBounds.Width, 2, 1, e.AffectedBounds.Height)
            Dim rgLinie2 As New System.Drawing.Rectangle _
                (e.AffectedBounds.Width + 1, 2, 1, e.AffectedBounds.Height)
            Dim bsSubmenu As New SolidBrush(BorderRenderer.PaletteColor03)
            ' Spans the full drop-down, so PaletteColor03 becomes the background of every menu row
            ' outside the margin.
            Dim rgSubmenu As New Rectangle(0, 0, e.ToolStrip.Width, e.ToolStrip.Height)
            Dim c As New System.Drawing.Pen(BorderRenderer.PaletteColor13)
            ' DrawRectangle covers width+1 by height+1 pixels, so the -1/-2 keep the frame inside
            ' the strip: for a 200 by 300 drop-down it runs from x 0..199 and y 1..299.
            Dim rgRahmen As New Rectangle(0, 1,
                                          e.ToolStrip.Width - 1,
                                          e.ToolStrip.Height - 2)

            e.Graphics.FillRectangle(bsSubmenu, rgSubmenu)
            e.Graphics.FillRectangle(k, e.AffectedBounds)
            e.Graphics.FillRectangle(b, rgLinie1)
            e.Graphics.FillRectangle(b2, rgLinie2)
            e.Graphics.DrawRectangle(c, rgRahmen)
            k.Dispose()
            b.Dispose()
            b2.Dispose()
            bsSubmenu.Dispose()
            c.Dispose()
        End Sub
        ''' <summary>
        ''' Both branches draw a 20 by 20 square at (3,1) with an 18 by 18 square at (4,2) on top,
        ''' leaving a one-pixel outer ring; they differ only in ring colour, highlight when selected
        ''' and PaletteColor12 otherwise.
        ''' </summary>
        Protected Overrides Sub OnRenderItemCheck(ByVal e As _
                 ToolStripItemImageRenderEventArgs)

            MyBase.OnRenderItemCheck(e)
            If (e.Item.Selected) Then
                Dim rgAussen As New System.Drawing.Rectangle(3, 1, 20, 20)
                Dim rgInnen As New System.Drawing.Rectangle(4, 2, 18, 18)
                Dim BorderPen As System.Drawing.SolidBrush = New _
                          System.Drawing.SolidBrush(BorderRenderer.PaletteHighlightColor)
                Dim CheckBackground As System.Drawing.SolidBrush = New _
                              System.Drawing.SolidBrush(BorderRenderer.PaletteColor14)
                e.Graphics.FillRectangle(BorderPen, rgAussen)
                e.Graphics.FillRectangle(CheckBackground, rgInnen)
                BorderPen.Dispose()
                CheckBackground.Dispose()
                ' The check image is drawn at (5,3), one pixel inside the inner square, after the
                ' brushes are disposed because DrawImage does not need them.
                e.Graphics.DrawImage(e.Image, New System.Drawing.Point(5, 3))
            Else
                Dim rgAussen As New System.Drawing.Rectangle(3, 1, 20, 20)
                Dim rgInnen As New System.Drawing.Rectangle(4, 2, 18, 18)
                Dim SelectedBrush As System.Drawing.SolidBrush = New _
                             System.Drawing.SolidBrush(BorderRenderer.PaletteColor12)
                Dim CheckBackground As System.Drawing.SolidBrush = New _
                              System.Drawing.SolidBrush(BorderRenderer.PaletteColor14)
                e.Graphics.FillRectangle(SelectedBrush, rgAussen)
                e.Graphics.FillRectangle(CheckBackground, rgInnen)
                SelectedBrush.Dispose()
                CheckBackground.Dispose()
                e.Graphics.DrawImage(e.Image, New System.Drawing.Point(5, 3))
            End If

        End Sub
        ''' <summary>
        ''' Draws two stacked one-pixel lines, dark at y 3 and white at y 4, for an etched
        ''' separator.
        ''' </summary>
        Protected Overrides Sub OnRenderSeparator(ByVal e As _
                        ToolStripSeparatorRenderEventArgs)

            MyBase.OnRenderSeparator(e)
            Dim DarkBrush As System.Drawing.SolidBrush = _
                    New System.Drawing.SolidBrush _
                    (BorderRenderer.PaletteColor06)
            Dim SeparatorBrush As System.Drawing.SolidBrush = New _
                 System.Drawing.SolidBrush(Color.White)
            ' Starts at x 32, past the check area, and ends at the item's right edge: a 150-pixel
            ' item gives a line over x 32..149.
            Dim rgDunkel As New Rectangle _
                    (32, 3, e.Item.Width - 32, 1)
            Dim rgHell As New Rectangle _
                    (32, 4, e.Item.Width - 32, 1)

            e.Graphics.FillRectangle(DarkBrush, rgDunkel)
            e.Graphics.FillRectangle(SeparatorBrush, rgHell)
            DarkBrush.Dispose()
            SeparatorBrush.Dispose()

        End Sub

        ''' <summary>
        ''' The arrow colour has to be set before the base call, because the base draws the arrow
        ''' with e.ArrowColor.
        ''' </summary>
        Protected Overrides Sub OnRenderArrow(ByVal e As _
                       ToolStripArrowRenderEventArgs)

            e.ArrowColor = Color.White
            MyBase.OnRenderArrow(e)

        End Sub

        ''' <summary>
        ''' Paints menu-item backgrounds in three cases: a selected top-level item, a selected
        ''' drop-down item, and a top-level item whose drop-down is open; the last case runs after
        ''' the first and paints over it.
        ''' </summary>
        Protected Overrides Sub OnRenderMenuItemBackground(ByVal e As _
                         ToolStripItemRenderEventArgs)

            MyBase.OnRenderMenuItemBackground(e)
            ' Resets the text colour on every paint so an item that lost selection returns to the
            ' global foreground; the branches below override it when they apply.
            e.Item.ForeColor = CType(ButtonMouseEnterForegroundFarbe, Color)

            ' The condition is true for enabled and disabled items alike, so disabled items get
            ' the same highlight.
            If e.Item.Enabled Or Not e.Item.Enabled Then

                ' The fill is inset 3 pixels horizontally and 2 vertically, and two white rounded
                ' borders of radius 4 are drawn 1 and 2 pixels further out: a 60 by 24 item gives
                ' a fill at (3,2,54,20) and borders at (2,1,54,21) and (1,0,56,23).
                If Not e.Item.IsOnDropDown AndAlso e.Item.Selected Then

                    'Hintergrund
                    Dim rg As New Rectangle(3, 2, e.Item.Width - 6, e.Item.Height - 4)
                    Dim gr As New Drawing2D.LinearGradientBrush(rg, BorderRenderer.PaletteColor09, BorderRenderer.PaletteColor09, Drawing2D.LinearGradientMode.Vertical)
                    Dim bs As New SolidBrush(BorderRenderer.PaletteColor09)
                    e.Graphics.FillRectangle(gr, rg)
                    gr.Dispose()
                    bs.Dispose()

                    'Rahmen
                    BorderRenderer.DrawRoundedBorder(e.Graphics,
                               rg.Left - 1,
                               rg.Top - 1,
                               rg.Width,
                               rg.Height + 1,
                               4, Color.White)
                    BorderRenderer.DrawRoundedBorder(e.Graphics,
                               rg.Left - 2,
                               rg.Top - 2,
                               rg.Width + 2,
                               rg.Height + 3,
                               4, Color.White)
                    ' Black text for contrast against the PaletteColor09 fill.
                    e.Item.ForeColor = Color.Black

                ElseIf e.Item.IsOnDropDown AndAlso e.Item.Selected Then

                    'Hintergrund
                    Dim rgRahmen As New Rectangle(4, 2, e.Item.Width - 6, e.Item.Height - 4)
                    Dim gr As New Drawing2D.LinearGradientBrush(rgRahmen, BorderRenderer.PaletteColor09, BorderRenderer.PaletteColor09, Drawing2D.LinearGradientMode.Vertical)
                    Dim bsPen As New SolidBrush(BorderRenderer.PaletteColor10)
                    e.Graphics.FillRectangle(gr, rgRahmen)
                    gr.Dispose()
                    bsPen.Dispose()

                    'Rahmen
                    BorderRenderer.DrawRoundedBorder(e.Graphics,
                               rgRahmen.Left - 1,
                               rgRahmen.Top - 1,
                               rgRahmen.Width,
                               rgRahmen.Height + 1,
                               6, BorderRenderer.PaletteColor10)
                    e.Item.ForeColor = Color.Black

                End If

                ' The cast assumes every item reaching this renderer is a ToolStripMenuItem; any
                ' other item type throws InvalidCastException here.
                If CType(e.Item, ToolStripMenuItem).DropDown.Visible AndAlso Not e.Item.IsOnDropDown Then

                    ' Same rectangle as the top-level selection above, so an open drop-down
                    ' replaces that highlight with the DarkBlue fill and PaletteColor12 borders.
                    Dim rg2 As New Rectangle(3, 2, e.Item.Width - 6, e.Item.Height - 4)
                    Dim gr2 As New Drawing2D.LinearGradientBrush(rg2, Color.DarkBlue, Color.DarkBlue, Drawing2D.LinearGradientMode.Vertical)
                    Dim bs2 As New SolidBrush(BorderRenderer.PaletteColor12)
                    e.Graphics.FillRectangle(gr2, rg2)
                    gr2.Dispose()
                    bs2.Dispose()

                    'Rand
                    BorderRenderer.DrawRoundedBorder(e.Graphics,
                               rg2.Left - 1,
                               rg2.Top - 1,
                               rg2.Width,
                               rg2.Height + 1,
                               4, BorderRenderer.PaletteColor12)
                    BorderRenderer.DrawRoundedBorder(e.Graphics,
                               rg2.Left - 2,
                               rg2.Top - 2,
                               rg2.Width + 2,
                               rg2.Height + 3,
                               4, BorderRenderer.PaletteColor12)
                    ' White text against the DarkBlue fill; set last, so it wins over the black
                    ' set in the selected branch.
                    e.Item.ForeColor = Color.White

                End If
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Builds on ToolStripProfessionalRenderer with its default colour table and overrides only the
    ''' strip background and button backgrounds.
    ''' </summary>
    Public Class clsToolstripRenderer
        Inherits ToolStripProfessionalRenderer

        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' The base paint is covered by a flat PaletteColor15 fill, and a one-pixel PaletteColor17
        ''' line is drawn two pixels above the bottom edge: for a 30-pixel strip the line sits at y
        ''' 28.
        ''' </summary>
        Protected Overrides Sub OnRenderToolStripBackground(ByVal e As ToolStripRenderEventArgs)

            MyBase.OnRenderToolStripBackground(e)
            Dim gr As Drawing2D.LinearGradientBrush = New _
                                Drawing2D.LinearGradientBrush(e.AffectedBounds,
                                    BorderRenderer.PaletteColor15,
                                    BorderRenderer.PaletteColor15, Drawing2D.LinearGradientMode.Vertical)
            Dim b As New System.Drawing.SolidBrush(BorderRenderer.PaletteColor17)
            Dim rgSchatten As New Rectangle(0, e.ToolStrip.Height - 2, e.ToolStrip.Width, 1)
            e.Graphics.FillRectangle(gr, e.AffectedBounds)
            e.Graphics.FillRectangle(b, rgSchatten)
            gr.Dispose()
            b.Dispose()

        End Sub
        ''' <summary>
        ''' Chooses between a hover look and, for buttons not under the mouse, checked and pressed
        ''' looks; the text colour is reset first, then each branch sets black.
        ''' </summary>
        Protected Overrides Sub OnRenderButtonBackground(ByVal e As ToolStripItemRenderEventArgs)

            MyBase.OnRenderButtonBackground(e)
            e.Item.ForeColor = CType(ButtonMouseEnterForegroundFarbe, Color)

            If (e.Item.Selected) Then

                'Rahmen
                Dim rgx As New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
                'Hintergrund
                Dim r As New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)
                e.Item.ForeColor = Color.Black
                Dim glassGrad As Drawing2D.LinearGradientBrush =
                    New Drawing2D.LinearGradientBrush(r, BorderRenderer.PaletteColor19, BorderRenderer.PaletteColor19, Drawing2D.LinearGradientMode.Vertical)
                Dim bsx As New SolidBrush(BorderRenderer.PaletteHighlightColor)
                e.Graphics.FillRectangle(bsx, rgx)
                e.Graphics.FillRectangle(glassGrad, r)
                glassGrad.Dispose()
                bsx.Dispose()

            Else

                ' The cast requires the item to be a ToolStripButton; another item type that
                ' reaches this branch unselected throws InvalidCastException.
                Dim cbt As ToolStripButton = CType(e.Item, ToolStripButton)
                If (cbt.Checked) Then

                    ' Checked buttons get a LightYellow inner fill inside a highlight-coloured
                    ' edge, using the same geometry as the hover case.
                    Dim rg As New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
                    Dim r2 As New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)
                    e.Item.ForeColor = Color.Black
                    Dim glassGrad As Drawing2D.LinearGradientBrush =
                        New Drawing2D.LinearGradientBrush(r2, Color.LightYellow, Color.LightYellow, Drawing2D.LinearGradientMode.Vertical)
                    Dim bs As New SolidBrush(BorderRenderer.PaletteHighlightColor)
                    e.Graphics.FillRectangle(bs, rg)
                    e.Graphics.FillRectangle(glassGrad, r2)
                    glassGrad.Dispose()
                    bs.Dispose()
                End If

                ' Tested after the checked block, so a button that is both checked and pressed
                ' shows the PaletteColor22 fill on top of the yellow one.
                If (e.Item.Pressed) Then

                    Dim rg As New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height - 1)
                    Dim r2 As New Rectangle(1, 1, e.Item.Width - 2, e.Item.Height - 2)
                    e.Item.ForeColor = Color.Black
                    Dim glassGrad As Drawing2D.LinearGradientBrush =
                        New Drawing2D.LinearGradientBrush(r2, BorderRenderer.PaletteColor22, BorderRenderer.PaletteColor22, Drawing2D.LinearGradientMode.Vertical)
                    Dim bs As New SolidBrush(BorderRenderer.PaletteHighlightColor)
                    e.Graphics.FillRectangle(bs, rg)
                    e.Graphics.FillRectangle(glassGrad, r2)
                    glassGrad.Dispose()
                    bs.Dispose()
                End If
            End If

        End Sub
    End Class
End Module
End Namespace
