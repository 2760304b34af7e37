' Sets up the export form: after the designer-built controls exist, the constructor adds one extra
' menu entry with a localized caption, a font two points larger, and a click handler OnHelpClick.
' The entry goes in just before the last existing item of MenuStrip1, and any failure while adding
' it is ignored.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports PMT
Namespace PMT
Partial Class ExportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmsAddflow As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' VB array bounds are upper indices, so this matrix holds 501 by 701 Doubles.
    ''' </summary>
    Private _resultMatrixA(500, 700) As Double
    Private Matrix(500, 700) As Double
    Private Slots(700) As Integer
    Private Values(500) As Integer
    Private Indices(700) As Integer
    Private Positions(500) As Integer
    Private Flags(500) As Integer
    Private _cubeValues1(2, 6, 24) As Single
    Private _floatTable1(2, 24) As Single
    Private _floatTable2(2, 24) As Single
    Private _floatTable3(2, 24) As Single
    Private _cubeValues2(2, 6, 24) As Single
    Private _floatTable4(2, 24) As Single
    Private _floatTable5(2, 6) As Single
    Private _floatTable6(2, 6) As Single
    Private _floatTable7(6, 24) As Single
    Private _floatVector(2) As Single
    Private _floatTable8(2, 6) As Single
    Private _floatTable9(2, 6) As Single
    Private _floatTable10(2, 6) As Single
    Private _cubeValues3(6, 2, 2) As Single
    Private _bounds(2) As Integer
    Private _floatTable11(6, 6) As Single
    Private _cubeValues4(2, 6, 24) As Single

    Public Sub New()
        MyBase.New()

        Dim itemCount As Integer

        'Dieser Aufruf wird vom Windows Form-Designer benötigt.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim TourenStil As New Windows.Forms.ToolStripMenuItem
            With TourenStil
                .Text = GetLocalizedString(2650)
                ' Keeps the item's font name, style and unit, enlarging only the size by two.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf OnHelpClick
            End With
            itemCount = MenuStrip1.Items.Count
            ' With an empty strip the index is -1 and Insert throws; the empty Catch then leaves
            ' the form without this item.
            MenuStrip1.Items.Insert(itemCount - 1, TourenStil)

        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
