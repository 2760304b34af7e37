Imports System.Xml.Serialization
Imports C1.Win.C1FlexGrid
Imports System.Globalization.CultureInfo
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid.ImportExport

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FlowGG1BL
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Public AnzStat As Integer

    Public Cv2New As Boolean = True
    Public Protokoll As Integer
    Public THBerechnet As Integer
    Public SpeichernAbfragen As Integer


    ''' <summary>
    ''' VB array bounds are upper indexes, so each of these arrays has 21 slots, indexed 0 to 20.
    ''' Any station or buffer index above 20 throws IndexOutOfRangeException.
    ''' </summary>
    Public Entries(20) As Double
    Public leer(20) As Double
    Public blockiert(20) As Double
    Public busy(20) As Double
    Public ausgefallen(20) As Double
    Private Means(20) As Double
    Private CvValues(20) As Double
    Private CoefficientsOfVariation(20) As Double
    Private _failureRate(20) As Double
    Private _throughputArray(20) As Double
    Private _serviceTime(20) As Double
    Private _cycleTime As Double
    Private _stateProbability(20) As Double
    Private _blockProbability(20) As Double
    Private PreviousBuffers(20) As Double
    Public Puff(20) As Double
    Public MeanTimeToFailure(20) As Double
    Public MeanTimeToRepair(20) As Double
    Public Verf(20) As Double
    Public myorg(20) As Double
    Public mttforg(20) As Double
    Public mttrorg(20) As Double

    ''' <summary>
    ''' These are grid column indexes for the data table and must stay distinct. They are fields
    ''' rather than constants, so code that changes one changes which column is read and written
    ''' everywhere.
    ''' </summary>
    Public ColStat As Integer = 0 'Spalte in der Puffer und Ausfallsdaten gespeichert sind
    Public ColPuf As Integer = 1 'Spalte in der die Puffergröße steht
    Public ColZeit As Integer = 2 'Spalte, in der die Simulationszeiten stehen
    Public ColCV As Integer = 3 'Spalte, in der die Variationskoeff. stehen
    Public ColMTTF As Integer = 4 'Spalte, in der die MTTF steht
    Public ColMTTR As Integer = 5 'Spalte, in der die MTTR steht
    Public ColSimul As Integer = 6 'Spalte, in der die Parameter für die manuelle Abkopplung steht

    Private _isInitialized As Boolean
    ''' <summary>
    ''' This is 20, the same as the upper index of the per-station arrays above.
    ''' </summary>
    Private _maxBufferSize As Integer = 20

    Public EPS As Double = 0.0001
    Public Produktionsrate As Double

    Public ProcessCount As Integer = 1
    Public MaxDelay As Integer = 2
    Public UpMean, UpCoefficientOfVariation, UpMeanTimeToFailure, UpMeanTimeToRepair As Double 'Parameter für neue Station
    Public DownMean, DownCoefficientOfVariation, DownMeanTimeToFailure, DownMeanTimeToRepair As Double
    Public _Puff As Integer
    ''' <summary>
    ''' This is indexed like the arrays above, 0 to 20, one entry per grid row.
    ''' </summary>
    Public Simulieren(20) As Integer 'wird der Parameter in dieser Zeile simuliert?
    Private DefaultFileName As String

    ''' <summary>
    ''' Both lists are created with the form, so they start out empty and are never Nothing.
    ''' </summary>
    Public Stations As List(Of Station) = New List(Of Station)
    Public Buffers As List(Of Buffer) = New List(Of Buffer)

    'Zugriff auf Tabellenblatt
    Dim MI_Zeile As Integer = 0 'Zeile, in der die mittl. Ankunftszeiten stehen
    Dim CurrentTime As Decimal

    Dim SimulationEnde As Boolean 'Stoppt die Simulation durch Handlungen des Benutzers (Abbruch, unzulässige Eingaben, Dateien können nicht gelöscht werden ...)
    Dim StpGrOeff As Integer = 50000 'Start- und Stoppereignis musssen bei der Ermittlung des Modells größer sein
    Dim WarmUpTime As Integer = 0
    Dim CurrentSimulation As Simulation

    Dim StartTimestamp As Double

    ''' <summary>
    ''' InitializeComponent must run first. It creates every control field, and until then they are
    ''' all Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed if disposing the component
        ' container throws.
        Try
            ' Components are disposed only on an explicit Dispose call, not from the finalizer.
            ' _components stays Nothing when the designer added no components.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
