''' <summary>The page's string resource: the static markup and script around the controls.</summary>
Public Class PageResourceTests
    ''' <summary>
    ''' Each test reloads the schema and the sample data first, so rows saved by another test never
    ''' show up in the rendered page.
    ''' </summary>
    Public Sub New()
        Db.Reset()
    End Sub

    <Fact>
    Public Sub RenderedPageIsCompleteAndWellFormed()
        Dim strHtml = New Site().Open("101", "S", "P100")
        Assert.StartsWith("<!DOCTYPE html>", strHtml)
        Assert.Contains("<title>Procedure details view to approve</title>", strHtml)
        Assert.Contains("url = '../Insurance/InsPrintPreview.aspx?Mode=Q&Type=R&Slno=' + '101';", strHtml)
        Assert.Contains("var strPatientFilesUrl = '../Insurance/PatientFiles.aspx?Pt_No=' + 'P100' + '&IpNo=' + '", strHtml)
        Assert.Contains("var strStatus = 'S';", strHtml)
        ' GetRaw is used so that extra query parameters can be put after PageUrl's three. The
        ' check shows the page echoes DoCode and AdmitDate into its script in the same
        ' quoted-concatenation form as Pt_No.
        Dim strLinked = New Site().GetRaw(Site.PageUrl("101", "S", "P100") & "&DoCode=D01&AdmitDate=2026-12-01").Content.ReadAsStringAsync().Result
        Assert.Contains("'&DoCode=' + 'D01' + '&AdmitDate=' + '2026-12-01'", strLinked)
        For Each strFunction In {"ShowError(title, text)", "ShowSuccess()", "setStatus()", "setDatePicker()", "setminimumDate()", "Confirm()", "Confirm_st()",
                                 "LoadQuery()", "validateMultiEmails()", "validateCC()", "MatchingNum()", "readURL(input)", "ShowAttachementDiv(id)"}
            Assert.Contains("function " & strFunction & " {", strHtml)
        Next
        Assert.Matches("<form [^>]*id=""DischargeRequest""", strHtml)
        Assert.Contains("id=""grdProcDetls""", strHtml)
        Assert.Matches(New Regex("<div id=""divCeedResponseBody""></div>\s*</div>\s*<script[^>]*>.*?Sys.Application.initialize\(\);.*?</script>\s*</form>\s*</body>\s*</html>\s*$", RegexOptions.Singleline), strHtml)
        ' Tag balance is counted only from "<body>" on. The "[\s>]" after the name keeps a longer
        ' tag that merely starts with the same letters from being counted as an opening tag.
        Dim strBody = strHtml.Substring(strHtml.IndexOf("<body>"))
        For Each strTag In {"table", "tr", "td", "div", "span"}
            Assert.True(Regex.Matches(strBody, "<" & strTag & "[\s>]").Count = Regex.Matches(strBody, "</" & strTag & ">").Count, strTag & " is not closed as often as it is opened")
        Next
        ' Site(Nothing) skips sign-in, so this shows the script file is served to a client with no
        ' session.
        Dim objJquery = New Site(Nothing).GetRaw(Site.Base & "/js/jquery.min.js")
        Assert.Equal(HttpStatusCode.OK, objJquery.StatusCode)
    End Sub
End Class
