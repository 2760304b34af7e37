' Shows a message form whose caption and body text live in two labels and whose background colours
' pass through to a panel. Clicking the button closes the form. The nested GradientPanel fills its
' whole area with a linear gradient chosen by its flags. Every colour or flag setter calls
' Invalidate, and OnPaint reads all fields fresh each time, so properties can be set in any order,
' before or after the form is shown.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Namespace MessageBoxDialog
Partial Friend Class MessageBoxForm
    Inherits Form

    Public Sub New()
        InitializeComponent()
        ' The handler is attached here, after InitializeComponent has created button1, so clicking
        ' the button closes the form.
        AddHandler button1.Click, AddressOf button1_Click
    End Sub

    ''' <summary>
    ''' No copy of the caption is kept, so reading it back returns whatever label1 currently shows.
    ''' </summary>
    Public Property MessageBoxCaption() As String
        Get
            Return Me.label1.Text
        End Get

        Set(ByVal value As String)
            Me.label1.Text = value
        End Set
    End Property

    Public Property MessageBoxText() As String
        Get
            Return Me.label2.Text
        End Get

        Set(ByVal value As String)
            Me.label2.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to panel1, so panel1 holds the colour and this property keeps no
    ''' value of its own.
    ''' </summary>
    Public Property MessageBoxGradientBegin() As Color
        Get
            Return Me.panel1.Gradient_Begin
        End Get

        Set(ByVal value As Color)
            Me.panel1.Gradient_Begin = value
        End Set
    End Property

    Public Property MessageBoxGradientEnd() As Color
        Get
            Return Me.panel1.Gradient_End
        End Get

        Set(ByVal value As Color)
            Me.panel1.Gradient_End = value
        End Set
    End Property

#Region "Added"
    ''' <summary>
    ''' Snag_Caption and MessageBoxCaption share label1, so setting either changes both. The same
    ''' holds for Snag_Text and MessageBoxText with label2, and for Gradient_Begin and Gradient_End
    ''' with the MessageBoxGradient properties.
    ''' </summary>
    Public Property Snag_Caption() As String
        Get
            Return Me.label1.Text
        End Get

        Set(ByVal value As String)
            Me.label1.Text = value
        End Set
    End Property

    Public Property Snag_Text() As String
        Get
            Return Me.label2.Text
        End Get

        Set(ByVal value As String)
            Me.label2.Text = value
        End Set
    End Property

    Public Property Gradient_Begin() As Color
        Get
            Return Me.panel1.Gradient_Begin
        End Get

        Set(ByVal value As Color)
            Me.panel1.Gradient_Begin = value
        End Set
    End Property

    Public Property Gradient_End() As Color
        Get
            Return Me.panel1.Gradient_End
        End Get

        Set(ByVal value As Color)
            Me.panel1.Gradient_End = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' For a form shown with ShowDialog, Close ends the modal loop and returns control to the
    ''' caller.
    ''' </summary>
    Private Sub button1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub
End Class

Partial Friend Class MessageBoxForm
    Inherits Form
    Friend Class GradientPanel
        Inherits Panel
        ''' <summary>
        ''' The constructor sets these to ActiveCaption and Control, so a panel never paints with
        ''' unset colours.
        ''' </summary>
        Private _gradient_Begin As Color
        Private _gradient_End As Color

        ''' <summary>
        ''' In OnPaint, Diagonal overrides the horizontal or vertical choice, BeginToEnd decides
        ''' which colour starts the gradient, and SigmaBell reshapes the blend.
        ''' </summary>
        Private m_horizontal As Boolean
        Private m_beginToEnd As Boolean
        Private m_diagonal As Boolean
        Private m_diagonalForward As Boolean
        Private m_sigmaBell As Boolean

        Public Property Gradient_Begin() As Color
            Get
                Return _gradient_Begin
            End Get
            Set(value As Color)
                _gradient_Begin = value
                Invalidate()
            End Set
        End Property
        Public Property SigmaBell() As Boolean
            Get
                Return m_sigmaBell
            End Get
            Set(value As Boolean)
                m_sigmaBell = value
                Invalidate()
            End Set
        End Property
        Public Property Horizontal() As Boolean
            Get
                Return m_horizontal
            End Get
            Set(value As Boolean)
                m_horizontal = value
                Invalidate()
            End Set
        End Property
        Public Property Diagonal() As Boolean
            Get
                Return m_diagonal
            End Get
            Set(value As Boolean)
                m_diagonal = value
                Invalidate()
            End Set
        End Property
        Public Property DiagonalForward() As Boolean
            Get
                Return m_diagonalForward
            End Get
            Set(value As Boolean)
                m_diagonalForward = value
                Invalidate()
            End Set
        End Property
        Public Property BeginToEnd() As Boolean
            Get
                Return m_beginToEnd
            End Get
            Set(value As Boolean)
                m_beginToEnd = value
                Invalidate()
            End Set
        End Property
        Public Property Gradient_End() As Color
            Get
                Return _gradient_End
            End Get
            Set(value As Color)
                _gradient_End = value
                Invalidate()
            End Set
        End Property
        Public Sub New()
            ' ResizeRedraw repaints the panel on every resize so the gradient always spans the
            ' current size. DoubleBuffer, AllPaintingInWmPaint and UserPaint send all drawing
            ' through OnPaint into an off-screen buffer, which avoids flicker from a separate
            ' background erase.
            Me.SetStyle(ControlStyles.ResizeRedraw, True)
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.ContainerControl, True)
            Me._gradient_Begin = System.Drawing.SystemColors.ActiveCaption
            Me._gradient_End = System.Drawing.SystemColors.Control

            ' By default the gradient runs horizontally from Gradient_Begin to Gradient_End.
            ' DiagonalForward has no effect until Diagonal is set.
            Me.m_horizontal = True
            Me.m_beginToEnd = True

            Me.m_diagonal = False
            Me.m_sigmaBell = False
            Me.m_diagonalForward = True
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim mode As System.Drawing.Drawing2D.LinearGradientMode
            Dim col3 As Color
            Dim col4 As Color

            col3 = Me._gradient_Begin
            col4 = Me._gradient_End

            ' Example: with Horizontal False, BeginToEnd False, Diagonal True and DiagonalForward
            ' False, the mode first becomes Vertical, the colours swap, and then BackwardDiagonal
            ' replaces Vertical. The result runs from Gradient_End to Gradient_Begin.
            If Me.m_horizontal Then
                mode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
            Else
                mode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
            End If
            If Not Me.m_beginToEnd Then
                col3 = Me._gradient_End
                col4 = Me._gradient_Begin
            End If
            If Me.m_diagonal Then
                If Me.m_diagonalForward Then
                    mode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
                Else
                    mode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
                End If
            End If

            ' A zero-sized panel, for example while the form is minimised, returns here because
            ' LinearGradientBrush rejects a rectangle with no width or height.
            If Me.Width <= 0 OrElse Me.Height <= 0 Then
                Return
            End If

            Dim rectg As New Rectangle(0, 0, Me.Width, Me.Height)

            Dim b2 As New System.Drawing.Drawing2D.LinearGradientBrush(rectg, col3, col4, mode)

            ' With 0.7, the end colour peaks 70% of the way along the gradient and fades back
            ' toward the start colour on both sides, so it shows as a band instead of sitting at
            ' the edge.
            If Me.m_sigmaBell Then
                b2.SetSigmaBellShape(0.7F)
            End If
            e.Graphics.FillRectangle(b2, rectg)
            ' Each paint creates a new brush, so disposing it here releases its GDI+ resources on
            ' every repaint.
            b2.Dispose()

            Dim brush As New System.Drawing.SolidBrush(Me.ForeColor)
            brush.Dispose()

        End Sub
    End Class
End Class
End Namespace
