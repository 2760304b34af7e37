Namespace Geometry

Partial Module UiDefaults

    ''' <summary>
    ''' The launcher's favourites: the item is the module's key, the key its upper-case form.
    ''' </summary>
    Public Favorites As New Collection()
    ''' <summary>
    ''' The launcher's module keys, 1 to 92 (element 0 unused), each a key of FlexGridHelpers.Handlers.
    ''' </summary>
    Public KeyList As Object = New Object(92) {}
    Public RecentItems As New Collection()
    Public MaxRecentItems As Integer = 10
    Public PendingItems As New Collection()
    Public ShowWarnings As Boolean
    Public RandomSeed As Long = 1
    Public SuppressEvents As Boolean
    Public IsMaximized As Boolean
    Public StartMaximized As Boolean
    Public TilesVisible As Boolean = True
    Public AllowExport As Boolean
    Public VerboseMode As Boolean
    Public ScaleAltFlag As Boolean
    Public HideHelp As Boolean
    Public ConfirmExit As Boolean
    Public Option1Enabled, Option2Enabled, Option3Enabled, Option4Enabled, Option5Enabled, Option6Enabled, Option7Enabled As Boolean
    Public ModeSetting As Integer
    Public ViewOption, ViewMode, ScaleValue, PrintSetting, MarginValue, GridSetting, ExtraSetting, ColumnSetting, ActiveSetting As Integer
    Public GlyphGradientColor, ContrastColor, FrameColor, ButtonBackColor, BackgroundColor, AccentColor As Color
    Public FavoritenFarbeMerken As Color
    Public DefaultColor As Color = SystemColors.Control

End Module

End Namespace
