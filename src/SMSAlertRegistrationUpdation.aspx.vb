' Lets a user set SMS alert options and limits for one account chosen from an account list held in
' the session. On first load, Clear resets the form and binds the grid with its first row
' selected. Every load then copies the checked row's account number into the label. Update
' validates the limit boxes, gathers the checked account's id and every setting into stored
' procedure parameters, and runs the procedure. A non-empty @error value after the call is shown
' as an error; otherwise the form is reset.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Pelravia.Bank
Imports Pelravia.UserControls


Partial Public Class SMSAlertRegistrationUpdation
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Clear runs only on the first request, so choices made by the user survive postbacks.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Page.IsPostBack Then
                Clear()
            End If
            ' Runs on every load, so the label follows whichever radio button is checked after a
            ' postback.
            Gridviewselectchange()
            Dim messageBoardDiv As Control = Master.FindControl("uxMessageBoardDiv")
            ' Any message left on the master page's board is hidden on each load, so old text
            ' never lingers.
            If messageBoardDiv.Visible = True Then
                Dim messageBoard As Label = CType(Master.FindControl("uxMessageBoard"), Label)
                messageBoard.Text = String.Empty
                messageBoardDiv.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Protected Sub uxBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxBack.Click
        Clear()
    End Sub

    Protected Sub uxUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxUpdate.Click

        Try

            Dim parameters As Dictionary(Of String, Object)
            Dim uxAccountHiddenField As New HiddenField
            Dim options As AdDataAccessOptions
            ' validation shows its own messages, so this handler just stops here.
            If validation() = False Then
                Exit Sub
            End If

            options = New AdDataAccessOptions

            parameters = New Dictionary(Of String, Object)()

            For rowIndex As Integer = uxAccountdetailsGrid.Rows.Count - 1 To 0 Step -1
                ' Only the last checked row's account, the one the label shows, is sent. If no row is
                ' checked, the new empty HiddenField's Value goes out as @p_AccountId.
                Dim uxCrselectrdo As RadioButton = CType(uxAccountdetailsGrid.Rows(rowIndex).Cells(0).FindControl("uxCrselectrdo"), RadioButton)
                If (uxCrselectrdo.Checked = True) Then
                    uxAccountHiddenField = CType(uxAccountdetailsGrid.Rows(rowIndex).Cells(0).FindControl("hidgridaccountId"), HiddenField)
                    Exit For
                End If
            Next

            parameters.Add("@p_AccountId", uxAccountHiddenField.Value)
            ' Each dropdown value is converted with CInt, so any non-numeric value throws and
            ' lands in the Catch below.
            parameters.Add("@p_IsChequebookStopRequest", CInt(uxddlrequestforcheque.SelectedValue))
            parameters.Add("@p_IsDebitCardPurchases", CInt(uxddldebitcardpurches.SelectedValue))
            parameters.Add("@p_IsChqBookIssueAlert", CInt(uxddlchequebookissuealert.SelectedValue))
            parameters.Add("@p_IsHoldOnAccount", CInt(uxddlholdonaccount.SelectedValue))
            parameters.Add("@p_IsRemoveHoldOnAccountBal", CInt(uxddlremoveholdonaccount.SelectedValue))
            parameters.Add("@p_IsChqAlert", CInt(uxddlchequedishonoredalert.SelectedValue))
            ' Limits go out as raw text; a blank box is sent as an empty string, because
            ' validation skips empty boxes.
            parameters.Add("@p_CreditLimit", uxAccountgottingcreditsetlimit.Text)
            parameters.Add("@p_DebitLimit", uxAccountgettingdebitsetlimit.Text)
            parameters.Add("@p_MinLimit", uxAccountbalancefailssetlimit.Text)
            parameters.Add("@p_CreatedBy", SessionHelper.User.UserId)
            ' The same key is read back after Execute, so any text left under it becomes the error
            ' shown to the user.
            parameters.Add("@error", String.Empty)

            With options
                .StoredProcedureName = "pr_hd_SaveSMSAlertRegisteredUpdation"

                .StoredProcedureParamList = parameters

                .ConnectionInfo = New AdConnectionInfo("BankHoConnectionString")

            End With

            AdDataAccessComponent.Execute(options)
            ' Throwing here skips Clear, so the user's entries stay on screen next to the message.
            If String.IsNullOrEmpty(CStr(parameters("@error"))) = False Then
                Throw New ApplicationException(CStr(parameters("@error")))
            End If
            ' Clear also rebinds the grid, which checks row 0 again and puts that account in the
            ' label.
            Clear()
            MessageBox.Show("Record Save successfully.")
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' After paging, BindAccountGrid checks the first row of the new page, so the earlier selection
    ''' is replaced.
    ''' </summary>
    Protected Sub uxAccountdetailsGrid_PageIndexChanging(ByVal sender As Object, ByVal e As GridViewPageEventArgs) Handles uxAccountdetailsGrid.PageIndexChanging
        uxAccountdetailsGrid.PageIndex = e.NewPageIndex
        BindAccountGrid()
    End Sub

    ''' <summary>
    ''' If several rows are checked, the last one wins. If none is checked, the label keeps its old
    ''' text.
    ''' </summary>
    Public Sub Gridviewselectchange()
        For rowIndex As Integer = 0 To uxAccountdetailsGrid.Rows.Count - 1
            Dim uxCrselectrdo As RadioButton = CType(uxAccountdetailsGrid.Rows(rowIndex).Cells(0).FindControl("uxCrselectrdo"), RadioButton)
            If (uxCrselectrdo.Checked = True) Then
                uxlblAccountNumber.Text = uxAccountdetailsGrid.Rows(rowIndex).Cells(1).Text
            End If
        Next
    End Sub


    ''' <summary>
    ''' Both checks always run, so two messages can appear, and focus ends on the debit box. Text
    ''' that is not a number makes Convert.ToDecimal throw, and uxUpdate_Click's Catch shows it. For
    ''' example, "4999" fails and "5000" passes, because the test is strictly less than.
    ''' </summary>
    Public Function validation() As Boolean

        Dim validationStatus As Boolean
        validationStatus = True

        If (String.IsNullOrEmpty(uxAccountgottingcreditsetlimit.Text) = False) Then

            If (System.Convert.ToDecimal(uxAccountgottingcreditsetlimit.Text) < 5000.0) Then
                MessageBox.Show("Enter the minimum amount of 50000.")
                uxAccountgottingcreditsetlimit.Focus()
                validationStatus = False

            End If
        End If
        If (String.IsNullOrEmpty(uxAccountgettingdebitsetlimit.Text) = False) Then
            If (System.Convert.ToDecimal(uxAccountgettingdebitsetlimit.Text) < 5000.0) Then
                MessageBox.Show("Enter the minimum amount of 50000.")
                uxAccountgettingdebitsetlimit.Focus()
                validationStatus = False
            End If
        End If

        validation = validationStatus
    End Function

    Public Sub BindAccountGrid()
        ' If the session holds no DataSet under this key, the next line throws.
        Dim dsAccount As DataSet = CType(Session("HelpDesk_AccountList"), DataSet)
        Dim dv As DataView = New DataView(dsAccount.Tables("Account"))
        ' The filter becomes "accounttypecode <>75  ", which drops rows with that code.
        dv.RowFilter = String.Format("accounttypecode <>{0}  ", 75)
        uxAccountdetailsGrid.DataSource = dv
        uxAccountdetailsGrid.DataBind()
        ' If the filter leaves no rows, Rows(0) throws.
        Dim uxCrselectrdo As RadioButton = CType(uxAccountdetailsGrid.Rows(0).Cells(0).FindControl("uxCrselectrdo"), RadioButton)
        uxCrselectrdo.Checked = True
        uxlblAccountNumber.Text = uxAccountdetailsGrid.Rows(0).Cells(1).Text
    End Sub

    ''' <summary>
    ''' Errors are swallowed here. If a SelectedValue of "1" is not in a list, the remaining steps,
    ''' including the grid bind, are silently skipped.
    ''' </summary>
    Public Sub Clear()
        Try
            uxlblAccountNumber.Text = String.Empty

            uxddlrequestforcheque.SelectedValue = "1"
            uxddldebitcardpurches.SelectedValue = "1"
            uxddlchequebookissuealert.SelectedValue = "1"
            uxddlchequedishonoredalert.SelectedValue = "1"
            uxddlholdonaccount.SelectedValue = "1"
            uxddlremoveholdonaccount.SelectedValue = "1"

            uxAccountgottingcreditsetlimit.Text = String.Empty
            uxAccountgettingdebitsetlimit.Text = String.Empty
            uxAccountbalancefailssetlimit.Text = String.Empty
            ' Binding last means the label ends up showing the first row's account, not the empty
            ' text set above.
            BindAccountGrid()
        Catch ex As Exception

        End Try
    End Sub


End Class
