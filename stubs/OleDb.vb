' Stands in for the Access database engine behind System.Data.OleDb: the OleDb classes the program
' uses, run on SQLite through Mono.Data.Sqlite. Data Source names the database file (SQLite inside);
' the Access SQL the code writes is translated by AccessSql (AccessSql.vb) before it runs.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        [Single] = 4
        [Date] = 7
        VarWChar = 202
    End Enum

    ''' <summary>A failing statement or a missing database file, with the SQLite error as message.</summary>
    Public NotInheritable Class OleDbException
        Inherits Global.System.Runtime.InteropServices.ExternalException
        Friend Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
            HResult = &H80004005
        End Sub
    End Class

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Private _connectionString As String = ""
        Friend Db As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                If Db IsNot Nothing Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                _connectionString = value
            End Set
        End Property

        ''' <summary>The database file named by Data Source; backslashes and a drive letter are mapped on Linux.</summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim b As New DbConnectionStringBuilder()
                b.ConnectionString = _connectionString
                Dim v As Object = Nothing
                If Not b.TryGetValue("Data Source", v) Then Return ""
                Dim p As String = CStr(v).Trim()
                If IO.Path.DirectorySeparatorChar = "/"c Then
                    p = p.Replace("\"c, "/"c)
                    ' On Linux a Windows path such as C:\Data\shop.mdb becomes /Data/shop.mdb.
                    ' Backslashes turn to slashes, then the drive letter and colon are dropped, a
                    ' mapping the real OleDbConnection does not make.
                    If p.Length > 1 AndAlso p(1) = ":"c AndAlso Char.IsLetter(p(0)) Then p = p.Substring(2)
                End If
                Return p
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' Before Open, Db is Nothing, so this throws NullReferenceException, where
                ' OleDbConnection throws InvalidOperationException for a closed connection. Once
                ' open, it reports the SQLite version, not an Access engine version.
                Return Db.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Overrides Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim file As String = DataSource
            ' Access does not make a database that is not there.
            If file = "" OrElse Not IO.File.Exists(file) Then Throw New OleDbException("Could not find file '" & file & "'.", Nothing)
            AccessSql.RegisterFunctions()
            Dim b As New SqliteConnectionStringBuilder()
            b.DataSource = file
            b.FailIfMissing = True
            Dim c As New SqliteConnection(b.ConnectionString)
            Try
                c.Open()
            Catch ex As SqliteException
                c.Dispose()
                Throw New OleDbException(ex.Message, ex)
            End Try
            Db = c
        End Sub

        Public Overrides Sub Close()
            If Db IsNot Nothing Then Db.Dispose()
            Db = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            ' Transactions are refused here, whereas OleDbConnection.BeginTransaction starts one
            ' through the provider.
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Private _connection As OleDbConnection
        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' Run never reads CommandType, so StoredProcedure or TableDirect text is still run as
        ''' plain SQL, unlike OleDbCommand.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return Run(CommandBehavior.Default)
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return Run(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using r As OleDbDataReader = Run(CommandBehavior.Default)
                Return r.RecordsAffected
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = Run(CommandBehavior.Default)
                If r.Read() AndAlso r.FieldCount > 0 Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        ''' <summary>Translates the Access SQL, binds the ? values by position and runs it; the
        ''' rows come back buffered in an OleDbDataReader.</summary>
        Private Function Run(behavior As CommandBehavior) As OleDbDataReader
            If _connection Is Nothing OrElse _connection.Db Is Nothing Then
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            End If
            Try
                Dim marks As Integer
                Dim sql As String = AccessSql.Translate(CommandText, _connection.Db, marks)
                If marks > _parameters.Count Then Throw New OleDbException("No value given for one or more required parameters.", Nothing)
                Using cmd As New SqliteCommand(sql, _connection.Db)
                    cmd.CommandTimeout = CommandTimeout
                    For i As Integer = 0 To marks - 1
                        cmd.Parameters.AddWithValue("@p" & (i + 1), AccessSql.ToSqlite(_parameters(i)))
                    Next
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        Return New OleDbDataReader(r, If((behavior And CommandBehavior.CloseConnection) <> 0, _connection, Nothing))
                    End Using
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property
    End Class

    ''' <summary>Declared by the code; builds the row commands of an adapter from its SELECT.</summary>
    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function

        ''' <summary>
        ''' No RowUpdating handler is attached to the adapter here, unlike OleDbCommandBuilder,
        ''' which subscribes to the adapter's RowUpdating event.
        ''' </summary>
        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
        End Sub
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter
        Private _type As OleDbType
        Private _typeSet As Boolean

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(name As String, dataType As OleDbType, Optional size As Integer = 0)
            ParameterName = name
            OleDbType = dataType
            Me.Size = size
        End Sub

        ''' <summary>The type given with Add; Nothing set means the value's own type (AddWithValue).</summary>
        Public Property OleDbType As OleDbType
            Get
                Return _type
            End Get
            Set(value As OleDbType)
                _type = value
                _typeSet = True
            End Set
        End Property

        Friend ReadOnly Property HasType As Boolean
            Get
                Return _typeSet
            End Get
        End Property

        ''' <summary>
        ''' DbType is a separate field here. Setting OleDbType leaves it as Object, and setting
        ''' DbType leaves OleDbType alone, whereas OleDbParameter keeps the two in step.
        ''' </summary>
        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
            ' Only the flag is cleared, so the OleDbType getter still returns the old type while
            ' HasType reports false. OleDbParameter goes back to inferring the type from Value.
            _typeSet = False
        End Sub
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection
        Private ReadOnly _items As New List(Of OleDbParameter)()

        Public Overloads Function Add(name As String, dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Overloads Function Add(name As String, dataType As OleDbType, size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType, size))
        End Function

        Public Overloads Function Add(p As OleDbParameter) As OleDbParameter
            ' Nothing, and a parameter already held by this or another collection, are added
            ' without checks. OleDbParameterCollection throws ArgumentNullException or
            ' ArgumentException for them.
            _items.Add(p)
            Return p
        End Function

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
            Set(value As OleDbParameter)
                _items(index) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _items
            End Get
        End Property

        Public Overloads Overrides Function Add(value As Object) As Integer
            _items.Add(DirectCast(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return _items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _items.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            _items.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            _items.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            ' A name not in the collection gives IndexOf -1, so List.RemoveAt throws
            ' ArgumentOutOfRangeException, where OleDbParameterCollection throws
            ' IndexOutOfRangeException. The same holds for GetParameter and SetParameter by name.
            _items.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return _items(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _items(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _items(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub
    End Class

    ''' <summary>The rows of a statement, read in full when it runs (so the connection is free for
    ''' other statements while the code reads), typed as Access returns them: DATETIME columns as
    ''' Date, whole numbers as Integer, and untyped expression columns by their values.</summary>
    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader
        Private ReadOnly _names As New List(Of String())()
        Private ReadOnly _types As New List(Of Type())()
        Private ReadOnly _rows As New List(Of List(Of Object()))()
        Private ReadOnly _closeConnection As OleDbConnection
        Private _result As Integer
        Private _row As Integer = -1
        Private _closed As Boolean
        Private ReadOnly _affected As Integer

        Friend Sub New(r As SqliteDataReader, closeConnection As OleDbConnection)
            _closeConnection = closeConnection
            Do
                If r.FieldCount > 0 Then
                    Dim n As Integer = r.FieldCount
                    Dim names(n - 1) As String
                    Dim decl(n - 1) As String
                    For i As Integer = 0 To n - 1
                        names(i) = r.GetName(i)
                        decl(i) = r.GetDataTypeName(i)
                    Next
                    Dim rows As New List(Of Object())()
                    While r.Read()
                        Dim values(n - 1) As Object
                        For i As Integer = 0 To n - 1
                            values(i) = AccessSql.RawValue(r, i, decl(i))
                        Next
                        rows.Add(values)
                    End While
                    Dim types(n - 1) As Type
                    For i As Integer = 0 To n - 1
                        types(i) = AccessSql.ColumnType(decl(i), rows, i)
                    Next
                    _names.Add(names)
                    _types.Add(types)
                    _rows.Add(rows)
                End If
            Loop While r.NextResult()
            r.Close()
            _affected = r.RecordsAffected
        End Sub

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return If(_result < _names.Count, _names(_result).Length, 0)
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _result < _rows.Count AndAlso _rows(_result).Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _closed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _affected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            ' Read and the Get methods keep working after Close, which only sets the flag and may
            ' close the connection. OleDbDataReader throws InvalidOperationException on a closed
            ' reader.
            If _result >= _rows.Count Then Return False
            _row += 1
            Return _row < _rows(_result).Count
        End Function

        Public Overrides Function NextResult() As Boolean
            _result += 1
            _row = -1
            Return _result < _names.Count
        End Function

        Public Overrides Sub Close()
            _closed = True
            If _closeConnection IsNot Nothing Then _closeConnection.Close()
        End Sub

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _names(_result)(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Dim i As Integer = Array.FindIndex(_names(_result), Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return _types(_result)(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            ' Returns the .NET type name, such as Int32 or DateTime, not the provider names like
            ' DBTYPE_I4 that OleDbDataReader gives.
            Return GetFieldType(ordinal).Name
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            ' Before the first Read, _row is -1, so the list index throws
            ' ArgumentOutOfRangeException. OleDbDataReader throws InvalidOperationException when
            ' no row is current.
            Return AccessSql.ConvertTo(_rows(_result)(_row)(ordinal), _types(_result)(ordinal))
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            ' Chunked reading is not supported here, nor in GetChars below. OleDbDataReader copies
            ' the requested range of a long value into the buffer.
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return New Guid(GetString(ordinal))
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            ' OleDbDataReader returns a table describing each column. Here the call always throws.
            Throw New NotSupportedException()
        End Function
    End Class

End Namespace
