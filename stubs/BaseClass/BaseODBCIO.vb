' Replacement for the maker's library BaseClass, written from its callers: BaseODBCIO runs one query
' on an open ADODB connection and gives its rows as a DataTable.
Imports System.Data

''' <summary>
''' New BaseODBCIO(sql, connection).options.QueryDT runs the query (once, when QueryDT is first read)
''' and returns its rows: one column per field with the name the query gives it, DBNull for NULL,
''' an empty table with its columns when no row comes back. SQL errors reach the caller.
''' </summary>
Public Class BaseODBCIO
    Private ReadOnly _options As QueryOptions

    Public Sub New(ByVal sql As String, ByVal conn As ADODB.Connection)
        _options = New QueryOptions(sql, conn)
    End Sub

    Public ReadOnly Property options() As QueryOptions
        Get
            Return _options
        End Get
    End Property

    Public Class QueryOptions
        Private ReadOnly Sql As String
        Private ReadOnly Conn As ADODB.Connection
        Private Table As DataTable

        Friend Sub New(ByVal sql As String, ByVal conn As ADODB.Connection)
            Me.Sql = sql
            Me.Conn = conn
        End Sub

        Public ReadOnly Property QueryDT() As DataTable
            Get
                If Table Is Nothing Then Table = Run()
                Return Table
            End Get
        End Property

        Private Function Run() As DataTable
            Dim rs As ADODB.Recordset = Conn.Execute(Sql)
            Dim t As New DataTable
            Dim n As Integer = rs.Fields.Count
            Dim names As New List(Of String)
            For i As Integer = 0 To n - 1
                names.Add(UniqueName(names, rs.Fields(i).Name, i))
            Next
            Dim rows As New List(Of Object())
            Do While Not rs.EOF
                Dim values(n - 1) As Object
                For i As Integer = 0 To n - 1
                    values(i) = If(rs.Fields(i).Value, DBNull.Value)
                Next
                rows.Add(values)
                rs.MoveNext()
            Loop
            rs.Close()

            For i As Integer = 0 To n - 1
                Dim column As Integer = i
                Dim type As Type = ColumnType(rows.Select(Function(r) r(column)))
                t.Columns.Add(names(i), type)
                If type IsNot GetType(Object) Then
                    For Each r As Object() In rows
                        If Not IsDBNull(r(i)) AndAlso r(i).GetType() IsNot type Then r(i) = Convert.ChangeType(r(i), type)
                    Next
                End If
            Next
            t.BeginLoadData()
            For Each r As Object() In rows
                t.Rows.Add(r)
            Next
            t.EndLoadData()
            t.AcceptChanges()
            Return t
        End Function

        ''' <summary>
        ''' DataTable finds columns without regard to case but cannot tell apart two names that
        ''' differ only in case (a query may name COMMENT and Comment): the later one is renamed
        ''' Comment_1, so that a lookup by the name finds the first, as ADO does.
        ''' </summary>
        Private Shared Function UniqueName(ByVal names As List(Of String), ByVal name As String, ByVal index As Integer) As String
            If String.IsNullOrEmpty(name) Then name = "Column" & (index + 1)
            Dim candidate As String = name
            Dim k As Integer = 0
            Do While names.Exists(Function(x) String.Equals(x, candidate, StringComparison.OrdinalIgnoreCase))
                k += 1
                candidate = name & "_" & k
            Loop
            Return candidate
        End Function

        ''' <summary>
        ''' The type the values share; numbers of several types widen to Decimal, else Double, else
        ''' Long; a column with no value or with values of unrelated types is Object.
        ''' </summary>
        Private Shared Function ColumnType(ByVal values As IEnumerable(Of Object)) As Type
            Dim types As List(Of Type) = values.Where(Function(v) Not IsDBNull(v)).Select(Function(v) v.GetType()).Distinct().ToList()
            If types.Count = 1 Then Return types(0)
            Dim numbers As Type() = {GetType(Byte), GetType(Short), GetType(Integer), GetType(Long), GetType(Single), GetType(Double), GetType(Decimal)}
            If types.Count = 0 OrElse Not types.All(Function(x) numbers.Contains(x)) Then Return GetType(Object)
            If types.Contains(GetType(Decimal)) Then Return GetType(Decimal)
            If types.Contains(GetType(Double)) OrElse types.Contains(GetType(Single)) Then Return GetType(Double)
            Return GetType(Long)
        End Function
    End Class
End Class
