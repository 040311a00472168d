Imports System.Web
Imports System.Web.SessionState
Imports MySqlConnector
Imports Pelravia.Bank

' Stand-in for the help desk's staff sign-in and customer search, which are not in this
' repository: /HelpDeskStart.axd?user=teller1&customer=1001 signs the user in, loads the
' customer's accounts into the session and opens the SMS alert registration page.
Public Class HelpDeskStart
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        SessionHelper.User = New HelpDeskUser With {.UserId = context.Request("user")}
        Dim accounts As New DataSet()
        Using adapter As New MySqlDataAdapter("SELECT AccountId, FullAccountNumber, AccountType, BranchName, Balance, AccountTypeCode FROM Account WHERE CustomerId = @customer ORDER BY AccountId",
                                              New AdConnectionInfo("BankHoConnectionString").ConnectionString)
            adapter.SelectCommand.Parameters.AddWithValue("@customer", context.Request("customer"))
            adapter.Fill(accounts, "Account")
        End Using
        context.Session("HelpDesk_AccountList") = accounts
        context.Response.Redirect("SMSAlertRegistrationUpdation.aspx")
    End Sub
End Class
