Namespace PMT
''' <summary>
''' Accessors of MainForm2. The designer piece and the code pieces name the form's controls
''' differently from its field list; each other name is a property over the field of the same
''' control, so the designer's assignment fills the field (and its WithEvents wiring).
''' </summary>
Partial Public Class MainForm2

    Friend Property SystemGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property ProductGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return list2
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            list2 = value
        End Set
    End Property


#Region "Accessors"
    ''' <summary>The products' data (demand, production rate, setup time, lot).</summary>
    Friend Shared Function GetSystemGrid(f As MainForm2) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.glsys
    End Function

    ''' <summary>The per-product results of the steps.</summary>
    Friend Shared Function GetResultGrid(f As MainForm2) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.ergeb
    End Function

    ''' <summary>The text of the M/G/1 summary.</summary>
    Friend Shared Function GetProductGrid(f As MainForm2) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.list2
    End Function

    Friend Shared Function GetButton1(f As MainForm2) As Button
        Return f.Button1
    End Function

    Friend Shared Function GetCombo1(f As MainForm2) As ComboBox
        Return f.Combo1
    End Function

    Friend Shared Function GetNPbox(f As MainForm2) As TextBox
        Return f.NPbox
    End Function

    Friend Shared Function GetContextMenuStrip1(f As MainForm2) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function

    ''' <summary>The error marks of the form.</summary>
    Friend Shared Function GetErrorProvider(f As MainForm2) As ErrorProvider
        Return f.ErrorProvider1
    End Function
#End Region

End Class
End Namespace
