' Stands in for System.Data.OleDb.OleDbConnection with the Jet 4.0 provider, which does not exist here.
' An .mdb Data Source is an SQLite file of the same name (System.Data.SQLite); "text" Extended Properties
' read the CSV files of the Data Source folder; "Excel" Extended Properties read the sheets of a workbook.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Data.SQLite
Imports System.IO

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Implements IDisposable

        Private Enum Source
            Database
            Text
            Excel
        End Enum

        Private kind As Source
        Private path As String
        Private db As SQLiteConnection
        Private opened As Boolean

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(opened, ConnectionState.Open, ConnectionState.Closed)
            End Get
        End Property

        Public Sub Open()
            If opened Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim keys As New DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
            Dim value As Object = Nothing
            path = If(keys.TryGetValue("Data Source", value), LocalPath(CStr(value)), "")
            Dim props As String = If(keys.TryGetValue("Extended Properties", value), CStr(value).ToLowerInvariant(), "")
            If props.StartsWith("text") Then
                kind = Source.Text
                If Not Directory.Exists(path) Then Throw New DirectoryNotFoundException(path)
            ElseIf props.Contains("excel") Then
                kind = Source.Excel
                If Not File.Exists(path) Then Throw New FileNotFoundException("Could not find file '" & path & "'.", path)
            Else
                kind = Source.Database
                db = New SQLiteConnection(New SQLiteConnectionStringBuilder() With {.DataSource = path, .FailIfMissing = True}.ToString())
                db.Open()
            End If
            opened = True
        End Sub

        Public Sub Close()
            If db IsNot Nothing Then db.Dispose()
            db = Nothing
            opened = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>Rows.Count is what callers read: one row per table whose name is restrictionValues(2), or every table.</summary>
        Public Function GetSchema(collectionName As String, restrictionValues As String()) As DataTable
            Return TableList(If(restrictionValues IsNot Nothing AndAlso restrictionValues.Length > 2, restrictionValues(2), Nothing))
        End Function

        ''' <summary>Only OleDbSchemaGuid.Tables is asked for: TABLE_NAME of each table, or of each sheet as Jet names it (Sheet1$).</summary>
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            Return TableList(Nothing)
        End Function

        Private Function TableList(name As String) As DataTable
            Dim names As List(Of String)
            If kind = Source.Excel Then
                names = JetTables.SheetNames(path)
            Else
                names = New List(Of String)
                For Each row As DataRow In Query("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite%' ORDER BY name", New List(Of Object)).Rows
                    names.Add(CStr(row(0)))
                Next
            End If
            Dim tables As New DataTable("Tables")
            tables.Columns.Add("TABLE_NAME", GetType(String))
            tables.Columns.Add("TABLE_TYPE", GetType(String))
            For Each table As String In names
                If name Is Nothing OrElse String.Equals(table, name, StringComparison.OrdinalIgnoreCase) Then tables.Rows.Add(table, "TABLE")
            Next
            Return tables
        End Function

        ''' <summary>Runs a SELECT and hands back every row at once, so that readers never hold the file.</summary>
        Friend Function Query(sql As String, values As List(Of Object)) As DataTable
            CheckOpen()
            If kind <> Source.Database Then Return JetTables.ReadFileTable(path, sql, kind = Source.Excel)
            Dim temps As New List(Of String)
            Try
                Using cmd As SQLiteCommand = Prepare(sql, values, temps), reader As SQLiteDataReader = cmd.ExecuteReader()
                    Return JetTables.FromReader(reader)
                End Using
            Finally
                DropTemps(temps)
            End Try
        End Function

        Friend Function Execute(sql As String, values As List(Of Object)) As Integer
            CheckOpen()
            If kind <> Source.Database Then Throw New NotSupportedException("Text and Excel sources are read only here.")
            Dim temps As New List(Of String)
            Try
                Using cmd As SQLiteCommand = Prepare(sql, values, temps)
                    Dim count As Integer = cmd.ExecuteNonQuery()
                    If temps.Count > 0 Then JetSql.FixYesNo(sql, db)
                    Return count
                End Using
            Finally
                DropTemps(temps)
            End Try
        End Function

        Private Sub CheckOpen()
            If Not opened Then Throw New InvalidOperationException("The connection's current state is closed: it must be open.")
        End Sub

        ' The `?` markers take the values strictly in order; the names given to AddWithValue play no part.
        Private Function Prepare(sql As String, values As List(Of Object), temps As List(Of String)) As SQLiteCommand
            Dim cmd As New SQLiteCommand(JetSql.Rewrite(sql, db, temps), db)
            For Each value As Object In values
                cmd.Parameters.Add(New SQLiteParameter() With {.Value = If(value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Private Sub DropTemps(temps As List(Of String))
            For Each name As String In temps
                Using cmd As New SQLiteCommand("DROP TABLE IF EXISTS temp.""" & name & """", db)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub

        ''' <summary>Paths are written Windows style (App_path() &amp; "\" &amp; ...): here they take forward slashes.</summary>
        Friend Shared Function LocalPath(value As String) As String
            Return value.Trim().Replace("\"c, "/"c)
        End Function

    End Class

End Namespace
