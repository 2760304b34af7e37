Namespace PMT
Partial Public Class MainForm5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields are declared WithEvents so handler methods can attach through Handles clauses.
    ''' Dropping WithEvents from a field makes any Handles clause naming it fail to compile.
    ''' </summary>
    ''' <summary>
    ''' Assigning a new instance to a WithEvents field moves its Handles-bound handlers from the old
    ''' object to the new one.
    ''' </summary>
End Class
End Namespace
