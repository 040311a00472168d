Namespace Pelravia.Bank

    ' What AdDataAccessComponent.Execute runs: a stored procedure, its parameters and the connection.
    Public Class AdDataAccessOptions
        Public Property StoredProcedureName As String
        ' Keyed by parameter name ("@p_AccountId"); output parameters are written back here.
        Public Property StoredProcedureParamList As Dictionary(Of String, Object)
        Public Property ConnectionInfo As AdConnectionInfo
    End Class

End Namespace
