Namespace Geometry
    Partial Module UiDefaults
        ''' <summary>The one result grid frmSimulation's report fills (Simulation.getReport) and shows.</summary>
        Public C1TableReport As C1.Win.C1FlexGrid.C1FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        ''' <summary>The caption frmMain's load sets.</summary>
        Public Caption As Object
    End Module
End Namespace
