' Stands in for System.Data.OleDb.OleDbDataAdapter: Fill runs SelectCommand through the stand-in connection,
' opening a closed connection for the call and closing it again; TableMappings come from DataAdapter.
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataAdapter
        Inherits Common.DataAdapter

        Public Property SelectCommand As OleDbCommand

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            Me.New(New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString)))
        End Sub

        Public Overrides Function Fill(dataSet As DataSet) As Integer
            Return MyBase.Fill(dataSet, "Table", Run().CreateDataReader(), 0, 0)
        End Function

        Public Overloads Function Fill(dataTable As DataTable) As Integer
            Return MyBase.Fill(dataTable, Run().CreateDataReader())
        End Function

        Private Function Run() As DataTable
            ' If SelectCommand or its Connection is Nothing, this fails with a
            ' NullReferenceException. The real adapter throws an InvalidOperationException for
            ' either.
            Dim connection As OleDbConnection = SelectCommand.Connection
            Dim openedHere As Boolean = connection.State = ConnectionState.Closed
            If openedHere Then connection.Open()
            Try
                Return connection.Query(SelectCommand.CommandText, SelectCommand.Parameters.Values)
            Finally
                If openedHere Then connection.Close()
            End Try
        End Function

    End Class

End Namespace
