''' <summary>Documents: uploads to the FTP store, attachments of procedure rows, removal and the reload buttons.</summary>
Public Class DocumentTests
    Private Shared ReadOnly strFtpRoot As String = Path.Combine(Root, ".run", "ftp", "PatientDocs")

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so this constructor runs before
    ''' each test and each test starts from what Db.Reset leaves.
    ''' </summary>
    Public Sub New()
        Db.Reset()
    End Sub

    ''' <summary>
    ''' Builds a name from doc, the first 8 of the 32 hex digits of a new GUID and the extension,
    ''' for example doc1a2b3c4d.pdf. The files of other runs stay in the store, so a fresh name is
    ''' needed for a search or byte comparison to prove this run's file.
    ''' </summary>
    Private Shared Function Unique(ByVal strExtension As String) As String
        Return "doc" & Guid.NewGuid().ToString("N").Substring(0, 8) & strExtension
    End Function

    ''' <summary>
    ''' Uses a Site built with Nothing, the same kind of client that
    ''' WithoutSessionThePageSendsToTheSignInAndBack sees sent to the sign-in page. A successful
    ''' download therefore shows the stored file is served without a session. The call blocks on
    ''' Result because the test methods are synchronous.
    ''' </summary>
    Private Shared Function Download(ByVal strUrl As String) As Byte()
        Return New Site(Nothing).GetRaw(strUrl).Content.ReadAsByteArrayAsync().Result
    End Function

    ''' <summary>
    ''' The posted name has a space, "lab docXXXX.pdf", and every check below expects
    ''' "labdocXXXX.pdf". That name is checked in the store's P100/ProcedureRequest folder, in
    ''' grdfilelist after referral_letter.pdf, over HTTP, and in the request reopened with status Q.
    ''' </summary>
    <Fact>
    Public Sub UploadedRequestDocumentReachesTheStoreTheGridAndTheSavedRequest()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        ' The content carries the unique name, so equal bytes cannot come from a file that another
        ' test left behind.
        Dim strName = Unique(".pdf"), arrBytes = Encoding.ASCII.GetBytes("%PDF-1.4 " & strName)
        Dim strHtml = objBrowser.PostBack("btn_upload", strFileField:="txt_fileupload", strFileName:="lab " & strName, arrFile:=arrBytes)
        Assert.Equal({"Warning: File uploaded."}, Site.Messages(strHtml))
        Assert.Equal(arrBytes, File.ReadAllBytes(Path.Combine(strFtpRoot, "P100", "ProcedureRequest", "lab" & strName)))
        Assert.Equal({"referral_letter.pdf", "lab" & strName}, Site.ListedFiles(strHtml, "grdfilelist"))
        Assert.Equal(arrBytes, Download(Site.Base & "/files/PatientDocs/P100/ProcedureRequest/lab" & strName))
        ' Saving with op_Status Q and a query is what keeps the upload with the request. The
        ' reopened Q listing then holds only the new file, while the S listing above also held
        ' referral_letter.pdf.
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", New Dictionary(Of String, String) From {
            {"op_Status", "Q"}, {"txtQuery", "Lab report attached."}, {"qryAskTo", "I"}})))
        Assert.Equal({"lab" & strName}, Site.ListedFiles(objBrowser.Open("101", "Q", "P100"), "grdfilelist"))
    End Sub

    ''' <summary>
    ''' The claim form takes the same path through btn_RepFileUpload, but it is stored under
    ''' ClaimForm with its name unchanged. gridclaimfile_list keeps claimform_101.pdf before it,
    ''' both right after the upload and after reopening with status Q.
    ''' </summary>
    <Fact>
    Public Sub UploadedClaimFormReachesTheStoreTheGridAndTheSavedRequest()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Dim strName = Unique(".jpg"), arrBytes = Encoding.ASCII.GetBytes("JPEG " & strName)
        Dim strHtml = objBrowser.PostBack("btn_RepFileUpload", strFileField:="txt_RepFileUpload", strFileName:=strName, arrFile:=arrBytes)
        Assert.Equal({"Warning: File uploaded."}, Site.Messages(strHtml))
        Assert.Equal(arrBytes, File.ReadAllBytes(Path.Combine(strFtpRoot, "P100", "ClaimForm", strName)))
        Assert.Equal({"claimform_101.pdf", strName}, Site.ListedFiles(strHtml, "gridclaimfile_list"))
        objBrowser.PostBack("btSave", New Dictionary(Of String, String) From {{"op_Status", "Q"}, {"txtQuery", "Claim form attached."}})
        Assert.Equal({"claimform_101.pdf", strName}, Site.ListedFiles(objBrowser.Open("101", "Q", "P100"), "gridclaimfile_list"))
    End Sub

    ''' <summary>
    ''' Both file fields are posted together, and the claim button must store only
    ''' txt_RepFileUpload. The other file's unique suffix is searched in every folder of the store
    ''' and must match nothing.
    ''' </summary>
    <Fact>
    Public Sub ClaimFormButtonStoresTheClaimFormWhenBothFilesAreChosen()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Dim strClaim = Unique(".jpg"), arrClaim = Encoding.ASCII.GetBytes("JPEG " & strClaim), strOther = Unique(".pdf")
        Dim strHtml = objBrowser.PostBack("btn_RepFileUpload", strFileField:="txt_RepFileUpload", strFileName:=strClaim, arrFile:=arrClaim,
                                          arrMoreFiles:={("txt_fileupload", strOther, Encoding.ASCII.GetBytes("%PDF"))})
        Assert.Equal(arrClaim, File.ReadAllBytes(Path.Combine(strFtpRoot, "P100", "ClaimForm", strClaim)))
        Assert.Equal({"claimform_101.pdf", strClaim}, Site.ListedFiles(strHtml, "gridclaimfile_list"))
        Assert.Empty(Directory.GetFiles(strFtpRoot, "*" & strOther, SearchOption.AllDirectories))
    End Sub

    ''' <summary>
    ''' Each row points the hospital's FTP image path at a store that cannot take the file: a folder
    ''' the test calls missing, or an address on port 1. Both the postback and the UploadAttachFile
    ''' page method must then report failure.
    ''' </summary>
    <Theory>
    <InlineData("ftp://127.0.0.1:2121/missing", "btn_RepFileUpload", "txt_RepFileUpload")>
    <InlineData("ftp://127.0.0.1:2121/missing", "btn_upload", "txt_fileupload")>
    <InlineData("ftp://127.0.0.1:1", "btn_upload", "txt_fileupload")>
    Public Sub UploadToAStoreThatCannotTakeItFailsWithAMessage(ByVal strFtpPath As String, ByVal strButton As String, ByVal strField As String)
        ' The UPDATE has no WHERE, so the path applies to every hospital row.
        Db.Execute("UPDATE hospital SET hoc_ftp_imagepath = '" & strFtpPath & "'")
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Dim strName = Unique(".pdf")
        Assert.Equal({"Warning: File could not be uploaded"}, Site.Messages(objBrowser.PostBack(strButton, strFileField:=strField, strFileName:=strName, arrFile:=Encoding.ASCII.GetBytes("%PDF"))))
        ' Page methods answer with JSON wrapped in a d property, the ASP.NET AJAX convention, so a
        ' failure reads {"d":{"Flag":"Failure"}}.
        Assert.Equal("{""d"":{""Flag"":""Failure""}}", objBrowser.CallMethod("UploadAttachFile", "{""data"":""QUJD"",""ptno"":""P100"",""filename"":""" & strName & """}"))
        ' Searches the whole .run/ftp tree, so a file written under any folder, not only
        ' PatientDocs, would fail the test.
        Assert.Empty(Directory.GetFiles(Path.Combine(Root, ".run", "ftp"), "*" & strName, SearchOption.AllDirectories))
    End Sub

    ''' <summary>
    ''' A patient number with a slash maps to nested folders. For example, ptno P100/2 is stored as
    ''' P100/2/ProcedureRequestFiles/P100_2docXXXX.pdf, with the slash turned into an underscore in
    ''' the file name.
    ''' </summary>
    <Fact>
    Public Sub FileAttachedForAPatientNumberWithASlashIsStoredInItsFolder()
        ' Creates P100/2 before the call, so this test covers storing into a nested folder that
        ' already exists.
        Directory.CreateDirectory(Path.Combine(strFtpRoot, "P100", "2"))
        Dim strName = Unique(".pdf"), arrBytes = Encoding.ASCII.GetBytes("%PDF episode " & strName)
        Dim strPath = Site.Base & "/files/PatientDocs/P100/2/ProcedureRequestFiles/P100_2" & strName
        ' A Site with no page opened gets Success here. The answer carries the stored name and a
        ' public URL built from Site.Base.
        Assert.Equal("{""d"":{""Flag"":""Success"",""Filename"":""P100_2" & strName & """,""Filepath"":""" & strPath & """}}",
                     New Site().CallMethod("UploadAttachFile", "{""data"":""" & Convert.ToBase64String(arrBytes) & """,""ptno"":""P100/2"",""filename"":""" & strName & """}"))
        Assert.Equal(arrBytes, Download(strPath))
    End Sub

    ''' <summary>
    ''' Attaches a file with UploadAttachFile, then saves the first procedure row as approved with
    ''' the returned name in hdn_procfilename. The row reopened with status S must link to the
    ''' stored file.
    ''' </summary>
    <Fact>
    Public Sub FileAttachedToAProcedureRowIsStoredAndLinkedFromTheRow()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Dim strName = Unique(".pdf"), arrBytes = Encoding.ASCII.GetBytes("%PDF attached " & strName)
        Dim strAnswer = objBrowser.CallMethod("UploadAttachFile", "{""data"":""" & Convert.ToBase64String(arrBytes) & """,""ptno"":""P100"",""filename"":""" & strName & """}")
        ' The expected name is the patient number prefixed to the unique name, P100docXXXX.pdf. It
        ' goes in ProcedureRequestFiles, not in the ProcedureRequest folder that btn_upload uses.
        Dim strPath = Site.Base & "/files/PatientDocs/P100/ProcedureRequestFiles/P100" & strName
        Assert.Equal("{""d"":{""Flag"":""Success"",""Filename"":""P100" & strName & """,""Filepath"":""" & strPath & """}}", strAnswer)
        Assert.Equal(arrBytes, Download(strPath))
        ' The expiry date is ten days after today in dd/MM/yyyy, so it lies in the future whatever
        ' day the test runs.
        Dim dicChanges As New Dictionary(Of String, String) From {{"0:ddlStatus", "Approve"}, {"0:txtAppCode", "AP-9"},
            {"0:txtExDate", Date.Today.AddDays(10).ToString("dd/MM/yyyy")}, {"0:hdn_procfilename", "P100" & strName}}
        Assert.Equal({"Success"}, Site.Messages(objBrowser.PostBack("btSave", dicChanges)))
        Assert.Contains("href=""" & strPath & """", Site.ProcRows(objBrowser.Open("101", "S", "P100"))(0))
    End Sub

    ''' <summary>
    ''' btnRemovAFileSatus echoes the divId of the grid it removes from: A for the attachment file
    ''' and C for the claim file. Each grid is then reloaded. After reopening, both grids must stay
    ''' empty.
    ''' </summary>
    <Fact>
    Public Sub RemovedFilesLeaveTheGridsAndTheReopenedPage()
        Dim objBrowser As New Site()
        Dim strHtml = objBrowser.Open("101", "S", "P100")
        Assert.Equal("{""d"":""A""}", objBrowser.CallMethod("btnRemovAFileSatus",
            "{""paramData"":{""ptno"":""P100"",""pattype"":""OP"",""vscslno"":""1001"",""divId"":""A"",""slno"":""101"",""qseq"":""1"",""flag"":""4""}}"))
        ' In ASP.NET GridView naming, ctl01 is the header row and ctl02 the first data row. Here
        ' that is the seeded referral_letter.pdf, whose hidIqcSlno is posted empty.
        strHtml = objBrowser.PostBack("btngrdreload", New Dictionary(Of String, String) From {
            {"grdfilelist$ctl02$hidIqcSlno", ""}, {"hidattachfname_app", "referral_letter.pdf"}})
        Assert.Empty(Site.ListedFiles(strHtml, "grdfilelist"))
        Assert.Equal("{""d"":""C""}", objBrowser.CallMethod("btnRemovAFileSatus",
            "{""paramData"":{""ptno"":""P100"",""pattype"":""OP"",""vscslno"":""1001"",""divId"":""C"",""slno"":""1"",""qseq"":"""",""flag"":""3""}}"))
        strHtml = objBrowser.PostBack("btngrdreload_cl", New Dictionary(Of String, String) From {{"gridclaimfile_list$ctl02$hidIqcSlno_cl", ""}})
        Assert.Empty(Site.ListedFiles(strHtml, "gridclaimfile_list"))
        strHtml = objBrowser.Open("101", "S", "P100")
        Assert.Empty(Site.ListedFiles(strHtml, "grdfilelist"))
        Assert.Empty(Site.ListedFiles(strHtml, "gridclaimfile_list"))
        ' Removing the claim file a second time answers False instead of C.
        Assert.Equal("{""d"":""False""}", objBrowser.CallMethod("btnRemovAFileSatus",
            "{""paramData"":{""ptno"":""P100"",""pattype"":""OP"",""vscslno"":""1001"",""divId"":""C"",""slno"":""1"",""qseq"":"""",""flag"":""3""}}"))
    End Sub

    ''' <summary>
    ''' An upload that is removed before saving (flag 2, answer rmvStatA) must leave the reloaded
    ''' grid. After the save, no ins_documents row may carry its name.
    ''' </summary>
    <Fact>
    Public Sub UnsavedUploadRemovedBeforeSaveIsNotStored()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Dim strName = Unique(".pdf")
        objBrowser.PostBack("btn_upload", strFileField:="txt_fileupload", strFileName:=strName, arrFile:=Encoding.ASCII.GetBytes("%PDF"))
        Assert.Equal("{""d"":""rmvStatA""}", objBrowser.CallMethod("btnRemovAFileSatus",
            "{""paramData"":{""ptno"":""P100"",""pattype"":""OP"",""vscslno"":""1001"",""divId"":""A"",""slno"":""101"",""qseq"":"""",""flag"":""2""}}"))
        ' ctl03 is the second data row, where the new upload sits after referral_letter.pdf.
        ' hidattachfname_app names that file.
        Dim strHtml = objBrowser.PostBack("btngrdreload", New Dictionary(Of String, String) From {
            {"grdfilelist$ctl03$hidIqcSlno", ""}, {"hidattachfname_app", strName}})
        Assert.Equal({"referral_letter.pdf"}, Site.ListedFiles(strHtml, "grdfilelist"))
        objBrowser.PostBack("btSave", New Dictionary(Of String, String) From {{"op_Status", "Q"}, {"txtQuery", "No file."}})
        ' Assert.Equal needs both sides to be Long, so CLng converts whatever numeric type the
        ' count comes back as.
        Assert.Equal(0L, CLng(Db.Value("SELECT count(*) FROM ins_documents WHERE idc_filename = '" & strName & "'")))
    End Sub

    ''' <summary>
    ''' btnreload_opstatus lists the files for the status in hdn_opstatus: none for Q and the seeded
    ''' file for S. btnreload, posted after a row is inserted straight into ins_documents, lists
    ''' late_report.pdf without the page being reopened.
    ''' </summary>
    <Fact>
    Public Sub ReloadButtonsListTheFilesOfTheChosenStatus()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Assert.Empty(Site.ListedFiles(objBrowser.PostBack("btnreload_opstatus", New Dictionary(Of String, String) From {{"hdn_opstatus", "Q"}}), "grdfilelist"))
        Assert.Equal({"referral_letter.pdf"}, Site.ListedFiles(objBrowser.PostBack("btnreload_opstatus", New Dictionary(Of String, String) From {{"hdn_opstatus", "S"}}), "grdfilelist"))
        Db.Execute("INSERT INTO ins_documents (inc_slno, idn_querysequence, idc_filename, idc_status) VALUES (101, 2, 'late_report.pdf', 'S')")
        Assert.Equal({"referral_letter.pdf", "late_report.pdf"}, Site.ListedFiles(objBrowser.PostBack("btnreload"), "grdfilelist"))
    End Sub

    <Fact>
    Public Sub RefusedTypesEmptyUploadsAndBadPatientNumbersStoreNothing()
        Dim objBrowser As New Site()
        objBrowser.Open("101", "S", "P100")
        Dim strName = Unique(".exe")
        Assert.Equal({"Warning: Uploaded file type is not allowed"}, Site.Messages(objBrowser.PostBack("btn_upload", strFileField:="txt_fileupload", strFileName:=strName, arrFile:={77, 90})))
        Assert.Equal({"Warning: Uploaded file type is not allowed"}, Site.Messages(objBrowser.PostBack("btn_RepFileUpload", strFileField:="txt_RepFileUpload", strFileName:=strName, arrFile:={77, 90})))
        ' Searches for the exact name, because both buttons keep the posted name. UploadAttachFile
        ' prefixes the patient number, which is why the search at the end puts * in front.
        Assert.Empty(Directory.GetFiles(strFtpRoot, strName, SearchOption.AllDirectories))
        Assert.Equal({"Warning: Choose a file to upload"}, Site.Messages(objBrowser.PostBack("btn_upload")))
        ' A VB literal has no escapes, so "P100\\x" holds two backslashes, and the JSON string
        ' turns them into one: the page sees P100\x. Each of these patient numbers holds .. or a
        ' backslash and must answer Failure.
        For Each strPtNo In {"../P100", "P100\\x", "..", "P100/../P200"}
            Assert.Equal("{""d"":{""Flag"":""Failure""}}", objBrowser.CallMethod("UploadAttachFile", "{""data"":""QUJD"",""ptno"":""" & strPtNo & """,""filename"":""" & strName & """}"))
        Next
        Assert.Empty(Directory.GetFiles(strFtpRoot, "*" & strName, SearchOption.AllDirectories))
    End Sub
End Class
