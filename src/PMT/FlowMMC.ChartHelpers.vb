' Shared helpers that take loosely typed Object arguments, cast each one with DirectCast to a
' Windows Forms, stream, image or chart-printing type, and forward the call unchanged. None of
' them keeps state, so they can be called in any order. An argument of the wrong runtime type
' raises InvalidCastException at the cast, before any work is done. A Nothing argument fails only
' at the member access after the cast.
Imports System.IO
Imports C1.Chart.Printing
Imports C1.Win.Chart

Namespace PMT
    Partial Public Class FlowMMC
        Inherits System.Windows.Forms.Form

#Region "Chart"

        ''' <summary>
        ''' Passes both integers through in the same order to Helpers.FlexGridHelpers.SortMatrix and
        ''' adds no checks of its own.
        ''' </summary>
        Friend Shared Sub CopyGrid(ByVal target As Object, ByVal first As Integer, ByVal second As Integer)
            Helpers.FlexGridHelpers.SortMatrix(target, first, second)
        End Sub

        Friend Shared Sub SetFileDialogFilter(ByVal dialog As Object, ByVal value As Object)
            DirectCast(dialog, FileDialog).Filter = DirectCast(value, String)
        End Sub

        Friend Shared Sub SetFileDialogDefaultExt(ByVal dialog As Object, ByVal value As Object)
            DirectCast(dialog, FileDialog).DefaultExt = DirectCast(value, String)
        End Sub

        Friend Shared Sub SetFileDialogFileName(ByVal dialog As Object, ByVal value As Object)
            DirectCast(dialog, FileDialog).FileName = DirectCast(value, String)
        End Sub

        ''' <summary>
        ''' The cast here is to SaveFileDialog, not FileDialog, so passing an OpenFileDialog throws
        ''' InvalidCastException even though the setters above accept it.
        ''' </summary>
        Friend Shared Sub SetOverwritePrompt(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, SaveFileDialog).OverwritePrompt = value
        End Sub

        Friend Shared Sub SetCheckPathExists(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).CheckPathExists = value
        End Sub

        Friend Shared Sub SetRestoreDirectory(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).RestoreDirectory = value
        End Sub

        Friend Shared Sub SetValidateNames(ByVal dialog As Object, ByVal value As Boolean)
            DirectCast(dialog, FileDialog).ValidateNames = value
        End Sub

        ''' <summary>
        ''' The owner must implement IWin32Window, such as a Form, so the dialog is shown modal to
        ''' that window; the DialogResult is returned as is.
        ''' </summary>
        Friend Shared Function ShowCommonDialog(ByVal dialog As Object, ByVal owner As Object) As DialogResult
            Return DirectCast(dialog, CommonDialog).ShowDialog(DirectCast(owner, IWin32Window))
        End Function

        Friend Shared Function GetControlVisible(ByVal ctrl As Object) As Boolean
            Return DirectCast(ctrl, Control).Visible
        End Function

        ''' <summary>
        ''' Only a SaveFileDialog is accepted. The returned Stream is a new open file handle that
        ''' the caller must close.
        ''' </summary>
        Friend Shared Function OpenSaveFile(ByVal dialog As Object) As Object
            Return DirectCast(dialog, SaveFileDialog).OpenFile()
        End Function

        Friend Shared Function GetFileDialogFileName(ByVal dialog As Object) As Object
            Return DirectCast(dialog, FileDialog).FileName
        End Function

        ''' <summary>
        ''' Splits on any one of the given characters, so "a,,b" split on "," yields three items,
        ''' the middle one empty. An empty separator array splits on white space.
        ''' </summary>
        Friend Shared Function SplitText(ByVal text As Object, ByVal separators As Object) As Object
            Return DirectCast(text, String).Split(DirectCast(separators, Char()))
        End Function

        Friend Shared Function ConvertToText(ByVal value As Object) As Object
            Return CStr(value)
        End Function

        ''' <summary>
        ''' Enum.Parse throws ArgumentException when the text matches no member name or number of
        ''' enumType.
        ''' </summary>
        Friend Shared Function ParseEnumValue(ByVal enumType As System.Type, ByVal value As Object, ByVal ignoreCase As Boolean) As Object
            Return System.Enum.Parse(enumType, DirectCast(value, String), ignoreCase)
        End Function

        Friend Shared Sub SaveChartImage(ByVal chart As Object, ByVal stream As Object, ByVal format As C1.Win.Chart.ImageFormat, ByVal width As Integer, ByVal height As Integer)
            DirectCast(chart, FlexChartBase).SaveImage(DirectCast(stream, Stream), format, width, height)
        End Sub

        ''' <summary>
        ''' GDI+ needs the source stream to stay open for as long as the returned Image is used.
        ''' </summary>
        Friend Shared Function LoadImageFromStream(ByVal stream As Object) As Object
            Return System.Drawing.Image.FromStream(DirectCast(stream, Stream))
        End Function

        Friend Shared Sub CopyImageToClipboard(ByVal img As Object)
            Clipboard.SetImage(DirectCast(img, System.Drawing.Image))
        End Sub

        Friend Shared Sub ShowPageSetup(ByVal printer As Object)
            DirectCast(printer, ChartPrinter).PageSetup()
        End Sub

        Friend Shared Sub ShowPrintSetup(ByVal printer As Object)
            DirectCast(printer, ChartPrinter).PrintSetup()
        End Sub

        ''' <summary>
        ''' The scale value decides how the chart is sized on the printed page.
        ''' </summary>
        Friend Shared Sub PrintChart(ByVal printer As Object, ByVal scale As ChartPrinter.PrintScale)
            DirectCast(printer, ChartPrinter).PrintCtrl(scale)
        End Sub

#End Region 'Chart

    End Class
End Namespace
