''' <summary>Saving the coordinator's decision: approvals, rejections, queries and the mail/SMS queue.</summary>
Public Class SaveTests
    ''' <summary>
    ''' A date thirty days ahead, in the dd/MM/yyyy form the grid's date boxes take. It is far
    ''' enough ahead to pass every expiry check unless a case sets an approval date beyond it.
    ''' </summary>
    Private Shared ReadOnly strExpiry As String = Date.Today.AddDays(30).ToString("dd/MM/yyyy")

    Public Sub New()
        Db.Reset()
    End Sub

    ''' <summary>
    ''' The three changes that approve one grid row. Site.FieldName turns each "row:control" key
    ''' into the grid's field name, so row 0 becomes "grdProcDetls$ctl02$ddlStatus" and so on.
    ''' </summary>
    Private Shared Function Approve(ByVal intRow As Integer, ByVal strCode As String, ByVal strExpiryDate As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{intRow & ":ddlStatus", "Approve"}, {intRow & ":txtAppCode", strCode}, {intRow & ":txtExDate", strExpiryDate}}
    End Function

    Private Shared Function Marks() As String
        ' Joins the stored mark of each procedure of request 101 as "code=mark", in prn_sino
        ' order, so one string comparison checks all three rows. After Reset every mark reads N.
        Return String.Join(",", Db.Rows("SELECT pd_code || '=' || ins_mark FROM ins_procedure WHERE inc_slno = 101 ORDER BY prn_sino").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Function

    <Fact>
    Public Sub ApprovingTwoOfThreeStoresThemAndReopensThemLocked()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        ' Rows 0 and 1 get different codes and expiries so the checks below can tell which value
        ' reached which row, while row 2 keeps its status.
        Dim dicChanges = Approve(0, "AP-1", strExpiry)
        For Each objChange In Approve(1, "AP-2", Date.Today.AddDays(40).ToString("dd/MM/yyyy"))
            dicChanges.Add(objChange.Key, objChange.Value)
        Next
        ' Messages returns every ShowError and ShowSuccess call in the form, so comparing with a
        ' one-element array also proves no warning came along with the success.
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", dicChanges)))
        Assert.Equal("PD01=Y,PD02=Y,PD03=N", Marks())
        Dim drFirst = Db.Rows("SELECT ins_approvalcode, ins_appdate, prd_appexpdate, prn_us_code, prc_insremarks FROM ins_procedure WHERE inc_slno = 101 AND pd_code = 'PD01'").Rows(0)
        Assert.Equal("AP-1", CStr(drFirst(0)))
        ' The approval date is stamped with the day of the save and prn_us_code with the signed-in
        ' user U01; neither is posted by the test.
        Assert.Equal(Date.Today, CDate(drFirst(1)))
        Assert.Equal(Date.Today.AddDays(30), CDate(drFirst(2)))
        Assert.Equal("U01", CStr(drFirst(3)))
        ' NULL and an empty string are both accepted as "no remarks".
        Assert.Equal("", If(IsDBNull(drFirst(4)), "", CStr(drFirst(4))))
        Assert.Equal(Date.Today.AddDays(40), CDate(Db.Value("SELECT prd_appexpdate FROM ins_procedure WHERE inc_slno = 101 AND pd_code = 'PD02'")))
        ' Reopening the request shows the saved first row rendered with ASP.NET's disabled class,
        ' the second row carrying its stored code, and the untouched third row still editable.
        Dim lstRows = Site.ProcRows(objBrowser.Open("101", "S", "P100"))
        Assert.Contains("class=""aspNetDisabled""", lstRows(0))
        Assert.Contains("value=""AP-2""", lstRows(1))
        Assert.DoesNotContain("aspNetDisabled", lstRows(2))
    End Sub

    <Fact>
    Public Sub RejectingStoresTheMarkAndTheRemarksAsTyped()
        Dim objBrowser As New Site()
        ' The browser sends what the box held (less the line break that opens it) with the typed text behind it.
        Dim strBox As String = Site.Fields(objBrowser.Open("101", "S", "P100"))("grdProcDetls$ctl04$txtRemarks")
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", New Dictionary(Of String, String) From {
            {"2:ddlStatus", "Reject"}, {"2:txtRemarks", strBox & "Not covered; patient's plan"}})))
        Dim drRow = Db.Rows("SELECT ins_mark, prc_insremarks, ins_approvalcode, prd_appexpdate FROM ins_procedure WHERE inc_slno = 101 AND pd_code = 'PD03'").Rows(0)
        Assert.Equal("R", CStr(drRow(0)))
        Assert.Equal("Not covered; patient's plan", CStr(drRow(1)))
        ' A rejection stores neither an approval code nor an expiry date.
        Assert.True(IsDBNull(drRow(2)) AndAlso IsDBNull(drRow(3)))
        Dim strHtml As String = objBrowser.Open("101", "S", "P100")
        Assert.Contains("<option selected=""selected"" value=""Reject"">", Site.ProcRows(strHtml)(2))
        ' Fields decodes the textarea's entities, so the apostrophe comes back exactly as typed.
        Assert.Equal("Not covered; patient's plan", Site.Fields(strHtml)("grdProcDetls$ctl04$txtRemarks"))
    End Sub

    <Theory>
    <InlineData("code", "Warning: Please enter approval code.")>
    <InlineData("no expiry", "Warning: Please enter valid expiry date.")>
    <InlineData("bad expiry", "Warning: Invalid expiry date.")>
    <InlineData("past expiry", "Warning: Expiry date cannot be less than current date.")>
    <InlineData("expiry before approval", "Warning:  Expiry date cannot be less than approval date.")>
    <InlineData("no query", "Warning: Please enter query")>
    <InlineData("nothing", "Warning: Please change the status to approved or rejected or add query.")>
    <InlineData("all with query", "Warning: Not able to add query for fully approved , please change status")>
    Public Sub InvalidDecisionsStopTheSaveAndStoreNothing(ByVal strCase As String, ByVal strMessage As String)
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Dim dicChanges As Dictionary(Of String, String)
        Select Case strCase
            ' A code made only of a space counts as a missing code.
            Case "code" : dicChanges = Approve(0, " ", strExpiry)
            Case "no expiry" : dicChanges = Approve(0, "AP-1", "")
            ' 31/02 has the right form but is no real day, and it gets a different warning than an
            ' empty date.
            Case "bad expiry" : dicChanges = Approve(0, "AP-1", "31/02/2027")
            ' An approval date two days back keeps the approval-date rule satisfied, so only the
            ' past-expiry check can fire.
            Case "past expiry" : dicChanges = Approve(0, "AP-1", Date.Today.AddDays(-1).ToString("dd/MM/yyyy")) : dicChanges.Add("0:txtApprDate", Date.Today.AddDays(-2).ToString("dd/MM/yyyy"))
            ' Here the approval date (today + 31) is one day after the expiry (today + 30), which
            ' itself is in the future. The expected message has two spaces after "Warning:" and is
            ' matched exactly.
            Case "expiry before approval" : dicChanges = Approve(1, "AP-1", strExpiry) : dicChanges.Add("1:txtApprDate", Date.Today.AddDays(31).ToString("dd/MM/yyyy"))
            ' Query status Q is chosen but no query text is sent.
            Case "no query" : dicChanges = Approve(0, "AP-1", strExpiry) : dicChanges.Add("op_Status", "Q")
            ' Every row approved and a query added as well.
            Case "all with query" : dicChanges = AllApproved() : dicChanges.Add("op_Status", "Q") : dicChanges.Add("txtQuery", "Why?")
            ' "nothing" posts the page back unchanged.
            Case Else : dicChanges = New Dictionary(Of String, String)
        End Select
        Assert.Equal({strMessage}, Site.Messages(objBrowser.PostBack("btSave", dicChanges)))
        ' In every failing case the marks stay as sampled, no query_log row is written, and the
        ' request's inc_close stays S.
        Assert.Equal("PD01=N,PD02=N,PD03=N", Marks())
        Assert.Equal(0L, CLng(Db.Value("SELECT count(*) FROM query_log WHERE inc_slno = 101")))
        Assert.Equal("S", CStr(Db.Value("SELECT inc_close FROM ins_request WHERE inc_slno = 101")))
    End Sub

    ''' <summary>
    ''' Approves all three rows, with codes AP-0 to AP-2 and the same expiry.
    ''' </summary>
    Private Shared Function AllApproved() As Dictionary(Of String, String)
        Dim dicChanges As New Dictionary(Of String, String)
        For intRow As Integer = 0 To 2
            For Each objChange In Approve(intRow, "AP-" & intRow, strExpiry)
                dicChanges.Add(objChange.Key, objChange.Value)
            Next
        Next
        Return dicChanges
    End Function

    <Fact>
    Public Sub ExpiryTodayAndFullApprovalAreSavedOnlyOnceConfirmed()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        ' An expiry equal to today passes validation but first sends back a call to Confirm().
        ' Only a postback that carries hdnConfirm=Yes stores the decision.
        Dim dicToday = Approve(0, "AP-1", Date.Today.ToString("dd/MM/yyyy"))
        Dim strHtml = objBrowser.PostBack("btSave", dicToday)
        ' Searching from "<form" counts only the call the server put into the form, not the
        ' function defined in the head script.
        Assert.Contains("Confirm();", strHtml.Substring(strHtml.IndexOf("<form")))
        Assert.Equal("PD01=N,PD02=N,PD03=N", Marks())
        dicToday.Add("hdnConfirm", "Yes")
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", dicToday)))
        Assert.Equal("PD01=Y,PD02=N,PD03=N", Marks())
        ' Reset so the second half starts again from the sample data, since PD01 is now Y.
        Db.Reset()
        objBrowser.Open("101", "S", "P100")
        ' Approving every row asks for the other confirmation, Confirm_st, which is answered
        ' through hdnConfirm_st.
        strHtml = objBrowser.PostBack("btSave", AllApproved())
        Assert.Contains("Confirm_st();", strHtml.Substring(strHtml.IndexOf("<form")))
        Assert.Equal("PD01=N,PD02=N,PD03=N", Marks())
        Dim dicAll = AllApproved()
        dicAll.Add("hdnConfirm_st", "Yes")
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", dicAll)))
        Assert.Equal("PD01=Y,PD02=Y,PD03=Y", Marks())
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub StatusChangeWithoutDecisionsAddsTheQueryToTheLog(ByVal blnNoProcedures As Boolean)
        ' With True the request has no procedure rows at all, which shows that a query alone is
        ' saved even when the grid is empty.
        If blnNoProcedures Then Db.Execute("DELETE FROM ins_procedure WHERE inc_slno = 101")
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", New Dictionary(Of String, String) From {
            {"op_Status", "Q"}, {"txtQuery", "Please send the echo report."}, {"qryAskTo", "D"}})))
        Dim drLog = Db.Rows("SELECT iqc_type, iqc_status, iqc_queryaskto, us_code FROM query_log WHERE inc_slno = 101").Rows(0)
        ' The log row has type R, status Q, ask-to D, and the signed-in user.
        Assert.Equal({"R", "Q", "D", "U01"}, drLog.ItemArray.Select(Function(v) CStr(v)))
        ' Reopened with Status=Q, the logged question appears with who asked it, and the status
        ' list preselects Q.
        Dim strHtml = objBrowser.Open("101", "Q", "P100")
        Assert.Matches("Asha Coordinator&nbsp;Asked >.*Please send the echo report\.", strHtml)
        Assert.Contains("<option selected=""selected"" value=""Q"">", strHtml)
    End Sub

    <Fact>
    Public Sub TickedMailAndSmsAreQueuedWithTheBoxesText()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        ' Ticked boxes are sent as "on", as a browser sends a checked box with no value. The hid
        ' fields carry the mail and SMS text.
        Dim dicChanges = Approve(0, "AP-1", strExpiry)
        For Each objBox In {("checkboxSendMail", "on"), ("checkboxSendSMS", "on"), ("hidtoMailId", "sara.khan@citygeneral.test"), ("hidccMailIds", "claims@citygeneral.test"),
                            ("hidsubMail", "ECG approved"), ("hidtxtBoby", "The ECG is approved."), ("hidtxtDocMob", "0502220001"),
                            ("hidtextMax", "ECG approved for John Mathew"), ("hidtxtRemarks", "Approval Status")}
            dicChanges.Add(objBox.Item1, objBox.Item2)
        Next
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", dicChanges)))
        ' Ordering by msq_type puts the mail row (M) before the SMS row (S).
        Dim dtQueue = Db.Rows("SELECT msq_type, email_to, email_cc, email_subject, email_body, email_send, mobile_no, message, sms_flag, pt_no FROM mail_sms_queue ORDER BY msq_type")
        Assert.Equal(2, dtQueue.Rows.Count)
        ' The mail row has email_send N and no mobile or message, and the SMS row has sms_flag N
        ' and no mail columns. Both take pt_no from the page's patient number.
        Assert.Equal({"M", "sara.khan@citygeneral.test", "claims@citygeneral.test", "ECG approved", "The ECG is approved.", "N", "", "", "", "P100"},
                     dtQueue.Rows(0).ItemArray.Select(Function(v) If(IsDBNull(v), "", CStr(v))))
        Assert.Equal({"S", "", "", "", "", "", "0502220001", "ECG approved for John Mathew", "N", "P100"},
                     dtQueue.Rows(1).ItemArray.Select(Function(v) If(IsDBNull(v), "", CStr(v))))
    End Sub

    <Fact>
    Public Sub SmsLeftEmptyIsQueuedWithTheDefaultMessageAndRemarks()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Dim dicChanges = Approve(0, "AP-1", strExpiry)
        ' hidtextMax and hidtxtRemarks are not sent, so the queued SMS gets a default message
        ' reflecting that one of three procedures is approved, and the default remarks.
        dicChanges.Add("checkboxSendSMS", "on")
        dicChanges.Add("hidtxtDocMob", "0502220001")
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", dicChanges)))
        Assert.Equal({"Your insurance approval request has been Partially approved", "Approval Status"},
                     Db.Rows("SELECT message, remarks FROM mail_sms_queue WHERE msq_type = 'S'").Rows(0).ItemArray.Select(Function(v) CStr(v)))
    End Sub
End Class
