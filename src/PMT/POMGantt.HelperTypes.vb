' Holds the support types for the Gantt control. There are enums for connector display and drag
' behaviour, delegate signatures for its mouse, move, zoom, tooltip and drawing callbacks, and a
' small cursor over an integer range. A licensing scheme runs through GetLicense in the abstract
' provider. It gets a key from the license context at run time or from the derived class at design
' time, asks the derived class to validate it, and then asks it to build the License, such as a
' CustomLicense that wraps the key. ViewportState in the Scheduling namespace carries a start and
' end period plus an item count.
#Region "Imports"

Imports C1.Win.FlexChart
Imports PMT.DataStructures.Enums
Imports PMT.DataStructures.GanttStructures
Imports System.ComponentModel
Imports Scheduling
Imports Logging
Imports System.Collections.Generic

#End Region

Namespace PMT
    Partial Public Class POMGantt
        Inherits UserControl

#Region "Enums"

        ''' <summary>
        ''' Unassigned members number on from Never, so Always is 1 and Dynamically is 2.
        ''' </summary>
        Public Enum ConnectorVisibility
            Never = 0
            Always
            Dynamically
        End Enum

        ''' <summary>
        ''' With no explicit values, NotAllowed is 0, which is also the value an uninitialized field
        ''' of this type holds.
        ''' </summary>
        Public Enum DragTypes
            NotAllowed
            RestrictedToResource
            UnRestricted
        End Enum

#End Region ' Enums


#Region "Interfaces"

        Public Delegate Sub OperationClickEventHandler(ByVal currentOperation As Operation, ByVal e As MouseEventArgs)
        Public Delegate Sub OperationDblClickEventHandler(ByVal currentOperation As Operation, ByVal e As MouseEventArgs)
        ''' <summary>
        ''' This handler receives a list of operations rather than a single one.
        ''' toolTipTextFragments is ByRef, so a handler may replace the list as well as add to it.
        ''' </summary>
        Public Delegate Sub OperationEnterEventHandler(ByVal enteredOperations As List(Of Operation), ByVal moveInProgress As Boolean, ByRef toolTipTextFragments As List(Of String))
        Public Delegate Sub OperationExitEventHandler(ByVal currentOperation As Operation, ByVal moveInProgress As Boolean)

        Public Delegate Sub ResourceCaptionEnterEventHandler(ByVal enteredResource As Resource, ByRef toolTipText As String)
        Public Delegate Sub ResourceCaptionExitEventHandler(ByVal currentResource As Resource)

        ''' <summary>
        ''' newStartPeriod and cancelMove are ByRef, so a handler can adjust where the operation
        ''' lands or veto the move, and the caller sees the change. The target resource arrives only
        ''' as a key string, unlike the in-progress and validation signatures, which pass a
        ''' Resource.
        ''' </summary>
        Public Delegate Sub OperationMoveCompleteEventHandler(ByRef newStartPeriod As Double, ByVal movedOperation As Operation, ByVal newResourceKey As String, ByRef cancelMove As Boolean)
        Public Delegate Sub OperationMoveInProgressEventHandler(ByVal newStartPeriod As Double, ByVal movingOperation As Operation, ByRef newResourceKey As Resource)
        ''' <summary>
        ''' isValid is the handler's ByRef answer about whether the proposed start period and
        ''' resource are acceptable.
        ''' </summary>
        Public Delegate Sub ValidateOperationPositionEventHandler(ByVal movingOperation As Operation, ByVal newStartPeriod As Double, ByVal newResource As Resource, ByRef isValid As Boolean)
        Public Delegate Sub ResourceDblClickEventHandler(ByVal currentResource As Resource, ByVal e As MouseEventArgs)
        ''' <summary>
        ''' Both arguments are ByRef, letting a handler swap the resource or set cancel to refuse
        ''' the selection.
        ''' </summary>
        Public Delegate Sub ResourceSelectionChangedEventHandler(ByRef thisResource As Resource, ByRef cancel As Boolean)

        Public Delegate Sub AfterOperationMoveEventHandler(ByVal movedOperation As Operation)

        Public Delegate Sub OnZoomEventHandler(newStartPeriod As Double, newEndPeriod As Double, firstVisibleResource As Integer, lastVisibleResource As Integer)
        Public Delegate Sub NewMousePositionEventHandler(currentPeriod As Double)
        Public Delegate Sub FormatLoadTooltipEventHandler(currentPeriod As Double, currentResource As Resource, ByRef toolTip As String)
        Public Delegate Sub FormatLineTooltipEventHandler(currentPeriod As Double, currentResource As Resource, ByRef toolTipFragments As List(Of String))
        Public Delegate Sub FormatLoadLabelEventHandler(ByRef thisResouce As Resource, ByRef curLabel As String, loadValue As Double, maximumLoadValue As Double)
        Public Delegate Sub FormatPeriodEventHandler(ByRef periodBrush As Brush, ByVal curPeriod As Double)
        Public Delegate Sub FormatLabelEventHandler(ByRef curLabel As String, curDateIndex As Double, tickType As GanttProperties.TickTypes)

        Public Delegate Sub CustomDrawEventHandler(ByVal canvasInfo As CanvasInfo)

#End Region

#Region "ResourceCursor"

        Partial Private Class ResourceCursor

            ''' <summary>
            ''' Integer.MinValue in Count2 marks an empty cursor. Count tests only this field, not
            ''' End.
            ''' </summary>
            Public Count2 As Integer = Integer.MinValue
            Public [End] As Integer = Integer.MinValue

            ''' <summary>
            ''' Returns the inclusive width of the range from Count2 to End, boxed as Object. For
            ''' Count2 = 3 and End = 7 it yields 7 - 3 + 1 = 5, and it yields 0 while Count2 still
            ''' holds its sentinel.
            ''' </summary>
            Public ReadOnly Property Count As Object
                Get
                    If Count2 = Integer.MinValue Then
                        Return 0
                    End If
                    Return [End] - Count2 + 1
                End Get
            End Property

        End Class

#End Region

    End Class

#Region "POMGanttLicenseProviderBase"
    Public MustInherit Class POMGanttLicenseProviderBase
        Inherits LicenseProvider

        ''' <summary>
        ''' Should provide the license key for design mode
        ''' </summary>
        Protected MustOverride Function GetDesignTimeLicenseKey(ByVal type As System.Type) As [String]

        ''' <summary>
        ''' Should check validity of key
        ''' </summary>
        Protected MustOverride Function IsLicenseKeyValid(ByVal type As System.Type, ByVal licenseKey As String) As Boolean

        ''' <summary>
        ''' Should retrieve CustomLicense from the License Provider Service
        ''' </summary>
        Protected MustOverride Function CreateLicense(ByVal type As System.Type, ByVal licenseKey As String) As License

        ''' <summary>
        ''' Returns Nothing instead of throwing whenever allowExceptions is False, at each of its
        ''' three failure points: no key, a key the derived class rejects, or no license from
        ''' CreateLicense.
        ''' </summary>
        Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As License

            Dim license__1 As License = Nothing

            Dim licenseKey__2 As [String] = Nothing

            Dim usageMode As LicenseUsageMode = context.UsageMode

            ' Only run time and design time are handled. Any other usage mode leaves the key as
            ' Nothing and takes the missing-key path below.
            If usageMode = LicenseUsageMode.Runtime Then
                ' License usage at runtime.
                licenseKey__2 = TryCast(context.GetSavedLicenseKey(type, Nothing), String)
                LogWriter.WriteErrorLog("POM: Found윢icenseKey:윲")
            ElseIf usageMode = LicenseUsageMode.Designtime Then
                ' The design-time key is written back to the context so that it can be saved with
                ' the build and found later by GetSavedLicenseKey at run time.
                licenseKey__2 = GetDesignTimeLicenseKey(type)
                LogWriter.WriteErrorLog("POM: Requested design time license key.")

                ' Someone may try to use control in design mode
                ' and use it in rutime with package file that has runtime licenses in it
                ' we want to prohibit that 
                context.SetSavedLicenseKey(type, licenseKey__2)
                LogWriter.WriteErrorLog("POM: Saved design time license key.")
            End If

            ' A missing key logs the directory of the assembly that defines the concrete provider,
            ' then reports the same path in the exception text.
            If licenseKey__2 Is Nothing Then
                If Not allowExceptions Then
                    Return Nothing
                End If
                LogWriter.WriteErrorLog("POM: No license key found.")
                LogWriter.WriteErrorLog("POM: Check the license file location.")
                LogWriter.WriteErrorLog("POM: Location: " & System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetAssembly(Me.GetType()).Location))
                Throw New LicenseException(type, instance, "POM: No valid POMGantt license found in " & System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetAssembly(Me.GetType()).Location))
            End If

            LogWriter.WriteErrorLog("POM: Checking license key.")
            ' Validation happens before creation, so CreateLicense only receives a key the derived
            ' class has accepted.
            If Not IsLicenseKeyValid(type, licenseKey__2) Then
                If Not allowExceptions Then
                    Return Nothing
                End If
                LogWriter.WriteErrorLog("POM: License key is invalid.")
                Throw New LicenseException(type, instance, "POM: You are using an invalid POMGantt license.")
            End If

            LogWriter.WriteErrorLog("POM: License key is valid.")
            ' A Nothing result from CreateLicense falls through to the same allowExceptions rule
            ' as the earlier failures.
            license__1 = CreateLicense(type, licenseKey__2)

            If license__1 IsNot Nothing Then
                Return license__1
            End If

            If Not allowExceptions Then
                Return Nothing
            End If

            LogWriter.WriteErrorLog("POM: License could not be created.")
            Throw New LicenseException(type, instance, "POM: Could not create a POMGantt license.")
        End Function
    End Class
#End Region

#Region "CustomLicense"
    Public Class CustomLicense
        Inherits License

        ''' <summary>
        ''' This field is set once by the constructor and exposed unchanged through LicenseKey; no
        ''' other member writes it.
        ''' </summary>
        Private key As String

        ''' <summary>
        ''' Empty
        ''' </summary>
        Public Overrides Sub Dispose()
        End Sub

        ''' <summary>
        ''' Returns a key
        ''' </summary>
        Public Overrides ReadOnly Property LicenseKey() As String
            Get
                Return key
            End Get
        End Property

        ''' <summary>
        ''' Creates a CustomLicence
        ''' </summary>
        Public Sub New(ByVal licenseKey As String)
            key = licenseKey
        End Sub

    End Class
#End Region

End Namespace

Namespace Scheduling
    ''' <summary>
    ''' A plain holder with getter and setter pairs for the two periods and a property for the
    ''' count. Nothing here checks that the start lies before the end.
    ''' </summary>
    Class ViewportState
        '-------------------------------------------------------------------------------------------------------
        ' Klasse ViewportState ist für Range, also für den Bereich von Start- und Endperiode eines Balkens

        Public Sub New()
            ' NaN marks both periods as not yet set. Comparisons with NaN are always False, so
            ' callers need Double.IsNaN to detect this state.
            startPeriod = Double.NaN
            endPeriod = Double.NaN
            itemCount = 0
        End Sub

        ''' <summary>
        ''' itemCount is not assigned here and keeps the Integer default of 0, the same count the
        ''' parameterless constructor sets.
        ''' </summary>
        Public Sub New(startValue As Double, endValue As Double)
            startPeriod = startValue
            endPeriod = endValue
        End Sub

        Public Function GetStartPeriod() As Double
            Return startPeriod
        End Function

        Public Sub SetStartPeriod(value As Double)
            startPeriod = value
        End Sub
        Dim startPeriod As Double

        Public Function GetEndPeriod() As Double
            Return endPeriod
        End Function

        Public Sub SetEndPeriod(value As Double)
            endPeriod = value
        End Sub
        Dim endPeriod As Double

        Property Count As Integer
            Get
                Return itemCount
            End Get
            Set(value As Integer)
                itemCount = value
            End Set
        End Property
        Dim itemCount As Integer

    End Class
End Namespace
