' Part of the Editor form: finishes an edit in the fgPuffer grid, and has a link lookup and a help
' handler. On the commit key or Escape, the grid value is saved into CellSizes for the last row
' and the grid is hidden. Each flow link carrying a marker Tag then gets a new label built from
' that value and its Tag cleared.
#Region " Imports "


Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports System.Math
Imports C1.Win.FlexChart
Imports Lassalle.Flow
Imports System.Management
Imports System.IO.MemoryStream
Imports Lassalle.PrnFlow
Imports C1.Win.C1TileControl
Imports Lassalle

#End Region


Namespace PMT
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    Public WithEvents ToolStrip1 As ToolStrip

    Private Sub HandleKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles PufferGrid.KeyPress
        Dim nodes1 As List(Of Lassalle.Flow.Node) = AddFlow1.Items.OfType(Of Lassalle.Flow.Node).ToList
        ' ToList copies the links into a list, so the loop below does not walk the diagram's live
        ' collection.
        Dim links As List(Of Link) = AddFlow1.Items.OfType(Of Link).ToList
        Dim c As Char = e.KeyChar
        ' Only the key named by the resource entry, or Escape (ChrW(27)), ends the edit; any other
        ' key leaves the grid and links as they are.
        If c = GetResourceByIndex(19238) Or c = ChrW(27) Then
            Dim i As Integer = LastRowIndex
            ' CSng converts the text in cell (1,1) before it is stored in column 1 of CellSizes at
            ' LastRowIndex.
            CellSizes(i, 1) = CSng(fgPuffer(1, 1))
            fgPuffer.Visible = False
            For Each l As Link In links
                If l.Tag = GetResourceByIndex(54474) Then
                    Dim bname As String
                    ' The label style depends on Geometry.UiDefaults.EmptyText; if no case
                    ' matches, the link keeps both its text and its marker Tag.
                    Select Case CStr(Geometry.UiDefaults.EmptyText)
                        Case GetResourceByIndex(33028), GetResourceByIndex(53942)
                            ' The label is the stored value, formatted with a resource format
                            ' string, with a resource prefix and suffix around it.
                            bname = GetResourceByIndex(2248) & Format(CellSizes(i, 1), GetResourceByIndex(2440)) & GetResourceByIndex(2248)
                            l.Text = bname
                            l.Tag = Nothing
                        Case GetResourceByIndex(44668)
                            bname = GetResourceByIndex(2248) & Format(CellSizes(i, 1), GetResourceByIndex(2440)) & GetResourceByIndex(2248)
                            l.Text = bname
                            l.Tag = Nothing
                        Case GetResourceByIndex(45090)
                            bname = GetResourceByIndex(2248) & Format(CellSizes(i, 1), GetResourceByIndex(2440)) & GetResourceByIndex(2248)
                            l.Text = bname
                            l.Tag = Nothing
                        Case GetResourceByIndex(53954)
                            bname = GetResourceByIndex(54096) & Format(CellSizes(i, 1), GetResourceByIndex(2440)) & GetResourceByIndex(54104)
                            l.Text = bname
                            l.Tag = Nothing
                        Case GetResourceByIndex(53980)
                            bname = GetResourceByIndex(2248) & Format(CellSizes(i, 1), GetResourceByIndex(2440)) & GetResourceByIndex(2248)
                            l.Text = bname
                            l.Tag = Nothing
                        Case GetResourceByIndex(54004)
                            ' This case uses its own format resource and the same prefix and
                            ' suffix as the case above.
                            bname = GetResourceByIndex(54096) & Format(CellSizes(i, 1), GetResourceByIndex(2254)) & GetResourceByIndex(54104)
                            l.Text = bname
                            l.Tag = Nothing
                    End Select
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns, in the diagram's item order, the links whose Org equals nodestart; the list is
    ''' empty when there are none.
    ''' </summary>
    Public Function outlinks(ByVal nodestart As Lassalle.Flow.Node, ByVal addflow1 As AddFlow) As List(Of Link)

        Dim links As List(Of Link) = addflow1.Items.OfType(Of Link).ToList
        Dim result As New List(Of Link)
        For Each li As Link In links
            If li.Org.Equals(nodestart) Then
                result.Add(li)
            End If
        Next
        Return result
    End Function

    Private Sub OnHelpRequested(sender As Object, e As EventArgs)

        ' Passes the request on to HilfeAufrufen and ignores the sender and event arguments.
        HilfeAufrufen()

    End Sub


End Class
End Namespace
