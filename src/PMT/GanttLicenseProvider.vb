' Supplies GanttLicense to the licensing framework; GetLicense ignores allowExceptions, so the
' constructor's failures always surface as exceptions.
Imports System.ComponentModel

Namespace PMT
Public Class GanttLicenseProvider
    Inherits LicenseProvider

    Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As System.Type, _
        ByVal instance As Object, ByVal allowExceptions As Boolean) As System.ComponentModel.License

        Return New GanttLicense(context, type, instance)

    End Function

    Sub New()
        MyBase.New()
    End Sub


End Class
End Namespace
