' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which no registry serves here and whose
' engine is Windows-only. It holds only the members that VM40MDB calls and hands the work on to SQLite
' through Mono.Data.Sqlite. What SQL Server Compact does and SQLite does not, it does itself:
' SELECT @@IDENTITY, dates read back as Date (also from MIN and MAX), and a new database file built
' from the schema script of the same name beside it.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    <Flags()> Public Enum ResultSetOptions
        None = 0
        Updatable = 1
        Scrollable = 2
        Sensitive = 4
        Insensitive = 8
    End Enum

    Public NotInheritable Class SqlCeConnection
        Inherits DbConnection

        Private strConnection As String = ""
        Friend Inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            strConnection = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return strConnection
            End Get
            Set(value As String)
                strConnection = value
            End Set
        End Property

        ' The database file that "Data Source" names, |DataDirectory| resolved as the real engine does.
        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim builder As New DbConnectionStringBuilder With {.ConnectionString = strConnection}
                Dim strFile As String = CStr(builder("Data Source"))
                Dim strDir As String = TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String)
                If String.IsNullOrEmpty(strDir) Then strDir = AppDomain.CurrentDomain.BaseDirectory
                Return strFile.Replace("|DataDirectory|", strDir.TrimEnd("\"c, "/"c) & "\").Replace("\"c, Path.DirectorySeparatorChar)
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            Dim strFile As String = DataSource
            ' SQL Server Compact fails to open a database file that does not exist. Here SQLite
            ' creates the missing file on open, and the file stays empty when no .sql script of
            ' the same name lies beside it, for example data.sql for data.sdf.
            Dim blnNew As Boolean = Not File.Exists(strFile)
            Inner = New SqliteConnection("Data Source=" & strFile)
            Inner.Open()
            If blnNew Then
                Dim strSchema As String = Path.ChangeExtension(strFile, ".sql")
                If File.Exists(strSchema) Then
                    Using cmd As SqliteCommand = Inner.CreateCommand()
                        cmd.CommandText = File.ReadAllText(strSchema)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            End If
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then Inner.Dispose()
            Inner = Nothing
        End Sub

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Gives the SQLite library's version string, not a SQL Server Compact version.
        ''' </summary>
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        ''' <summary>
        ''' The requested isolation level is ignored here and SQLite's default transaction is begun.
        ''' SQL Server Compact starts the transaction at the level asked for.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return New SqlCeTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlCeCommand With {.Connection = Me}
        End Function
    End Class

    Public NotInheritable Class SqlCeTransaction
        Inherits DbTransaction

        Private ReadOnly conn As SqlCeConnection
        Friend ReadOnly Inner As SqliteTransaction

        Friend Sub New(connection As SqlCeConnection, transaction As SqliteTransaction)
            conn = connection
            Inner = transaction
        End Sub

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return conn
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property
    End Class

    Public NotInheritable Class SqlCeCommand
        Inherits DbCommand

        Private ReadOnly colParameters As New SqlCeParameterCollection()

        Public Shadows Property Connection As SqlCeConnection
        Public Shadows Property Transaction As SqlCeTransaction
        Public Overrides Property CommandText As String = ""
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.None
        Public Overrides Property DesignTimeVisible As Boolean

        Public Shadows ReadOnly Property Parameters As SqlCeParameterCollection
            Get
                Return colParameters
            End Get
        End Property

        ' The SQLite command that carries out this one: @@IDENTITY becomes SQLite's last insert id.
        Private Function CreateInner() As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The connection is not open.")
            End If
            Dim cmd As SqliteCommand = Connection.Inner.CreateCommand()
            cmd.CommandText = Regex.Replace(CommandText, "@@IDENTITY", "last_insert_rowid()", RegexOptions.IgnoreCase)
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.Inner
            For Each p As SqlCeParameter In colParameters
                ' Only the name and value reach SQLite. A type, size or direction set on the
                ' parameter has no effect here, while SQL Server Compact uses them.
                cmd.Parameters.AddWithValue(p.ParameterName, If(p.Value, DBNull.Value))
            Next
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = CreateInner()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using rs As SqlCeResultSet = ExecuteResultSet(ResultSetOptions.None)
                If Not rs.ReadFirst() Then Return Nothing
                Return rs(0)
            End Using
        End Function

        ' Runs any statement and keeps the rows that it returns.
        Public Function ExecuteResultSet(options As ResultSetOptions) As SqlCeResultSet
            ' The options are ignored here, and the rows are always copied into memory. SQL Server
            ' Compact gives an updatable result set when Updatable is asked for, but this one
            ' cannot be written back.
            Using cmd As SqliteCommand = CreateInner()
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    Return New SqlCeResultSet(reader)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Returns a SqliteDataReader rather than a SqlCeDataReader, so its values skip the date
        ''' conversion that SqlCeResultSet applies.
        ''' </summary>
        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return CreateInner().ExecuteReader(behavior)
        End Function

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Connection
            End Get
            Set(value As DbConnection)
                Connection = CType(value, SqlCeConnection)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Transaction
            End Get
            Set(value As DbTransaction)
                Transaction = CType(value, SqlCeTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return colParameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SqlCeParameter()
        End Function

        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing here, whereas SQL Server Compact compiles the command ahead of its
        ''' execution.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub
    End Class

    ' The rows of a result, read into memory: values stored as dates come back as Date.
    Public NotInheritable Class SqlCeResultSet
        Implements IDisposable

        Private ReadOnly lstNames As New List(Of String)
        Private ReadOnly lstRows As New List(Of Object())
        Private intRow As Integer = -1

        Friend Sub New(reader As SqliteDataReader)
            For i As Integer = 0 To reader.FieldCount - 1
                lstNames.Add(reader.GetName(i))
            Next
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                For i As Integer = 0 To values.Length - 1
                    Dim d As DateTime
                    If TypeOf values(i) Is String AndAlso reader.GetDataTypeName(i) = "" AndAlso
                       DateTime.TryParseExact(CStr(values(i)), {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF"},
                                              Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                        values(i) = d
                    End If
                Next
                lstRows.Add(values)
            End While
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return lstRows.Count > 0
            End Get
        End Property

        Public Function ReadFirst() As Boolean
            intRow = 0
            Return lstRows.Count > 0
        End Function

        Public Function Read() As Boolean
            intRow += 1
            Return intRow < lstRows.Count
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return lstRows(intRow)(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return lstRows(intRow)(lstNames.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase)))
            End Get
        End Property

        Public Sub Close()
            intRow = lstRows.Count
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public NotInheritable Class SqlCeParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(parameterName As String, value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub

        Public Sub New(parameterName As String, dbType As SqlDbType, size As Integer, direction As ParameterDirection, isNullable As Boolean,
                       precision As Byte, scale As Byte, sourceColumn As String, sourceVersion As DataRowVersion, value As Object)
            ' The dbType, precision and scale arguments are dropped here, so DbType stays Object.
            ' SQL Server Compact keeps them on the parameter.
            Me.ParameterName = parameterName
            Me.Size = size
            Me.Direction = direction
            Me.IsNullable = isNullable
            Me.SourceColumn = sourceColumn
            Me.SourceVersion = sourceVersion
            Me.Value = value
        End Sub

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
            DbType = DbType.Object
        End Sub
    End Class

    Public NotInheritable Class SqlCeParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly lstItems As New List(Of SqlCeParameter)

        Public Overloads Function Add(parameter As SqlCeParameter) As SqlCeParameter
            lstItems.Add(parameter)
            Return parameter
        End Function

        Public Overloads Function Add(parameterName As String, value As Object) As SqlCeParameter
            Return Add(New SqlCeParameter(parameterName, value))
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As SqlCeParameter
            Return Add(New SqlCeParameter(parameterName, value))
        End Function

        Default Public Shadows Property Item(index As Integer) As SqlCeParameter
            Get
                Return lstItems(index)
            End Get
            Set(value As SqlCeParameter)
                lstItems(index) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return lstItems.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return lstItems
            End Get
        End Property

        Public Overloads Overrides Function Add(value As Object) As Integer
            lstItems.Add(CType(value, SqlCeParameter))
            Return lstItems.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each value As Object In values
                Add(value)
            Next
        End Sub

        Public Overrides Sub Clear()
            lstItems.Clear()
        End Sub

        Public Overloads Overrides Function Contains(value As Object) As Boolean
            Return lstItems.Contains(TryCast(value, SqlCeParameter))
        End Function

        Public Overloads Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(lstItems, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return lstItems.GetEnumerator()
        End Function

        Protected Overloads Overrides Function GetParameter(index As Integer) As DbParameter
            Return lstItems(index)
        End Function

        Protected Overloads Overrides Function GetParameter(parameterName As String) As DbParameter
            Return lstItems(IndexOf(parameterName))
        End Function

        Public Overloads Overrides Function IndexOf(value As Object) As Integer
            Return lstItems.IndexOf(TryCast(value, SqlCeParameter))
        End Function

        Public Overloads Overrides Function IndexOf(parameterName As String) As Integer
            Return lstItems.FindIndex(Function(p) p.ParameterName = parameterName)
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            lstItems.Insert(index, CType(value, SqlCeParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            lstItems.Remove(CType(value, SqlCeParameter))
        End Sub

        Public Overloads Overrides Sub RemoveAt(index As Integer)
            lstItems.RemoveAt(index)
        End Sub

        Public Overloads Overrides Sub RemoveAt(parameterName As String)
            lstItems.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overloads Overrides Sub SetParameter(index As Integer, value As DbParameter)
            lstItems(index) = CType(value, SqlCeParameter)
        End Sub

        Protected Overloads Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            lstItems(IndexOf(parameterName)) = CType(value, SqlCeParameter)
        End Sub
    End Class

    Public NotInheritable Class SqlCeDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As SqlCeConnection)
            SelectCommand = New SqlCeCommand With {.CommandText = selectCommandText, .Connection = selectConnection}
        End Sub

        Public Shadows Property SelectCommand As SqlCeCommand
            Get
                Return CType(MyBase.SelectCommand, SqlCeCommand)
            End Get
            Set(value As SqlCeCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As SqlCeCommand
            Get
                Return CType(MyBase.InsertCommand, SqlCeCommand)
            End Get
            Set(value As SqlCeCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As SqlCeCommand
            Get
                Return CType(MyBase.UpdateCommand, SqlCeCommand)
            End Get
            Set(value As SqlCeCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As SqlCeCommand
            Get
                Return CType(MyBase.DeleteCommand, SqlCeCommand)
            End Get
            Set(value As SqlCeCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property
    End Class

End Namespace
