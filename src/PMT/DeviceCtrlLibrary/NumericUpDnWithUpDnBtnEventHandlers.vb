Namespace PMT.DeviceCtrlLibrary
    ''' <summary>
    ''' A NumericUpDown that reports its two spin buttons separately: UpButtonClicked after the up
    ''' button (or the Up key) raised the value, DownButtonClicked after the down button lowered it.
    ''' ValueChanged alone cannot tell the two apart from typing. StaticWarte places one on its
    ''' input table (hidden at start).
    ''' </summary>
    Public Class NumericUpDnWithUpDnBtnEventHandlers
        Inherits NumericUpDown

        Public Event UpButtonClicked As EventHandler
        Public Event DownButtonClicked As EventHandler

        Public Overrides Sub UpButton()
            MyBase.UpButton()
            OnUpButtonClicked(EventArgs.Empty)
        End Sub

        Public Overrides Sub DownButton()
            MyBase.DownButton()
            OnDownButtonClicked(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnUpButtonClicked(e As EventArgs)
            RaiseEvent UpButtonClicked(Me, e)
        End Sub

        Protected Overridable Sub OnDownButtonClicked(e As EventArgs)
            RaiseEvent DownButtonClicked(Me, e)
        End Sub
    End Class
End Namespace
