Imports C1.Win.C1FlexGrid
Imports C1.C1Excel

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rSpolnorm
    Inherits System.Windows.Forms.Form

    'Für den Windows Form-Designer erforderlich
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent creates the controls, so every WithEvents field below stays Nothing
    ''' until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is always disposed, even if disposing the
        ' components throws.
        Try
            ' When disposing is False, the call comes from the finalizer, and the managed
            ' components must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Modulglobale deklarationen"
    Dim rit As Integer              'Hilfsvariablen
    Dim sit As Single
    Dim qit As Single

    ''' <summary>
    ''' In VB.NET the As clause covers every name in the list, so all five variables are Single.
    ''' </summary>
    Dim SY, EY, ER, SR, VR As Single            'Sigma Dichte
    Dim EU, VU As Single            'WZFV 
    Dim EYs, VYs, SYs As Single  'und Versorgungszeitvert

    ''' <summary>
    ''' VB array bounds are upper indices, so these arrays hold 11 elements, with indices 0 to 10.
    ''' </summary>
    Dim ProbLieferant(10) As Single  'Verteilungsvektor Lieferzeit - alte Konvention (bei Lieferant) 
    Dim ZeitLieferant(10) As Integer  'Zeitraum Lieferzeit - alte Konvention (bei Lieferant)
    Dim ProbLieferantCum(10) As Single    'kumultierte Verteilung - alte Konvention (bei Lieferant)
    Dim numWBZLieferant As Integer

    ''' <summary>
    ''' Each of these arrays holds 201 elements, with indices 0 to 200.
    ''' </summary>
    Dim ProbL(200) As Single       'alte Konvention 
    Dim ZeitL(200) As Integer      'alte Konvention 
    Dim ProbW(200) As Single       'neue Konvention 
    Dim ZeitW(200) As Integer      'neue Konvention
    Dim CumProbW(200) As Single         'kumultierte WZFV 
    Dim SumProbW As Single          'Summe via ProbW 
    Dim C1Lager, C3Lager, BestandLager As Single
    ''' <summary>
    ''' Field initializers run before the constructor body, so this value is already 8 when
    ''' InitializeComponent runs.
    ''' </summary>
    Dim ZyklusMaxLaenge As Integer = 8
    Dim EvZ, VvZ As Single     'erwartete Bestandssumme im zyklischen Nachfragemodell
    Dim evy, vvy, sigvy, SigvZ, zvy, ZvZ As Single
    Dim Fehler As Integer = 0

#End Region
End Class
End Namespace
