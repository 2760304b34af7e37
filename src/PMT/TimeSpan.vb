Option Strict On
Option Explicit On

Namespace PMT
''' <summary>
''' Represents a Time interval with start and end times.
''' </summary>
Public Class TimeSpan 'Assegnazione nel Gantt di una partenza e una fine alle attività 
    '                             i due valori che compaiono sull'orizzontale nel Gantt

    ''' <summary>
    ''' The start period of the time interval.
    ''' </summary>
    Public Property StartPeriod As Double

    ''' <summary>
    ''' The end period of the time interval.
    ''' </summary>
    Public Property EndPeriod As Double 'parte e fine di ogni attività

    ''' <summary>
    ''' Gets or sets a boolean flag that is used to describe if the date range should be
    ''' considered as a productive or unproductive period. 
    ''' </summary>
    Public Property Productive As Boolean
    'booleano che dice se il segmento di attività è PRODUTTIVO o MENO


    ''' <summary>
    ''' Gets the client rectangle occupied by the time interval.
    ''' </summary>
    Public Property Rectangle As RectangleF ' le dimensioni dell'attività 
        Get
            Return _rectangle
        End Get
        Friend Set(ByVal value As RectangleF)
            ' The setter is Friend, so only code in this assembly can place the interval on
            ' screen. Other callers can only read the rectangle.
            _rectangle = value
        End Set
    End Property
    Private _rectangle As RectangleF

    Public Sub New()
        _Tag = Nothing
    End Sub
    ''' <summary>
    ''' Gets or sets an user-defined data object to be used.
    ''' </summary>
    Public Property Tag As Object
    '''<summary>
    ''' proprietà capacità
    ''' </summary>
    Public Property Capacity As Double
        Get
            Return _capacity
        End Get
        Set(ByVal value As Double)
            ' Negative values are stored as 0.0, so a capacity of -3 reads back as 0. NaN is not
            ' clamped, because Math.Max returns NaN when either argument is NaN.
            _capacity = Math.Max(0.0, value)
        End Set
    End Property
    Private _capacity As Double = 0.0
    ''' <summary>
    ''' No style is assigned by default, so readers must handle Nothing.
    ''' </summary>
    Public Property Style As GanttProperties.TimeSpanProperties = Nothing
End Class

End Namespace
