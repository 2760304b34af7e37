Namespace PMT
''' <summary>
''' Accessors of the form's own controls, as the other pieces of Service call them.
''' </summary>
Partial Class Service

    Friend Shared Function GetErwartungswertMenuItem(ByVal target As Object) As Object
        Return CType(target, Service).ErwartungswertToolStripMenuItem
    End Function

    Friend Shared Function GetFehlmengenwahrscheinlichkeitMenuItem(ByVal target As Object) As Object
        Return CType(target, Service).FehlmengenwahrscheinlichkeitToolStripMenuItem
    End Function

    Friend Shared Function GetFlexChart1(ByVal target As Object) As Object
        Return CType(target, Service).FlexChart1
    End Function

    Friend Shared Function GetItemList(ByVal target As Object) As Object
        Return CType(target, Service).ItemList
    End Function

    Friend Shared Function GetMuTextBox(ByVal target As Object) As Object
        Return CType(target, Service).txtMu
    End Function

    Friend Shared Function GetSigmaTextBox(ByVal target As Object) As Object
        Return CType(target, Service).txtSigma
    End Function

    Friend Shared Function GetStartValue(ByVal target As Object) As Object
        Return CType(target, Service).txtStart
    End Function

    Friend Shared Function GetStepValue(ByVal target As Object) As Object
        Return CType(target, Service).txtStep
    End Function

    Friend Shared Function GetVFErwartungswertMenuItem(ByVal target As Object) As Object
        Return CType(target, Service).VFErwartungswertToolStripMenuItem
    End Function

    Friend Shared Function GetVFFehlmengenMenuItem(ByVal target As Object) As Object
        Return CType(target, Service).VFFehlmengenToolStripMenuItem
    End Function

End Class
End Namespace
