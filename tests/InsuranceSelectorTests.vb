'Through the running site (SITE_URL) and its database (CAS_DB); each test arranges its own patient's rows
Public Class InsuranceSelectorTests
    ''' <summary>
    ''' This is read once for all tests and becomes each client's BaseAddress, so every relative URL
    ''' below resolves against it.
    ''' </summary>
    Private Shared ReadOnly _site As String = Environment.GetEnvironmentVariable("SITE_URL")
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own "T" plus 12 hex
    ''' characters. Its rows then never mix with another test's rows or with rows from earlier runs.
    ''' </summary>
    Private ReadOnly _ptno As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 12)

    ''' <summary>
    ''' This pairs names with values like DataAccess does. ExecuteScalar returns the first column of
    ''' the first row, so an INSERT … RETURNING gives back the new key.
    ''' </summary>
    Private Shared Function Sql(ByVal text As String, ByVal ParamArray nameValues() As Object) As Object
        Using _con As New Npgsql.NpgsqlConnection(Environment.GetEnvironmentVariable("CAS_DB"))
            _con.Open()
            Dim _cmd As New Npgsql.NpgsqlCommand(text, _con)
            For i As Integer = 0 To nameValues.Length - 1 Step 2
                _cmd.Parameters.AddWithValue(CStr(nameValues(i)), If(nameValues(i + 1), DBNull.Value))
            Next
            Return _cmd.ExecuteScalar()
        End Using
    End Function

    'An insurance of this test's patient, valid from/to so many days from today (Nothing: no date); its ins_slno
    Private Function AddInsurance(ByVal fromDays As Object, ByVal toDays As Object, Optional ByVal recalc As String = "N") As String
        ' A Nothing day count is bound as NULL, and current_date + NULL is NULL, which leaves the
        ' date empty. For example, (-10, 10) gives a range from ten days ago to ten days ahead.
        ' The patient number inside tpa_name lets a test find this row in page output.
        Return Sql("INSERT INTO patient_insurance (pt_no, mh_code, tpa_name, sc_code, ind_pfdate, ind_pto, ins_recalc) VALUES (@ptno, 'MH01', 'TPA ' || @ptno, 'SC9', current_date + @f::int, current_date + @t::int, @recalc) RETURNING ins_slno::text",
                   "ptno", _ptno, "f", fromDays, "t", toDays, "recalc", recalc).ToString()
    End Function

    Private Function AddVisit() As String
        ' V1 and DR1 match the vscslno and docode that PageUrl and ChangeIns send, so the visit
        ' update can find this row.
        Return Sql("INSERT INTO op_visit (pt_no, mh_code, vs_cslno, do_code) VALUES (@ptno, 'MH01', 'V1', 'DR1') RETURNING vs_cslno", "ptno", _ptno).ToString()
    End Function

    Private Function PageUrl(ByVal previnsslno As String) As String
        ' previnsslno picks the insurance the page marks as checked and writes into
        ' hidPrevinsslno.
        Return "/OP/InsuranceSelector.aspx?ptno=" & _ptno & "&mhcode=MH01&docode=DR1&vscslno=V1&previnsslno=" & previnsslno & "&module=OP"
    End Function

    Private Shared Function NewClient(ByVal signIn As Boolean) As HttpClient
        ' Redirects are not followed, so a test can read the 302 and its Location. The cookie
        ' container carries the session cookie from sign-in to later requests.
        Dim _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(_site)}
        ' The stub sign-in stores "tester" in Session. Its redirect response is ignored; only the
        ' session cookie it leaves matters.
        If signIn Then _client.PostAsync("/Stubs/Login.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"user", "tester"}})).Wait()
        Return _client
    End Function

    'A page method's JSON answer for paramData of name, value pairs
    Private Shared Function PageMethod(ByVal name As String, ByVal ParamArray pairs() As String) As String
        Dim _items As New List(Of String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ' Values go into the JSON without escaping, so they must not hold quotes or
            ' backslashes. Every value is sent as a string.
            _items.Add(String.Format("""{0}"":""{1}""", pairs(i), pairs(i + 1)))
        Next
        Dim _body As New StringContent("{""paramData"":{" & String.Join(",", _items) & "}}", Text.Encoding.UTF8, "application/json")
        ' The call uses a client that is not signed in. The answer is ASP.NET AJAX's wrapper, for
        ' example {"d":true}.
        Return NewClient(False).PostAsync("/OP/InsuranceSelector.aspx/" & name, _body).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Function ChangeIns(ByVal moduleName As String, ByVal insslno As String) As String
        ' ipno is "IP" plus the patient number, which matches the admission row inserted in the IP
        ' test. callfrom is left empty.
        Return PageMethod("ChangeIns", "module", moduleName, "ipno", "IP" & _ptno, "ptno", _ptno, "mhcode", "MH01", "vscslno", "V1", "sccode", "SC9", "docode", "DR1", "insslno", insslno, "callfrom", "")
    End Function

    <Fact>
    Public Sub OpenForOpVisit_ListsInsurances_PreviousChecked_EmptyPatientEmptyList()
        ' _first is inserted before _previous and is expected to come first, because
        ' GetInsuranceList sorts by ins_slno.
        Dim _first As String = AddInsurance(-10, 10), _previous As String = AddInsurance(-5, 50)
        Dim _html As String = NewClient(True).GetStringAsync(PageUrl(_previous)).Result
        ' Splitting on "<tr>" and keeping the pieces that hold the radio class leaves one piece
        ' per listed insurance.
        Dim _rows As String() = Regex.Split(_html, "<tr>").Where(Function(r) r.Contains("class=""radsel""")).ToArray()
        Assert.Equal(2, _rows.Length)
        Assert.Contains("value=""" & _first & """", _rows(0))
        Assert.DoesNotContain("checked", _rows(0))
        Assert.Contains("value=""" & _previous & """", _rows(1))
        Assert.Contains("checked=""checked""", _rows(1))
        Assert.Contains("id=""hidPrevinsslno"" type=""hidden"" value=""" & _previous & """", _html)
        Assert.Contains("ApplyClass();", _html)
        ' Putting NOBODY in place of the patient number asks for a patient with no insurances. The
        ' table is still rendered, but it has no rows.
        Dim _empty As String = NewClient(True).GetStringAsync(PageUrl("").Replace(_ptno, "NOBODY")).Result
        Assert.Contains("tblinsurance", _empty)
        Assert.DoesNotContain("class=""radsel""", _empty)
    End Sub

    <Fact>
    Public Sub CheckInsDate_InsuranceInForce_True()
        ' The range runs from yesterday to tomorrow, so it covers today.
        Assert.Equal("{""d"":true}", PageMethod("CheckInsDate", "insslno", AddInsurance(-1, 1)))
    End Sub

    <Fact>
    Public Sub CheckInsDate_Rules()
        ' The cases are: a from date after the to date (5, 1); a range that ended yesterday (-10,
        ' -1); a range that starts tomorrow (1, 10); no from date with a to date of yesterday; and
        ' "0", a key with no row, for which CheckInsDate still returns one row with an empty
        ' INS_SLNO.
        Assert.Equal("{""d"":false}", PageMethod("CheckInsDate", "insslno", AddInsurance(5, 1)))
        Assert.Equal("{""d"":false}", PageMethod("CheckInsDate", "insslno", AddInsurance(-10, -1)))
        Assert.Equal("{""d"":false}", PageMethod("CheckInsDate", "insslno", AddInsurance(1, 10)))
        Assert.Equal("{""d"":false}", PageMethod("CheckInsDate", "insslno", AddInsurance(Nothing, -1)))
        Assert.Equal("{""d"":false}", PageMethod("CheckInsDate", "insslno", "0"))
    End Sub

    <Fact>
    Public Sub ChangeIns_OpVisit_SetsVisitInsurance()
        ' Without this visit the UPDATE matches no row and the answer is false, as
        ' ChangeIns_VisitMissing_False shows.
        AddVisit()
        Dim _insslno As String = AddInsurance(-1, 1)
        Assert.Equal("{""d"":true}", ChangeIns("OP", _insslno))
        ' Joining both columns into one string checks the insurance and the scheme SC9 in a single
        ' assertion.
        Assert.Equal(_insslno & " SC9", Sql("SELECT ins_slno || ' ' || sc_code FROM op_visit WHERE pt_no = @ptno", "ptno", _ptno))
        ' An empty insslno becomes NULL through NULLIF, so the visit's insurance is cleared and
        ' the call still counts as a change.
        Assert.Equal("{""d"":true}", ChangeIns("OP", ""))
        Assert.Equal(DBNull.Value, Sql("SELECT ins_slno FROM op_visit WHERE pt_no = @ptno", "ptno", _ptno))
    End Sub

    <Fact>
    Public Sub ChangeIns_VisitMissing_False()
        Assert.Equal("{""d"":false}", ChangeIns("OP", AddInsurance(-1, 1)))
    End Sub

    <Fact>
    Public Sub ChangeIns_IpAdmission_SetsAdmissionInsurance()
        ' The admission matches ChangeIns's ipno, ptno and mhcode, so the "IP" branch updates this
        ' row.
        Sql("INSERT INTO ip_admission (ip_no, pt_no, mh_code) VALUES ('IP' || @ptno, @ptno, 'MH01')", "ptno", _ptno)
        Dim _insslno As String = AddInsurance(-1, 1)
        Assert.Equal("{""d"":true}", ChangeIns("IP", _insslno))
        Assert.Equal(_insslno & " SC9", Sql("SELECT ins_slno || ' ' || sc_code FROM ip_admission WHERE pt_no = @ptno", "ptno", _ptno))
    End Sub

    <Fact>
    Public Sub SaveAfterEdit_PreviousInsuranceFlaggedY_ReloadedIntoVisit()
        AddVisit()
        ' A recalc flag of "Y" stands for an insurance edited since it was applied, the state the
        ' registration screen leaves.
        Dim _previous As String = AddInsurance(-1, 1, "Y")
        Dim _client As HttpClient = NewClient(True)
        Dim _html As String = _client.GetStringAsync(PageUrl(_previous)).Result
        ' These fields imitate an async postback of btnadvsav inside update panel upd1, sent
        ' through the script manager "scriptmanger".
        Dim _form As New Dictionary(Of String, String) From {
            {"scriptmanger", "upd1|btnadvsav"}, {"__EVENTTARGET", "btnadvsav"}, {"__EVENTARGUMENT", ""}, {"__ASYNCPOST", "true"},
            {"hidPrevinsslno", _previous}, {"hidEditInsslno", _previous}, {"Hidsccode", "SC9"}}
        For Each _name As String In {"__VIEWSTATE", "__EVENTVALIDATION"}
            ' View state and event validation must come from the page that was just fetched, or
            ' the postback is rejected. They are decoded because the page writes them
            ' attribute-encoded.
            _form(_name) = WebUtility.HtmlDecode(Regex.Match(_html, "id=""" & _name & """ value=""([^""]*)""").Groups(1).Value)
        Next
        Dim _request As New HttpRequestMessage(HttpMethod.Post, PageUrl(_previous)) With {.Content = New FormUrlEncodedContent(_form)}
        ' This header makes the server answer with a partial-page delta instead of a full page.
        _request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Dim _delta As String = _client.SendAsync(_request).Result.Content.ReadAsStringAsync().Result
        Assert.Contains("updatePanel|upd1|", _delta)
        Assert.Contains("TPA " & _ptno, _delta)
        ' After the save, the visit holds the previous insurance again and its flag has been reset
        ' to N.
        Assert.Equal(_previous & " N", Sql("SELECT v.ins_slno || ' ' || i.ins_recalc FROM op_visit v, patient_insurance i WHERE v.pt_no = @ptno AND i.ins_slno = v.ins_slno", "ptno", _ptno))
    End Sub

    <Fact>
    Public Sub CheckSession_NoUser_SignInPageThenBackToPage()
        Dim _client As HttpClient = NewClient(False)
        Dim _response As HttpResponseMessage = _client.GetAsync(PageUrl("")).Result
        ' Without Session("UserId"), CheckSession redirects the request, and Response.Redirect
        ' answers with 302 Found.
        Assert.Equal(HttpStatusCode.Found, _response.StatusCode)
        Dim _login As String = _response.Headers.Location.OriginalString
        ' The path is the configured forms LoginUrl, and ReturnUrl is the page's URL-encoded raw
        ' URL.
        Assert.StartsWith("/Stubs/Login.aspx?ReturnUrl=", _login)
        ' Posting to the same URL keeps ReturnUrl. The stub redirects there because the value
        ' starts with a single slash.
        _response = _client.PostAsync(_login, New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"user", "tester"}})).Result
        Assert.Equal(PageUrl(""), _response.Headers.Location.OriginalString)
        ' The same client now carries the session cookie, so the page renders instead of
        ' redirecting.
        Assert.Contains("id=""hidptno"" type=""hidden"" value=""" & _ptno & """", _client.GetStringAsync(PageUrl("")).Result)
    End Sub
End Class
