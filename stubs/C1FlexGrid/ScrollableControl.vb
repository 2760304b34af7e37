Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.C1.Win.C1FlexGrid.Util.BaseControls

    ''' <summary>
    ''' Base of the grid control: a Windows Forms control with a border (BorderStyle) and the
    ''' inner rectangle left inside it.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(False)>
    Public Class ScrollableControl
        Inherits Control

        Private _borderStyle As BorderStyleEnum = BorderStyleEnum.Fixed3D

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            DoubleBuffered = True
        End Sub

        Public Property BorderStyle As BorderStyleEnum
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyleEnum)
                If _borderStyle = value Then Return
                _borderStyle = value
                OnBorderChanged()
            End Set
        End Property

        Protected Overridable Sub OnBorderChanged()
            Invalidate()
        End Sub

        ''' <summary>Width of the border in pixels.</summary>
        Protected ReadOnly Property BorderWidth As Integer
            Get
                Select Case _borderStyle
                    Case BorderStyleEnum.None : Return 0
                    Case BorderStyleEnum.Fixed3D : Return 2
                    Case Else : Return 1
                End Select
            End Get
        End Property

        ''' <summary>The client rectangle without the border.</summary>
        Protected ReadOnly Property InnerRectangle As Rectangle
            Get
                Dim r = ClientRectangle
                Dim b = BorderWidth
                r.Inflate(-b, -b)
                If r.Width < 0 Then r.Width = 0
                If r.Height < 0 Then r.Height = 0
                Return r
            End Get
        End Property

        Protected Sub DrawBorder(g As Graphics)
            Dim r = ClientRectangle
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Select Case _borderStyle
                Case BorderStyleEnum.None
                Case BorderStyleEnum.Fixed3D
                    ControlPaint.DrawBorder3D(g, r, Border3DStyle.Sunken)
                Case BorderStyleEnum.Light3D
                    ControlPaint.DrawBorder3D(g, r, Border3DStyle.SunkenOuter)
                Case Else
                    Using p As New Pen(SystemColors.ControlDark)
                        g.DrawRectangle(p, 0, 0, r.Width - 1, r.Height - 1)
                    End Using
            End Select
        End Sub
    End Class

End Namespace
