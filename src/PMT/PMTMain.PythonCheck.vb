Imports System.IO

Namespace PMT
    Partial Public Class PMTMain
        Inherits System.Windows.Forms.Form

        <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Function CheckPython170() As Boolean

            Dim blnReadyToRun As Boolean
            Dim py As ProcessStartInfo
            Dim sLogInfo, filePy As String

            py = New ProcessStartInfo()
            ' The script must be fully written and closed before either interpreter runs. Its path
            ' is rebuilt from the same index later, so those indexes must stay equal.
            Using scriptWriter As StreamWriter = CreateTextFile(ConcatStrings(GetSpecialFolderPath(Environment.SpecialFolder.InternetCache), GetItemByIndex(238666)))
                Dim sLine As String = GetItemByIndex(238312)
                WriteTextLine(scriptWriter, sLine)
                sLine = GetItemByIndex(238336)
                WriteTextLine(scriptWriter, sLine)
                sLine = GetItemByIndex(238476)
                WriteTextLine(scriptWriter, sLine)
                sLine = GetItemByIndex(238514)
                WriteTextLine(scriptWriter, sLine)
                CloseWriter(scriptWriter)
            End Using

            Try
                ' The executable name goes through this shared field, so other readers of it see
                ' the new value.
                Global.Helpers.FlexGridHelpers.Label = GetItemByIndex(19402)
                sLogInfo = ConcatStrings(GetSpecialFolderPath(Environment.SpecialFolder.InternetCache), GetItemByIndex(238666))
                filePy = Global.Helpers.FlexGridHelpers.Label
                SetProcessFileName(py, filePy)
                SetWindowStyle(py, ProcessWindowStyle.Hidden)
                SetArguments(py, FormatString(GetItemByIndex(19612), sLogInfo))
                ' Output redirection requires shell execution to be off.
                SetUseShellExecute(py, False)
                SetRedirectStandardOutput(py, True)
                SetCreateNoWindow(py, True)

                Using pPMT As Process = StartProcess3(py)
                    WaitProcessExitWithTimeout(pPMT, 100)
                    Dim sOut As String
                    Using prc As StreamReader = GetStandardOutput(pPMT)
                        sOut = ReadStreamToEnd(prc)
                        If sOut Is Nothing Then
                            ShowMessage(GetItemByIndex(238686))
                            blnReadyToRun = False
                            Return blnReadyToRun
                        End If

                        ' This marker in the output means the check failed, so the output is shown
                        ' to the user.
                        If StringContains(sOut, GetItemByIndex(238580)) Then
                            ShowMessage(ConcatStrings(GetItemByIndex(238722), GetStringText(sOut)))
                            blnReadyToRun = False
                            Return blnReadyToRun
                        End If

                        ' The leading major and minor numbers are read as a version, so output
                        ' starting "3.7" passes.
                        If IsPythonVersionSupported(sOut) Then
                            If StringContains(sOut, GetItemByIndex(238638)) Then
                                blnReadyToRun = True
                            Else
                                blnReadyToRun = False
                            End If
                        Else
                            blnReadyToRun = False
                        End If
                        Return blnReadyToRun
                    End Using
                End Using
            Catch ex As Exception
                GetExceptionMessage(ex)
            End Try

            ' A fresh start info keeps no settings from the first attempt.
            py = New ProcessStartInfo()

            ' blnReadyToRun is still False here, so an exception in this block makes the result
            ' False.
            Try
                Global.Helpers.FlexGridHelpers.Label = GetItemByIndex(238736)
                sLogInfo = ConcatStrings(GetSpecialFolderPath(Environment.SpecialFolder.InternetCache), GetItemByIndex(238666))
                filePy = Global.Helpers.FlexGridHelpers.Label
                SetProcessFileName(py, filePy)
                SetWindowStyle(py, ProcessWindowStyle.Hidden)
                SetArguments(py, FormatString(GetItemByIndex(19612), sLogInfo))
                SetUseShellExecute(py, False)
                SetRedirectStandardOutput(py, True)
                SetCreateNoWindow(py, True)

                Using pPMT As Process = StartProcess3(py)
                    WaitProcessExitWithTimeout(pPMT, 100)
                    Dim sOut As String
                    Using prc As StreamReader = GetStandardOutput(pPMT)
                        sOut = ReadStreamToEnd(prc)
                        If sOut Is Nothing Then
                            ShowMessage(GetItemByIndex(238536))
                            blnReadyToRun = False
                        ElseIf StringContains(sOut, GetItemByIndex(238580)) Then
                            ShowMessage(ConcatStrings(GetItemByIndex(238594), GetStringText(sOut)))
                            blnReadyToRun = False
                        ElseIf IsPythonVersionSupported(sOut) Then
                            If StringContains(sOut, GetItemByIndex(238638)) Then
                                blnReadyToRun = True
                            Else
                                blnReadyToRun = False
                            End If
                        Else
                            blnReadyToRun = False
                        End If
                    End Using
                End Using
            Catch ex As Exception
                GetExceptionMessage(ex)
            End Try

            Return blnReadyToRun
        End Function

        Private Function IsPythonVersionSupported(sOut As String) As Boolean
            Dim parts() As String = sOut.Split("."c)
            Dim major, minor As Integer
            If parts.Length >= 2 AndAlso Integer.TryParse(parts(0), major) Then
                Dim i As Integer = 0
                While i < parts(1).Length AndAlso Char.IsDigit(parts(1)(i))
                    i += 1
                End While
                If Integer.TryParse(parts(1).Substring(0, i), minor) Then
                    Return major > 3 OrElse (major = 3 AndAlso minor >= 5)
                End If
            End If
            Return ToSingleValue2(GetSubstring(sOut, 0, 3)) >= 3.5
        End Function
    End Class
End Namespace
