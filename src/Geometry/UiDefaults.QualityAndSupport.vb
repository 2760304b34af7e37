Namespace Geometry
Partial Module UiDefaults
    ''' <summary>
    ''' The options dialog's key of its last opening (Optionen.ApplyControlStyles).
    ''' </summary>
    Public LastDialogKey As Object
    ''' <summary>
    ''' The options dialog's "original size" print choice, stored on closing.
    ''' </summary>
    Public ScaleOriginalFlag As Boolean
End Module
End Namespace
