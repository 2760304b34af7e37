' Holds the designer-side part of a Windows Forms form: it releases the designer's component
' container when the form is disposed and declares the form's private state. That state covers
' Single position and size values, Integer counters and flags, a two-dimensional Integer array, a
' file name string and an Operation reference.
Imports C1.Win.C1Sizer
Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.FlexChart

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if releasing the components throws.
        Try
            ' Components are released only on explicit disposal, not from the finalizer, and only
            ' when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Like every field below, this starts at the type's default: zero, False or Nothing.
    ''' </summary>
    Private frameleft As Single
    Private frameheight As Single
    Private framewidth As Single
    Private frametop As Single
    Private bildLeft As Single
    Private bildHeight As Single
    Private bildwidth As Single
    Private bildtop As Single
    Private maximiert As Integer
    Private nv As Integer
    Private NumRes As Integer
    ''' <summary>
    ''' Declared without bounds, so the array stays Nothing until it is dimensioned.
    ''' </summary>
    Private rk(,) As Integer
    Private Inv As Integer
    Private Maxlast As Single
    Private Resmodif As Integer
    Private resBildFlag As Integer
    Private Regel As Integer
    Private Ressource As Integer
    Private Radius As Single
    Private ResGraphZul As Boolean
    Private InterAktiv As Integer
    Private NumVor As Integer
    Private shapewidth As Single
    Private Dateiname As String
    Private oldsize As Double
    Private bewegt As Boolean
    Private KnotenFaktor As Single
    Private AddflowFontFactor As Single
    Private o As Operation
    Private blnFlag As Boolean
End Class
End Namespace
