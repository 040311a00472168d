Option Strict On
Option Explicit On

Partial Public Class SMSAlertRegistrationUpdation

    '''<summary>
    '''uxAccountdetailsGrid ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxAccountdetailsGrid As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''uxlblAccountNumber ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxlblAccountNumber As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''uxHidAccoutID ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxHidAccoutID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''uxddlrequestforcheque ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxddlrequestforcheque As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''uxddldebitcardpurches ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxddldebitcardpurches As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''uxddlchequebookissuealert ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxddlchequebookissuealert As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''uxddlchequedishonoredalert ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxddlchequedishonoredalert As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''uxddlholdonaccount ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxddlholdonaccount As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''uxddlremoveholdonaccount ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxddlremoveholdonaccount As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''uxAccountgottingcreditsetlimit ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxAccountgottingcreditsetlimit As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxAccountgettingdebitsetlimit ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxAccountgettingdebitsetlimit As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxAccountbalancefailssetlimit ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxAccountbalancefailssetlimit As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''uxUpdate ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxUpdate As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''uxBack ctrl.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents uxBack As Global.System.Web.UI.WebControls.Button
End Class
