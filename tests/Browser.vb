Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports MySqlConnector

' Uses the site started by start.sh as a browser does: keeps the session cookie and posts the
' page's form back with the fields a user changed.
Public Class Browser
    Private Const Site As String = "http://127.0.0.1:8016/"
    ''' <summary>
    ''' Put in front of bare control IDs to make the posted field names, as the indexer and Click
    ''' do.
    ''' </summary>
    Private Const Prefix As String = "ctl00$CPH_HelpDesk$"
    ''' <summary>
    ''' The cookie container keeps the session cookie set by the start handler, so later posts reach
    ''' the same session and its account list.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private html As String
    ''' <summary>
    ''' Show rebuilds this from each response, and tests edit it before the next post; it is the
    ''' whole form body sent back.
    ''' </summary>
    Public ReadOnly Fields As New Dictionary(Of String, String)

    Public Sub Open(ByVal customer As Integer)
        Show(client.GetAsync(Site & "HelpDeskStart.axd?user=teller1&customer=" & customer).Result)
    End Sub

    Public Sub Post(Optional ByVal target As String = "", Optional ByVal argument As String = "")
        ' Written on every post so the form names exactly this event; the empty target and
        ' argument that Click sends leave the button field to raise the event.
        Fields("__EVENTTARGET") = target
        Fields("__EVENTARGUMENT") = argument
        Show(client.PostAsync(Site & "SMSAlertRegistrationUpdation.aspx", New FormUrlEncodedContent(Fields)).Result)
    End Sub

    Public Sub Click(ByVal button As String)
        ' The clicked button is posted with its ID as its value; Show never keeps submit inputs,
        ' so no other button is sent.
        Fields(Prefix & button) = button
        Post()
    End Sub

    ' Checks the row's radio button alone, as RadioCheck does, and posts back as AutoPostBack does.
    Public Sub Pick(ByVal row As Integer)
        ' Drops every grid radio, including the one the last response checked, so the chosen row
        ' is the only one posted.
        For Each name In RadioNames
            Fields.Remove(name)
        Next
        Check(row)
        ' The radio's own name is used as the event target.
        Post(RadioNames(row))
    End Sub

    ' Checks one more row's radio button without posting, as a browser does when RadioCheck doesn't run.
    Public Sub Check(ByVal row As Integer)
        ' Adds to the rows already checked, so one post can carry several checked rows.
        Fields(RadioNames(row)) = "uxCrselectrdo"
    End Sub

    ''' <summary>
    ''' Reading a control the last response did not post throws KeyNotFoundException.
    ''' </summary>
    Default Public Property Item(ByVal control As String) As String
        Get
            Return Fields(Prefix & control)
        End Get
        Set(ByVal value As String)
            Fields(Prefix & control) = value
        End Set
    End Property

    Public ReadOnly Property AccountNumbers As String()
        Get
            ' Returns the text of every centred table cell in the last response, in page order.
            Return (From m As Match In Regex.Matches(html, "<td align=""center"">([^<]*)</td>") Select m.Groups(1).Value).ToArray()
        End Get
    End Property

    Public ReadOnly Property CheckedRows As Integer()
        Get
            ' Row numbers are zero-based positions among the grid's radio buttons whose names are
            ' in the fields about to be posted.
            Return (From r In RadioNames.Select(Function(name, row) New With {name, row}) Where Fields.ContainsKey(r.name) Select r.row).ToArray()
        End Get
    End Property

    Public ReadOnly Property ObservedAccount As String
        Get
            Return Span("uxlblAccountNumber")
        End Get
    End Property

    ' The message board's text, Nothing while it is hidden.
    Public ReadOnly Property Board As String
        Get
            Return Span("uxMessageBoard")
        End Get
    End Property

    Private ReadOnly Property RadioNames As List(Of String)
        Get
            ' Names are read from the last response's HTML, so row numbers refer to the grid page
            ' now shown.
            Return (From m As Match In Regex.Matches(html, "name=""([^""]+uxCrselectrdo)""") Select m.Groups(1).Value).ToList()
        End Get
    End Property

    Private Function Span(ByVal id As String) As String
        ' Matches the first span whose id ends with the given ID and returns its decoded text, or
        ' Nothing when the page has no such span.
        Dim m = Regex.Match(html, "id=""[^""]*" & id & """[^>]*>(.*?)</span>")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ' Reads what the form posts: hidden and text inputs, checked radio buttons, selected options.
    Private Sub Show(ByVal response As HttpResponseMessage)
        html = response.Content.ReadAsStringAsync().Result
        Assert.True(response.IsSuccessStatusCode, html)
        ' Cleared first, so a value set before the post survives only if the page sends it back.
        Fields.Clear()
        For Each tag As Match In Regex.Matches(html, "<input[^>]*>")
            Dim type = Attribute(tag.Value, "type")
            ' Submit buttons are skipped so that only Click adds one, and unchecked radios are
            ' skipped as a browser skips them; an input with no value attribute posts an empty
            ' string.
            If type <> "submit" AndAlso (type <> "radio" OrElse tag.Value.Contains("checked")) Then
                Fields(Attribute(tag.Value, "name")) = If(Attribute(tag.Value, "value"), "")
            End If
        Next
        For Each list As Match In Regex.Matches(html, "<select name=""([^""]+)""[\s\S]*?<option selected=""selected"" value=""([^""]*)""")
            Fields(list.Groups(1).Value) = list.Groups(2).Value
        Next
    End Sub

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim m = Regex.Match(tag, "\b" & name & "=""([^""]*)""")
        Return If(m.Success, m.Groups(1).Value, Nothing)
    End Function

    ' The account's registration rows in the database, each as "flags|limits|CreatedBy".
    Public Shared Function Registrations(ByVal accountId As Integer) As List(Of String)
        ' CONCAT_WS joins the six flags, the three limits with NULL written as null, and
        ' CreatedBy, so each row compares as one string, such as
        ' "1|0|1|0|1|1|60000.00|75000.50|1000.00|teller1".
        Return Query("SELECT CONCAT_WS('|', IsChequebookStopRequest, IsDebitCardPurchases, IsChqBookIssueAlert, IsHoldOnAccount, IsRemoveHoldOnAccountBal, IsChqAlert, " &
                     "IFNULL(CreditLimit, 'null'), IFNULL(DebitLimit, 'null'), IFNULL(MinLimit, 'null'), CreatedBy) FROM SMSAlertRegistration WHERE AccountId = @id", accountId)
    End Function

    Public Shared Sub Forget(ByVal accountId As Integer)
        ' Removes the account's rows so a test starts with none; the empty list Query returns is
        ' ignored.
        Query("DELETE FROM SMSAlertRegistration WHERE AccountId = @id", accountId)
    End Sub

    Private Shared Function Query(ByVal sql As String, ByVal accountId As Integer) As List(Of String)
        Dim rows As New List(Of String)
        ' Reads the database directly rather than through the site, so assertions see what was
        ' actually stored.
        Using connection As New MySqlConnection("Server=127.0.0.1;Port=3316;Database=bank;User ID=helpdesk;Password=helpdesk")
            connection.Open()
            Using command As New MySqlCommand(sql, connection)
                ' accountId is the only parameter, so every SQL text passed in must name it @id.
                command.Parameters.AddWithValue("@id", accountId)
                Using reader = command.ExecuteReader()
                    While reader.Read()
                        ' Only the first column of each row is read, as a string.
                        rows.Add(reader.GetString(0))
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function
End Class
