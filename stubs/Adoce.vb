' Stand-in for InTheHand.Data.Adoce and InTheHand.AdoceNet (In The Hand's .NET wrapper for ADOCE, the
' Pocket Access database of the older Lite edition, shop2golite.cdb), written for this program: the
' file is an SQLite file handled by the same code as the System.Data.SqlServerCe stand-in (journal in
' memory, typed values: Bit as Boolean, Int as Integer, Text as String, case-blind text).
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Linq
Imports System.Text.RegularExpressions
Imports InTheHand.Data.Adoce

Namespace InTheHand.Data.Adoce

    Public Class AdoceConnection
        Friend Db As Mono.Data.Sqlite.SqliteConnection

        ''' <summary>Opened without a database: only CREATE DATABASE can run on it.</summary>
        Public Sub Open()
            Close()
        End Sub

        ''' <summary>Opens an existing database file; a missing file is an error.</summary>
        Public Sub Open(ByVal path As String)
            Close()
            Db = SqliteCore.OpenDb(path)
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Dispose()
            Db = Nothing
        End Sub
    End Class

    Public Class AdoceCommand
        Private ReadOnly sql As String
        Private ReadOnly con As AdoceConnection

        Public Sub New(ByVal sql As String, ByVal con As AdoceConnection)
            Me.sql = sql
            Me.con = con
        End Sub

        ''' <summary>CREATE DATABASE "file" creates the empty file; any other statement runs on the open file.</summary>
        Public Function ExecuteNonQuery() As Integer
            Dim m = Regex.Match(sql, "^\s*CREATE\s+DATABASE\s+""?([^""]+)""?\s*$", RegexOptions.IgnoreCase)
            If m.Success Then
                SqliteCore.CreateFile(m.Groups(1).Value)
                Return 0
            End If
            Return SqliteCore.Run(con.Db, sql, Nothing).RecordsAffected
        End Function

        ''' <summary>A command holds nothing open.</summary>
        Public Sub Dispose()
        End Sub
    End Class

    Public Class AdoceDataAdapter
        Private ReadOnly sql As String
        Private ReadOnly con As AdoceConnection

        Public Sub New(ByVal sql As String, ByVal con As AdoceConnection)
            Me.sql = sql
            Me.con = con
        End Sub

        ''' <summary>Adds the rows (unchanged) to the named table, creating it and its typed columns as needed.</summary>
        Public Function Fill(ByVal ds As DataSet, ByVal table As String) As Integer
            Return SqliteCore.Fill(SqliteCore.Run(con.Db, sql, Nothing), ds, table)
        End Function
    End Class

End Namespace

Namespace InTheHand.AdoceNet

    Public Enum LockType
        adLockOptimistic = 3
    End Enum

    ''' <summary>
    ''' The rows of a one-table SELECT, positioned on the first row. Values set through Fields are
    ''' written to that row of the table by Update (the row is found by its SQLite rowid).
    ''' </summary>
    Public Class Recordset
        Private con As AdoceConnection
        Private table As String
        Private data As SqlCeDataReader
        Private pos As Integer
        Private ReadOnly changed As New List(Of Integer)

        Public Sub Open(ByVal sql As String, ByVal con As AdoceConnection, ByVal lock As LockType)
            Me.con = con
            table = Regex.Match(sql, "\bFROM\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
            data = SqliteCore.Run(con.Db, Regex.Replace(sql, "^\s*SELECT\s", "SELECT rowid AS adoce_rowid, ", RegexOptions.IgnoreCase), Nothing)
            pos = 0
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return data.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return pos >= data.Rows.Count
            End Get
        End Property

        ''' <summary>The rows were read in full when it opened; nothing stays open.</summary>
        Public Sub Close()
        End Sub

        Public Sub MoveFirst()
            If data.Rows.Count = 0 Then Throw New InvalidOperationException("The recordset has no rows.")
            pos = 0
        End Sub

        Public Sub MoveNext()
            pos += 1
        End Sub

        Public ReadOnly Property Fields(ByVal name As String) As Field
            Get
                Return New Field(Me, data.Ordinal(name))
            End Get
        End Property

        ''' <summary>Writes the fields set on the current row.</summary>
        Public Sub Update()
            If changed.Count = 0 Then Return
            Dim row = data.Rows(pos)
            Dim ps As New List(Of SqlCeParameter)
            For Each i In changed
                ps.Add(New SqlCeParameter("@p" & ps.Count, row(i)))
            Next
            Dim sets = String.Join(", ", changed.Select(Function(i, n) data.Names(i) & " = @p" & n))
            ps.Add(New SqlCeParameter("@rowid", row(0)))
            SqliteCore.Run(con.Db, "UPDATE " & table & " SET " & sets & " WHERE rowid = @rowid", ps)
            changed.Clear()
        End Sub

        Public Class Field
            Private ReadOnly rs As Recordset
            Private ReadOnly i As Integer

            Friend Sub New(ByVal rs As Recordset, ByVal i As Integer)
                Me.rs = rs
                Me.i = i
            End Sub

            Public Property Value As Object
                Get
                    Return rs.data.Rows(rs.pos)(i)
                End Get
                Set(ByVal v As Object)
                    rs.data.Rows(rs.pos)(i) = v
                    If Not rs.changed.Contains(i) Then rs.changed.Add(i)
                End Set
            End Property
        End Class
    End Class

End Namespace
