' Stands in for System.Data.OleDb.OleDbDataReader: forward reading over rows fetched all at once, so several
' readers may stay open on one connection while it writes. Column names are found case-insensitively.
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader

        Private ReadOnly table As DataTable
        Private position As Integer = -1
        Private closed As Boolean

        Friend Sub New(table As DataTable)
            Me.table = table
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return table.Rows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            If closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If position < table.Rows.Count Then position += 1
            Return position < table.Rows.Count
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return Current()(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Dim column As DataColumn = table.Columns(name)
                If column Is Nothing Then Throw New IndexOutOfRangeException(name)
                Return Current()(column)
            End Get
        End Property

        ''' <summary>
        ''' The real reader's typed getters do no conversion and throw InvalidCastException on a
        ''' mismatch. GetBoolean and GetInt32 here do convert, so an SQLite integer 1 reads as True.
        ''' </summary>
        Public Function GetBoolean(ordinal As Integer) As Boolean
            Return CType(Current()(ordinal), Boolean)
        End Function

        Public Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(Current()(ordinal))
        End Function

        Public Sub Close()
            closed = True
        End Sub

        Private Function Current() As DataRow
            If closed OrElse position < 0 OrElse position >= table.Rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return table.Rows(position)
        End Function

    End Class

End Namespace
