' Declares part of a Windows Forms form whose disposal releases its designer component container,
' alongside private Integer and Single fields kept on the form instance.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Trasub1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose (disposing True), and the
            ' Nothing check covers forms that never created a container.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base disposal still runs if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Private _pageIndex As Integer
    Private _columnCount2 As Integer
    Private _defaultWidth As Integer
    Private _columnCount As Integer
    Private _selectedIndex As Integer
    Private _rowIndex As Integer

    Private _firstMargin As Single

    Private _copyCount As Integer
    Private _topMargin As Single
    Private _bottomMargin As Single
    Private _leftMargin As Single
    Private _heightRatio As Single

    Private _startRow As Integer
    Private _endRow As Integer
    Private _maxRows As Integer
    Private _totalRows As Integer

End Class
End Namespace
