Imports System.Net
Imports System.Text
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Configuration
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Public Class NS_DischargeRequest
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Creates the directory ftpPath/folder_name over FTP and returns True on success. When the
    ''' server answers 550 with a path-not-found description, it first creates ftpPath/patientfolder
    ''' and then retries once. For example, FolderCreate("123/ClaimForm", u, p, root, "123") that
    ''' fails this way creates root/123 and then calls itself for "123/ClaimForm" with patientfolder
    ''' equal to folder_name, so a second path-not-found returns False instead of recursing again.
    ''' Exceptions other than WebException are not caught here.
    ''' </summary>
    Private Function FolderCreate(ByVal folder_name As String, ByVal userName As String, ByVal pass As String, ByVal ftpPath As String, ByVal patientfolder As String) As Boolean
        Dim reqFTP As FtpWebRequest
        Dim response As FtpWebResponse
        Try
            ' ftpPath and folder_name are joined with one "/", so a trailing slash on ftpPath
            ' gives a doubled separator in the request URI.
            reqFTP = DirectCast(WebRequest.Create(ftpPath + "/" + folder_name), FtpWebRequest)
            reqFTP.Credentials = New NetworkCredential(userName, pass)
            reqFTP.Method = WebRequestMethods.Ftp.MakeDirectory
            ' With KeepAlive off, the control connection closes after this request, so each
            ' recursive call opens its own connection.
            reqFTP.KeepAlive = False
            response = DirectCast(reqFTP.GetResponse(), FtpWebResponse)
            response.Close()
            Return True

        Catch ex As WebException
            Dim objGenFun As GenFunction
            Dim ftpResponse As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
            If ftpResponse IsNot Nothing Then ftpResponse.Close()
            ' Only a 550 reply (ActionNotTakenFileUnavailable) gets special handling; any other
            ' status, or a failure with no FTP response, is logged below and returns False.
            If ftpResponse IsNot Nothing AndAlso ftpResponse.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                ' The description text is matched as a substring, so a server that words its
                ' path-not-found reply differently lands in the Else branch.
                If InStr(ftpResponse.StatusDescription, "The system cannot find the path specified") > 0 Then
                    ' AndAlso keeps the parent creation from running when folder_name already
                    ' equals patientfolder, which is what ends the recursion. If the parent cannot
                    ' be created, or there is no distinct parent, the result is False without
                    ' logging.
                    If folder_name <> patientfolder AndAlso FolderCreate(patientfolder, userName, pass, ftpPath, patientfolder) Then
                        ' Passing folder_name as the last argument stops this retry from trying
                        ' parent creation again. If it fails, control falls through to the log
                        ' entry and returns False.
                        If FolderCreate(folder_name, userName, pass, ftpPath, folder_name) Then
                            Return True
                        End If
                    Else
                        Return False
                    End If
                Else
                    ' Any other 550 reply returns True without logging.
                    Return True
                End If

            End If
            If ftpResponse IsNot Nothing Then ftpResponse.Close()
            objGenFun = New GenFunction
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Saves an e-mail record for the request only when the send-mail box is checked; otherwise it
    ''' returns True at once. It returns False when the recipient is missing or saving throws, and
    ''' True otherwise, including when AddingProcedureSendMailDetails returns False, in which case
    ''' no message is shown and the form is left as it was.
    ''' </summary>
    Public Function MailSend() As Boolean
        Dim objInsuranceBll As New InsuranceBLL
        Dim dttable As New DataTable()
        ' BulkSms is read before the checkbox test and outside the Try, so a failure here escapes
        ' to the caller; only its first row's SHAREDPATH is used, for saving the upload.
        dttable = objInsuranceBll.BulkSms()
        Dim sType As String = ""

        If checkboxSendMail.Checked = True Then
            Dim objEncBillSendEmailDetails As New SendMailsSmsDetails
            Dim dtGetMailIds As New DataTable
            Dim sSendTable As String = "ProcedureRequest"
            Dim sApprSlno As String
            Dim sUserId As String
            ' Comparing a String to Nothing with = treats Nothing as "", so both halves test the
            ' same empty-box case.
            If toMailId.Text = "" Or toMailId.Text = Nothing Then
                RunScript("ShowError('Warning','Please provide to mail address');", False)
                toMailId.Focus()
                Return False
            End If
            ' An empty subject defaults to "Approval Status", and an empty body falls back to
            ' ViewState("MailBody").
            If subMail.Value = "" Or subMail.Value = Nothing Then
                subMail.Value = "Approval Status"
            End If

            If txtBoby.Text = "" Or txtBoby.Text = Nothing Then
                txtBoby.Text = Me.ViewState("MailBody")
            End If
            ' This lookup is outside the Try, so a failure here also escapes. US_CODE from the
            ' first row becomes the user id, or "" when there are no rows or it is null.
            dtGetMailIds = objInsuranceBll.GetMailDetailsByProcedureId(Request.QueryString("Slno").ToString, sSendTable)
            Try
                If dtGetMailIds.Rows.Count = 0 Then
                    sUserId = ""
                Else
                    sUserId = IIf(IsDBNull(dtGetMailIds.Rows(0).Item("US_CODE")), "", dtGetMailIds.Rows(0).Item("US_CODE"))
                End If
                ' The record is keyed by divLbl_pId, which LoadPageContent fills with PT_NO, not
                ' by the Slno query value.
                sApprSlno = divLbl_pId.InnerText
                objEncBillSendEmailDetails.EmailTo = toMailId.Text
                objEncBillSendEmailDetails.EmailCc = ccMailIds.Value
                objEncBillSendEmailDetails.EmailBcc = ""
                objEncBillSendEmailDetails.EmailFrom = ""
                objEncBillSendEmailDetails.EmailSubject = subMail.Value
                objEncBillSendEmailDetails.EmailBody = txtBoby.Text
                objEncBillSendEmailDetails.EmailSend = "N"
                ' LoadPageContent sets ViewState("Weburl") to row 0's sfilepath only when claim
                ' files exist.
                objEncBillSendEmailDetails.Attachement = Me.ViewState("Weburl")

                ' The uploaded file is saved under SHAREDPATH with the attachment name; with no
                ' shared path nothing is saved, but the record is still added.
                If dttable.Rows.Count > 0 AndAlso Not IsDBNull(dttable.Rows(0).Item("SHAREDPATH")) Then
                    txt_fileupload.SaveAs((dttable.Rows(0).Item("SHAREDPATH").ToString() & "/" & Me.ViewState("Weburl")))
                End If

                sType = "M"
                ' sType "M" marks the record as mail; SmsSend makes the same call with "S".
                Dim result As Boolean = objInsuranceBll.AddingProcedureSendMailDetails(sApprSlno, sUserId, objEncBillSendEmailDetails, sType)

                If result = True Then

                    RunScript("ShowSuccess();", False)
                    checkboxSendMail.Checked = False
                    ClearPopUpMail()

                End If
            Catch ex As Exception
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
                RunScript("ShowError('Error','Failed to save.');", False)
                Return False
            End Try
        End If
        Return True
    End Function


    ''' <summary>
    ''' Saves an SMS record the same way MailSend saves mail, only when the send-SMS box is checked.
    ''' A missing mobile number returns False before anything is saved, and a thrown save shows an
    ''' error and returns False; a save that returns False is silent and still returns True.
    ''' </summary>
    Public Function SmsSend() As Boolean
        Dim objInsuranceBll As New InsuranceBLL
        Dim sType As String = ""
        If checkboxSendSMS.Checked = True Then

            Dim objEncBillSendSms As New SendMailsSmsDetails
            Dim dtGetMobileNos As New DataTable
            Dim sSendTable As String = "ProcedureRequest"
            Dim sApprSlno As String
            Dim sUserId As String
            ' This lookup runs before the mobile number check, so it happens even when the method
            ' then returns False, and it is outside the Try.
            dtGetMobileNos = objInsuranceBll.GetMailDetailsByProcedureId(Request.QueryString("Slno").ToString, sSendTable)
            If txtDocMob.Value = "" Or txtDocMob.Value = Nothing Then
                RunScript("ShowError('Warning','Please provide mobile number');", False)
                Return False
            End If
            ' Unlike MailSend, only an empty string is tested here, and the same MailBody text is
            ' reused as the SMS message.
            If textMax.Text = "" Then
                textMax.Text = Me.ViewState("MailBody")
            End If
            ' The remarks field is always overwritten before saving, so any text typed into it is
            ' not sent.
            txtRemarks.Value = "Approval Status"

            Try

                If dtGetMobileNos.Rows.Count = 0 Then
                    sUserId = ""
                Else
                    sUserId = IIf(IsDBNull(dtGetMobileNos.Rows(0).Item("US_CODE")), "", dtGetMobileNos.Rows(0).Item("US_CODE"))
                End If
                sApprSlno = divLbl_pId.InnerText
                objEncBillSendSms.MobileNo = txtDocMob.Value
                objEncBillSendSms.Message = textMax.Text
                objEncBillSendSms.Remarks = txtRemarks.Value
                objEncBillSendSms.SendDate = Date.Now()
                objEncBillSendSms.SmsFlag = "N"
                objEncBillSendSms.CreatedDate = Date.Now()
                sType = "S"
                Dim result As Boolean = objInsuranceBll.AddingProcedureSendMailDetails(sApprSlno, sUserId, objEncBillSendSms, sType)
                If result = True Then
                    checkboxSendSMS.Checked = False
                    ClearPopUpSms()
                    RunScript("ShowSuccess();", False)
                    ' After a successful save, the parent window's dialog is closed and its
                    ' btnShow clicked, the same sequence btnCancel_Click uses on success.
                    RunScript("window.parent.$('#CallingPageDiv').dialog('close');", False)
                    RunScript(" window.parent.$('#btnShow').click();", False)
                End If
            Catch ex As Exception
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
                RunScript("ShowError('Error','Failed to save.');", False)
                Return False
            End Try

        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies row 0's approval code into the other procedure rows when the header checkbox becomes
    ''' checked; unchecking does nothing. Row 0 must exist, since Rows(0) is read without a count
    ''' check.
    ''' </summary>
    Protected Sub chkSelectAllCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ddlStatus As DropDownList
        Dim chkSelectAllCode As CheckBox = CType(grdProcDetls.HeaderRow.FindControl("chkSelectAllCode"), CheckBox)
        If chkSelectAllCode.Checked = True Then

            Dim txtPreAppCodeg As TextBox
            ' FindControl matches IDs without regard to case, so "ddlstatus" finds the ddlStatus
            ' list that LoadPageContent sets.
            Dim ddlName2 As DropDownList = CType(grdProcDetls.Rows(0).Cells(8).FindControl("ddlstatus"), DropDownList)
            Dim txtAppCode As TextBox = CType(grdProcDetls.Rows(0).Cells(9).FindControl("txtAppCode"), TextBox)
            ' FindControl on the list searches its naming container, the grid row, so this returns
            ' row 0's ddlStatus again.
            ddlStatus = ddlName2.FindControl("ddlStatus")
            If ddlStatus.SelectedItem.Text = "Approved" Then
                For i As Integer = 1 To grdProcDetls.Rows.Count - 1
                    Dim txtAppCodeg As TextBox = CType(grdProcDetls.Rows(i).Cells(9).FindControl("txtAppCode"), TextBox)
                    txtPreAppCodeg = CType(txtAppCode.FindControl("txtAppCode"), TextBox)
                    txtPreAppCodeg.Enabled = True
                    ' The enabled test reads row 0's list, not row i's, so while row 0 is editable
                    ' every other row gets its code, including rows LoadPageContent locked.
                    If ddlStatus.Enabled = True Then
                        txtAppCodeg.Text = txtAppCode.Text

                    End If

                Next
            Else
                Dim txtAppCode1 As TextBox = CType(grdProcDetls.Rows(0).Cells(9).FindControl("txtAppCode"), TextBox)
                ' Both tests mean a non-empty code. In this branch the code is copied only when
                ' row 0 has one, and only into rows whose own status list is enabled, so rows
                ' locked by approval keep their code.
                If txtAppCode1.Text <> "" Or txtAppCode1.Text <> Nothing Then

                    For i As Integer = 1 To grdProcDetls.Rows.Count - 1
                        Dim ddlName As DropDownList = CType(grdProcDetls.Rows(i).Cells(8).FindControl("ddlstatus"), DropDownList)
                        Dim txtAppCodeRow As TextBox = CType(grdProcDetls.Rows(i).Cells(9).FindControl("txtAppCode"), TextBox)
                        ddlStatus = ddlName.FindControl("ddlStatus")
                        If ddlStatus.Enabled = True Then
                            txtAppCodeRow.Text = txtAppCode1.Text
                        End If
                    Next
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Runs for each row as DataBind fills grdProcDetls. LoadPageContent appends the "(Billed.)"
    ''' span to cell 2 after DataBind, so that span is never cut by the truncation here.
    ''' </summary>
    Protected Sub grdProcDetls_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grdProcDetls.RowDataBound


        If e.Row.RowType = DataControlRowType.DataRow Then
            ' Empty bound cells render as "&nbsp;"; stripping it keeps the length tests below from
            ' counting it.
            e.Row.Cells(1).Text = e.Row.Cells(1).Text.Replace("&nbsp;", "")
            e.Row.Cells(2).Text = e.Row.Cells(2).Text.Replace("&nbsp;", "")
            ''formating unit price,cost,total
            e.Row.Cells(6).Text = Format(Val(e.Row.Cells(6).Text), hdndecimal.Value)
            ' Val takes the leading number and yields 0 for text that does not start with one;
            ' hdndecimal.Value is the format pattern for cells 6 to 8.
            e.Row.Cells(7).Text = Format(Val(e.Row.Cells(7).Text), hdndecimal.Value)
            e.Row.Cells(8).Text = Format(Val(e.Row.Cells(8).Text), hdndecimal.Value)

            Dim desc As String = e.Row.Cells(4).Text.Trim()
            ' Over 35 characters, the description keeps its first 32 trimmed characters plus
            ' "...", so a 40-character text shows at most 35 characters, with the full text in the
            ' tooltip.
            If desc.Length > 35 Then
                e.Row.Cells(4).Text = StrConv(desc.Substring(0, 32).Trim() + "...", VbStrConv.ProperCase)
                e.Row.Cells(4).ToolTip = desc
            Else
                e.Row.Cells(4).Text = StrConv(e.Row.Cells(4).Text.Trim(), VbStrConv.ProperCase)
            End If
            Dim option_code As String = e.Row.Cells(1).Text.Trim()
            ' Codes of 8 or more characters show their first 5 plus "..", so "ABCDEFGH" becomes
            ' "ABCDE.."; unlike the description, truncated codes are not changed to proper case.
            If option_code.Length > 7 Then
                e.Row.Cells(1).Text = option_code.Substring(0, 5) + ".."
                e.Row.Cells(1).ToolTip = option_code
            Else
                e.Row.Cells(1).Text = StrConv(e.Row.Cells(1).Text.Trim(), VbStrConv.ProperCase)
            End If

            Dim vdesc As String = e.Row.Cells(2).Text.Trim()
            ' Cell 2 keeps 8 characters before "..", so "ABCDEFGHIJ" becomes "ABCDEFGH..".
            If vdesc.Length > 8 Then
                e.Row.Cells(2).Text = vdesc.Substring(0, 8) + ".."
                e.Row.Cells(2).ToolTip = vdesc
            Else
                e.Row.Cells(2).Text = StrConv(e.Row.Cells(2).Text.Trim(), VbStrConv.ProperCase)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Takes the first category row for the PT_NO request value and stores its slno and Name; with
    ''' no rows both hidden fields keep their values. LoadPageContent and the grid reload handlers
    ''' later overwrite hidFolderName.
    ''' </summary>
    Private Sub LoadPatFiles()
        Dim _dtFolder As DataTable = New DataTable()
        Dim _objFolder As PhyFileBLL

        _objFolder = New PhyFileBLL()
        _dtFolder = _objFolder.GetPhyFileCategory("Y", Request("PT_NO"), 0, True, False, "")

        If (_dtFolder.Rows.Count > 0) Then
            hidphyslno.Value = _dtFolder.Rows(0).Item("slno").ToString().Trim()
            hidFolderName.Value = _dtFolder.Rows(0).Item("Name").ToString().Trim()
        End If
    End Sub
    ''' <summary>
    ''' Both reload buttons rebuild the whole page through LoadPageContent, which rereads the
    ''' request data, both file grids and the procedure grid.
    ''' </summary>
    Protected Sub btnreload_cl_ServerClick(sender As Object, e As EventArgs) Handles btnreload_cl.ServerClick
        LoadPageContent()
    End Sub

    Protected Sub btnreload_ServerClick(sender As Object, e As EventArgs) Handles btnreload.ServerClick
        LoadPageContent()
    End Sub

    Protected Sub btnreload_opstatus_ServerClick(sender As Object, e As EventArgs) Handles btnreload_opstatus.ServerClick
        LoadPageContent_opstatus()
    End Sub

    ''' <summary>
    ''' Rebuilds the claim-file grid from the values posted back in its own rows, dropping any row
    ''' whose hidIqcSlno_cl is empty and renumbering the rest from 1; rows with ids "", "7" and "9"
    ''' become two rows numbered 1 and 2.
    ''' </summary>
    Protected Sub btngrdreload_cl_ServerClick(sender As Object, e As EventArgs) Handles btngrdreload_cl.ServerClick

        Dim dt As New Datatable()
        Dim slno As Integer = 1, itemnm, items As String, arryitem() As String, arrycnt As Integer, cnt As Integer, objInsuranceBll As InsuranceBLL
        cnt = 0

        dt.Columns.Add("SlNo")
        dt.Columns.Add("sfpath")
        dt.Columns.Add("sfilepath")
        dt.Columns.Add("IQC_SLNO")
        dt.Columns.Add("pdnslno")

        For cnt = 0 To gridclaimfile_list.Rows.Count - 1
            If CType(gridclaimfile_list.Rows(cnt).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value <> "" Then
                Dim dr As DataRow = dt.NewRow()
                dr("SlNo") = slno
                dr("sfpath") = CType(gridclaimfile_list.Rows(cnt).FindControl("txt_cl_filename"), HtmlInputText).Value
                dr("sfilepath") = CType(gridclaimfile_list.Rows(cnt).FindControl("hid_cl_filepath"), HtmlInputHidden).Value
                dr("IQC_SLNO") = CType(gridclaimfile_list.Rows(cnt).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value
                dr("pdnslno") = CType(gridclaimfile_list.Rows(cnt).FindControl("hidseq_cl"), HtmlInputHidden).Value
                dr.EndEdit()
                dt.Rows.Add(dr)
                slno += 1
            End If
        Next cnt
        gridclaimfile_list.DataSource = dt
        gridclaimfile_list.DataBind()
        ' An empty Weburlreplcd makes both of LoadPageContent's Weburlreplcd tests false, so its
        ' next run neither appends the last grdfilelist row nor shows ImageFile through that
        ' branch.
        Me.ViewState("Weburlreplcd") = ""
        ' Here the claim grid's row count sets ImageFile's display and hdnCheckFileUploaded1, with
        ' "3" when rows remain and "" when none do.
        If gridclaimfile_list.Rows.Count > 0 Then
            ImageFile.Style("display") = "normal"
            hdnCheckFileUploaded1.Value = "3"
        Else
            ImageFile.Style("display") = "none"
            hdnCheckFileUploaded1.Value = ""
        End If
        objInsuranceBll = New InsuranceBLL()
        Dim dtWebVal As DataTable
        dtWebVal = objInsuranceBll.Getweblink()
        ' Only checks that the web link is set; the value is not used, and the exception is not
        ' caught in this handler. An empty table also throws, from Rows(0).
        If IsDBNull(dtWebVal.Rows(0).Item(0)) Then
            Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
        End If

        hidFolderName.Value = "Claimform"

        itemnm = ""
        ' items_cl holds "~"-terminated names, so "a.pdf~b.pdf~" splits into three parts with an
        ' empty last one, which the loop to arrycnt - 2 skips. Entries equal to
        ' hidattachfname_claim are dropped: removing "b.pdf" leaves "a.pdf~", and removing the
        ' only entry of "a.pdf~" takes the cnt = 0 branch and stores "".
        items = Me.ViewState("items_cl")
        If items <> "" Then
            arryitem = items.Split("~")
            arrycnt = arryitem.Length
            For cnt = 0 To arrycnt - 2
                If arryitem(cnt) = hidattachfname_claim.Value Then
                    If cnt = 0 And cnt = arrycnt - 2 Then
                        Me.ViewState("items_cl") = ""
                    End If
                Else
                    itemnm = itemnm & arryitem(cnt) & "~"
                    Me.ViewState("items_cl") = itemnm
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as btngrdreload_cl_ServerClick for the approval-file grid, keyed on hidIqcSlno,
    ''' with ImgClaim and hdnCheckFileUploaded2 ("4") following its row count and items_app trimmed
    ''' by hidattachfname_app.
    ''' </summary>
    Protected Sub btngrdreload_ServerClick(sender As Object, e As EventArgs) Handles btngrdreload.ServerClick
        Dim dt As New Datatable()
        Dim slno As Integer = 1, itemnm, items As String, arryitem() As String, arrycnt As Integer, cnt As Integer, objInsuranceBll As InsuranceBLL
        cnt = 0

        dt.Columns.Add("SlNo")
        dt.Columns.Add("apprfile")
        dt.Columns.Add("apprfilepath")
        dt.Columns.Add("IQC_SLNO")
        dt.Columns.Add("IDN_SEQUENCE")
        dt.Columns.Add("IDN_QUERYSEQUENCE")
        For cnt = 0 To grdfilelist.Rows.Count - 1
            If CType(grdfilelist.Rows(cnt).FindControl("hidIqcSlno"), HtmlInputHidden).Value <> "" Then
                Dim dr As DataRow = dt.NewRow()
                dr("SlNo") = slno
                dr("apprfile") = CType(grdfilelist.Rows(cnt).FindControl("txtfilename"), HtmlInputText).Value
                dr("apprfilepath") = CType(grdfilelist.Rows(cnt).FindControl("hidfilepath"), HtmlInputHidden).Value
                dr("IQC_SLNO") = CType(grdfilelist.Rows(cnt).FindControl("hidIqcSlno"), HtmlInputHidden).Value
                dr("IDN_SEQUENCE") = CType(grdfilelist.Rows(cnt).FindControl("hidseq"), HtmlInputHidden).Value
                dr("IDN_QUERYSEQUENCE") = CType(grdfilelist.Rows(cnt).FindControl("hid_qseq"), HtmlInputHidden).Value
                dr.EndEdit()
                dt.Rows.Add(dr)
                slno += 1
            End If
        Next cnt
        grdfilelist.DataSource = dt
        grdfilelist.DataBind()
        Me.ViewState("Weburlreplcd") = ""
        If grdfilelist.Rows.Count > 0 Then
            ImgClaim.Style("display") = "normal"
            hdnCheckFileUploaded2.Value = "4"
        Else
            ImgClaim.Style("display") = "none"
            hdnCheckFileUploaded2.Value = ""
        End If
        objInsuranceBll = New InsuranceBLL()
        Dim dtWebVal As DataTable
        dtWebVal = objInsuranceBll.Getweblink()
        If IsDBNull(dtWebVal.Rows(0).Item(0)) Then
            Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
        End If

        hidFolderName.Value = "ProcedureRequest"

        itemnm = ""
        items = Me.ViewState("items_app")
        If items <> "" Then
            arryitem = items.Split("~")
            arrycnt = arryitem.Length
            For cnt = 0 To arrycnt - 2
                If arryitem(cnt) = hidattachfname_app.Value Then
                    If cnt = 0 And cnt = arrycnt - 2 Then
                        Me.ViewState("items_app") = ""
                    End If
                Else
                    itemnm = itemnm & arryitem(cnt) & "~"
                    Me.ViewState("items_app") = itemnm
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Cancels with the visit number, patient number and doctor code held in hidden fields. hdnPtNo
    ''' holds PT_NO whenever LoadPageContent found one, because that write comes after the IP_NO
    ''' write.
    ''' </summary>
    Protected Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If CanceleAuthorization(hdn_vslno.Value, hdnPtNo.Value, hdndoc.Value) Then
            RunScript("ShowSuccess();", False)
            RunScript("window.parent.$('#CallingPageDiv').dialog('close');", False)
            RunScript(" window.parent.$('#btnShow').click();", False)
        Else
            ' On failure the warning script also calls the client LoadQuery function.
            RunScript("ShowError('Warning','Failed to cancel.');LoadQuery();", False)
        End If
    End Sub
End Class
