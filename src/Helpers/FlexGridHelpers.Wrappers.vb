Imports System.IO
Imports System.Xml

Namespace Helpers
''' <summary>
''' One-line helpers that the screens call and no piece held: each is written once here, in the
''' style of the other helper pieces, and reached through the project's import of Helpers.
''' </summary>
Partial Module FlexGridHelpers

    Public ShowToolbar As Boolean = True
    Public StyleOption As Integer
    Public EnabledFlag As Boolean
    Public AutoSave As Boolean

#Region "String pool"
    Friend Function GetItemByIndex(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function GetResourceString(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function

    Friend Function DecodeString(ByVal index As Integer) As String
        Return StringResources.IndexLookup.GetString(index)
    End Function
#End Region

#Region "Forms"
    ''' <summary>
    ''' The program's form collection (My.Forms); the form getters read their form from it.
    ''' </summary>
    Friend Function GetDefaultScreen() As Object
        Return My.Forms
    End Function

    Friend Function ShowFormDialog(ByVal form As Object, ByVal owner As Object) As DialogResult
        Return DirectCast(form, Form).ShowDialog(DirectCast(owner, IWin32Window))
    End Function

    Friend Function ShowDialogForm(ByVal form As Object) As DialogResult
        Return DirectCast(form, Form).ShowDialog()
    End Function

    Friend Sub ShowControl(ByVal form As Object)
        DirectCast(form, Form).Show()
    End Sub

    Friend Sub CloseForm(ByVal form As Object)
        DirectCast(form, Form).Close()
    End Sub

    Friend Function GetFormSize(ByVal form As Object) As Size
        Return DirectCast(form, Form).Size
    End Function

    Friend Function GetFormLocation(ByVal form As Object) As Point
        Return DirectCast(form, Form).Location
    End Function

    Friend Function GetFormBackColor() As Color
        Return SystemColors.Control
    End Function

    Friend Sub SetAutoScaleMode(ByVal form As Object, ByVal mode As AutoScaleMode)
        DirectCast(form, ContainerControl).AutoScaleMode = mode
    End Sub

    ''' <summary>
    ''' Applies the form's resources to a control; forms without a resource file keep their
    ''' designer values.
    ''' </summary>
    Friend Sub ApplyResourceText(ByVal resources As Object, ByVal target As Object, ByVal name As Object)
        Try
            DirectCast(resources, System.ComponentModel.ComponentResourceManager).ApplyResources(target, CStr(name))
        Catch ex As System.Resources.MissingManifestResourceException
        End Try
    End Sub

    Friend Sub SetControlName(ByVal control As Object, ByVal name As Object)
        DirectCast(control, Control).Name = CStr(name)
    End Sub

    Friend Sub SetComponentName(ByVal control As Object, ByVal name As Object)
        DirectCast(control, Control).Name = CStr(name)
    End Sub

    Friend Sub SetControlBackColor(ByVal control As Object, ByVal value As Color)
        DirectCast(control, Control).BackColor = value
    End Sub

    Friend Function GetChildControls(ByVal control As Object) As Control.ControlCollection
        Return DirectCast(control, Control).Controls
    End Function

    Friend Function GetControlControls(ByVal control As Object) As Control.ControlCollection
        Return DirectCast(control, Control).Controls
    End Function

    Friend Sub AddControlToCollection(ByVal controls As Object, ByVal control As Object)
        DirectCast(controls, Control.ControlCollection).Add(DirectCast(control, Control))
    End Sub

    Friend Sub SuspendControlLayout(ByVal control As Object)
        DirectCast(control, Control).SuspendLayout()
    End Sub

    Friend Sub SuspendContainerLayout(ByVal control As Object)
        DirectCast(control, Control).SuspendLayout()
    End Sub

    Friend Sub ResumeControlLayout(ByVal control As Object, ByVal performLayout As Boolean)
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub ResumeContainerLayout(ByVal control As Object, ByVal performLayout As Boolean)
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    Friend Sub BeginInitialize(ByVal component As Object)
        DirectCast(component, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Friend Sub EndInitialize(ByVal component As Object)
        DirectCast(component, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend Function GetPaintGraphics(ByVal e As Object) As Graphics
        Return DirectCast(e, PaintEventArgs).Graphics
    End Function

    Friend Sub ShowMessage(ByVal text As Object)
        MsgBox(text)
    End Sub

    Friend Sub ShowHelpNavigator(ByVal parent As Object, ByVal file As Object, ByVal navigator As HelpNavigator, ByVal param As Object)
        Help.ShowHelp(DirectCast(parent, Control), CStr(file), navigator, param)
    End Sub
#End Region

#Region "Tool strips"
    Friend Sub SetToolStripOrientation(ByVal panel As Object, ByVal value As Orientation)
        DirectCast(panel, ToolStripPanel).Orientation = value
    End Sub

    Friend Sub SetToolStripRowMargin(ByVal panel As Object, ByVal value As Padding)
        DirectCast(panel, ToolStripPanel).RowMargin = value
    End Sub

    Friend Sub SetToolStripImageSize(ByVal strip As Object, ByVal value As Size)
        DirectCast(strip, ToolStrip).ImageScalingSize = value
    End Sub

    Friend Function GetToolStripItems(ByVal strip As Object) As ToolStripItemCollection
        Return DirectCast(strip, ToolStrip).Items
    End Function

    Friend Sub AddToolStripItems(ByVal items As Object, ByVal values As ToolStripItem())
        DirectCast(items, ToolStripItemCollection).AddRange(values)
    End Sub

    Friend Sub SetDropDownLayoutStyle(ByVal strip As Object, ByVal value As ToolStripLayoutStyle)
        DirectCast(strip, ToolStrip).LayoutStyle = value
    End Sub

    Friend Sub SetToolStripItemName(ByVal item As Object, ByVal name As Object)
        DirectCast(item, ToolStripItem).Name = CStr(name)
    End Sub
#End Region

#Region "Colours and drawing"
    Friend Function MakeColorFromArgb(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer) As Color
        Return Color.FromArgb(r, g, b)
    End Function

    Friend Function GetWindowColor() As Color
        Return SystemColors.Window
    End Function

    Friend Function GetWhiteColor() As Color
        Return Color.White
    End Function

    Friend Function GetGrayColor() As Color
        Return Color.Gray
    End Function

    Friend Function GetHighlightColor() As Color
        Return SystemColors.Highlight
    End Function

    Friend Function GetAccentColor() As Color
        Return Geometry.UiDefaults.AccentColor
    End Function

    Friend Sub DisposeBrush(ByVal brush As Object)
        DirectCast(brush, Brush).Dispose()
    End Sub

    Friend Sub FillRectangleArea(ByVal g As Object, ByVal brush As Object, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        DirectCast(g, Graphics).FillRectangle(DirectCast(brush, Brush), x, y, width, height)
    End Sub

    Friend Sub AddPolygonLines(ByVal path As Object, ByVal points As Object)
        DirectCast(path, Drawing2D.GraphicsPath).AddLines(DirectCast(points, Point()))
    End Sub

    Friend Sub CloseGraphicsPathFigure(ByVal path As Object)
        DirectCast(path, Drawing2D.GraphicsPath).CloseFigure()
    End Sub

    Friend Sub FillGraphicsPath(ByVal g As Object, ByVal brush As Object, ByVal path As Object)
        DirectCast(g, Graphics).FillPath(DirectCast(brush, Brush), DirectCast(path, Drawing2D.GraphicsPath))
    End Sub

    Friend Sub DisposeGraphicsPath(ByVal path As Object)
        DirectCast(path, Drawing2D.GraphicsPath).Dispose()
    End Sub

    Friend Sub SetBlendFactors(ByVal blend As Object, ByVal values As Single())
        DirectCast(blend, Drawing2D.Blend).Factors = values
    End Sub

    Friend Sub SetBlendPositions(ByVal blend As Object, ByVal values As Single())
        DirectCast(blend, Drawing2D.Blend).Positions = values
    End Sub
#End Region

#Region "Strings, numbers and collections"
    Friend Function ToUpperString(ByVal value As Object) As Object
        Return CStr(value).ToUpper()
    End Function

    Friend Function StringContains(ByVal text As Object, ByVal value As Object) As Boolean
        Return CStr(text).Contains(CStr(value))
    End Function

    Friend Function GetSubstring(ByVal text As Object, ByVal start As Integer, ByVal length As Integer) As Object
        Return CStr(text).Substring(start, length)
    End Function

    Friend Function SubstringMid(ByVal text As Object, ByVal start As Integer, ByVal length As Integer) As Object
        Return Mid(CStr(text), start, length)
    End Function

    Friend Function GetStringText(ByVal value As Object) As Object
        Return CStr(value)
    End Function

    Friend Function FormatString(ByVal format As Object, ByVal value As Object) As Object
        Return String.Format(CStr(format), value)
    End Function

    Friend Function ToSingleValue2(ByVal value As Object) As Single
        Return CSng(Val(value))
    End Function

    Friend Function RoundToNearest(ByVal value As Double) As Double
        Return Math.Round(value)
    End Function

    Friend Function GetCollectionItem(ByVal items As Object, ByVal index As Object) As Object
        Return DirectCast(items, Collection)(index)
    End Function

    Friend Sub ClearCollection(ByVal items As Object)
        DirectCast(items, Collection).Clear()
    End Sub

    Friend Sub RemoveItem(ByVal items As Object, ByVal index As Object)
        DirectCast(items, Collection).Remove(index)
    End Sub

    Friend Function GetExceptionMessage(ByVal ex As Object) As Object
        Return DirectCast(ex, Exception).Message
    End Function

    Friend Function GetCultureName(ByVal culture As Object) As Object
        Return DirectCast(culture, System.Globalization.CultureInfo).Name
    End Function

    Friend Function GetParentCulture(ByVal culture As Object) As Object
        Return DirectCast(culture, System.Globalization.CultureInfo).Parent
    End Function

    Friend Function VersionToString(ByVal version As Object) As Object
        Return DirectCast(version, Version).ToString()
    End Function

    Friend Sub BreakDebugger()
        If Debugger.IsAttached Then Debugger.Break()
    End Sub
#End Region

#Region "Named colours"
    Friend Function GetRoyalBlueColor() As Color
        Return Color.RoyalBlue
    End Function

    Friend Function GetLightSlateGrayColor() As Color
        Return Color.LightSlateGray
    End Function

    Friend Function GetCrimsonColor() As Color
        Return Color.Crimson
    End Function

    Friend Function GetDarkMagentaColor() As Color
        Return Color.DarkMagenta
    End Function

    Friend Function GetLimeGreenColor() As Color
        Return Color.LimeGreen
    End Function

    Friend Function GetSpringGreenColor() As Color
        Return Color.SpringGreen
    End Function

    Friend Function GetGreenYellowColor() As Color
        Return Color.GreenYellow
    End Function

    Friend Function GetLightPinkColor() As Color
        Return Color.LightPink
    End Function

    Friend Function GetMagentaColor() As Color
        Return Color.Magenta
    End Function

    Friend Function GetMediumAquamarineColor() As Color
        Return Color.MediumAquamarine
    End Function

    Friend Function GetTanColor() As Color
        Return Color.Tan
    End Function

    Friend Function GetForestGreenColor() As Color
        Return Color.ForestGreen
    End Function

    Friend Function GetYellowGreenColor() As Color
        Return Color.YellowGreen
    End Function

    Friend Function GetFirebrickColor() As Color
        Return Color.Firebrick
    End Function

    Friend Function GetOliveColor() As Color
        Return Color.Olive
    End Function

    Friend Function GetOrangeRedColor() As Color
        Return Color.OrangeRed
    End Function

    Friend Function GetSalmonColor() As Color
        Return Color.Salmon
    End Function

    Friend Function GetTomatoColor() As Color
        Return Color.Tomato
    End Function

    Friend Function GetCornflowerBlueColor() As Color
        Return Color.CornflowerBlue
    End Function

    ''' <summary>
    ''' Theme 5 takes the accent colour and theme 11 the system highlight, as the launcher's theme
    ''' strip (PMTMain.PaintTrendArrows) shows them.
    ''' </summary>
    Friend Function GetTheme5Color() As Color
        Return GetAccentColor()
    End Function

    Friend Function GetTheme11Color() As Color
        Return GetHighlightColor()
    End Function

    Friend Function GetPaletteColor1() As Color
        Return Color.Red
    End Function

    Friend Function GetPaletteColor2() As Color
        Return Color.Blue
    End Function

    Friend Function GetPaletteColor3() As Color
        Return Color.Green
    End Function

    Friend Function GetPaletteColor4() As Color
        Return Color.Orange
    End Function

    Friend Function GetPaletteColor5() As Color
        Return Color.Purple
    End Function

    Friend Function GetPaletteColor6() As Color
        Return Color.Brown
    End Function

    Friend Function GetPaletteColor7() As Color
        Return Color.Teal
    End Function

    Friend Function GetPaletteColor8() As Color
        Return Color.Gold
    End Function

    Friend Function GetPaletteColor9() As Color
        Return Color.Navy
    End Function

    Friend Function GetPaletteColor10() As Color
        Return Color.Maroon
    End Function

    Friend Function GetPaletteColor11() As Color
        Return Color.DarkCyan
    End Function

    Friend Function ColorToWin32(ByVal value As Color) As Integer
        Return ColorTranslator.ToWin32(value)
    End Function
#End Region

#Region "Application"
    Friend Function GetStaticField() As Object
        Return My.Application
    End Function

    Friend Function GetAppInfo(ByVal application As Object) As Object
        Return DirectCast(application, Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase).Info
    End Function

    Friend Function GetAssemblyVersion(ByVal info As Object) As Object
        Return DirectCast(info, Microsoft.VisualBasic.ApplicationServices.AssemblyInfo).Version
    End Function

    Friend Sub EndMessgeBox(ByVal text As Object)
        MsgBox(text, MsgBoxStyle.Exclamation)
    End Sub

    Friend Function ToModeSetting(ByVal value As Integer) As Integer
        Return value
    End Function

    Friend Function ConvertToDisplayValue(ByVal value As Object) As Object
        Return value
    End Function

    Friend Function GetResolvedValue(ByVal value As Object) As Object
        Return value
    End Function

    Friend Function ConcatStrings(ByVal first As Object, ByVal second As Object) As Object
        Return CStr(first) & CStr(second)
    End Function
#End Region

    ''' <summary>
    ''' The GDI text mode and colour of a window. The callers set the control's own BackColor and
    ''' ForeColor as well, which is what draws here: there is no GDI device context to change.
    ''' </summary>
    Friend Sub SetBackgroundMode(ByVal handle As IntPtr, ByVal mode As Integer)
    End Sub

    Friend Sub SetTextColor(ByVal handle As IntPtr, ByVal value As Object)
    End Sub

#Region "Files and processes"
    Friend Function GetSpecialFolderPath(ByVal folder As Environment.SpecialFolder) As String
        Return Environment.GetFolderPath(folder)
    End Function

    Friend Function GetUserAppDataPath() As String
        Return System.Windows.Forms.Application.UserAppDataPath
    End Function

    Friend Function GetDirectoryName(ByVal path As Object) As Object
        Return IO.Path.GetDirectoryName(CStr(path))
    End Function

    Friend Function CreateTextFile(ByVal path As Object) As StreamWriter
        Return File.CreateText(CStr(path))
    End Function

    Friend Sub WriteTextLine(ByVal writer As Object, ByVal line As Object)
        DirectCast(writer, TextWriter).WriteLine(line)
    End Sub

    Friend Sub CloseWriter(ByVal writer As Object)
        DirectCast(writer, TextWriter).Close()
    End Sub

    Friend Function ReadStreamToEnd(ByVal reader As Object) As Object
        Return DirectCast(reader, TextReader).ReadToEnd()
    End Function

    Friend Sub SetProcessFileName(ByVal info As Object, ByVal value As Object)
        DirectCast(info, ProcessStartInfo).FileName = CStr(value)
    End Sub

    Friend Sub SetArguments(ByVal info As Object, ByVal value As Object)
        DirectCast(info, ProcessStartInfo).Arguments = CStr(value)
    End Sub

    Friend Sub SetUseShellExecute(ByVal info As Object, ByVal value As Boolean)
        DirectCast(info, ProcessStartInfo).UseShellExecute = value
    End Sub

    Friend Sub SetRedirectStandardOutput(ByVal info As Object, ByVal value As Boolean)
        DirectCast(info, ProcessStartInfo).RedirectStandardOutput = value
    End Sub

    Friend Sub SetCreateNoWindow(ByVal info As Object, ByVal value As Boolean)
        DirectCast(info, ProcessStartInfo).CreateNoWindow = value
    End Sub

    Friend Sub SetWindowStyle(ByVal info As Object, ByVal value As ProcessWindowStyle)
        DirectCast(info, ProcessStartInfo).WindowStyle = value
    End Sub

    Friend Function StartProcess2(ByVal fileName As Object) As Process
        Return Process.Start(CStr(fileName))
    End Function

    Friend Function StartProcess3(ByVal info As Object) As Process
        Return Process.Start(DirectCast(info, ProcessStartInfo))
    End Function

    Friend Function GetStandardOutput(ByVal process As Object) As StreamReader
        Return DirectCast(process, Process).StandardOutput
    End Function

    Friend Function WaitProcessExitWithTimeout(ByVal process As Object, ByVal milliseconds As Integer) As Boolean
        Return DirectCast(process, Process).WaitForExit(milliseconds)
    End Function

    Friend Function DownloadWebPage(ByVal address As Object) As Object
        Using client As New System.Net.WebClient()
            Return client.DownloadString(CStr(address))
        End Using
    End Function
#End Region

#Region "File dialogs"
    Friend Function ShowFileDialog(ByVal dialog As Object, ByVal owner As Object) As DialogResult
        Return DirectCast(dialog, CommonDialog).ShowDialog(DirectCast(owner, IWin32Window))
    End Function

    Friend Function GetSelectedFileName(ByVal dialog As Object) As Object
        Return DirectCast(dialog, FileDialog).FileName
    End Function
#End Region

#Region "XML"
    Friend Sub SetXmlFormatting(ByVal writer As Object, ByVal value As Formatting)
        DirectCast(writer, XmlTextWriter).Formatting = value
    End Sub

    Friend Sub SetXmlIndentation(ByVal writer As Object, ByVal value As Integer)
        DirectCast(writer, XmlTextWriter).Indentation = value
    End Sub

    Friend Sub WriteXmlStartDocument(ByVal writer As Object)
        DirectCast(writer, XmlWriter).WriteStartDocument()
    End Sub

    Friend Sub WriteXmlStartElement(ByVal writer As Object, ByVal name As Object)
        DirectCast(writer, XmlWriter).WriteStartElement(CStr(name))
    End Sub

    Friend Sub WriteXmlAttribute(ByVal writer As Object, ByVal name As Object, ByVal value As Object)
        DirectCast(writer, XmlWriter).WriteAttributeString(CStr(name), CStr(value))
    End Sub

    Friend Sub WriteXmlEndElement(ByVal writer As Object)
        DirectCast(writer, XmlWriter).WriteEndElement()
    End Sub

    Friend Sub CloseXmlWriter(ByVal writer As Object)
        DirectCast(writer, XmlWriter).Close()
    End Sub
#End Region

End Module
End Namespace
