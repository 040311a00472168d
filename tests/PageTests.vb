' Each job of the SMS alert registration page, through the site started by start.sh.
Public Class PageTests
    ''' <summary>
    ''' xUnit constructs the class once per test, so each Fact gets its own cookie jar and session
    ''' and starts from the first view of customer 1001.
    ''' </summary>
    Private ReadOnly page As New Browser()
    Private Shared ReadOnly Lists As String() = {"uxddlrequestforcheque", "uxddldebitcardpurches", "uxddlchequebookissuealert",
                                                 "uxddlchequedishonoredalert", "uxddlholdonaccount", "uxddlremoveholdonaccount"}
    ''' <summary>
    ''' Credit, debit and minimum limit boxes, matched in that order by the last three values that
    ''' Registrations returns.
    ''' </summary>
    Private Shared ReadOnly Limits As String() = {"uxAccountgottingcreditsetlimit", "uxAccountgettingdebitsetlimit", "uxAccountbalancefailssetlimit"}
    Private Const TooLow As String = "Enter the minimum amount of 50000."

    Public Sub New()
        page.Open(1001)
    End Sub

    ''' <summary>
    ''' The state after load, Update or Cancel: every list on 1, every limit empty, only row 0
    ''' checked and its account shown.
    ''' </summary>
    Private Sub AssertReset()
        Assert.All(Lists, Sub(list) Assert.Equal("1", page(list)))
        Assert.All(Limits, Sub(box) Assert.Equal("", page(box)))
        Assert.Equal({0}, page.CheckedRows)
        Assert.Equal("0101-0000001", page.ObservedAccount)
    End Sub

    <Fact>
    Public Sub OpensWithTheCustomersAccountsButTypeCode75AndTheFirstChecked()
        Assert.Equal({"0101-0000001", "0101-0000002", "0102-0000004", "0102-0000005", "0103-0000006"}, page.AccountNumbers)
        AssertReset()
    End Sub

    <Fact>
    Public Sub PickingARowChecksItAloneAndObservesIt()
        page.Pick(2)
        Assert.Equal({2}, page.CheckedRows)
        Assert.Equal("0102-0000004", page.ObservedAccount)
    End Sub

    <Fact>
    Public Sub UpdateSavesTheChoicesAndResetsThenUpdatesTheSameRow()
        ' Clears earlier rows so the check sees only this save; picking row 1 saves to account ID
        ' 2.
        Browser.Forget(2)
        page.Pick(1)
        page("uxddldebitcardpurches") = "0"
        page("uxddlholdonaccount") = "0"
        page("uxAccountgottingcreditsetlimit") = "60000"
        ' Stored with two decimals, so it reads back as 75000.50.
        page("uxAccountgettingdebitsetlimit") = "75000.5"
        page("uxAccountbalancefailssetlimit") = "1000"
        page.Click("uxUpdate")
        Assert.Equal("Record Save successfully.", page.Board)
        Assert.Equal({"1|0|1|0|1|1|60000.00|75000.50|1000.00|teller1"}, Browser.Registrations(2))
        AssertReset()

        page.Pick(1)
        ' Row 0 is checked as well, without a post, yet the save still lands on account 2.
        page.Check(0)
        page("uxddlrequestforcheque") = "0"
        page.Click("uxUpdate")
        ' Still one row, so the second save replaced the first; the limits left empty are stored
        ' as null.
        Assert.Equal({"0|1|1|1|1|1|null|null|null|teller1"}, Browser.Registrations(2))
    End Sub

    <Fact>
    Public Sub CancelResetsTheForm()
        page.Pick(3)
        page("uxddlchequedishonoredalert") = "0"
        page("uxAccountbalancefailssetlimit") = "700"
        page.Click("uxBack")
        AssertReset()
    End Sub

    <Fact>
    Public Sub PagerShowsTheNextAccountsAndOneOfThemSaves()
        Browser.Forget(7)
        ' Raises the grid's pager event for page 2, which holds one account.
        page.Post("ctl00$CPH_HelpDesk$uxAccountdetailsGrid", "Page$2")
        Assert.Equal({"0103-0000007"}, page.AccountNumbers)
        page.Pick(0)
        Assert.Equal("0103-0000007", page.ObservedAccount)
        page.Click("uxUpdate")
        ' With nothing changed, all six flags save as 1 and the limits as null.
        Assert.Equal({"1|1|1|1|1|1|null|null|null|teller1"}, Browser.Registrations(7))
    End Sub

    <Fact>
    Public Sub LimitsThatFailTheCheckAreShownOnceAndSaveNothing()
        Browser.Forget(1)
        page("uxAccountgottingcreditsetlimit") = "4999"
        page.Click("uxUpdate")
        Assert.Equal(TooLow, page.Board)
        ' The credit box still holds 4999 from the page, so two limits fail, and each adds one
        ' message joined by a line break.
        page("uxAccountgettingdebitsetlimit") = "100"
        page.Click("uxUpdate")
        Assert.Equal(TooLow & "<br />" & TooLow, page.Board)
        page("uxAccountgottingcreditsetlimit") = "12x"
        page.Click("uxUpdate")
        ' A value that is not a number shows the parse error text instead of the minimum message.
        Assert.Equal("Input string was not in a correct format.", page.Board)
        Assert.Empty(Browser.Registrations(1))
        page.Pick(0)
        ' A postback that adds no message leaves the board hidden, so Board is Nothing.
        Assert.Null(page.Board)
    End Sub

    <Fact>
    Public Sub ProcedureErrorIsShownAndTheFormKept()
        page("uxAccountgottingcreditsetlimit") = "60000"
        ' Unchecks row 0, which the page checked on load, so no row is selected.
        page.Fields.Remove("ctl00$CPH_HelpDesk$uxAccountdetailsGrid$ctl02$uxCrselectrdo")
        page.Click("uxUpdate")
        Assert.Equal("The account does not exist.", page.Board)
        Assert.Equal("60000", page("uxAccountgottingcreditsetlimit"))

        page.Check(0)
        ' Row 0 is checked again, but its hidden account ID is changed to 999, which has no
        ' account, so nothing is saved under 999.
        page.Fields("ctl00$CPH_HelpDesk$uxAccountdetailsGrid$ctl02$hidgridaccountId") = "999"
        page.Click("uxUpdate")
        Assert.Equal("The account does not exist.", page.Board)
        Assert.Empty(Browser.Registrations(999))
    End Sub
End Class
