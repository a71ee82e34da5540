' Stands in for System.Data.OleDb.OleDbSchemaGuid: only Tables is asked for (GetOleDbSchemaTable).
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

End Namespace
