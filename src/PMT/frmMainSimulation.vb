' Declares three enumerations nested in the main form: consecutive codes named after buffer
' properties, numbered interaction states, and power-of-two codes for user actions.
Imports System.Runtime.Serialization.Formatters.Binary
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Imports Lassalle.PrnFlow
Namespace PMT
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members run consecutively from 0 to 4, so each can serve as a zero-based position.
    ''' </summary>
    Public Enum BufferInfos As Integer
        ID = 0
        BufferSpaces = 1
        SuccessorStationID = 2
        PredecessorStationID = 3
        VerticalOffset = 4
    End Enum

    ''' <summary>
    ''' Initial is 0, which is the default value of any uninitialized States variable.
    ''' </summary>
    Public Enum States As Integer
        Initial = 0
        AddingNewStation = 1
        ConnectingStations = 2
        DragSelecting = 3
        ClickSelectingStation = 4
        ClickSelectingBuffer = 5
        SelectedStations = 6
        SelectedBuffers = 7
        MovingStations = 8
        MovingBuffers = 9
    End Enum

    ''' <summary>
    ''' Each member is a distinct power of two (1 up to 32768), so values can be combined with Or
    ''' and tested with And without overlapping; there is no zero member.
    ''' </summary>
    Public Enum UserActionTypes As Integer
        AddStation = 1
        ConnectStations = 2
        DeleteBuffers = 4
        DeleteStations = 8
        MoveStations = 16
        MoveBuffers = 32
        PasteStationsAndBuffers = 64
        SetName = 128
        SetBearbeitungsrate = 256
        SetVariationskoeffizient = 512
        SetDefectQuota = 1024
        SetMTTF = 2048
        SetMTTR = 4096
        SetCoefficientOfVariationOfRepairTime = 8192
        SetIsControlStation = 16384
        SetBufferSpaces = 32768
    End Enum

End Class
End Namespace
