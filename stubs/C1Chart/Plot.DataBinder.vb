' Resolves DataSource + Binding/BindingX names into numbers, the way FlexChart binds:
' lists of objects (properties or fields by name, case-insensitive), DataTable/DataView/DataSet
' rows (columns by name), dictionaries, arrays of numbers (no binding name: the item itself).

Imports System.ComponentModel
Imports System.Data
Imports System.Globalization
Imports System.Reflection

Namespace C1.Win.Chart.Internal

    Friend Class ResolvedData
        Public X As Double() = New Double() {}
        Public Y As Double() = New Double() {}
        Public XLabels As String()
        Public XIsDate As Boolean
    End Class

    Friend NotInheritable Class DataBinder
        Private Sub New()
        End Sub

        Public Shared Function Items(source As Object) As List(Of Object)
            Dim res As New List(Of Object)
            If source Is Nothing OrElse TypeOf source Is DBNull Then Return res
            If TypeOf source Is DataSet Then
                Dim ds = DirectCast(source, DataSet)
                If ds.Tables.Count = 0 Then Return res
                source = ds.Tables(0)
            End If
            If TypeOf source Is DataTable Then source = DirectCast(source, DataTable).DefaultView
            If TypeOf source Is IListSource Then
                Try
                    source = DirectCast(source, IListSource).GetList()
                Catch ex As Exception
                End Try
            End If
            If TypeOf source Is String Then
                res.Add(source)
            ElseIf TypeOf source Is IEnumerable Then
                For Each o In DirectCast(source, IEnumerable)
                    res.Add(o)
                Next
            Else
                res.Add(source)
            End If
            Return res
        End Function

        Public Shared Function GetValue(item As Object, name As String) As Object
            If item Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(name) Then Return item
            name = name.Trim()
            Try
                If TypeOf item Is DataRowView Then
                    Dim drv = DirectCast(item, DataRowView)
                    Dim col = drv.DataView.Table.Columns(name)
                    If col IsNot Nothing Then Return drv(col.ColumnName)
                    Return Nothing
                End If
                If TypeOf item Is DataRow Then
                    Dim row = DirectCast(item, DataRow)
                    Dim col = row.Table.Columns(name)
                    If col IsNot Nothing Then Return row(col)
                    Return Nothing
                End If
                If TypeOf item Is IDictionary Then
                    Dim d = DirectCast(item, IDictionary)
                    If d.Contains(name) Then Return d(name)
                    For Each k In d.Keys
                        If String.Equals(Convert.ToString(k, CultureInfo.InvariantCulture), name, StringComparison.OrdinalIgnoreCase) Then Return d(k)
                    Next
                    Return Nothing
                End If
                Dim pd = TypeDescriptor.GetProperties(item).Find(name, True)
                If pd IsNot Nothing Then Return pd.GetValue(item)
                Dim t = item.GetType()
                Dim fi = t.GetField(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If fi IsNot Nothing Then Return fi.GetValue(item)
                Dim pi = t.GetProperty(name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If pi IsNot Nothing AndAlso pi.GetIndexParameters().Length = 0 Then Return pi.GetValue(item, Nothing)
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ''' <summary>Number for a bound value; NaN for empty; ok = False for text that is no number.</summary>
        Public Shared Function ToDouble(v As Object, ByRef isDate As Boolean, ByRef ok As Boolean) As Double
            ok = True
            isDate = False
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Double.NaN
            If TypeOf v Is DateTime Then isDate = True : Return DirectCast(v, DateTime).ToOADate()
            If TypeOf v Is DateTimeOffset Then isDate = True : Return DirectCast(v, DateTimeOffset).DateTime.ToOADate()
            If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), 1, 0)
            If TypeOf v Is TimeSpan Then Return DirectCast(v, TimeSpan).TotalDays
            If TypeOf v Is String Then
                Dim s = DirectCast(v, String)
                If s.Trim().Length = 0 Then Return Double.NaN
                Dim d As Double
                If Double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return d
                If Double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d
                ok = False
                Return Double.NaN
            End If
            If TypeOf v Is IConvertible Then
                Try
                    Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                Catch ex As Exception
                End Try
            End If
            ok = False
            Return Double.NaN
        End Function

        Public Shared Function ToDoubles(values As IEnumerable) As Double()
            Dim res As New List(Of Double)
            If values Is Nothing Then Return res.ToArray()
            For Each v In values
                Dim isDate, ok As Boolean
                res.Add(ToDouble(v, isDate, ok))
            Next
            Return res.ToArray()
        End Function

        Public Shared Function FirstName(binding As String) As String
            If String.IsNullOrEmpty(binding) Then Return binding
            Dim i = binding.IndexOf(","c)
            Return If(i >= 0, binding.Substring(0, i), binding).Trim()
        End Function

        ''' <summary>Binds the items of a source: y from yName, x from xName (or the item index).</summary>
        Public Shared Function Bind(source As Object, xName As String, yName As String) As ResolvedData
            Dim res As New ResolvedData()
            Dim list = Items(source)
            Dim n = list.Count
            res.X = New Double(n - 1) {}
            res.Y = New Double(n - 1) {}
            Dim xRaw(n - 1) As Object
            Dim xNumeric = True
            Dim allDates = n > 0
            yName = FirstName(yName)
            For i = 0 To n - 1
                Dim isDate, ok As Boolean
                res.Y(i) = ToDouble(GetValue(list(i), yName), isDate, ok)
                If String.IsNullOrEmpty(xName) Then
                    res.X(i) = i
                    allDates = False
                Else
                    xRaw(i) = GetValue(list(i), xName)
                    res.X(i) = ToDouble(xRaw(i), isDate, ok)
                    If Not ok Then xNumeric = False
                    If Not isDate Then allDates = False
                End If
            Next
            If Not xNumeric Then
                ' categories: x is the position, the text is the label
                res.XLabels = New String(n - 1) {}
                For i = 0 To n - 1
                    res.X(i) = i
                    res.XLabels(i) = Convert.ToString(xRaw(i), CultureInfo.CurrentCulture)
                Next
            End If
            res.XIsDate = allDates
            Return res
        End Function

        ''' <summary>Texts of the items of a source (for axis labels): by name, or the item as text.</summary>
        Public Shared Function Texts(source As Object, name As String) As String()
            Dim list = Items(source)
            Return list.Select(Function(o) Convert.ToString(GetValue(o, FirstName(name)), CultureInfo.CurrentCulture)).ToArray()
        End Function
    End Class

End Namespace
