''' <summary>Opening a procedure request: the header, the grid, the files, the query log and the switches.</summary>
Public Class OpenRequestTests
    Public Sub New()
        Db.Reset()
    End Sub

    <Fact>
    Public Sub SignedInGetShowsTheRequestsPatient()
        ' Open takes the request number, status and patient number, which the page URL carries as
        ' Slno, Status and Pt_No, as the sign-in test's ReturnUrl shows.
        Dim strHtml = New Site().Open("101", "S", "P100")
        Assert.Equal("P100", Site.Text(strHtml, "divLbl_pId"))
    End Sub

    ''' <summary>
    ''' Checks the seed as rendered: amounts with thousands separators and two decimals, the full
    ''' description in title with a title-cased text cut to its first 32 characters plus "...",
    ''' today's date in the third row, and mail and mobile lists that each end with a comma.
    ''' </summary>
    <Fact>
    Public Sub OpenShowsHeaderGridFilesQueryLogAndNoticeBoxes()
        Dim strHtml = New Site().Open("101", "S", "P100")
        ' The priority label joins the priority and the patient type with two spaces on each side
        ' of the slash.
        For Each objLabel In {("divLbl_PatientName", "John Mathew"), ("divLbl_DocName", "Dr. Sara Khan"), ("divLbl_priority", "High  /  OP"),
                              ("divLbl_InsComp", "Gulf Insurance"), ("divLbl_TpaName", "MedNet TPA"), ("divLbl_PolicyName", "Gold Corporate Plan"),
                              ("divLbl_PolicyType", "Group"), ("divLbl_PolicyNo", "GLD-778812"), ("divLbl_Scheme", "Corporate Scheme"),
                              ("divLbl_reqDate", "10/12/2026"), ("divLbl_ReqFrom", "Cardiology OPD")}
            Assert.Equal(objLabel.Item2, Site.Text(strHtml, objLabel.Item1))
        Next
        Dim lstRows = Site.ProcRows(strHtml)
        Assert.Equal(3, lstRows.Count)
        Assert.Contains(">1,500.00<", lstRows(0))
        Assert.Contains(">1,350.00<", lstRows(0))
        Assert.Contains("title=""Electrocardiogram, routine ECG with at least 12 leads; with interpretation and report""", lstRows(0))
        Assert.Contains(">Electrocardiogram, Routine Ecg W...<", lstRows(0))
        Assert.Contains("value=""" & Date.Today.ToString("dd/MM/yyyy") & """", lstRows(2))
        Assert.Equal({"claimform_101.pdf"}, Site.ListedFiles(strHtml, "gridclaimfile_list"))
        Assert.Equal({"referral_letter.pdf"}, Site.ListedFiles(strHtml, "grdfilelist"))
        Assert.Contains("href=""http://127.0.0.1:8080/files/PatientDocs/P100/ProcedureRequest/referral_letter.pdf""", strHtml)
        ' An empty query log renders a single No Data Found. cell inside divDetails.
        Assert.Contains("<div id=""divDetails"" style=""padding:0px; ""><table id='tblIssItem' class='mdl_rigt_cntnt_table CommonTable'  ><tr><td>No Data Found.</td></tr></table>", strHtml)
        Dim dicFields = Site.Fields(strHtml)
        Assert.Equal("sara.khan@citygeneral.test,frontoffice@citygeneral.test,", dicFields("toMailId").Trim())
        Assert.Equal("0502220001,0501110003,", dicFields("txtDocMob"))
        Assert.Equal("Upload .pdf, .jpg Files", Site.Text(strHtml, "lblAllowedTypes"))
        Assert.Contains("id=""btSave""", strHtml)
        Assert.DoesNotContain("id=""btnCancel""", strHtml)
        ' ASP.NET puts aspNetDisabled on disabled controls, so its absence means the grid is
        ' editable. UserWithoutTheMenuRightGetsADisabledGrid checks the opposite.
        Assert.DoesNotMatch("<table class=""aspNetDisabled[^""]*""[^>]*id=""grdProcDetls""", strHtml)
    End Sub

    ''' <summary>
    ''' With status Y the decided rows are read-only. The first row's select is disabled with
    ''' Approve chosen, only the second row is marked (Billed.), and the third shows Reject. Cancel
    ''' replaces Save.
    ''' </summary>
    <Fact>
    Public Sub EAuthorizationRequestLocksDecidedRowsAndOffersCancellation()
        Dim strHtml = New Site().Open("102", "Y", "P200")
        Dim lstRows = Site.ProcRows(strHtml)
        Assert.Equal(3, lstRows.Count)
        Assert.Matches("<select[^>]*class=""aspNetDisabled""[^>]*>\s*<option value=""Pending"">Pending</option>\s*<option selected=""selected"" value=""Approve"">", lstRows(0))
        Assert.Contains("value=""APP-55001""", lstRows(0))
        Assert.Contains("value=""02/12/2026""", lstRows(0))
        Assert.Contains("(Billed.)", lstRows(1))
        Assert.DoesNotContain("(Billed.)", lstRows(0))
        Assert.Contains("<option selected=""selected"" value=""Reject"">", lstRows(2))
        Assert.Contains("id=""btnCancel""", strHtml)
        Assert.DoesNotContain("id=""btSave""", strHtml)
        ' Cuts the divDetails table, strips the tags and decodes entities. The user's name and
        ' Asked are joined by &nbsp;, which decodes to ChrW(160) and is turned into a plain space
        ' before matching.
        Dim strLog = WebUtility.HtmlDecode(Regex.Replace(Regex.Match(strHtml, "id=""divDetails"".*?</table>", RegexOptions.Singleline).Value, "<[^>]*>", ""))
        Assert.Contains("Asha Coordinator Asked", strLog.Replace(ChrW(160), " "))
        Assert.Contains("MRI report attached.", strLog)
    End Sub

    ''' <summary>
    ''' A doctor with a NULL name leaves only the doctor label empty. The priority label, the grid
    ''' and the status S file reload must still fill.
    ''' </summary>
    <Fact>
    Public Sub RequestWhoseDoctorHasNoNameStillFillsTheHeaderGridAndFiles()
        ' The column must allow NULL before the UPDATE can store one.
        Db.Execute("ALTER TABLE doctor ALTER COLUMN doc_name DROP NOT NULL; UPDATE doctor SET doc_name = NULL WHERE do_code = 'D01'")
        Dim objBrowser As New Site()
        Dim strHtml = objBrowser.Open("101", "S", "P100")
        Assert.Equal("", Site.Text(strHtml, "divLbl_DocName"))
        Assert.Equal("High  /  OP", Site.Text(strHtml, "divLbl_priority"))
        Assert.Equal(3, Site.ProcRows(strHtml).Count)
        Assert.Equal({"referral_letter.pdf"}, Site.ListedFiles(objBrowser.PostBack("btnreload_opstatus", New Dictionary(Of String, String) From {{"hdn_opstatus", "S"}}), "grdfilelist"))
    End Sub

    <Fact>
    Public Sub QueriesWithoutADateAreStillListed()
        Db.Execute("ALTER TABLE query_log ALTER COLUMN iqc_date DROP NOT NULL; " &
                   "INSERT INTO query_log (inc_slno, iqc_type, iqc_status, iqc_query, us_code, iqc_date) VALUES (101, 'R', 'I', 'Internal, undated', 'U01', NULL), (101, 'R', 'Q', 'External, undated', 'U01', NULL)")
        Dim strHtml = New Site().Open("101", "Q", "P100")
        Assert.Contains("Internal, undated</div>", strHtml)
        Assert.Contains("External, undated</div>", strHtml)
    End Sub

    ''' <summary>
    ''' The same request 102 opened with status Q instead of Y shows no (Billed.) mark anywhere.
    ''' </summary>
    <Fact>
    Public Sub BilledMarkOnlyWhenOpenedFromTheApprovedList()
        Dim strHtml = New Site().Open("102", "Q", "P200")
        Assert.DoesNotContain("(Billed.)", strHtml)
    End Sub

    <Fact>
    Public Sub UserWithoutTheMenuRightGetsADisabledGrid()
        Dim strHtml = New Site("U02").Open("101", "S", "P100")
        Assert.Matches("<table class=""aspNetDisabled[^""]*""[^>]*id=""grdProcDetls""", strHtml)
    End Sub

    ''' <summary>
    ''' Without a session the page answers 302 to /SignIn.aspx with the page URL as ReturnUrl. The
    ''' sign-in form carries that URL HTML-encoded, with &amp; as &amp;amp;. A known user code
    ''' redirects back to ReturnUrl, and an unknown code shows the No user message.
    ''' </summary>
    <Fact>
    Public Sub WithoutSessionThePageSendsToTheSignInAndBack()
        Dim objBrowser As New Site(Nothing)
        Dim objAnswer = objBrowser.GetRaw(Site.PageUrl("101", "S", "P100"))
        Assert.Equal(HttpStatusCode.Found, objAnswer.StatusCode)
        Dim strSignIn = objAnswer.Headers.Location.ToString()
        Assert.StartsWith("/SignIn.aspx?ReturnUrl=", strSignIn)
        Dim strForm = objBrowser.GetRaw(Site.Base & strSignIn).Content.ReadAsStringAsync().Result
        Assert.Contains("value=""" & Site.PagePath & "?Slno=101&amp;Status=S&amp;Pt_No=P100""", strForm)
        ' Redirects are turned off so that the Location header can be read instead of followed.
        Dim objClient As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
        Dim objBack = objClient.PostAsync(Site.Base & "/SignIn.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {
            {"UserCode", "U01"}, {"ReturnUrl", Site.PagePath & "?Slno=101"}})).Result
        Assert.Equal(Site.PagePath & "?Slno=101", objBack.Headers.Location.ToString())
        Dim objUnknown = objClient.PostAsync(Site.Base & "/SignIn.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserCode", "U99"}})).Result
        Assert.Contains("No user U99.", objUnknown.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' Request 999 opens with an empty label and grid, and the failure is written to today's error
    ''' log. Only the bytes past the length recorded before the call are read, so older entries
    ''' cannot satisfy the check.
    ''' </summary>
    <Fact>
    Public Sub UnknownRequestOpensEmptyAndLogsTheFailure()
        Dim strLog = Path.Combine(Root, "src", "Logs", "ErrorLog_" & Date.Now.ToString("yyyyMMdd") & ".log")
        Dim lngBefore As Long = If(File.Exists(strLog), New FileInfo(strLog).Length, 0)
        Dim strHtml = New Site().Open("999", "S", "P100")
        Assert.Equal("", Site.Text(strHtml, "divLbl_pId"))
        Assert.Empty(Site.ProcRows(strHtml))
        Dim strNew As String
        ' FileShare.ReadWrite allows opening the log while the site may still hold it open for
        ' writing.
        Using objLog As New FileStream(strLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            objLog.Seek(lngBefore, SeekOrigin.Begin)
            strNew = New StreamReader(objLog).ReadToEnd()
        End Using
        Assert.Contains("Method : LoadPageContent , Exception: There is no row at position 0.", strNew)
    End Sub
End Class
