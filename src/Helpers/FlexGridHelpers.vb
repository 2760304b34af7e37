Namespace Helpers
Partial Module FlexGridHelpers
#Region "Declarations"
    ''' <summary>
    ''' An empty culture name gives the invariant culture.
    ''' </summary>
    Public Culture As Object = New System.Globalization.CultureInfo(""), DefaultText As Object = "", Label As Object = ""
    Public HighlightColor As Color = Color.Empty, BorderColor As Color = Color.Empty
    Public ScaleFactor As Single = 0.68F
    'True si existe Modo Plano
    Public FlatMode As Boolean = False
    'Diccionario de estilos
    Public Headers As New Dictionary(Of String, String), Aliases As New Dictionary(Of String, String), Tokens As New Dictionary(Of String, String)
    ''' <summary>
    ''' Not created here, so this stays Nothing until assigned; check before use.
    ''' </summary>
    Public Handlers As Dictionary(Of String, StartupState)
    'Default si aparece la Cajita al modificar Texto
    Public IsLocked As Boolean = False
    'False si se Desactiva el Comportamiento automático
    Public IsReady As Boolean = True
    'Color de las barras TreeBar
    Public AccentColor, ShadowColor As Color
    'False si No hay Archivos PET
    Public IsVisible As Boolean = True, IsActive As Boolean = False
    'Path de los XLSX
    Public Payload As Object
    ''' <summary>
    ''' Also Nothing until assigned.
    ''' </summary>
    Public ColorNames As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Color(40) and String(40) each hold 41 slots, indexes 0 to 40; colours start as Color.Empty
    ''' and labels as Nothing.
    ''' </summary>
    Public HelpFilePath As Object = "", Palette As Object = New Color(40) {}, Labels As Object = New String(40) {}
    'Path de los TC.XML
    Public History As List(Of String)
    Public Context As Object
    Public BatchSize As Integer = 20, MaxItems As Integer = 19
    Public Opacity As Single = 1.0F
    'Forzar un Reset a Todo
    Public ForceReset As Boolean = False

#End Region

    ''' <summary>
    ''' One launcher entry in Handlers: the dispatcher's module name, the tile text and the tile's
    ''' second line.
    ''' </summary>
    Public Class StartupState
        Public SecondValue As String
        Public ThirdValue As String
        Public FourthValue As String
    End Class
End Module
End Namespace
