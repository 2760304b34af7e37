' Holds a job's key, display caption, styles and tag, plus the Friend list of operations that
' belong to it.
Imports PMT.GanttProperties


Namespace PMT
Public Class Job
    Private m_Name As String
    Private m_Caption As String

    Public Property Key As String
    Public Property Caption As String
        Get
            ' Len returns 0 for Nothing or empty text, so Caption falls back to Key.
            If Len(m_Caption) Then
                Return m_Caption
            End If
            Return Key
        End Get
        Set(value As String)
            m_Caption = value
        End Set
    End Property

    Public Property OperationStyle As OperationProperties

    Public Property OperationTypeId As Integer = -1

    Public Property Tag As Object

    Friend _operations As New List(Of Operation)

    Friend Sub Refresh()
    End Sub

    Public Property HoverStyle As OperationProperties = Nothing
End Class
End Namespace
