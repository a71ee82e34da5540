' Part of the OleDb stand-in: the rows that a Jet query hands back, as a DataTable. From SQLite; from a CSV
' file with a header row (the Jet text driver); from a workbook sheet (Jet's Excel driver, through the
' ExcelDataReader package), sheets named as Jet names them: Sheet1$, or 'My Sheet$' when the name has spaces.
Imports System.Collections.Generic
Imports System.Data.SQLite
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetTables

        Friend Shared Function FromReader(reader As SQLiteDataReader) As DataTable
            Dim names As New List(Of String)
            Dim types(reader.FieldCount - 1) As Type
            For i As Integer = 0 To reader.FieldCount - 1
                names.Add(reader.GetName(i))
                types(i) = reader.GetFieldType(i)
            Next
            Dim rows As New List(Of Object())
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                rows.Add(values)
            End While
            Return Build(names, rows, types)
        End Function

        ''' <summary>SELECT * FROM [name] on a text connection (a CSV file of the folder) or an Excel one (a sheet).</summary>
        Friend Shared Function ReadFileTable(source As String, sql As String, excel As Boolean) As DataTable
            Dim m As Match = Regex.Match(sql, "\bfrom\s+(?:\[((?:[^\]]|\]\])+)\]|(\S+))", RegexOptions.IgnoreCase)
            Dim name As String = If(m.Groups(1).Success, m.Groups(1).Value.Replace("]]", "]"), m.Groups(2).Value)
            Dim header As New List(Of String)
            Dim rows As List(Of Object())
            If excel Then
                rows = Workbook(source, name, New List(Of String))
                If rows Is Nothing Then Throw New InvalidOperationException("The Microsoft Jet database engine could not find the object '" & name & "'.")
                If rows.Count > 0 Then
                    For i As Integer = 0 To rows(0).Length - 1
                        header.Add(Convert.ToString(rows(0)(i)).Trim())
                    Next
                    rows.RemoveAt(0)
                End If
            Else
                rows = ReadCsv(Path.Combine(source, name), header)
                For i As Integer = 0 To header.Count - 1
                    GuessNumbers(rows, i)
                Next
            End If
            Return Build(header, rows, Nothing)
        End Function

        ''' <summary>The Jet names of the sheets, in Jet's order (by name).</summary>
        Friend Shared Function SheetNames(source As String) As List(Of String)
            Dim names As New List(Of String)
            Workbook(source, Nothing, names)
            names.Sort(StringComparer.OrdinalIgnoreCase)
            Return names
        End Function

        ' Reads every sheet's name into names; returns the rows of the sheet called wanted (header row first).
        Private Shared Function Workbook(source As String, wanted As String, names As List(Of String)) As List(Of Object())
            Dim found As List(Of Object()) = Nothing
            Using stream As FileStream = File.Open(source, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim name As String = reader.Name & "$"
                    If Regex.IsMatch(name, "[^\w$]") Then name = "'" & name.Replace("'", "''") & "'"
                    names.Add(name)
                    If wanted IsNot Nothing AndAlso found Is Nothing AndAlso String.Equals(name.Trim("'"c), wanted.Trim("'"c), StringComparison.OrdinalIgnoreCase) Then
                        found = New List(Of Object())
                        While reader.Read()
                            Dim values(reader.FieldCount - 1) As Object
                            For i As Integer = 0 To values.Length - 1
                                values(i) = reader.GetValue(i)
                            Next
                            found.Add(values)
                        End While
                    End If
                Loop While reader.NextResult()
            End Using
            Return found
        End Function

        ''' <summary>A CSV file: the first line names the columns; a value is text, an empty one DBNull.</summary>
        Friend Shared Function ReadCsv(file As String, ByRef header As List(Of String)) As List(Of Object())
            ' The file is read as UTF-8 here, while the Jet text driver reads ANSI text unless a
            ' schema.ini or the connection says otherwise.
            Dim text As String = IO.File.ReadAllText(file, Encoding.UTF8)
            Dim lines As New List(Of List(Of String))
            Dim line As New List(Of String)
            Dim field As New StringBuilder()
            Dim quoted As Boolean
            Dim i As Integer = 0
            While i <= text.Length
                Dim c As Char = If(i < text.Length, text(i), ControlChars.Lf)
                If quoted Then
                    If c = """"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(c)
                        i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    ElseIf i < text.Length Then
                        field.Append(c)
                    End If
                ElseIf c = """"c Then
                    quoted = True
                ElseIf c = ","c OrElse c = ControlChars.Lf Then
                    line.Add(field.ToString())
                    field.Clear()
                    If c = ControlChars.Lf Then
                        If line.Count > 1 OrElse line(0).Trim() <> "" Then lines.Add(line)
                        line = New List(Of String)
                    End If
                ElseIf c <> ControlChars.Cr Then
                    field.Append(c)
                End If
                i += 1
            End While
            header = New List(Of String)
            If lines.Count = 0 Then Return New List(Of Object())
            For n As Integer = 0 To lines(0).Count - 1
                header.Add(If(lines(0)(n).Trim() = "", "F" & (n + 1), lines(0)(n).Trim()))
            Next
            Dim rows As New List(Of Object())
            For Each fields As List(Of String) In lines.GetRange(1, lines.Count - 1)
                Dim values(header.Count - 1) As Object
                For n As Integer = 0 To values.Length - 1
                    values(n) = If(n < fields.Count AndAlso fields(n) <> "", CObj(fields(n)), DBNull.Value)
                Next
                rows.Add(values)
            Next
            Return rows
        End Function

        ' The Jet text driver gives a column whose values are all whole numbers as Integer, all numbers as Double.
        Private Shared Sub GuessNumbers(rows As List(Of Object()), column As Integer)
            Dim whole As Boolean = True
            Dim number As Boolean = True
            Dim n As Integer
            Dim d As Double
            ' Every row is scanned here before a type is chosen, while the Jet text driver samples
            ' only the first rows (MaxScanRows) unless a schema.ini sets the column types.
            For Each row As Object() In rows
                If row(column) Is DBNull.Value Then Continue For
                Dim value As String = CStr(row(column)).Trim()
                whole = whole AndAlso Integer.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, n)
                number = number AndAlso Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, d)
            Next
            If Not number Then Return
            For Each row As Object() In rows
                If row(column) Is DBNull.Value Then Continue For
                If whole Then row(column) = Integer.Parse(CStr(row(column)).Trim(), CultureInfo.InvariantCulture) Else row(column) = Double.Parse(CStr(row(column)).Trim(), CultureInfo.InvariantCulture)
            Next
        End Sub

        ' A column takes the type its values share (mixed values become text); names repeated get 1, 2 ... as Fill does.
        Private Shared Function Build(names As List(Of String), rows As List(Of Object()), types As Type()) As DataTable
            Dim table As New DataTable()
            For i As Integer = 0 To names.Count - 1
                Dim type As Type = Nothing
                Dim mixed As Boolean = False
                For Each row As Object() In rows
                    If row(i) Is Nothing OrElse row(i) Is DBNull.Value Then Continue For
                    If type Is Nothing Then type = row(i).GetType()
                    mixed = mixed OrElse row(i).GetType() IsNot type
                Next
                ' Here a column whose values differ in type becomes text for every row, while
                ' Jet's Excel driver picks the majority type from the first rows it samples
                ' (TypeGuessRows) and gives null for the cells that do not fit that type.
                If mixed Then
                    type = GetType(String)
                    For Each row As Object() In rows
                        If row(i) IsNot Nothing AndAlso row(i) IsNot DBNull.Value Then row(i) = Convert.ToString(row(i))
                    Next
                End If
                If type Is Nothing Then type = If(types IsNot Nothing AndAlso types(i) IsNot Nothing, types(i), GetType(String))
                Dim name As String = If(String.IsNullOrEmpty(names(i)), "Expr" & (1000 + i), names(i))
                Dim unique As String = name
                Dim k As Integer = 1
                While table.Columns.Contains(unique)
                    unique = name & k
                    k += 1
                End While
                table.Columns.Add(unique, type)
            Next
            For Each row As Object() In rows
                table.Rows.Add(row)
            Next
            Return table
        End Function

    End Class

End Namespace
