' Holds the module-wide shared state of UiDefaults: flags, default colors, counters, preallocated
' numeric and text arrays, and single shared instances of a C1FlexGrid, a context menu, a
' collection and two C1Tile groups. Apart from the NodeReference class, every member is a Public
' field, so any code in the program reads and writes it directly and no call order is imposed
' beyond module initialization. Most arrays are declared As Object, so indexing them is late bound
' and checked only at run time. Field initializers run in declaration order within this file, and
' the last color fields depend on that.
Imports C1.Win
Imports Lassalle.Flow

Namespace Geometry

Partial Module UiDefaults

#Region "Setup1 Toolstrip flags"

    Public IsEnabledFlag As Boolean = False

#End Region


    Public RedColor As Color = Color.Red
    Public WhiteColor As Color = Color.White
    Public MintCreamColor As Color = Color.MintCream
    Public BlackColor As Color = Color.Black


    ''' <summary>
    ''' Plain holder that pairs an index with a Node from the imported Lassalle.Flow namespace, an
    ''' output text and two integer station coordinates; it is the value type stored in
    ''' NodeDictionary.
    ''' </summary>
    Public Class NodeReference
        Public Property index As Integer
        Public Property pkNode As Node
        Public Property Outputtext As String
        Public Property StationY As Integer
        Public Property StationX As Integer
    End Class


    Public GenericObject1 As Object
    Public IsReadOnlyFlag As Boolean = False
    Public IsVisibleFlag As Boolean = True
    Public GenericObject2 As Object
    Public IsActiveFlag As Boolean = True
    Public IsLockedFlag As Boolean = True
    Public IsDirtyFlag As Boolean = False


    Public DefaultBorderStyle As C1FlexGrid.BorderStyleEnum = C1FlexGrid.BorderStyleEnum.None
    Public HeaderBorderStyle As C1FlexGrid.BorderStyleEnum = C1FlexGrid.BorderStyleEnum.None
    Public GenericObject3 As Object
    ''' <summary>
    ''' Both CounterA and CounterB are Integer, because one As clause applies to every name in the
    ''' list; the same holds for IntValueQ and IntValueR further down.
    ''' </summary>
    Public CounterA, CounterB As Integer
    Public StateFlagA As Boolean

    Public ContentTopic As Object
    Public TotalValue As Double
    ''' <summary>
    ''' VB array bounds are upper indices, not lengths: New Single(10) {} has 11 elements, so a loop
    ''' over it runs 0 To 10.
    ''' </summary>
    Public ValuesA As Object = New Single(10) {}
    Public DailyValues As Object = New Double(6) {}
    Public SingleValueA As Single
    Public LongValue As Long
    Public ValuesB As Object = New Single(10) {}
    Public TextTableA As Object = New String(100) {}
    Public IndicesA As Object = New Integer(10) {}
    Public IntValueA As Integer
    ''' <summary>
    ''' Holds 31 by 31 elements, indices 0 to 30 in each dimension; because the field is typed As
    ''' Object, MatrixA(i, j) is resolved by late binding, and a wrong index or rank fails only at
    ''' run time.
    ''' </summary>
    Public MatrixA As Object = New Single(30, 30) {}
    Public StateFlagB As Boolean
    Public IntValueB As Integer

    Public SingleValueB As Single
    Public SingleValueC As Single
    Public SingleValueD As Single
    Public SingleValueE As Single
    Public SingleValueF As Single
    Public SingleValueG As Single


    Public IndicesB As Object = New Integer(20) {}
    Public ValuesE As Object = New Single(20) {}
    Public IntValueE As Integer
    Public IndicesC As Object = New Integer(20) {}
    Public ValuesF As Object = New Single(20) {}
    Public IntValueD As Integer
    Public IntValueF As Integer
    ''' <summary>
    ''' Thirteen elements, indices 0 to 12, so the values 1 to 12 can index it directly.
    ''' </summary>
    Public MonthValues As Object = New Single(12) {}
    Public SingleValueH As Single
    Public SingleValueI As Single
    Public IntValueC As Integer
    Public LinkCount As Integer
    Public IntValueG As Integer
    Public MatrixB As Object = New Integer(30, 30) {}
    Public GenericObject4 As Object
    Public DefaultValue As Object
    Public Offsets As Object = New Single(30, 6) {}

    Public Slots As Object = New Single(30, 30) {}
    Public IntValueH As Integer
    Public ValuesC As Object = New Single(20) {}
    Public ValuesD As Object = New Single(20) {}
    Public IntValueI As Integer
    Public GenericObject5 As Object
    Public GenericObject6 As Object
    Public GenericObject7 As Object
    Public GenericObject8 As Object

    Public showHelpHints As Boolean
    Public IntValueJ As Integer
    Public StateFlagC As Boolean
    Public IntValueK As Integer
    Public DefaultTimeout As Integer = 1000
    Public IsDebugMode As Boolean = False
    Public RetryCount As Integer = 20
    Public Sizes As Object = New Integer(30, 2) {}
    Public Durations As Object = New Integer(30) {}
    Public ChildCounts As Object = New Integer(30) {}
    Public Ranks As Object = New Integer(30, 30) {}
    Public LinkMatrix As Object = New Integer(30, 30) {}

    Public Factors As Object = New Single(30) {}
    Public MaxIndex As Integer
    ''' <summary>
    ''' LinkTable has 901 rows of 3 Integer columns, and LinkValues and LinkDetails below have 901
    ''' rows of 7 Single columns, so a row index from 0 to 900 is valid in all three.
    ''' </summary>
    Public LinkTable As Object = New Integer(900, 2) {}
    Public LinkValues As Object = New Single(900, 6) {}

    Public LinkDetails As Object = New Single(900, 6) {}
    ''' <summary>
    ''' Same 31 by 7 shape as Offsets but holds Object values, each Nothing until assigned.
    ''' </summary>
    Public CellObjects As Object = New Object(30, 6) {}
    Public NodeCount As Integer
    ''' <summary>
    ''' No initializer, so this stays Nothing until some code assigns a new Dictionary; calling Add
    ''' or indexing before that throws NullReferenceException.
    ''' </summary>
    Public NodeDictionary As Dictionary(Of Integer, NodeReference)
    Public IndicesD As Object = New Integer(30) {}
    Public ItemIndexTable As Object = New Integer(30) {}
    Public EmptyText As Object
    Public LabelTexts As Object = New String(30) {}
    Public IndicesE As Object = New Integer(30) {}
    Public IntValueL As Integer
    Public ShowWarnings2 As Boolean
    ''' <summary>
    ''' Created once at module initialization, so every user shares this one grid; a WinForms
    ''' control has only one parent, so adding it to another form's Controls removes it from the
    ''' previous one.
    ''' </summary>
    Public SharedGrid As Object = New C1FlexGrid.C1FlexGrid()

    Public SharedContextMenu As Object = New ContextMenuStrip()
    ''' <summary>
    ''' A VB Collection, whose indices start at 1, not 0.
    ''' </summary>
    Public SharedCollection As Object = New Collection()
    Public IntValueM As Integer
    Public TextTableB As Object = New String(100) {}
    Public TextTableC As Object = New String(100) {}
    Public TextTableD As Object = New String(100) {}
    Public TextTableE As Object = New String(100) {}
    Public IntValueN As Integer
    Public RowCount As Integer
    Public LevelCount As Integer
    Public SlotCount As Integer
    Public ColumnCount As Integer
    Public BatchSize As Integer
    Public ScaleNoneFlag As Boolean
    Public ScaleToFitFlag As Boolean
    Public ScaleToWidthFlag As Boolean
    Public ScaleToHeightFlag As Boolean
    Public StateFlagD As Boolean
    Public StateFlagE As Boolean
    Public delimiter As Object
    Public StateFlagF As Boolean
    Public StateFlagG As Boolean
    Public CustomColorA As Color
    Public UseCache As Boolean = False
    Public StateFlagH As Boolean = False

    Public IntValueO As Integer
    Public ValuesG As Object = New Single(100) {}
    Public ValuesH As Object = New Single(100) {}
    Public LargeSize As Size = New Size(1680, 1024)
    Public SmallSize As Size = New Size(800, 600)
    Public OriginPoint As Point = New Point(0, 0)
    Public CustomColorB As Color = Color.Black

    ''' <summary>
    ''' Colors stored As Object are boxed; reading one back as a Color needs CType, as
    ''' SelectedBlendColor below and the renderers in UiDefaults.vb do with ColorObjectG.
    ''' </summary>
    Public ColorObjectA As Object = Color.White
    Public ColorObjectB As Object = Color.White
    Public ColorObjectC As Object = Color.White
    Public ColorObjectD As Object = Color.White
    Public IntValueP As Integer = 0
    Public StateFlagI As Boolean = True

    Public PaddingValue As Integer = 24
    Public EnableLogging As Boolean
    Public StateFlagJ As Boolean
    Public RememberLayout As Boolean
    Public ShowSplash As Boolean
    Public NullValue As Object = Nothing
    Public EmptyValue As Object = Nothing
    Public LoadedResource As Object = ""

    Public Scale10 As Double = 10
    Public Scale13 As Double = 13
    Public Scale8 As Double = 8
    Public Scale1Point1 As Double = 1.1
    Public Ratio36 As Double = 36
    Public DoubleValueA As Double

    Public IntValueQ, IntValueR As Integer
    Public TileGroupA As Object = New C1Tile.Group()
    Public TileGroupB As Object = New C1Tile.Group()
    Public StateFlagK As Boolean = False
    Public StateFlagL As Boolean = False
    Public StateFlagM As Boolean
    Public ValuesI As Object = New Single(50) {}
    Public ColorObjectE As Object = Color.White
    Public ColorObjectF As Object = Color.LightBlue
    Public LightBlueColor As Color = Color.RoyalBlue
    Public ColorObjectG As Object = Color.White
    ''' <summary>
    ''' Color is a structure, so CustomColorC receives a copy of LightBlueColor's value (RoyalBlue)
    ''' at initialization; later assignments to LightBlueColor do not change it.
    ''' </summary>
    Public CustomColorC As Color = LightBlueColor
    ''' <summary>
    ''' Unboxed from ColorObjectG once during initialization, which works because ColorObjectG is
    ''' declared and set just above. Later changes to ColorObjectG are not reflected here, while the
    ''' renderers read ColorObjectG again on each paint.
    ''' </summary>
    Public SelectedBlendColor As Color = CType(ColorObjectG, Color)

End Module
End Namespace
