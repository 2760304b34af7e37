Namespace Geometry
Partial Module UiDefaults
    ' Settings of the sequencing and scheduling screens.
    Public UseColors As Boolean = True
    Public ImageResolutionX As Integer
    Public ImageResolutionY As Integer
    Public CurrentFilePath As String = ""
    Public TitleText As String = ""
    Public ResourceText As Object = ""
    Public ImageWidth As Integer
    Public ImageHeight As Integer
    Public ActiveTitle As Object = ""
    Public LayoutValue As Long
    Public ExportWidth As Integer
    Public ExportHeight As Integer
End Module
End Namespace

Namespace Geometry
Partial Module UiDefaults
    ' The Gantt result viewer (PMT/Gantt*.vb) reads and writes a production order under other
    ' names: machine, product, name, period, processing time, load factor (weight), start and end
    ' flags of the .DAT line, and the time per unit.
    Partial Public Class ProductionOrder
        Public Property JobMachine As Integer
            Get
                Return Maschine
            End Get
            Set(value As Integer)
                Maschine = value
            End Set
        End Property
        Public Property JobProduct As Integer
            Get
                Return Produkt
            End Get
            Set(value As Integer)
                Produkt = value
            End Set
        End Property
        Public Property JobName As String
            Get
                Return Name
            End Get
            Set(value As String)
                Name = value
            End Set
        End Property
        Public Property JobPeriod As Integer
            Get
                Return Periode
            End Get
            Set(value As Integer)
                Periode = value
            End Set
        End Property
        Public Property JobProcessingTime As Single
            Get
                Return Bearbeitungszeit
            End Get
            Set(value As Single)
                Bearbeitungszeit = value
            End Set
        End Property
        Public Property JobWeight As Single
            Get
                Return Beschaeftigungsgrad
            End Get
            Set(value As Single)
                Beschaeftigungsgrad = value
            End Set
        End Property
        Public Property ItemIndex As Integer
            Get
                Return Startzeit
            End Get
            Set(value As Integer)
                Startzeit = value
            End Set
        End Property
        Public Property JobTotal As Integer
            Get
                Return Endzeit
            End Get
            Set(value As Integer)
                Endzeit = value
            End Set
        End Property
        Public Property ItemScore As Single
            Get
                Return Nichtverfügbarkeit
            End Get
            Set(value As Single)
                Nichtverfügbarkeit = value
            End Set
        End Property
    End Class
End Module
End Namespace
