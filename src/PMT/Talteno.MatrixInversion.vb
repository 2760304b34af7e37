' Inverts a square matrix in place by Gauss-Jordan elimination with full pivoting, and applies the
' same row operations to a second array of right-hand-side columns. It also handles help requests
' and font zoom keys for the form's two grids. InvertMatrix works on the class members MatrixSize,
' EndIndex, Coefficients and InverseMatrix, and keeps its loop indices and scratch values in
' class-level fields. When it succeeds, Coefficients holds the inverse and InverseMatrix holds the
' transformed columns.
Imports System.Runtime.InteropServices
Imports System.IO.Stream
Imports System.Convert
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports System.Math
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Management
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart
Imports C1.Chart.FlexChart.Printing

Namespace PMT
Partial Public Class Talteno
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loop counters and scratch values for InvertMatrix are fields rather than locals, so they
    ''' keep their last values after the method returns.
    ''' </summary>
    Private ArrayIndex As Integer
    Private PivotIndex As Integer
    Private RowIndex As Integer
    Private ColumnIndex As Integer
    Private ScanRow As Integer
    Private ScanColumn As Integer
    Private TargetRow As Integer
    ''' <summary>
    ''' Tolerance is not a fixed threshold; it holds the largest absolute value found so far in the
    ''' current pivot search.
    ''' </summary>
    Private Tolerance As Single
    Private Factor As Single
    Private PivotInverse As Single

    Private Sub InvertMatrix()
        ' These bounds run from 0 to 30 and are used from index 1, so MatrixSize must not exceed
        ' 30. For step i, PivotRows keeps the row where the pivot was found and PivotColumns keeps
        ' its column. PivotCount counts how often each column has served as pivot.
        Dim PivotColumns(30) As Integer
        Dim PivotRows(30) As Integer
        Dim PivotCount(30) As Integer
        For ColumnIndex = 1 To MatrixSize
            PivotCount(ColumnIndex) = 0
        Next
        For ArrayIndex = 1 To MatrixSize
            ' Hauptspalten suchen
            Tolerance = 0
            ' The search covers only rows not yet used as pivot and columns whose count is 0.
            ' Because the test is >=, ties pick the last candidate. If all remaining values are
            ' zero, a candidate is still chosen, and the zero check below catches it.
            For ColumnIndex = 1 To MatrixSize
                If PivotCount(ColumnIndex) <> 1 Then
                    For ScanRow = 1 To MatrixSize
                        If PivotCount(ScanRow) = 0 Then
                            ' Hier positive Werte vergleichen
                            If Abs(Coefficients(ColumnIndex, ScanRow)) >= Tolerance Then
                                Tolerance = Abs(Coefficients(ColumnIndex, ScanRow))
                                RowIndex = ColumnIndex
                                PivotIndex = ScanRow
                            End If
                        ElseIf PivotCount(ScanRow) > 1 Then
                            ' A count above 1 means a column was chosen twice, so the matrix is
                            ' treated as singular. The method exits with both arrays partly
                            ' reduced.
                            MsgBox("Matrix kann nicht invertiert werden", vbCritical, Me.Text)
                            Exit Sub
                        End If
                    Next
                End If
            Next
            PivotCount(PivotIndex) = PivotCount(PivotIndex) + 1
            ' Rows are swapped so the pivot lands on the diagonal at (PivotIndex, PivotIndex). For
            ' example, if the largest value is at row 3, column 1, rows 3 and 1 are exchanged in
            ' both arrays.
            If RowIndex <> PivotIndex Then
                ' Tauschen
                For ScanColumn = 1 To MatrixSize
                    Factor = Coefficients(RowIndex, ScanColumn)
                    Coefficients(RowIndex, ScanColumn) = Coefficients(PivotIndex, ScanColumn)
                    Coefficients(PivotIndex, ScanColumn) = Factor
                Next
                For ScanColumn = 1 To EndIndex
                    Factor = InverseMatrix(RowIndex, ScanColumn)
                    InverseMatrix(RowIndex, ScanColumn) = InverseMatrix(PivotIndex, ScanColumn)
                    InverseMatrix(PivotIndex, ScanColumn) = Factor
                Next
            End If
            PivotRows(ArrayIndex) = RowIndex
            PivotColumns(ArrayIndex) = PivotIndex
            If Coefficients(PivotIndex, PivotIndex) = 0 Then
                MsgBox("Matrix kann nicht diagonalisiert werden", vbCritical, Me.Text)
                Exit Sub
            End If
            ' Setting the diagonal to 1 before the row is scaled leaves 1/pivot in that cell,
            ' which builds the inverse inside Coefficients. For example, a pivot of 4 becomes
            ' 0.25.
            PivotInverse = 1.0 / Coefficients(PivotIndex, PivotIndex)
            Coefficients(PivotIndex, PivotIndex) = 1
            For ScanColumn = 1 To MatrixSize
                Coefficients(PivotIndex, ScanColumn) = Coefficients(PivotIndex, ScanColumn) * PivotInverse
            Next
            For ScanColumn = 1 To EndIndex
                InverseMatrix(PivotIndex, ScanColumn) = InverseMatrix(PivotIndex, ScanColumn) * PivotInverse
            Next
            ' Matrix diagonalisieren
            For TargetRow = 1 To MatrixSize
                If TargetRow <> PivotIndex Then
                    Factor = Coefficients(TargetRow, PivotIndex)
                    ' Clearing the pivot-column entry before the subtraction leaves minus the
                    ' pivot row's value times Factor there, which is that row's entry of the
                    ' inverse.
                    Coefficients(TargetRow, PivotIndex) = 0
                    For ScanColumn = 1 To MatrixSize
                        Coefficients(TargetRow, ScanColumn) = Coefficients(TargetRow, ScanColumn) - Coefficients(PivotIndex, ScanColumn) * Factor
                    Next
                    For ScanColumn = 1 To EndIndex
                        InverseMatrix(TargetRow, ScanColumn) = InverseMatrix(TargetRow, ScanColumn) - InverseMatrix(PivotIndex, ScanColumn) * Factor
                    Next
                End If
            Next
        Next
        ' Column swaps in Coefficients undo the row interchanges in reverse order of recording. A
        ' row swap of the input corresponds to a column swap of its inverse.
        For ScanColumn = MatrixSize To 1 Step -1
            If PivotRows(ScanColumn) <> PivotColumns(ScanColumn) Then
                For ScanRow = 1 To MatrixSize
                    Factor = Coefficients(ScanRow, PivotRows(ScanColumn))
                    Coefficients(ScanRow, PivotRows(ScanColumn)) = Coefficients(ScanRow, PivotColumns(ScanColumn))
                    Coefficients(ScanRow, PivotColumns(ScanColumn)) = Factor
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the help file whose path is HelpFilePath joined with entry 23100 of ColorNames.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim Sprache As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23100)
        Call Help.ShowHelp(Me, Sprache)
    End Sub

    ''' <summary>
    ''' When IsReady is true, opens the same file as HilfeAufrufen. Otherwise it opens ContentTopic
    ''' at the topic id given as a literal.
    ''' </summary>
    Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Dim Sprache As String
        If Helpers.FlexGridHelpers.IsReady Then
            Sprache = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23100)
            Call Help.ShowHelp(Me, Sprache)
        Else
            Call Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, "Hochheben in Cartab")
        End If
    End Sub

    ''' <summary>
    ''' Zooms the fonts of both SystemGrid and ResultGrid by a factor of 1.1 per key press. Escape
    ''' is ignored, and nothing happens unless showHelpHints is set.
    ''' </summary>
    Private Sub HandleZoomKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim Schriftgröße As Single
        Dim TastaturEingabe As Char
        Dim vergrößernSystem As C1.Win.C1FlexGrid.C1FlexGrid
        Dim vergrößernErgebnis As C1.Win.C1FlexGrid.C1FlexGrid
        Dim verkleinernSystem As C1.Win.C1FlexGrid.C1FlexGrid
        Dim verkleinernErgebnis As C1.Win.C1FlexGrid.C1FlexGrid
        If e.KeyChar = Chr(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub
        TastaturEingabe = e.KeyChar
        Select Case TastaturEingabe
            ' "#" or "+" enlarges both fonts. For example, 10 pt becomes 11 pt, and pressing "-"
            ' afterwards returns it to 10 pt.
            Case "#"c, "+"c
                vergrößernSystem = CType(Me.SystemGrid, C1.Win.C1FlexGrid.C1FlexGrid)
                Schriftgröße = vergrößernSystem.Font.Size
                Schriftgröße = Schriftgröße * 1.1
                ' A new Font is built because a Font's size cannot be changed. Name, style and
                ' unit are carried over.
                vergrößernSystem.Font = New Font(vergrößernSystem.Font.Name, Schriftgröße, vergrößernSystem.Font.Style, vergrößernSystem.Font.Unit)
                e.Handled = True
                vergrößernSystem = Nothing
                vergrößernErgebnis = CType(Me.ResultGrid, C1.Win.C1FlexGrid.C1FlexGrid)
                Schriftgröße = vergrößernErgebnis.Font.Size
                Schriftgröße = Schriftgröße * 1.1
                vergrößernErgebnis.Font = New Font(vergrößernErgebnis.Font.Name, Schriftgröße, vergrößernErgebnis.Font.Style, vergrößernErgebnis.Font.Unit)
                e.Handled = True
                vergrößernErgebnis = Nothing
            ' "'" or "-" divides each size by 1.1. Repeated presses keep shrinking with no lower
            ' bound in this code.
            Case "'"c, "-"c
                verkleinernSystem = CType(Me.SystemGrid, C1.Win.C1FlexGrid.C1FlexGrid)
                Schriftgröße = verkleinernSystem.Font.Size
                Schriftgröße = Schriftgröße / 1.1
                verkleinernSystem.Font = New Font(verkleinernSystem.Font.Name, Schriftgröße, verkleinernSystem.Font.Style, verkleinernSystem.Font.Unit)
                e.Handled = True
                verkleinernSystem = Nothing
                verkleinernErgebnis = CType(Me.ResultGrid, C1.Win.C1FlexGrid.C1FlexGrid)
                Schriftgröße = verkleinernErgebnis.Font.Size
                Schriftgröße = Schriftgröße / 1.1
                verkleinernErgebnis.Font = New Font(verkleinernErgebnis.Font.Name, Schriftgröße, verkleinernErgebnis.Font.Style, verkleinernErgebnis.Font.Unit)
                e.Handled = True
                verkleinernErgebnis = Nothing
        End Select
    End Sub
End Class
End Namespace
