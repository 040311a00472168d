Imports System.Configuration

Namespace Pelravia.Bank

    ' A connection string named in Web.config.
    Public Class AdConnectionInfo
        ''' <summary>
        ''' Set only by the constructor; the data component and the start handler both read it.
        ''' </summary>
        Public ReadOnly Property ConnectionString As String

        Public Sub New(ByVal name As String)
            ' If the name is missing from the configuration, the lookup yields Nothing and this
            ' line throws.
            ConnectionString = ConfigurationManager.ConnectionStrings(name).ConnectionString
        End Sub
    End Class

End Namespace
