' A Windows Forms form that hosts two FlexGrid grids, two charts, a tab control, a sizer and
' layout panels. It also keeps a block of private Single and Integer fields and fixed-size arrays
' as shared instance state for the form's code. Construction builds the controls, and disposal
' releases the component container before the base form.
Imports System.Math
Imports System.Management

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents control fields exist before anything
    ''' else on the form reads them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form release its handle even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), and the
            ' Nothing check covers a form that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                Me.components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

    Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses on this class attach to their events.
    ''' </summary>
    Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents C1Chart2 As C1.Win.C1Chart.C1Chart
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart

#Region "private definitions"

    Private rit As Integer
    Private sit As Single
    Private sunten As Single
    Private qit As Single
    Private SY As Single
    Private EY As Single
    Private ER As Single
    Private SR As Single
    Private VR As Single
    Private EU As Single
    Private VU As Single
    Private EYs As Single
    Private VYs As Single
    Private SYs As Single

    ''' <summary>
    ''' Visual Basic array bounds are upper indices, and field initializers run in declaration
    ''' order, so each array sized with lmax below holds 1001 elements, indices 0 to 1000.
    ''' </summary>
    Private lmax As Integer = 1000
    Private ProbLieferant(lmax) As Single
    Private ZeitLieferant(lmax) As Integer
    Private ProbLieferantCum(lmax) As Single
    Private numWBZLieferant As Integer


    Private ProbL(lmax) As Single
    Private ZeitL(lmax) As Integer
    Private ProbW(lmax) As Single
    Private ZeitW(lmax) As Integer
    Private CumProbW(lmax) As Single
    Private SumProbW As Single

    Private C1oben As Single
    Private C3oben As Single
    Private Bestandoben As Single
    ''' <summary>
    ''' These arrays use the literal bound 1000 rather than lmax, so changing lmax does not resize
    ''' them.
    ''' </summary>
    Private Oben(1000) As Single
    Private Unten(1000) As Single
    Private ZLPunkt(1000) As Single
    Private AnzPunkte As Integer

    'Lieferanten downstream
    Private ERdown As Single
    Private VRdown As Single
    Private SRdown As Single

    'Qualitätsqualitätsprobleme
    Private MyDown(30) As Single
    ''' <summary>
    ''' With the bound 30, MyDown and SigDown each hold 31 entries, indices 0 to 30.
    ''' </summary>
    Private SigDown(30) As Single

    'Qualitätsqualitäts problem E(Y)
    Private EYdown As Single
    Private VYdown As Single

    'Werkstatt Q-Probleme
    Private EZdown As Single
    Private VZdown As Single

    Private ELdown As Single
    Private C1unten As Single
    Private Bestandunten As Single
    Private numLdown

    Private AnzRet As Integer

    Private topt As Integer

    Private Xstd As Single

    ''' <summary>
    ''' WertL holds 201 entries, indices 0 to 200.
    ''' </summary>
    Private WertL(200) As Integer

    Private EfEnd As Single
    Private EfAnf As Single
    Private ier As Integer

    Private BETA As Single
    Private Efit As Single
    Private MinimaleKosten As Single
#End Region

End Class
End Namespace
