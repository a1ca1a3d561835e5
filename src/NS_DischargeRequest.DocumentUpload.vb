Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System
Imports System.Data
Imports System.IO
Imports System.Web.Mail
Imports System.Net
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Object
Imports System.Configuration


Partial Public Class NS_DischargeRequest

    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Clears Mail Content
    ''' </summary>
    ''' <remarks></remarks>
    Sub ClearPopUpMail()
        ' Empties the recipient, CC, subject and body fields of the mail pop-up so it opens blank
        ' next time; any exception is only logged through _genFun and never reaches the caller.
        Try
            toMailId.Text = String.Empty
            ccMailIds.Value = String.Empty
            subMail.Value = String.Empty
            txtBoby.Text = String.Empty
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Clears Sms Content
    ''' </summary>
    ''' <remarks></remarks>
    Sub ClearPopUpSms()
        ' Empties the mobile number, message and remarks fields of the SMS pop-up; as with the
        ' mail pop-up, a failure is logged and swallowed.
        Try
            txtDocMob.Value = String.Empty
            textMax.Text = String.Empty
            txtRemarks.Value = String.Empty
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Uploads a procedure-request document ("PD"), then walks the procedure grid so that each row
    ''' whose status list is enabled and set to "Approve" has its approval-code and expiry-date
    ''' boxes enabled for input.
    ''' </summary>
    Protected Sub btn_upload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_upload.Click
        Dim strFlag As String = "PD"
        If txt_fileupload.HasFile Then
            uploadfile(strFlag)
            If grdProcDetls.Rows.Count > 0 Then
                Dim ddlStatus As DropDownList
                Dim txtAppCode, txtExDate As TextBox
                For i As Integer = 0 To grdProcDetls.Rows.Count - 1
                    ddlStatus = CType(grdProcDetls.Rows(i).FindControl("ddlStatus"), DropDownList)
                    txtAppCode = CType(grdProcDetls.Rows(i).FindControl("txtAppCode"), TextBox)
                    txtExDate = CType(grdProcDetls.Rows(i).FindControl("txtExDate"), TextBox)
                    ' AndAlso matters here: SelectedItem is read only for an enabled list, and
                    ' each row must contain all three named controls or CType yields Nothing and
                    ' the next access throws.
                    If ddlStatus.Enabled AndAlso ddlStatus.SelectedItem.Value = "Approve" Then
                        txtAppCode.Enabled = True
                        txtExDate.Enabled = True
                    End If
                Next
            End If
        Else
            ' With no file chosen, the approval boxes are still enabled the same way before the
            ' warning is shown.
            If grdProcDetls.Rows.Count > 0 Then
                Dim ddlStatus As DropDownList
                Dim txtAppCode, txtExDate As TextBox
                For i As Integer = 0 To grdProcDetls.Rows.Count - 1
                    ddlStatus = CType(grdProcDetls.Rows(i).FindControl("ddlStatus"), DropDownList)
                    txtAppCode = CType(grdProcDetls.Rows(i).FindControl("txtAppCode"), TextBox)
                    txtExDate = CType(grdProcDetls.Rows(i).FindControl("txtExDate"), TextBox)
                    If ddlStatus.Enabled AndAlso ddlStatus.SelectedItem.Value = "Approve" Then
                        txtAppCode.Enabled = True
                        txtExDate.Enabled = True
                    End If
                Next
            End If
            RunScript("ShowError('Warning','Choose a file to upload');", False)
            ' Leaving here skips the setStatus and op_status change scripts, which run only after
            ' an upload attempt.
            Exit Sub
        End If
        RunScript("setStatus();", False)
        RunScript("$('#op_status').trigger('change');", True)
    End Sub

    ''' <summary>
    ''' Same flow as the procedure upload but with flag "CF" and the claim-form control; this
    ''' handler never queues the setStatus or op_status scripts.
    ''' </summary>
    Protected Sub btn_RepFileUploadClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RepFileUpload.Click
        Dim strFlag As String = "CF"
        If txt_RepFileUpload.HasFile Then
            uploadfile(strFlag)
            If grdProcDetls.Rows.Count > 0 Then
                Dim ddlStatus As DropDownList
                Dim txtAppCode, txtExDate As TextBox
                For i As Integer = 0 To grdProcDetls.Rows.Count - 1
                    ddlStatus = CType(grdProcDetls.Rows(i).FindControl("ddlStatus"), DropDownList)
                    txtAppCode = CType(grdProcDetls.Rows(i).FindControl("txtAppCode"), TextBox)
                    txtExDate = CType(grdProcDetls.Rows(i).FindControl("txtExDate"), TextBox)
                    If ddlStatus.Enabled AndAlso ddlStatus.SelectedItem.Value = "Approve" Then
                        txtAppCode.Enabled = True
                        txtExDate.Enabled = True
                    End If
                Next
            End If
        Else
            If grdProcDetls.Rows.Count > 0 Then
                Dim ddlStatus As DropDownList
                Dim txtAppCode, txtExDate As TextBox
                For i As Integer = 0 To grdProcDetls.Rows.Count - 1
                    ddlStatus = CType(grdProcDetls.Rows(i).FindControl("ddlStatus"), DropDownList)
                    txtAppCode = CType(grdProcDetls.Rows(i).FindControl("txtAppCode"), TextBox)
                    txtExDate = CType(grdProcDetls.Rows(i).FindControl("txtExDate"), TextBox)
                    If ddlStatus.Enabled AndAlso ddlStatus.SelectedItem.Value = "Approve" Then
                        txtAppCode.Enabled = True
                        txtExDate.Enabled = True
                    End If
                Next
            End If
            RunScript("ShowError('Warning','Choose a file to Upload');", False)
        End If
    End Sub

    ''' <summary>
    ''' Picks the target folder and upload control from Flag ("PD" procedure request, "CF" claim
    ''' form), builds the patient's folder path, checks the file extension against the
    ''' DocumentFileTypes setting and hands off to FileUpload; the user sees the outcome through
    ''' RunScript messages, and any exception is logged and returns False.
    ''' </summary>
    Public Function uploadfile(ByVal Flag As String) As Boolean
        Dim sFileName As String
        ViewState("Ftypes") = ".pdf"
        Dim strFolderName As String
        Dim arrPatient As String()
        Dim strRootFolder As String
        ' Posted files are first saved to a Documents\Temp folder beside the application
        ' directory, then sent over FTP from there.
        Dim strTempPath As String = Server.MapPath(".") & "\..\Documents\Temp\"
        Dim strPatient As String = divLbl_pId.InnerText
        Dim strOrgName As String
        Dim qryTypes As IEnumerable(Of String)
        Dim arrTypes As String()
        Dim strClaimName As String
        Dim qryClaimTypes As IEnumerable(Of String)
        Dim arrClaimTypes As String()
        Dim objGen As GenFunction

        ' The patient number is the text before the first "/" of the patient label; a label with
        ' no "/" gives the whole label.
        arrPatient = strPatient.Split("/"c)
        If Flag = "PD" Then
            hidFolderName.Value = "ProcedureRequest"
        ElseIf Flag = "CF" Then
            hidFolderName.Value = "ClaimForm"
        End If
        ' PatientFileFolder setting: missing gives "PatientDocs/", empty gives no root, otherwise
        ' "/" is appended, so "Files" becomes "Files/" and the folder is e.g.
        ' "Files/P123/ProcedureRequest".
        strRootFolder = ConfigurationManager.AppSettings("PatientFileFolder")
        If IsNothing(strRootFolder) Then
            strRootFolder = "PatientDocs/"
        ElseIf String.IsNullOrEmpty(strRootFolder) Then
            strRootFolder = ""
        Else
            strRootFolder += "/"
        End If
        strFolderName = strRootFolder & arrPatient(0).Trim() & "/" & hidFolderName.Value.Trim()
        ' The path is stored under a key per flag so FileUpload can tell the procedure branch from
        ' the claim branch by comparing its folderName with these ViewState values.
        If Flag = "PD" Then
            ViewState("ProCDocs") = strFolderName
        ElseIf Flag = "CF" Then
            ViewState("ClaimDocs") = strFolderName
        End If
        Try
            ' The flag decides first; a "CF" call, or a "PD" call without a procedure file, falls
            ' through to the claim-form control.
            If Flag = "PD" AndAlso txt_fileupload.HasFile Then
                If txt_fileupload.HasFile Then
                    sFileName = txt_fileupload.FileName
                    strOrgName = sFileName
                    ' Spaces are removed from the stored name, e.g. "my scan.pdf" becomes
                    ' "myscan.pdf"; that stored name is what FileUpload saves and sends.
                    If strOrgName.Contains(" ") Or strOrgName.Contains("_") Then
                        sFileName = strOrgName.Replace(" ", "")
                    End If
                    hdnCheckFileUploaded2.Value = "2"
                    lblFile.Value = sFileName
                    ViewState("filename") = lblFile.Value
                    ' The original posted name is taken back here only for the extension check
                    ' below.
                    sFileName = txt_fileupload.FileName
                    ViewState("sFileTypes") = ConfigurationManager.AppSettings("DocumentFileTypes")
                    Dim strTypes As String = ViewState("sFileTypes").ToString()
                    arrTypes = strTypes.Split(","c)
                    ' Path.GetExtension keeps the leading dot and both sides are lower-cased, so
                    ' the setting needs entries like ".pdf,.jpg" and "Scan.PDF" matches " .pdf"
                    ' after trimming.
                    qryTypes = From ft In arrTypes Where ft.Trim().ToLower() = Path.GetExtension(sFileName).ToLower() Select ft
                    ' With no match FirstOrDefault gives Nothing, which VB string comparison
                    ' treats as equal to "", so this catches the rejected type.
                    If qryTypes.FirstOrDefault() = "" Then
                        RunScript("ShowError('Warning','Uploaded file type is not allowed');", False)
                        Return True
                    End If
                    ' The last two arguments are the patient folder ("root/patientNo/") and the
                    ' root alone, used by FileUpload for folder creation and web links.
                    If FileUpload(hidFolderName.Value, CStr(ViewState("filename")), strTempPath, strFolderName, strRootFolder & arrPatient(0).Trim() & "/", strRootFolder) Then
                        RunScript("ShowError('Warning','File uploaded.');", False)
                        Return True
                    End If
                    RunScript("ShowError('Warning','File could not be uploaded');", False)
                    Return False
                End If
            ElseIf txt_RepFileUpload.HasFile Then
                ' The claim name is trimmed before spaces are stripped, so leading or trailing
                ' blanks never reach the saved file name.
                sFileName = txt_RepFileUpload.FileName.Trim()
                strClaimName = sFileName
                If strClaimName.Contains(" ") Or strClaimName.Contains("_") Then
                    sFileName = strClaimName.Replace(" ", "")
                End If
                ' The hidden flag is set to "1" before the upload; it is cleared together with the
                ' procedure flag only when FileUpload reports failure.
                hdnCheckFileUploaded1.Value = "1"
                lblClaim.Value = sFileName
                ViewState("filename") = lblClaim.Value
                ViewState("sFileTypes") = ConfigurationManager.AppSettings("DocumentFileTypes")
                Dim strClaimTypes As String = ViewState("sFileTypes").ToString()
                arrClaimTypes = strClaimTypes.Split(","c)
                qryClaimTypes = From ft In arrClaimTypes Where ft.Trim().ToLower() = Path.GetExtension(sFileName).ToLower() Select ft
                If qryClaimTypes.FirstOrDefault() = "" Then
                    RunScript("ShowError('Warning','Uploaded file type is not allowed');", False)
                    Return False
                End If
                If Not IsDBNull(ViewState("filename")) Then
                    If FileUpload(hidFolderName.Value, CStr(ViewState("filename")), strTempPath, strFolderName, strRootFolder & arrPatient(0).Trim() & "/", strRootFolder) Then
                        RunScript("ShowError('Warning','File uploaded.');", False)
                        Return True
                    End If
                    hdnCheckFileUploaded1.Value = ""
                    hdnCheckFileUploaded2.Value = ""
                    RunScript("ShowError('Warning','File could not be uploaded');", False)
                    Return False
                End If
            Else
                ' Reached when neither upload control holds a file; focus goes to the procedure
                ' upload control.
                txt_fileupload.Focus()
                RunScript("ShowError('Warning','File cannot be blank');", False)
                Return False
            End If
        Catch ex As Exception
            objGen = New GenFunction()
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Warning','File uploading failed.');", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Creates the patient's FTP folder, saves the posted file to the temp folder, sends it with an
    ''' FTP STOR, then rebuilds the matching file-list grid with a new row for it and deletes the
    ''' temp copy. Returns False when the folder cannot be created or any step throws; a
    ''' WebException is logged twice, once here and once by the outer handler.
    ''' </summary>
    Private Function FileUpload(ByVal foldertype As String, ByVal FileName As String, ByVal sFilePath As String, ByVal folderName As String, ByVal patientfolder As String, ByVal rootfolder As String) As Boolean
        Dim objInsurance As New InsuranceBLL()
        Dim objHospSettings As HospitalSettingsDto
        Dim objSettings As SettingsBLL
        Dim intDot As Integer
        Dim arrFile As String()
        Dim strFile As String
        Dim dtWebLink As DataTable
        Dim strWebPath As String
        Dim bytFile As Byte()
        Dim ftpRequest As FtpWebRequest
        Dim ftpResponse As FtpWebResponse
        Dim strLocalFile As String
        Dim reqStream As Stream
        Dim dtFiltered As DataTable
        Dim drNew As DataRow
        Dim dtApp, dtAppMerge As DataTable
        Dim intRow, intGrdRow As Integer
        Dim strSlNo As String
        Dim drClaim As DataRow
        Dim dtClaim, dtClaimMerge As DataTable
        Dim intClaimRow As Integer
        Dim objFtpGen As GenFunction
        Dim objGen As GenFunction

        Try
            objSettings = New SettingsBLL()
            ' FTP root, credentials and paths come from the first hospital row; with no hospital
            ' row they stay at the DTO's defaults.
            objHospSettings = objSettings.GetHospitalSettings()
            arrFile = New String(2) {}
            If FolderCreate(folderName, objHospSettings.FtpUserName, objHospSettings.FtpPassword, objHospSettings.FtpImagePath, patientfolder) Then
                ' The name is split at its last dot and joined again, e.g. "scan.v2.pdf" gives
                ' "scan.v2" and "pdf", then "scan.v2.pdf".
                intDot = FileName.LastIndexOf(".")
                If intDot > 0 Then
                    arrFile(0) = FileName.Substring(0, intDot)
                    arrFile(1) = FileName.Substring(intDot + 1)
                End If
                strFile = arrFile(0)
                If arrFile.Length > 1 Then
                    strFile = strFile & "." & arrFile(1)
                End If
                ' foldertype picks which upload control's file is written, so it must be
                ' "ProcedureRequest" or "ClaimForm" for any file to be saved.
                If foldertype = "ProcedureRequest" Then
                    txt_fileupload.SaveAs(sFilePath & strFile)
                ElseIf foldertype = "ClaimForm" Then
                    txt_RepFileUpload.SaveAs(sFilePath & strFile)
                End If
                ' folderName matches whichever path uploadfile stored for this flag, selecting the
                ' procedure or the claim display.
                If folderName = ViewState("ProCDocs") Then
                    ViewState("Weburlreplcd") = lblFile.Value
                    If op_Status.Value <> "S" Then
                        ViewState("Weburlreplcd") = lblFile.Value
                        _a_claim.Visible = True
                        ImageFile.Visible = True
                    Else
                        ViewState("Weburlreplcd") = lblFile.Value
                        ViewState("WeburlTempData") = lblFile.Value
                        ImageFile.Visible = True
                    End If
                ElseIf folderName = ViewState("ClaimDocs") Then
                    ViewState("Weburl") = lblClaim.Value
                    ImgClaim.Visible = True
                End If
                ' The web link table is read before the transfer; the first cell of its first row
                ' is the base of every link built below.
                dtWebLink = objInsurance.Getweblink()
                Try
                    ' Target URI is the trimmed FTP root, the folder path and the file, e.g. root
                    ' + "/PatientDocs/P123/ProcedureRequest/scan.pdf".
                    ftpRequest = CType(WebRequest.Create(objHospSettings.FtpImagePath.Trim() & "/" & folderName & "/" & strFile), FtpWebRequest)
                    ' "STOR" is the FTP upload command, the same value as
                    ' WebRequestMethods.Ftp.UploadFile.
                    ftpRequest.Method = "STOR"
                    ftpRequest.Credentials = New NetworkCredential(objHospSettings.FtpUserName, objHospSettings.FtpPassword)
                    ftpRequest.UsePassive = True
                    ftpRequest.UseBinary = True
                    ftpRequest.KeepAlive = False
                    strLocalFile = sFilePath & strFile
                    ' The temp file is read whole into memory, so its length must fit in an Int32.
                    Using fs As New FileStream(strLocalFile, FileMode.OpenOrCreate)
                        bytFile = New Byte(CInt(fs.Length) - 1) {}
                        fs.Read(bytFile, 0, CInt(fs.Length))
                        fs.Flush()
                        fs.Close()
                    End Using
                    ftpRequest.ContentLength = bytFile.Length
                    reqStream = ftpRequest.GetRequestStream()
                    reqStream.Write(bytFile, 0, bytFile.Length)
                    reqStream.Close()
                    ' GetResponse completes the transfer and throws a WebException if the server
                    ' refuses it, which skips the temp-file delete below.
                    ftpResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)
                    ftpResponse.Close()
                    ' The base web path must be present; a DBNull stops the method here after the
                    ' file is already on the FTP server.
                    If IsDBNull(dtWebLink.Rows(0)(0)) Then
                        Throw New Exception("Feild HOC_WEB_IMAGEPATH in hospital table is empty")
                    End If
                    strWebPath = dtWebLink.Rows(0)(0).ToString()
                    If folderName = ViewState("ProCDocs") Then
                        ViewState("Weburlreplcd") = lblFile.Value
                        ' File names build up across postbacks in ViewState as a "~"-separated
                        ' list, e.g. "a.pdf~b.pdf~".
                        ViewState("items_app") += strFile & "~"
                        ImageFile.Visible = True
                        _a_file.Visible = True
                        ImageFile.Visible = True
                        dtApp = New DataTable()
                        dtAppMerge = New DataTable()
                        strSlNo = ""
                        intRow = 0
                        intGrdRow = 0
                        dtApp.Columns.Add("SlNo")
                        dtApp.Columns.Add("apprfile")
                        dtApp.Columns.Add("apprfilepath")
                        dtApp.Columns.Add("IQC_SLNO")
                        dtApp.Columns.Add("IDN_SEQUENCE")
                        dtApp.Columns.Add("IDN_QUERYSEQUENCE")
                        ' Procedure details are reloaded from the Slno and Status request values
                        ' and filtered to the current op_Status; doubling single quotes keeps the
                        ' RowFilter literal valid.
                        _Dt = objInsurance.GetInsuranceDetailsByProcedureId(Request.QueryString("Slno").ToString(), Request("Status"), "")
                        hdnPreReqStatus.Value = op_Status.Value
                        _Dt.DefaultView.RowFilter = "IDC_STATUS = '" & op_Status.Value.Replace("'", "''") & "' "
                        dtFiltered = _Dt.DefaultView.ToTable()
                        If dtFiltered.Rows.Count > 0 Then
                            ' Database rows are numbered from 1, and each link is built as web
                            ' path/root/patient/folder/stored file name.
                            For intRow = 0 To dtFiltered.Rows.Count - 1
                                strSlNo = CStr(intRow + 1)
                                drNew = dtApp.NewRow()
                                drNew("SlNo") = strSlNo
                                drNew("apprfile") = dtFiltered.Rows(intRow)("apprfilepath").ToString()
                                drNew("apprfilepath") = strWebPath & "/" & rootfolder & hdnPtNo.Value & "/" & hidFolderName.Value.Trim() & "/" & dtFiltered.Rows(intRow)("apprfilepath")
                                drNew("IQC_SLNO") = dtFiltered.Rows(intRow)("IQC_SLNO").ToString()
                                drNew("IDN_SEQUENCE") = dtFiltered.Rows(intRow)("IDN_SEQUENCE").ToString()
                                drNew("IDN_QUERYSEQUENCE") = dtFiltered.Rows(intRow)("IDN_QUERYSEQUENCE").ToString()
                                drNew.EndEdit()
                                dtApp.Rows.Add(drNew)
                            Next
                            ' After the loop above, intRow equals the number of database rows, so
                            ' grid rows from that index on are copied while their hidIqcSlno is
                            ' filled; copying stops at the first empty one.
                            For intGrdRow = intRow To grdfilelist.Rows.Count - 1
                                If CType(grdfilelist.Rows(intGrdRow).FindControl("hidIqcSlno"), HtmlInputHidden).Value <> "" Then
                                    drNew = dtApp.NewRow()
                                    drNew("SlNo") = grdfilelist.Rows(intGrdRow).Cells(0).Text
                                    drNew("apprfile") = CType(grdfilelist.Rows(intGrdRow).FindControl("txtfilename"), HtmlInputText).Value
                                    drNew("apprfilepath") = CType(grdfilelist.Rows(intGrdRow).FindControl("hidfilepath"), HtmlInputHidden).Value
                                    drNew("IQC_SLNO") = CType(grdfilelist.Rows(intGrdRow).FindControl("hidIqcSlno"), HtmlInputHidden).Value
                                    drNew("IDN_SEQUENCE") = CType(grdfilelist.Rows(intGrdRow).FindControl("hidseq"), HtmlInputHidden).Value
                                    drNew("IDN_QUERYSEQUENCE") = CType(grdfilelist.Rows(intGrdRow).FindControl("hid_qseq"), HtmlInputHidden).Value
                                    drNew.EndEdit()
                                    dtApp.Rows.Add(drNew)
                                Else
                                    Exit For
                                End If
                            Next
                            ' SlNo of the new row is intGrdRow + 1: with 3 database rows and a
                            ' 3-row grid the copy loop never runs, intGrdRow stays 3 and the new
                            ' row is 4. The five values fill the first five columns, leaving
                            ' IDN_QUERYSEQUENCE empty, and IQC_SLNO comes from the first data key
                            ' of the procedure grid, which must therefore have a row.
                            dtApp.Rows.Add(intGrdRow + 1, strFile, strWebPath & "/" & folderName & "/" & strFile, grdProcDetls.DataKeys(0).Values(0).ToString(), "")
                            ' Merging into an empty table copies both the columns and the rows
                            ' before the grid is bound.
                            dtAppMerge.Merge(dtApp)
                            grdfilelist.DataSource = dtAppMerge
                            grdfilelist.DataBind()
                            RunScript("$('#ImageFile').show();", False)
                            ImageFile.Visible = True
                            ImageFile.Style("display") = "normal"
                            ' The hidden flag moves from the "2" set in uploadfile to "4" once the
                            ' new row is shown.
                            hdnCheckFileUploaded2.Value = "4"
                        Else
                            ' With no database rows for the status, the grid is copied from its
                            ' first row until the first row with an empty hidIqcSlno.
                            For intGrdRow = 0 To grdfilelist.Rows.Count - 1
                                If CType(grdfilelist.Rows(intGrdRow).FindControl("hidIqcSlno"), HtmlInputHidden).Value <> "" Then
                                    drNew = dtApp.NewRow()
                                    drNew("SlNo") = grdfilelist.Rows(intGrdRow).Cells(0).Text
                                    drNew("apprfile") = CType(grdfilelist.Rows(intGrdRow).FindControl("txtfilename"), HtmlInputText).Value
                                    drNew("apprfilepath") = CType(grdfilelist.Rows(intGrdRow).FindControl("hidfilepath"), HtmlInputHidden).Value
                                    drNew("IQC_SLNO") = CType(grdfilelist.Rows(intGrdRow).FindControl("hidIqcSlno"), HtmlInputHidden).Value
                                    drNew("IDN_SEQUENCE") = CType(grdfilelist.Rows(intGrdRow).FindControl("hidseq"), HtmlInputHidden).Value
                                    drNew("IDN_QUERYSEQUENCE") = CType(grdfilelist.Rows(intGrdRow).FindControl("hid_qseq"), HtmlInputHidden).Value
                                    drNew.EndEdit()
                                    dtApp.Rows.Add(drNew)
                                Else
                                    Exit For
                                End If
                            Next
                            dtApp.Rows.Add(intGrdRow + 1, strFile, strWebPath & "/" & folderName & "/" & strFile, grdProcDetls.DataKeys(0).Values(0).ToString(), "")
                            dtAppMerge.Merge(dtApp)
                            grdfilelist.DataSource = dtAppMerge
                            grdfilelist.DataBind()
                            RunScript("$('#ImageFile').show();", False)
                            ImageFile.Visible = True
                            ImageFile.Style("display") = "normal"
                            hdnCheckFileUploaded2.Value = "4"
                        End If
                    ElseIf folderName = ViewState("ClaimDocs") Then
                        ViewState("Weburl") = lblClaim.Value
                        ViewState("items_cl") += strFile & "~"
                        _a_claim.Visible = True
                        ImgClaim.Visible = True
                        dtClaim = New DataTable()
                        dtClaimMerge = New DataTable()
                        intClaimRow = 0
                        dtClaim.Columns.Add("SlNo")
                        dtClaim.Columns.Add("sfpath")
                        dtClaim.Columns.Add("sfilepath")
                        dtClaim.Columns.Add("IQC_SLNO")
                        dtClaim.Columns.Add("pdnslno")
                        ' Claim-file rows are copied from the grid until the first with an empty
                        ' hidIqcSlno; intClaimRow then gives the new row's number, e.g. 2 filled
                        ' rows lead to SlNo 3.
                        For intClaimRow = 0 To gridclaimfile_list.Rows.Count - 1
                            If CType(gridclaimfile_list.Rows(intClaimRow).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value <> "" Then
                                drClaim = dtClaim.NewRow()
                                drClaim("SlNo") = gridclaimfile_list.Rows(intClaimRow).Cells(0).Text
                                drClaim("sfpath") = CType(gridclaimfile_list.Rows(intClaimRow).FindControl("txt_cl_filename"), HtmlInputText).Value
                                drClaim("sfilepath") = CType(gridclaimfile_list.Rows(intClaimRow).FindControl("hid_cl_filepath"), HtmlInputHidden).Value
                                drClaim("IQC_SLNO") = CType(gridclaimfile_list.Rows(intClaimRow).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value
                                drClaim("pdnslno") = CType(gridclaimfile_list.Rows(intClaimRow).FindControl("hidseq_cl"), HtmlInputHidden).Value
                                drClaim.EndEdit()
                                dtClaim.Rows.Add(drClaim)
                            Else
                                Exit For
                            End If
                        Next
                        ' Here the five values fill all five claim columns, with an empty pdnslno
                        ' for the new file.
                        dtClaim.Rows.Add(intClaimRow + 1, strFile, strWebPath & "/" & folderName & "/" & strFile, grdProcDetls.DataKeys(0).Values(0).ToString(), "")
                        dtClaimMerge.Merge(dtClaim)
                        gridclaimfile_list.DataSource = dtClaimMerge
                        gridclaimfile_list.DataBind()
                        ImgClaim.Visible = True
                    End If
                Catch wex As WebException
                    objFtpGen = New GenFunction()
                    objFtpGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & wex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, wex, "", "")
                    Throw
                End Try
                ' The temp copy is deleted only after the transfer and grid update both succeed.
                File.Delete(sFilePath & strFile)
                Return True
            End If
            ' FolderCreate failed, so nothing was saved or uploaded.
            Return False
        Catch ex As Exception
            objGen = New GenFunction()
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function

End Class
