Namespace Localization
Partial Module SharedState
    ''' <summary>
    ''' Caption of MultRegression's observation-count label. Its wording is in the hidden string
    ''' pool, which is not in the tree: it holds a placeholder made from its own name.
    ''' </summary>
    Public CountLabelText As String = "_CountLabelText"
End Module
End Namespace
