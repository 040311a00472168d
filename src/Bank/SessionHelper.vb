Imports System.Web

Namespace Pelravia.Bank

    ' The signed-in staff member, kept in the session.
    Public Class SessionHelper
        ''' <summary>
        ''' Works only inside a request whose handler has session state, since it goes through
        ''' HttpContext.Current.Session.
        ''' </summary>
        Public Shared Property User As HelpDeskUser
            Get
                ' Returns Nothing until the setter has run in this session.
                Return CType(HttpContext.Current.Session("SessionHelper.User"), HelpDeskUser)
            End Get
            Set(ByVal value As HelpDeskUser)
                HttpContext.Current.Session("SessionHelper.User") = value
            End Set
        End Property
    End Class

    Public Class HelpDeskUser
        Public Property UserId As String
    End Class

End Namespace
