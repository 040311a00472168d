Imports MySqlConnector

Namespace Pelravia.Bank

    ''' <summary>
    ''' Each call opens and disposes its own connection, so calls share nothing except the options
    ''' object passed in.
    ''' </summary>
    Public Class AdDataAccessComponent

        ' Runs the stored procedure with the list's values as its parameters, then writes the
        ' values of its output parameters back into the same list.
        Public Shared Sub Execute(ByVal options As AdDataAccessOptions)
            Using connection As New MySqlConnection(options.ConnectionInfo.ConnectionString)
                connection.Open()
                Using command As New MySqlCommand(options.StoredProcedureName, connection)
                    command.CommandType = CommandType.StoredProcedure
                    ' Asks the server for the procedure's parameter list, so parameter names and
                    ' directions come from the procedure rather than the caller.
                    MySqlCommandBuilder.DeriveParameters(command)
                    For Each parameter As MySqlParameter In command.Parameters
                        ' Every derived parameter, output ones included, needs a key in the list,
                        ' or the dictionary lookup throws KeyNotFoundException before the
                        ' procedure runs.
                        parameter.Value = options.StoredProcedureParamList(parameter.ParameterName)
                    Next
                    command.ExecuteNonQuery()
                    For Each parameter As MySqlParameter In command.Parameters
                        ' Output, input-output and return-value parameters are copied back,
                        ' overwriting the caller's entries with the same names.
                        If parameter.Direction <> ParameterDirection.Input Then
                            options.StoredProcedureParamList(parameter.ParameterName) = parameter.Value
                        End If
                    Next
                End Using
            End Using
        End Sub

    End Class

End Namespace
