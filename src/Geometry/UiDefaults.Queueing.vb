Namespace Geometry

Partial Module UiDefaults

    ''' <summary>
    ''' Name of the module screen last loaded (queueing screens set it on Load).
    ''' </summary>
    Public ActiveFormName As String = ""

    ''' <summary>
    ''' Key of the module screen last loaded (markov sets it on Load).
    ''' </summary>
    Public CurrentKey As String = ""

    Public ActiveScreenName As String = ""



    Public ScreenName As String = ""

    Public CurrentScreen As String = ""
    Public ReadOnlyMode As Boolean

    Public SelectionLocked As Boolean


End Module

End Namespace
