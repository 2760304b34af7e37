Namespace Localization
Partial Module SharedState
    ''' <summary>
    ''' The captions of the options dialog (Optionen). Like the numbered slots they are typed Object
    ''' and Nothing until assigned.
    ''' </summary>
    Public OptionsTitle, CancelCaption, GroupBox1Caption, GroupBox2Caption, GroupBox3Caption, GroupBox4Caption
    Public GroupBox5Caption, GroupBox6Caption, GroupBox7Caption, GroupBox8Caption
    Public TabPage1Caption, TabPage2Caption, TabPage3Caption
    Public OptionCaption, ScalingNoCaption, ScaleCaption, GanttCaption, Label1Caption, Label2Caption
    Public WidthCaption, HeightCaption, SvgFactorCaption, FitCaption, NoneCaption
    Public AmplCaption, OplCaption, GamsCaption
    Public OptimizationGroupText, PythonTimeText, PythonHintText
    ''' <summary>
    ''' The captions of the help tiles (frmHilfeKachel).
    ''' </summary>
    Public HelpTitle, HelpGroupTitle, BackText, TutorialsText, SupportText, UserGuideText
End Module
End Namespace
