' Looks up ribbon captions by scanning positions 1 to 100 of ModulRibbonName and
' ModulRibbonCaption, which are read at the same index.
Imports C1.Win.FlexGrid

Namespace PMT
Partial Public Class PMTMain
    Inherits Form

#Region " Vorbesetzung Grids "


#Region " QAT Tabs "
    ''' <summary>
    ''' The first position whose name equals ID wins. With no match, or if indexing throws first,
    ''' the result stays "".
    ''' </summary>
    Public Function QATCaptionAusQATID(ByVal ID As String) As String
        '-- Wrapper Funktion - Bessere Lesbarkeit des Codes ----- 1-10-3-B9-1-Q1'
        QATCaptionAusQATID = ""
        Try
            For i As Integer = 1 To 100
                If ModulRibbonName(i) = ID Then
                    QATCaptionAusQATID = ModulRibbonCaption(i)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' After the debugger hook, the function returns "".
            BreakDebugger()
        End Try
    End Function

    ''' <summary>
    ''' It returns the caption only when the caption equals zzz, so the result is either zzz itself
    ''' or "".
    ''' </summary>
    Public Function QATCaptionAusModulTitel(ByVal zzz As String) As String
        QATCaptionAusModulTitel = ""
        ' Any exception here is swallowed without a debugger hook, which also yields "".
        Try
            For i As Integer = 1 To 100
                If ModulRibbonCaption(i) = zzz Then
                    QATCaptionAusModulTitel = ModulRibbonCaption(i)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

#End Region

#End Region

End Class
End Namespace
