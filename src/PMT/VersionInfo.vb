' Builds display strings for a property grid and finds which Gantt items lie under a point.
' VersionInfo combines the executing assembly's version with revision resources, and decodes the
' version's Build and Revision parts into a compilation date. PositionInfo checks a coordinate
' against visible resources and then against that resource's visible operations. It keeps the
' matched resource, the operations that contain the point, and an Id made by joining their keys.
Imports C1.Win.C1FlexGrid
Namespace PMT
Public Class VersionInfo
    Private _codeBase As String

    <System.ComponentModel.Description("Returns the full path to POMGantt.dll.")> _
    <System.ComponentModel.DisplayName("Codebase")> _
    Public Property CodeBase() As String
        Get
            Return _codeBase
        End Get
        Friend Set(value As String)
            ' The setter is Friend, so only code in this assembly can assign the path.
            _codeBase = value
        End Set
    End Property
    <System.ComponentModel.Description("Returns the latest change date.")> _
    <System.ComponentModel.DisplayName("Revision Date")> _
    <System.ComponentModel.Category("Version Information")> _
    Public ReadOnly Property RevisionDate() As String
        Get
            Return My.Resources.RevisionDate
        End Get
    End Property
    <System.ComponentModel.Description("Returns the latest revision number.")> _
    <System.ComponentModel.DisplayName("Revision Number")> _
    <System.ComponentModel.Category("Version Information")> _
    Public ReadOnly Property RevisionNumber() As String
        Get
            Return My.Resources.RevisionNumber
        End Get
    End Property
    <System.ComponentModel.Description("Returns the compilation date.")> _
    <System.ComponentModel.DisplayName("Compilation Date")> _
    <System.ComponentModel.Category("Version Information")> _
    Public ReadOnly Property CompilationDate() As String
        Get
            Dim days As Integer
            Dim seconds As Double
            Dim compileDate As Date
            ' Build is read as a count of days after 1 January 2000, and Revision is read as half
            ' the seconds since midnight.
            days = Reflection.Assembly.GetExecutingAssembly.GetName().Version.Build

            ' Add seconds
            ' multiply by 2 to get seconds.
            seconds = Reflection.Assembly.GetExecutingAssembly.GetName().Version.Revision * 2
            ' Add eventually daylight-saving time
            If TimeZone.IsDaylightSavingTime(Date.Now, TimeZone.CurrentTimeZone.GetDaylightChanges(Date.Now.Year)) Then
                ' The check uses the current date and time, so the hour is added when the property
                ' is read during daylight-saving time.
                seconds += 3600
            End If
            compileDate = New Date(2000, 1, 1)
            ' For example, Build 100 and Revision 1800 give 3600 seconds, which is 10 April 2000
            ' at 01:00.
            compileDate = compileDate.AddDays(days).AddSeconds(seconds)
            Return compileDate.ToString()
        End Get
    End Property
    <System.ComponentModel.Description("Returns the complete version information.")> _
    <System.ComponentModel.Category("Version Information")> _
    Public ReadOnly Property Version() As String
        Get
            Dim v As Version
            Dim rev As String

            v = Reflection.Assembly.GetExecutingAssembly.GetName().Version
            rev = RevisionNumber
            ' The revision gets a leading dot only when it is not empty, so an empty revision
            ' number gives "Major.Minor".
            If rev.Length > 0 Then
                rev = String.Concat(".", rev)
            End If

            ' For example, version 3.2 with revision "45" gives the two product resources followed
            ' by "3.2.45 (compilation date)".
            Return String.Concat(New String() {My.Resources.JPMAssemblyProduct & My.Resources.M_V_, v.Major.ToString(), ".", v.Minor.ToString(), rev, " (", CompilationDate, ")"})
        End Get
    End Property
    Public Sub New()
        MyBase.New()
    End Sub
    <System.ComponentModel.DisplayName("Concurrent Instances")> _
    <System.ComponentModel.Category("Run-time Restrictions")> _
    <System.ComponentModel.Description("Returns the number of possible concurrent instances or ""unlimited"".")> _
    Public ReadOnly Property LicenseHolder() As String
        Get
            ' Any exception while reading the cached license gives an empty string instead.
            Try
                Return POMGantt.CachedLicense.LicenseKey
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
End Class
Public Class PositionInfo
    'deklanraciones
    Private _resource As Resource
    Private _operations As List(Of Operation)
    Private _id As String

    Public Sub New(x As Single, y As Single, resources As Collection)
        Dim res As Resource
        ' VB Collection indexes start at 1, and the loop does not stop at a match. If several
        ' resources match, the last one wins. If none match, every field stays Nothing.
        For i As Integer = 1 To resources.Count
            res = CType(resources(i), Resource)
            If res._operationCount > 0 And res.Visible Then
                ' The resource's vertical band is narrowed by _halfGap at the top and bottom, so
                ' points in the gap between rows match no resource.
                If res.Rectangle.Top + res._halfGap <= y And y <= res.Rectangle.Bottom - res._halfGap Then
                    Initialize(x, y, res)
                End If
            End If
        Next
    End Sub

    Public Sub New(x As Single, y As Single, thisResource As Resource)
        Initialize(x, y, thisResource)
    End Sub

    Private Sub Initialize(x As Single, y As Single, thisResource As Resource)
        Dim op As Operation
        ' Id starts empty, so a point that hits no operation still gives an empty Id and an empty
        ' list.
        _id = ""
        _resource = thisResource
        _operations = New List(Of Operation)(5)
        For j As Integer = 0 To thisResource._operationCount - 1
            op = CType(thisResource.Operations(j), Operation)
            If op.Visible Then
                ' The rectangle bounds are inclusive on every edge, so a point on a shared border
                ' matches both operations.
                If op.Rectangle.Left <= x And x <= op.Rectangle.Right Then
                    If op.Rectangle.Top <= y And y <= op.Rectangle.Bottom Then
                        _operations.Add(op)
                        ' Keys are appended in operation order with no separator.
                        _id &= op.Key
                    End If
                End If
            End If
        Next
    End Sub

    Public ReadOnly Property Id() As String
        Get
            Return _id
        End Get
    End Property

    Public ReadOnly Property Operations() As List(Of Operation)
        Get
            Return _operations
        End Get
    End Property

    Public ReadOnly Property Resource() As Resource
        Get
            Return _resource
        End Get
    End Property
End Class
End Namespace
