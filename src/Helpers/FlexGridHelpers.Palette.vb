' Sets up lookup data for the grid helpers: a table of resource-backed names keyed by integer
' code, a colour palette with text labels, and two small numeric helpers. FillColorNames and
' BuildPalette only write the shared variables ColorNames, Palette and Labels, and do not depend
' on each other. BuildPalette must run before anything reads palette slots 21 to 40 or the labels.
' SelectCode and MinOf keep no state.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports MyDecimal = System.Decimal

Namespace Helpers
Partial Module FlexGridHelpers

    ''' <summary>
    ''' A new dictionary replaces ColorNames on every call, so calling this again rebuilds the table
    ''' instead of making Dictionary.Add throw on keys that already exist. Each name is read from
    ''' the resources at call time and converted with CStr, so the table reflects whatever those
    ''' lookups return at that moment.
    ''' </summary>
    Public Sub FillColorNames()

        ColorNames = New Dictionary(Of Integer, String)
        ColorNames.Add(10000, CStr(GetResourceString(243544)))
        ColorNames.Add(11110, CStr(GetResourceString(243566)))
        ColorNames.Add(11200, CStr(GetResourceString(243594)))
        ColorNames.Add(12110, CStr(GetResourceString(243622)))
        ColorNames.Add(12120, CStr(GetResourceString(243650)))
        ColorNames.Add(12210, CStr(GetResourceString(243678)))
        ColorNames.Add(12220, CStr(GetResourceString(243706)))
        ColorNames.Add(12230, CStr(GetResourceString(243734)))
        ColorNames.Add(12245, CStr(GetResourceString(243762)))
        ColorNames.Add(12250, CStr(GetResourceString(243790)))
        ColorNames.Add(12260, CStr(GetResourceString(243818)))
        ColorNames.Add(12270, CStr(GetResourceString(243846)))
        ColorNames.Add(12280, CStr(GetResourceString(243874)))
        ColorNames.Add(12290, CStr(GetResourceString(243902)))
        ColorNames.Add(12295, CStr(GetResourceString(243926)))
        ColorNames.Add(12310, CStr(GetResourceString(243950)))
        ColorNames.Add(13100, CStr(GetResourceString(243978)))
        ColorNames.Add(13200, CStr(GetResourceString(244006)))
        ColorNames.Add(21100, CStr(GetResourceString(244024)))
        ColorNames.Add(21200, CStr(GetResourceString(244052)))
        ColorNames.Add(21900, CStr(GetResourceString(244080)))
        ColorNames.Add(21910, CStr(GetResourceString(244108)))
        ColorNames.Add(22100, CStr(GetResourceString(244128)))
        ColorNames.Add(22410, CStr(GetResourceString(244156)))
        ColorNames.Add(22420, CStr(GetResourceString(244184)))
        ColorNames.Add(22430, CStr(GetResourceString(244212)))
        ColorNames.Add(23100, CStr(GetResourceString(244240)))
        ColorNames.Add(23200, CStr(GetResourceString(244268)))
        ColorNames.Add(23210, CStr(GetResourceString(244296)))
        ColorNames.Add(23220, CStr(GetResourceString(244324)))
        ColorNames.Add(23230, CStr(GetResourceString(244352)))
        ColorNames.Add(23240, CStr(GetResourceString(244380)))
        ColorNames.Add(23250, CStr(GetResourceString(244408)))
        ColorNames.Add(23260, CStr(GetResourceString(244436)))
        ColorNames.Add(23300, CStr(GetResourceString(244464)))
        ColorNames.Add(23600, CStr(GetResourceString(244492)))
        ColorNames.Add(23700, CStr(GetResourceString(244520)))
        ColorNames.Add(23800, CStr(GetResourceString(244546)))
        ColorNames.Add(24410, CStr(GetResourceString(244566)))
        ColorNames.Add(24420, CStr(GetResourceString(244594)))
        ColorNames.Add(24440, CStr(GetResourceString(244622)))
        ColorNames.Add(24430, CStr(GetResourceString(244622)))
        ColorNames.Add(24510, CStr(GetResourceString(244650)))
        ColorNames.Add(24520, CStr(GetResourceString(244678)))
        ColorNames.Add(25100, CStr(GetResourceString(244706)))
        ColorNames.Add(25200, CStr(GetResourceString(244734)))
        ColorNames.Add(25210, CStr(GetResourceString(244762)))
        ColorNames.Add(25220, CStr(GetResourceString(244790)))
        ColorNames.Add(25230, CStr(GetResourceString(244818)))
        ColorNames.Add(25300, CStr(GetResourceString(244836)))
        ColorNames.Add(25500, CStr(GetResourceString(244864)))
        ColorNames.Add(26100, CStr(GetResourceString(244894)))
        ColorNames.Add(26150, CStr(GetResourceString(244922)))
        ColorNames.Add(26160, CStr(GetResourceString(244966)))
        ColorNames.Add(26200, CStr(GetResourceString(245008)))
        ColorNames.Add(26300, CStr(GetResourceString(245036)))
        ColorNames.Add(26305, CStr(GetResourceString(245064)))
        ColorNames.Add(26310, CStr(GetResourceString(245098)))
        ColorNames.Add(26400, CStr(GetResourceString(245126)))
        ColorNames.Add(26500, CStr(GetResourceString(245154)))
        ColorNames.Add(26600, CStr(GetResourceString(245182)))
        ColorNames.Add(26700, CStr(GetResourceString(245210)))
        ColorNames.Add(26800, CStr(GetResourceString(245238)))
        ColorNames.Add(26850, CStr(GetResourceString(245266)))
        ColorNames.Add(26900, CStr(GetResourceString(245308)))
        ColorNames.Add(26910, CStr(GetResourceString(245336)))
        ColorNames.Add(27100, CStr(GetResourceString(245364)))
        ColorNames.Add(27110, CStr(GetResourceString(245402)))
        ColorNames.Add(27120, CStr(GetResourceString(245448)))
        ColorNames.Add(27300, CStr(GetResourceString(245498)))
        ColorNames.Add(27810, CStr(GetResourceString(245528)))
        ColorNames.Add(31100, CStr(GetResourceString(245554)))
        ColorNames.Add(31105, CStr(GetResourceString(245582)))
        ColorNames.Add(31200, CStr(GetResourceString(245610)))
        ColorNames.Add(32000, CStr(GetResourceString(245638)))
        ColorNames.Add(32100, CStr(GetResourceString(245666)))
        ColorNames.Add(33100, CStr(GetResourceString(245694)))
        ColorNames.Add(34100, CStr(GetResourceString(245722)))
        ColorNames.Add(35100, CStr(GetResourceString(245750)))
        ColorNames.Add(81000, CStr(GetResourceString(245772)))
        ColorNames.Add(99999, CStr(GetResourceString(245800)))
        ' The key is added after larger keys, but this has no effect on lookups, because a
        ' dictionary finds entries by key and not by position.
        ColorNames.Add(33200, CStr(GetResourceString(245828)))
    End Sub

    ''' <summary>
    ''' Palette must hold a Color array of at least 41 elements, and Labels must hold an Object
    ''' array of at least 21. Otherwise DirectCast throws InvalidCastException or the indexing
    ''' throws IndexOutOfRangeException. Slots 0 to 20 are filled from fixed colours and helper
    ''' functions, and the upper half then mirrors the lower.
    ''' </summary>
    Public Sub BuildPalette()

        Dim index As Integer
        ' Slot 0 is fully opaque, with red and green at 255 and blue at 200. The mirroring loop
        ' below starts at 1, so this colour is never copied into the upper half.
        DirectCast(Palette, Color())(0) = Color.FromArgb(255, 255, 255, 200)
        DirectCast(Palette, Color())(1) = GetPaletteColor1()
        DirectCast(Palette, Color())(2) = GetPaletteColor2()
        DirectCast(Palette, Color())(3) = GetPaletteColor3()
        DirectCast(Palette, Color())(4) = GetPaletteColor4()
        DirectCast(Palette, Color())(5) = GetPaletteColor5()
        DirectCast(Palette, Color())(6) = GetPaletteColor6()
        DirectCast(Palette, Color())(7) = GetPaletteColor7()
        DirectCast(Palette, Color())(8) = GetPaletteColor8()
        DirectCast(Palette, Color())(9) = GetPaletteColor9()
        DirectCast(Palette, Color())(10) = GetPaletteColor10()
        DirectCast(Palette, Color())(11) = GetPaletteColor11()
        DirectCast(Palette, Color())(12) = GetOrchid()
        DirectCast(Palette, Color())(13) = GetFuchsia()
        DirectCast(Palette, Color())(14) = GetGreenYellow()
        DirectCast(Palette, Color())(15) = GetLightSkyBlue()
        DirectCast(Palette, Color())(16) = GetDodgerBlue()
        DirectCast(Palette, Color())(17) = GetPlum()
        DirectCast(Palette, Color())(18) = GetOrange()
        DirectCast(Palette, Color())(19) = GetPaleGreen()
        DirectCast(Palette, Color())(20) = GetLightBlue()

        ' Slot index+20 receives a copy of slot index, so slot 21 equals slot 1 and slot 40 equals
        ' slot 20. Color is a structure, so these are value copies, and changing a lower slot
        ' later does not change its mirror.
        For index = 1 To 20
            DirectCast(Palette, Color())(index + 20) = DirectCast(Palette, Color())(index)
        Next

        ' Labels are built only for slots 0 to 20, and the mirrored slots get none here. Each
        ' label joins a resource prefix with the R, G and B bytes through ConcatFour. All three
        ' bytes use the same resource format string.
        For index = 0 To 20
            Dim paletteColor As Color = DirectCast(Palette, Color())(index)
            Dim label As String = ""
            label = CStr(ConcatFour(GetResourceString(21776), paletteColor.R.ToString(CStr(GetResourceString(243536))), paletteColor.G.ToString(CStr(GetResourceString(243536))), paletteColor.B.ToString(CStr(GetResourceString(243536)))))
            DirectCast(Labels, Object())(index) = label
        Next
    End Sub

    ''' <summary>
    ''' The cases are tested from top to bottom and the first match wins. Each bound is 1.1 times
    ''' the previous one, from 6.209213 up to 13.31. The results skip 21, 24, 26 and 28. For
    ''' example, a = 7.0 fails the tests for 6.209213 and 6.830134, passes the test for 7.513148,
    ''' and returns 18. Any value below 6.209213, negatives included, returns 16. A value of 13.31
    ''' or more returns 29, and so does NaN, because every comparison with NaN is false. The result
    ''' is an Integer boxed as Object.
    ''' </summary>
    Public Function SelectCode(a As Single) As Object
        Select Case a
        Case Is < 6.209213F
            Return 16
        Case Is < 6.830134F
            Return 17
        Case Is < 7.513148F
            Return 18
        Case Is < 8.264462F
            Return 19
        Case Is < 9.090909F
            Return 20
        Case Is < 10.0F
            Return 22
        Case Is < 11.0F
            Return 23
        Case Is < 12.1F
            Return 25
        Case Is < 13.31F
            Return 27
        Case Else
            Return 29
        End Select
    End Function

    ''' <summary>
    ''' When a equals b, the function returns b, which is the same value. The function only compares
    ''' its arguments and never does arithmetic on them, so it cannot overflow for any pair of Long
    ''' values.
    ''' </summary>
    Public Function MinOf(a As Long, b As Long) As Long
        If a < b Then
            Return a
        Else
            Return b
        End If
    End Function

End Module
End Namespace
