Namespace PMT
''' <summary>
''' Accessors of the form's own controls, as the other pieces of EFDiskr call them.
''' </summary>
Partial Class EFDiskr

    Friend Shared Function GetBeispiel1MenuItem(ByVal target As Object) As Object
        Return CType(target, EFDiskr).Beispiel1MenuItem
    End Function

    Friend Shared Function GetBeispiel2MenuItem(ByVal target As Object) As Object
        Return CType(target, EFDiskr).Beispiel2MenuItem
    End Function

    Friend Shared Function GetBeispiel3MenuItem(ByVal target As Object) As Object
        Return CType(target, EFDiskr).Beispiel3MenuItem
    End Function

    Friend Shared Function GetBestellpunktSMenuItem(ByVal target As Object) As Object
        Return CType(target, EFDiskr).BestellpunktSMenuItem
    End Function

    Friend Shared Function GetFehlmengeEFMenuItem(ByVal target As Object) As Object
        Return CType(target, EFDiskr).FehlmengeEFMenuItem
    End Function

    Friend Shared Function GetButton1Control(ByVal target As Object) As Object
        Return CType(target, EFDiskr).Button1
    End Function

    Friend Shared Function GetFgProb(ByVal target As Object) As Object
        Return CType(target, EFDiskr).fgProb
    End Function

    Friend Shared Function GetList1(ByVal target As Object) As Object
        Return CType(target, EFDiskr).list1
    End Function

    Friend Shared Function GetMLControl(ByVal target As Object) As Object
        Return CType(target, EFDiskr).ML
    End Function

End Class
End Namespace
