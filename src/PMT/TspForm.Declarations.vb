' Part of a Windows form that frees its component container on disposal and keeps private
' counters, a 64-bit total cost and a running flag.
Imports C1.Win.FlexChart
Imports C1.Chart.Extended
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Drawing.Imaging
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports System.Runtime.Remoting.Messaging

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TspForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit Dispose; when disposing is False the call
            ' comes from finalization, where managed objects must not be touched.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Because this is in Finally, the base form is still disposed even if freeing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.


    Private CityCount As Integer
    Private Rounds As Integer
    Private TotalCost As Long
    Private Iteration As Integer
    Private Candidate As Integer
    Private CurrentStep As Integer
    Private IsRunning As Boolean

End Class
End Namespace
