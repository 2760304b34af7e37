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

                        ' The first three characters are read as a version number, so output
                        ' starting "3.7" gives 3.7 and passes.
                        If ToSingleValue2(GetSubstring(sOut, 0, 3)) >= 3.5 Then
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
                        ElseIf ToSingleValue2(GetSubstring(sOut, 0, 3)) >= 3.5 Then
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
    End Class
End Namespace
