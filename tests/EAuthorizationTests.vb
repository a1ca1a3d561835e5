''' <summary>E-authorization: cancellation with the e-claim post office and its answers.</summary>
Public Class EAuthorizationTests
    ''' <summary>
    ''' JSON body for LoadResponse naming visit 2001 of patient P200. This is the visit whose
    ''' ceed_log rows request 102 writes, as the queries on vsc_slno 2001 show.
    ''' </summary>
    Private Const strVisit As String = "{""paramData"":{""visitNo"":""2001"",""ptno"":""P200"",""doCode"":""D02""}}"

    Public Sub New()
        Db.Reset()
    End Sub

    ''' <summary>
    ''' Cancelling request 102 stores the post office answer in ceed_log with user U01 and keeps
    ''' vsc_eauthid NULL on the visit. The newest request XML must be a Cancellation with the three
    ''' activity codes, and LoadResponse must list the answer as row 1.
    ''' </summary>
    <Fact>
    Public Sub CancellationIsAcceptedStoredAndListedInTheResponses()
        Dim objBrowser As New Site()
        objBrowser.Open("102", "Y", "P200")
        Dim strHtml As String = objBrowser.PostBack("", strButton:="btnCancel")
        Assert.Equal({"Success"}, Site.Messages(strHtml))
        Assert.DoesNotMatch("id=""btnCeed""[^>]*display:\s*none", strHtml)
        Dim drLog = Db.Rows("SELECT clc_msg, cld_edtdate, us_code FROM ceed_log WHERE vsc_slno = '2001'").Rows(0)
        Assert.Matches("^Transaction accepted: eAuthReq_.*\.xml \(1 authorization\(s\)\)$", CStr(drLog(0)))
        Assert.Equal("U01", CStr(drLog(2)))
        Assert.True(IsDBNull(Db.Value("SELECT vsc_eauthid FROM visit WHERE vsc_slno = 2001")))
        ' Picks the newest file by write time, because older eAuthReq files from other runs can
        ' sit in the same folder.
        Dim strXml = File.ReadAllText(Directory.GetFiles(Path.Combine(Root, "src", "XML"), "eAuthReq_*.xml").OrderBy(Function(f) File.GetLastWriteTime(f)).Last())
        Dim objXml = XDocument.Parse(strXml).Root.Element("Authorization")
        Assert.Equal("Cancellation", objXml.Element("Type").Value)
        Assert.Equal("MF1234-2001-20261201100500", objXml.Element("ID").Value)
        Assert.Equal({"73721", "29881", "80053"}, objXml.Elements("Activity").Select(Function(a) a.Element("Code").Value))
        Dim strResponses = objBrowser.CallMethod("LoadResponse", strVisit)
        Assert.Contains("\u003ctd style=\u0027text-align:center\u0027\u003e1\u003c/td\u003e\u003ctd\u003e" & CDate(drLog(1)).ToString("dd/MM/yyyy hh:mm:ss tt", Globalization.CultureInfo.InvariantCulture), strResponses)
        Assert.Contains("Transaction accepted: eAuthReq_", strResponses)
    End Sub

    ''' <summary>
    ''' Each row breaks one input: a wrong post office password gives the LOGIN fault, and a NULL
    ''' eauth ID gives AUT-01. Either way the answer reports 1 error, which the log keeps as a
    ''' numbered line.
    ''' </summary>
    <Theory>
    <InlineData("UPDATE eclaim_settings SET paramvalue = 'wrong' WHERE paramid = 'DHALOGINPASSWORD'", "login &gt; hospital1 &gt; Invalid login or password")>
    <InlineData("UPDATE visit SET vsc_eauthid = NULL WHERE vsc_slno = 2001", "Authorization/ID &gt;  &gt; Authorization ID is required")>
    Public Sub RejectedCancellationStoresTheErrorLinesAndFails(ByVal strSetup As String, ByVal strErrorLine As String)
        Db.Execute(strSetup)
        Dim objBrowser As New Site()
        objBrowser.Open("102", "Y", "P200")
        Assert.Equal({"Warning: Failed to cancel."}, Site.Messages(objBrowser.PostBack("", strButton:="btnCancel")))
        Dim strLog = CStr(Db.Value("SELECT clc_msg FROM ceed_log WHERE vsc_slno = '2001'"))
        Assert.StartsWith("Transaction rejected: 1 error(s)<br/><div class=""ErrorInnerMsg EnableSelection""><b>1</b>. ", strLog)
        ' The log holds plain > separators, while LoadResponse returns them HTML-encoded as &gt;,
        ' hence the Replace.
        Assert.Contains(strErrorLine.Replace("&gt;", ">"), strLog)
        Assert.Contains(strErrorLine, objBrowser.CallMethod("LoadResponse", strVisit))
    End Sub

    ''' <summary>
    ''' With EAUTHLINK on an address where the call cannot complete, the cancellation fails and the
    ''' visit keeps its vsc_eauthid.
    ''' </summary>
    <Fact>
    Public Sub CancellationThePostOfficeNeverAnsweredFails()
        Db.Execute("UPDATE eclaim_settings SET paramvalue = 'http://127.0.0.1:1/ValidateTransactions.asmx' WHERE paramid = 'EAUTHLINK'")
        Dim objBrowser As New Site()
        objBrowser.Open("102", "Y", "P200")
        Assert.Equal({"Warning: Failed to cancel."}, Site.Messages(objBrowser.PostBack("", strButton:="btnCancel")))
        Assert.False(IsDBNull(Db.Value("SELECT vsc_eauthid FROM visit WHERE vsc_slno = 2001")))
    End Sub

    ''' <summary>
    ''' Request 103 has nothing to cancel, so both warnings appear and no row reaches ceed_log.
    ''' </summary>
    <Fact>
    Public Sub CancellationWithoutProceduresWarns()
        Dim objBrowser As New Site()
        objBrowser.Open("103", "S", "P200")
        Assert.Equal({"Warning: No procedures for cancellation.", "Warning: Failed to cancel."}, Site.Messages(objBrowser.PostBack("", strButton:="btnCancel")))
        Assert.Equal(0L, CLng(Db.Value("SELECT count(*) FROM ceed_log")))
    End Sub

    <Fact>
    Public Sub VisitWithoutLogHasNoResponse()
        Assert.Equal("{""d"":""No response found.""}", New Site().CallMethod("LoadResponse", strVisit))
    End Sub
End Class
