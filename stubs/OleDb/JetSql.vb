' Part of the OleDb stand-in: rewrites the Jet (Access) SQL that the program sends into SQL that SQLite takes.
' delete * from; Yes/No/True/False; an unbracketed Index column; a number glued to the next word (5and);
' Access types in CREATE TABLE; INSERT ... VALUES with fewer values than columns; and
' [Text;DATABASE=dir].[file.csv] sources, read into a temporary table for the one statement.
Imports System.Collections.Generic
Imports System.Data.SQLite
Imports System.IO
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Shared ReadOnly TextSource As New Regex("\[Text;([^\]]*)\]\.\[((?:[^\]]|\]\])+)\]", RegexOptions.IgnoreCase)
        Private Shared ReadOnly Words As New Regex("(?<![\w.])\d+(?:\.\d+)?(?=[A-Za-z_])|\b(?:yes|no|true|false|index|number)\b", RegexOptions.IgnoreCase)
        Private Shared ReadOnly ShortInsert As New Regex("^\s*insert\s+into\s+(\[x*\]|\w+)\s*values\s*\(", RegexOptions.IgnoreCase)
        Private Shared ReadOnly YesNoTypes As String() = {"YESNO", "BIT", "BOOL", "BOOLEAN", "LOGICAL"}
        Private Shared tempCount As Integer

        Friend Shared Function Rewrite(sql As String, db As SQLiteConnection, temps As List(Of String)) As String
            sql = TextSource.Replace(sql, Function(m) LoadCsv(m, db, temps))
            sql = Regex.Replace(sql, "^\s*delete\s*\*\s*from\b", "delete from", RegexOptions.IgnoreCase)
            Dim masked As String = Mask(sql)
            Dim createTable As Boolean = Regex.IsMatch(masked, "^\s*create\s+table\b", RegexOptions.IgnoreCase)
            Dim result As New StringBuilder()
            Dim last As Integer = 0
            For Each m As Match In Words.Matches(masked)
                Dim word As String = sql.Substring(m.Index, m.Length)
                Select Case word.ToLowerInvariant()
                    Case "yes", "true" : word = "1"
                    Case "no", "false" : word = "0"
                    Case "index" : word = "[Index]"
                    Case "number" : If createTable Then word = "DOUBLE"
                    Case Else : word &= " "
                End Select
                result.Append(sql, last, m.Index - last).Append(word)
                last = m.Index + m.Length
            Next
            result.Append(sql, last, sql.Length - last)
            Return AddColumnList(result.ToString(), db)
        End Function

        ' INSERT ... VALUES without a column list and with fewer values than the table has columns (Questions gets 8 of
        ' its 12 in frmdragndropmatchtype1.vb): the values fill the first columns.
        Private Shared Function AddColumnList(sql As String, db As SQLiteConnection) As String
            Dim masked As String = Mask(sql)
            Dim m As Match = ShortInsert.Match(masked)
            If Not m.Success Then Return sql
            Dim count As Integer = 1
            Dim depth As Integer = 0
            For i As Integer = m.Index + m.Length To masked.Length - 1
                Select Case masked(i)
                    Case "("c : depth += 1
                    Case ")"c : depth -= 1
                    Case ","c : If depth = 0 Then count += 1
                End Select
                If depth < 0 Then Exit For
            Next
            Dim columns As List(Of String) = TableColumns(db, sql.Substring(m.Groups(1).Index, m.Groups(1).Length).Trim("["c, "]"c), Nothing)
            If count >= columns.Count Then Return sql
            Dim position As Integer = m.Groups(1).Index + m.Groups(1).Length
            Return sql.Substring(0, position) & "(""" & String.Join(""",""", columns.GetRange(0, count)) & """) " & sql.Substring(position)
        End Function

        ' Quoted strings and [names] masked out, same length, so that the rewrites touch only the SQL itself.
        Private Shared Function Mask(sql As String) As String
            Dim chars As Char() = sql.ToCharArray()
            Dim closing As Char = ChrW(0)
            For i As Integer = 0 To chars.Length - 1
                Dim c As Char = chars(i)
                If closing = ChrW(0) Then
                    If c = "'"c OrElse c = """"c Then closing = c
                    If c = "["c Then closing = "]"c
                ElseIf c = closing Then
                    closing = ChrW(0)
                Else
                    chars(i) = "x"c
                End If
            Next
            Return New String(chars)
        End Function

        ' The CSV (header row, as the Jet text driver reads it) becomes a temporary table of text values.
        Private Shared Function LoadCsv(m As Match, db As SQLiteConnection, temps As List(Of String)) As String
            Dim folder As String = ""
            For Each part As String In m.Groups(1).Value.Split(";"c)
                If part.Trim().StartsWith("DATABASE=", StringComparison.OrdinalIgnoreCase) Then folder = part.Substring(part.IndexOf("="c) + 1)
            Next
            Dim header As List(Of String) = Nothing
            Dim rows As List(Of Object()) = JetTables.ReadCsv(Path.Combine(OleDbConnection.LocalPath(folder), m.Groups(2).Value.Replace("]]", "]")), header)
            tempCount += 1
            Dim name As String = "jet_text_" & tempCount
            Execute(db, "CREATE TEMP TABLE """ & name & """(""" & String.Join(""",""", header.ConvertAll(Function(h) h.Replace("""", """"""))) & """)", Nothing)
            temps.Add(name)
            Dim marks As String = String.Join(",", Enumerable.Repeat("?", header.Count))
            For Each row As Object() In rows
                Execute(db, "INSERT INTO temp.""" & name & """ VALUES(" & marks & ")", row)
            Next
            Return "temp.""" & name & """"
        End Function

        ''' <summary>After an INSERT from a CSV: text such as True/False in a Yes/No column becomes 1/0, as Jet stored it.</summary>
        Friend Shared Sub FixYesNo(sql As String, db As SQLiteConnection)
            Dim m As Match = Regex.Match(sql, "^\s*insert\s+into\s+\[?(\w+)", RegexOptions.IgnoreCase)
            If Not m.Success Then Return
            For Each column As String In TableColumns(db, m.Groups(1).Value, YesNoTypes)
                Execute(db, "UPDATE """ & m.Groups(1).Value & """ SET """ & column & """ = (upper(trim(""" & column & """)) IN ('TRUE','YES','ON','-1','1')) WHERE typeof(""" & column & """) = 'text'", Nothing)
            Next
        End Sub

        ' Column names of a table in order; with types given, only the columns declared with one of them.
        Private Shared Function TableColumns(db As SQLiteConnection, table As String, types As String()) As List(Of String)
            Dim names As New List(Of String)
            Using cmd As New SQLiteCommand("PRAGMA table_info(""" & table & """)", db), reader As SQLiteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    If types Is Nothing OrElse Array.IndexOf(types, Convert.ToString(reader("type")).ToUpperInvariant()) >= 0 Then names.Add(CStr(reader("name")))
                End While
            End Using
            Return names
        End Function

        Private Shared Sub Execute(db As SQLiteConnection, sql As String, values As Object())
            Using cmd As New SQLiteCommand(sql, db)
                If values IsNot Nothing Then
                    For Each value As Object In values
                        cmd.Parameters.Add(New SQLiteParameter() With {.Value = value})
                    Next
                End If
                cmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
