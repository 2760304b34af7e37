Imports System.Reflection

Namespace Global.Lassalle.Flow

    ''' <summary>
    ''' Mono only: libgdiplus records nothing into a Metafile and cannot save one. To let the code's
    ''' "export metafile, then Save(file, format)" work there, the Metafile object is given the
    ''' native image of a bitmap of the diagram (Mono's Image keeps it in the private field
    ''' nativeObject). Any failure leaves the metafile as it was.
    ''' </summary>
    Friend NotInheritable Class MonoImage
        Private Sub New()
        End Sub

        Friend Shared ReadOnly IsMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

        Friend Shared Sub TakeOverBitmap(target As Image, source As Bitmap)
            Try
                Dim fi As FieldInfo = GetType(Image).GetField("nativeObject", BindingFlags.NonPublic Or BindingFlags.Instance)
                If fi Is Nothing OrElse fi.FieldType IsNot GetType(IntPtr) Then Return
                Dim copy As New Bitmap(source)
                Dim oldHandle As IntPtr = CType(fi.GetValue(target), IntPtr)
                Dim newHandle As IntPtr = CType(fi.GetValue(copy), IntPtr)
                If newHandle = IntPtr.Zero Then Return
                fi.SetValue(target, newHandle)
                ' The copy no longer owns its native image; the target frees it when disposed.
                fi.SetValue(copy, IntPtr.Zero)
                GC.SuppressFinalize(copy)
                If oldHandle <> IntPtr.Zero Then
                    Dim gdip As Type = GetType(Image).Assembly.GetType("System.Drawing.GDIPlus")
                    Dim dispose As MethodInfo = If(gdip Is Nothing, Nothing, gdip.GetMethod("GdipDisposeImage", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic))
                    If dispose IsNot Nothing Then dispose.Invoke(Nothing, New Object() {oldHandle})
                End If
            Catch ex As Exception
                Trace.WriteLine("AddFlow.ExportMetafile (Mono): " & ex.Message)
            End Try
        End Sub
    End Class

End Namespace
