' Declares the main form's two table layout panels, menu strip and sizer as event-bindable fields.
Namespace PMT
Partial Public Class MainForm
    Inherits Form

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer

End Class
End Namespace
