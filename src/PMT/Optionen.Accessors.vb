Imports System.Runtime.CompilerServices

Namespace PMT
Partial Class Optionen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog's pages; the launcher chooses the page before it opens the dialog.
    ''' </summary>
    Public ReadOnly Property OptionTabs As TabControl
        Get
            Return TabControl1
        End Get
    End Property

    ' The label under the solver choice opens the Python page.
    Private Sub OnPythonHintLabelClick(ByVal sender As Object, ByVal e As EventArgs)
        PythonInfo()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetNoneRadio(ByVal f As Optionen) As RadioButton
        Return f.rbNone
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFitRadio(ByVal f As Optionen) As RadioButton
        Return f.rbFit
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMaxRadio(ByVal f As Optionen) As RadioButton
        Return f.rbMax
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWidthRadio(ByVal f As Optionen) As RadioButton
        Return f.rbWidth
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHeightRadio(ByVal f As Optionen) As RadioButton
        Return f.rbHeight
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOriginalRadio(ByVal f As Optionen) As RadioButton
        Return f.RadioButton5
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTileColorComboBox(ByVal f As Optionen) As ComboBox
        Return f.CB_Tilecolor
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSemicolonRadio(ByVal f As Optionen) As RadioButton
        Return f.RadioSemikolon
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTabulatorRadio(ByVal f As Optionen) As RadioButton
        Return f.RadioTabulator
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGroupBox8(ByVal f As Optionen) As GroupBox
        Return f.GroupBox8
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGbScale(ByVal f As Optionen) As GroupBox
        Return f.gbScale
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGroupOptimierung(ByVal f As Optionen) As GroupBox
        Return f.GroupOptimierung
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPythonTimeLabel(ByVal f As Optionen) As Label
        Return f.lblPythonTime
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPythonHintLabel(ByVal f As Optionen) As Label
        Return f.lblPythonHinweis
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPythonCpuTextBox(ByVal f As Optionen) As TextBox
        Return f.tbPythonCPU
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSvgTextBox(ByVal f As Optionen) As TextBox
        Return f.tbSVG
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetHeightTextBox(ByVal f As Optionen) As TextBox
        Return f.tbHeight
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWidthTextBox(ByVal f As Optionen) As TextBox
        Return f.tbWidth
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTopTextBox(ByVal f As Optionen) As TextBox
        Return f.tbTop
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLeftTextBox(ByVal f As Optionen) As TextBox
        Return f.tbLeft
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetScalingYesOption(ByVal f As Optionen) As RadioButton
        Return f.rbSkalierungJa
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetScalingNoOption(ByVal f As Optionen) As RadioButton
        Return f.rbSkalierungNein
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOptionenGanttCheckBox(ByVal f As Optionen) As CheckBox
        Return f.OptionenGanttCheckBox
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAmplCheckBox(ByVal f As Optionen) As CheckBox
        Return f.chkAMPL
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOplCheckBox(ByVal f As Optionen) As CheckBox
        Return f.chkOPL
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGamsCheckBox(ByVal f As Optionen) As CheckBox
        Return f.chkGAMS
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMenuFontSizeTextBox(ByVal f As Optionen) As TextBox
        Return f.txtMenuFontsize
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetRibbonFontSizeTextBox(ByVal f As Optionen) As TextBox
        Return f.txtRibbonFontsize
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTooltipFontSizeTextBox(ByVal f As Optionen) As TextBox
        Return f.txtTooltipFontsize
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTabControl1(ByVal f As Optionen) As TabControl
        Return f.TabControl1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTableLayoutPanel1(ByVal f As Optionen) As TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetOkButton(ByVal f As Optionen) As Button
        Return f.OK_Button
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetCancelButton(ByVal f As Optionen) As Button
        Return f.Cancel_Button
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetColorTestLabel(ByVal f As Optionen) As Label
        Return f.lblFarbTest
    End Function
End Class
End Namespace
