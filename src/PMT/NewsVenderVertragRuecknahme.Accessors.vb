Namespace PMT
''' <summary>
''' The control the designer code makes that no piece declares, and accessors of the form's own
''' controls as the other pieces of NewsVenderVertragRuecknahme call them.
''' </summary>
Partial Class NewsVenderVertragRuecknahme
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CriticalRatio As Double

    Friend Shared Function GetList1(ByVal target As Object) As Object
        Return CType(target, NewsVenderVertragRuecknahme).List1
    End Function

    Friend Shared Function GetTbEinstandspreis(ByVal target As Object) As Object
        Return CType(target, NewsVenderVertragRuecknahme).tbEinstandspreis
    End Function

    Friend Shared Function GetTbEvonD(ByVal target As Object) As Object
        Return CType(target, NewsVenderVertragRuecknahme).tbEvonD
    End Function

    Friend Shared Function GetTbPreis(ByVal target As Object) As Object
        Return CType(target, NewsVenderVertragRuecknahme).tbPreis
    End Function

    Friend Shared Function GetTbProduktionskosten(ByVal target As Object) As Object
        Return CType(target, NewsVenderVertragRuecknahme).tbProduktionskosten
    End Function

    Friend Shared Function GetTbRestwert(ByVal target As Object) As Object
        Return CType(target, NewsVenderVertragRuecknahme).tbRestwert
    End Function

    Friend Shared Function GetTbSigD(ByVal target As Object) As Object
        Return CType(target, NewsVenderVertragRuecknahme).tbSigD
    End Function

End Class
End Namespace
