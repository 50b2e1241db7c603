' Stand-in for System.Data.SqlServerCe (Microsoft SQL Server Compact), written for this program: the
' database file is an SQLite file opened through Mono.Data.Sqlite. The SQL the program sends is taken
' as written; only CREATE/ALTER TABLE is adjusted (ROWGUIDCOL dropped, DEFAULT f() wrapped as
' DEFAULT (f()), text columns compare without case). GetDate() and NewID() are SQL functions.
' Readers are read to the end when executed, so any number may stay open, and values come back typed
' by the declared column type: bit as Boolean, int as Integer, numeric/money as Decimal, datetime as
' Date, uniqueidentifier as its lower-case text. The journal and temporary data stay in memory, so no
' file but the database itself ever appears in its folder.
Imports System.Data
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeConnection
        Friend Db As SqliteConnection
        Friend Depth As Integer
        Public Event StateChange As StateChangeEventHandler
        Public Property ConnectionString As String = ""

        ''' <summary>The data source as written in the connection string.</summary>
        Public ReadOnly Property DataSource As String
            Get
                Return SqliteCore.DataSourceOf(ConnectionString)
            End Get
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Db = SqliteCore.OpenDb(DataSource)
            RaiseEvent StateChange(Me, New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        ''' <summary>Closing ends any open transaction without committing it.</summary>
        Public Sub Close()
            If Db Is Nothing Then Return
            Db.Dispose()
            Db = Nothing
            Depth = 0
            RaiseEvent StateChange(Me, New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        ''' <summary>Commands on this connection take part in the transaction without being given it.</summary>
        Public Function BeginTransaction() As SqlCeTransaction
            Return New SqlCeTransaction(Me)
        End Function
    End Class

    ''' <summary>
    ''' One savepoint per transaction, so a transaction begun while another is open nests in it (as on
    ''' SQL Server Compact) instead of failing. The outermost one commits or rolls back the work.
    ''' </summary>
    Public Class SqlCeTransaction
        Private ReadOnly con As SqlCeConnection
        Private ReadOnly level As Integer
        Private done As Boolean

        Friend Sub New(ByVal connection As SqlCeConnection)
            con = connection
            level = con.Depth + 1
            SqliteCore.Run(con.Db, "SAVEPOINT t" & level, Nothing)
            con.Depth = level
        End Sub

        Public Sub Commit()
            Finish("RELEASE t" & level)
        End Sub

        Public Sub Rollback()
            Finish("ROLLBACK TO t" & level)
            SqliteCore.Run(con.Db, "RELEASE t" & level, Nothing)
        End Sub

        ''' <summary>A transaction disposed without Commit is rolled back.</summary>
        Public Sub Dispose()
            If Not done AndAlso con.Db IsNot Nothing Then Rollback()
        End Sub

        Private Sub Finish(ByVal sql As String)
            If done Then Throw New InvalidOperationException("This SqlCeTransaction has completed; it is no longer usable.")
            SqliteCore.Run(con.Db, sql, Nothing)
            done = True
            con.Depth = level - 1
        End Sub
    End Class

    Public Class SqlCeParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class SqlCeCommand
        Implements IDisposable
        Public Property CommandText As String
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Connection As SqlCeConnection
        ''' <summary>Kept only: the command joins its connection's open transaction anyway.</summary>
        Public Property Transaction As SqlCeTransaction
        Public ReadOnly Property Parameters As New List(Of SqlCeParameter)

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String)
            CommandText = sql
        End Sub

        Public Sub New(ByVal sql As String, ByVal con As SqlCeConnection)
            CommandText = sql
            Connection = con
        End Sub

        Public Sub New(ByVal sql As String, ByVal con As SqlCeConnection, ByVal tx As SqlCeTransaction)
            Me.New(sql, con)
            Transaction = tx
        End Sub

        ''' <summary>The parameters are bound by name when the command runs.</summary>
        Public Function ExecuteReader() As SqlCeDataReader
            Return SqliteCore.Run(Connection?.Db, CommandText, Parameters)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return ExecuteReader().RecordsAffected
        End Function

        ''' <summary>The first column of the first row; Nothing when there is no row.</summary>
        Public Function ExecuteScalar() As Object
            Dim r = ExecuteReader()
            If r.Rows.Count = 0 OrElse r.Names.Count = 0 Then Return Nothing
            Return r.Rows(0)(0)
        End Function

        ''' <summary>A command holds nothing open between executions.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>The rows of a result, read in full when the command ran.</summary>
    Public Class SqlCeDataReader
        Friend ReadOnly Names As New List(Of String)
        Friend ReadOnly Types As New List(Of Type)
        Friend ReadOnly Rows As New List(Of Object())
        Friend Pos As Integer = -1
        Public Property RecordsAffected As Integer

        Public Function Read() As Boolean
            Pos += 1
            Return Pos < Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                If Pos < 0 OrElse Pos >= Rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return Rows(Pos)(Ordinal(name))
            End Get
        End Property

        Friend Function Ordinal(ByVal name As String) As Integer
            Dim i = Names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function

        Public Sub Close()
            Pos = Rows.Count
        End Sub

        Public Sub Dispose()
            Close()
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Public Property SelectCommand As SqlCeCommand

        Public Sub New(ByVal sql As String, ByVal con As SqlCeConnection)
            SelectCommand = New SqlCeCommand(sql, con)
        End Sub

        ''' <summary>Adds the rows (unchanged) to the named table, creating it and its typed columns as needed.</summary>
        Public Function Fill(ByVal ds As DataSet, ByVal table As String) As Integer
            Return SqliteCore.Fill(SelectCommand.ExecuteReader(), ds, table)
        End Function

        Public Sub Dispose()
            SelectCommand.Dispose()
        End Sub
    End Class

    ''' <summary>NativeError 25016 and HResult &amp;H80040E2F for a duplicate in a unique index or key.</summary>
    Public Class SqlCeException
        Inherits DbException
        Public ReadOnly Property NativeError As Integer

        Friend Sub New(ByVal message As String, ByVal nativeError As Integer, ByVal hresult As Integer)
            MyBase.New(message, hresult)
            Me.NativeError = nativeError
        End Sub
    End Class

    Public Class SqlCeEngine
        Implements IDisposable
        Private ReadOnly connectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.connectionString = connectionString
        End Sub

        ''' <summary>Creates the empty database file; an existing file is an error.</summary>
        Public Sub CreateDatabase()
            SqliteCore.CreateFile(SqliteCore.DataSourceOf(connectionString))
        End Sub

        ''' <summary>Writes a compacted copy of the database to the destination, which must not exist yet.</summary>
        Public Sub Compact(ByVal destConnectionString As String)
            Dim dest = SqliteCore.DataSourceOf(destConnectionString)
            If IO.File.Exists(SqliteCore.FilePath(dest)) Then Throw New SqlCeException("The destination database file already exists. [ Data Source = " & dest & " ]", 25114, &H80004005)
            ' A copy compacted in place: VACUUM INTO would put a journal file beside the destination.
            IO.File.Copy(SqliteCore.FilePath(SqliteCore.DataSourceOf(connectionString)), SqliteCore.FilePath(dest))
            Using db = SqliteCore.OpenDb(dest)
                SqliteCore.Run(db, "VACUUM", Nothing)
            End Using
        End Sub

        ''' <summary>An engine holds nothing open.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>The SQLite work shared by this stand-in and the ADOCE one.</summary>
    Friend Module SqliteCore
        Private lastStamp As Date
        Private registered As Boolean

        Friend Function DataSourceOf(ByVal connectionString As String) As String
            For Each part In connectionString.Split(";"c)
                Dim kv = part.Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso kv(0).Trim().ToLowerInvariant() = "data source" Then Return kv(1).Trim()
            Next
            Return ""
        End Function

        ''' <summary>Backslashes are folder separators (native SQLite gets no path mapping).</summary>
        Friend Function FilePath(ByVal dataSource As String) As String
            Return dataSource.Replace("\"c, "/"c)
        End Function

        Friend Sub CreateFile(ByVal dataSource As String)
            If IO.File.Exists(FilePath(dataSource)) Then Throw New SqlCeException("The database file already exists. [ Data Source = " & dataSource & " ]", 25114, &H80004005)
            SqliteConnection.CreateFile(FilePath(dataSource))
        End Sub

        ''' <summary>Opens an existing file with its journal and temporary data in memory.</summary>
        Friend Function OpenDb(ByVal dataSource As String) As SqliteConnection
            If Not registered Then
                SqliteFunction.RegisterFunction(GetType(FnGetDate))
                SqliteFunction.RegisterFunction(GetType(FnNewID))
                SqliteFunction.RegisterFunction(GetType(NoCase))
                registered = True
            End If
            If Not IO.File.Exists(FilePath(dataSource)) Then Throw New SqlCeException("The database file cannot be found. [ Data Source = " & dataSource & " ]", 25046, &H80004005)
            Dim db As New SqliteConnection("Data Source=" & FilePath(dataSource))
            db.Open()
            Run(db, "PRAGMA journal_mode = MEMORY", Nothing)
            Run(db, "PRAGMA temp_store = MEMORY", Nothing)
            Return db
        End Function

        ''' <summary>What SQLite does not take in SQL Server Compact's CREATE/ALTER TABLE.</summary>
        Friend Function Translate(ByVal sql As String) As String
            If Not Regex.IsMatch(sql, "^\s*(CREATE|ALTER)\s+TABLE\b", RegexOptions.IgnoreCase) Then Return sql
            sql = Regex.Replace(sql, "\bROWGUIDCOL\b", "", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bDEFAULT\s+(\w+\s*\(\s*\))", "DEFAULT ($1)", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "\b(n?varchar\s*\(\s*\d+\s*\)|n?text|uniqueidentifier)(?!\w)", "$1 COLLATE NOCASE", RegexOptions.IgnoreCase)
        End Function

        ''' <summary>Runs the SQL and reads its whole result. SQLite errors become SqlCeException.</summary>
        Friend Function Run(ByVal db As SqliteConnection, ByVal sql As String, ByVal params As IEnumerable(Of SqlCeParameter)) As SqlCeDataReader
            If db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Dim res As New SqlCeDataReader
            Try
                Using cmd As New SqliteCommand(Translate(sql), db)
                    If params IsNot Nothing Then
                        For Each p In params
                            cmd.Parameters.Add(New SqliteParameter(p.ParameterName, DbValue(p.Value)))
                        Next
                    End If
                    Using r = cmd.ExecuteReader()
                        For i = 0 To r.FieldCount - 1
                            res.Names.Add(r.GetName(i))
                            res.Types.Add(ColumnType(r.GetDataTypeName(i)))
                        Next
                        While r.Read()
                            Dim row(r.FieldCount - 1) As Object
                            For i = 0 To r.FieldCount - 1
                                row(i) = ReadValue(r, i, res.Types(i))
                            Next
                            res.Rows.Add(row)
                        End While
                        r.Close()
                        res.RecordsAffected = r.RecordsAffected
                    End Using
                End Using
            Catch ex As SqliteException
                If ex.ErrorCode <> SQLiteErrorCode.Constraint Then Throw New SqlCeException(ex.Message, CInt(ex.ErrorCode), &H80004005)
                Dim dup = ex.Message.Contains("UNIQUE") OrElse ex.Message.Contains("PRIMARY KEY")
                Throw New SqlCeException(ex.Message, If(dup, 25016, CInt(ex.ErrorCode)), &H80040E2F)
            End Try
            Return res
        End Function

        ''' <summary>The .NET type of a declared column type; Nothing for an expression.</summary>
        Private Function ColumnType(ByVal declared As String) As Type
            Dim d = declared.ToLowerInvariant()
            If d = "" Then Return Nothing
            If d = "bit" Then Return GetType(Boolean)
            If d.StartsWith("int") Then Return GetType(Integer)
            If d.StartsWith("numeric") OrElse d = "money" Then Return GetType(Decimal)
            If d = "datetime" Then Return GetType(Date)
            Return GetType(String)
        End Function

        Private Function ReadValue(ByVal r As SqliteDataReader, ByVal i As Integer, ByVal t As Type) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            If t Is GetType(Date) Then Return ParseDate(r.GetString(i))
            Dim v = r.GetValue(i)
            If t Is GetType(String) Then Return v.ToString()
            If t IsNot Nothing Then Return Convert.ChangeType(v, t, CultureInfo.InvariantCulture)
            If TypeOf v Is Double Then Return CDec(v)
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            Return v
        End Function

        ''' <summary>Dates are stored as text: GetDate() and Format(d, "s") in ISO form, others as the culture wrote them.</summary>
        Private Function ParseDate(ByVal s As String) As Object
            Dim d As Date
            If Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
               Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            Return s
        End Function

        Private Function DbValue(ByVal v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Guid Then Return v.ToString()
            If TypeOf v Is Date Then Return Stamp(CDate(v))
            If TypeOf v Is Decimal Then Return CDbl(v)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            Return v
        End Function

        Friend Function Stamp(ByVal d As Date) As String
            Return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Local time to the millisecond, later on every call, so the newest row sorts last.</summary>
        Friend Function NextStamp() As String
            SyncLock GetType(SqliteCore)
                Dim n = Date.Now
                n = New Date(n.Ticks - n.Ticks Mod TimeSpan.TicksPerMillisecond)
                If n <= lastStamp Then n = lastStamp.AddMilliseconds(1)
                lastStamp = n
                Return Stamp(n)
            End SyncLock
        End Function

        ''' <summary>Adds the rows to the named table as unchanged rows; missing columns are added typed.</summary>
        Friend Function Fill(ByVal r As SqlCeDataReader, ByVal ds As DataSet, ByVal table As String) As Integer
            Dim t = If(ds.Tables(table), ds.Tables.Add(table))
            For i = 0 To r.Names.Count - 1
                If t.Columns.Contains(r.Names(i)) Then Continue For
                Dim ty = r.Types(i)
                If ty Is Nothing Then
                    ' An expression column: Decimal if any value is, else the first value's type.
                    ty = GetType(Object)
                    For Each row In r.Rows
                        If TypeOf row(i) Is Decimal Then ty = GetType(Decimal) : Exit For
                        If ty Is GetType(Object) AndAlso Not IsDBNull(row(i)) Then ty = row(i).GetType()
                    Next
                End If
                t.Columns.Add(r.Names(i), ty)
            Next
            For Each row In r.Rows
                Dim values(t.Columns.Count - 1) As Object
                For i = 0 To r.Names.Count - 1
                    values(t.Columns(r.Names(i)).Ordinal) = row(i)
                Next
                t.LoadDataRow(values, True)
            Next
            Return r.Rows.Count
        End Function
    End Module

    <SqliteFunction(Name:="GetDate", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnGetDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return SqliteCore.NextStamp()
        End Function
    End Class

    <SqliteFunction(Name:="NewID", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnNewID
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Guid.NewGuid().ToString()
        End Function
    End Class

    ''' <summary>
    ''' Text columns are declared COLLATE NOCASE; this replaces SQLite's ASCII-only NOCASE with a
    ''' case-blind comparison for all letters (ä = Ä) that sorts Ä next to A, as SQL Server Compact's
    ''' default collation does. Invariant, so an index stays valid under any culture.
    ''' </summary>
    <SqliteFunction(Name:="NOCASE", FuncType:=FunctionType.Collation)>
    Friend Class NoCase
        Inherits SqliteFunction
        Public Overrides Function Compare(ByVal a As String, ByVal b As String) As Integer
            Return String.Compare(a, b, StringComparison.InvariantCultureIgnoreCase)
        End Function
    End Class

End Namespace
