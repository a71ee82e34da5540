' Stands in for System.Data.OleDb.OleDbCommand and its parameter collection: the statement runs through
' the stand-in OleDbConnection (SQLite underneath), with the values of AddWithValue bound to `?` by position.
Imports System.Collections.Generic

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Target().Execute(CommandText, Parameters.Values)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Target().Query(CommandText, Parameters.Values))
        End Function

        Private Function Target() As OleDbConnection
            If Connection Is Nothing Then Throw New InvalidOperationException("Connection property has not been initialized.")
            Return Connection
        End Function

    End Class

    Public NotInheritable Class OleDbParameterCollection

        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>
        ''' The real AddWithValue is a function that returns the new OleDbParameter. Here it returns
        ''' nothing and only queues the value, so the name is kept nowhere.
        ''' </summary>
        Public Sub AddWithValue(parameterName As String, value As Object)
            Values.Add(value)
        End Sub

    End Class

End Namespace
