Namespace Helpers
''' <summary>
''' Settings the project-scheduling screens read.
''' </summary>
Partial Module FlexGridHelpers
    ''' <summary>The Python interpreter GanttForm starts on its model file.</summary>
    Friend InterpreterPath As String = "python"
End Module
End Namespace
