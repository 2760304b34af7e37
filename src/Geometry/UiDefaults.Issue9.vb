Namespace Geometry
''' <summary>Settings the lot-sizing and MRP screens (issue 9) read.</summary>
Partial Module UiDefaults
    ''' <summary>Width and height of a saved chart picture (0: the chart's own size).</summary>
    Public DefaultDpi As Integer
    Public DefaultDpiY As Integer
    Public StatusText As String = ""
    Public CurrentTitle As String = ""
End Module
End Namespace
