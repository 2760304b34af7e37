Imports System.ComponentModel

Namespace PMT
Friend Class GanttLicenseProvider
    Inherits LicenseProvider
    ''' <summary>
    ''' Every request gets a new GanttLicense built from the context, type and instance;
    ''' allowExceptions is ignored.
    ''' </summary>
    Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As License
        Return New GanttLicense(context, type, instance)
    End Function
End Class
End Namespace
