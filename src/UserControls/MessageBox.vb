Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Pelravia.UserControls

    ' Shows a message on the master page's board for this response, one line a message.
    Public Class MessageBox
        Public Shared Sub Show(ByVal message As String)
            Dim master As MasterPage = CType(HttpContext.Current.Handler, Page).Master
            Dim messageBoard As Label = CType(master.FindControl("uxMessageBoard"), Label)
            If messageBoard.Text <> String.Empty Then
                messageBoard.Text &= "<br />"
            End If
            messageBoard.Text &= HttpUtility.HtmlEncode(message)
            master.FindControl("uxMessageBoardDiv").Visible = True
        End Sub
    End Class

End Namespace
