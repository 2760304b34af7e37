' Adds a clickable menu item to the form's main menu strip after the designer builds the controls,
' with any failure ignored.
Imports System.Drawing.Printing
Imports C1.Win.FlexChart
Imports VB = Microsoft.VisualBasic

Namespace PMT
    Partial Public Class TspForm
        Inherits System.Windows.Forms.Form

        Friend WithEvents ContextMenuStrip3 As ContextMenuStrip

        ''' <summary>
        ''' VB bounds are inclusive, so each array holds indexes 0 to 25 (26 entries) and Distances
        ''' is 26 by 26.
        ''' </summary>
        Dim Distances(25, 25) As Integer
        Dim Parents(25) As Integer
        Dim MinCosts(25) As Integer
        Dim Path(25) As Integer

        Public Sub New()
            InitializeComponent()
            Try
                Dim i As Integer
                Dim menu1 As ToolStripMenuItem
                menu1 = New System.Windows.Forms.ToolStripMenuItem
                With menu1
                    .Text = StrPrT1(1201)
                    .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                    AddHandler menu1.Click, AddressOf OnHelpClick
                End With
                i = MainMenuStrip.Items.Count
                ' Inserting at Count - 1 places the item before the last entry, so with 4 items it
                ' lands at index 3; an empty strip gives -1, which throws and is swallowed.
                MainMenuStrip.Items.Insert(i - 1, menu1)
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Namespace
