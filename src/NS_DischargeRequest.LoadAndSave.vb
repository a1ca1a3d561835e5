Imports System.Data
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports System.Text
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Partial Class NS_DischargeRequest
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request. The first-visit block fills defaults, upload labels and button
    ''' visibility once, while the query-status handling and pager setup at the end repeat on each
    ''' postback.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        ShowMessage("", True)
        Dim insure As InsuranceBLL
        Dim gen As New GenFunction
        insure = New InsuranceBLL
        gen.CheckSession()
        Dim dtMenu As DataTable
        Dim eauth As InsEAuthorsation
        Dim fileTypes As String()
        Dim fileTypeNames As String
        Dim statusIndex As Integer
        ' Everything inside this block runs only on the first GET, so values set here (hidden
        ' fields, ViewState, label text) must survive postbacks through view state rather than
        ' being rebuilt.
        If Not IsPostBack Then
            hdndecimal.Value = insure.FormatDecimal()
            LoadPageContent()
            grdProcDetls.Focus()
            LoadDefaultValues()
            QueryLog("")
            ' The allowed document types come from the DocumentFileTypes app setting and are kept
            ' in ViewState. The setting must be present, because the next line calls ToString on
            ' what was stored.
            Me.ViewState("sFileTypes") = System.Configuration.ConfigurationManager.AppSettings("DocumentFileTypes")
            Dim sFileTypes As String = Me.ViewState("sFileTypes").ToString()
            ' The comma list is split and rejoined with a comma and a space, so a setting of
            ' "pdf,jpg" is shown as "pdf, jpg" and the upload prompt reads "Upload pdf, jpg
            ' Files".
            fileTypes = sFileTypes.Split(","c)
            fileTypeNames = String.Join(", ", fileTypes.ToArray())
            lbltypeNames.Text = fileTypeNames
            lblFileNames2.Text = fileTypeNames
            hdnFIleTypes.Value = "Upload " & lbltypeNames.Text & " Files"
            lblAllowedTypes.Text = "Upload " & lbltypeNames.Text & " Files"
            ' The electronic authorisation flags are fetched for the head office in session and
            ' for the insurer and TPA codes held in hidden fields. They decide which of the Print,
            ' Save and Cancel buttons are visible.
            eauth = insure.EauthFlag(Session("hoCode"), hdn_incode.Value, hdn_tpacode.Value)
            ' The clinic flag must be "Y". The insurer and TPA flags are only consulted when their
            ' codes are non-empty, and an empty code counts as "Y". When all pass, Print is shown
            ' and Save hidden; otherwise Save is shown and Print and Cancel are hidden.
            If eauth.ClinicFlag = "Y" And IIf(hdn_incode.Value = "", "Y", eauth.InsuranceFlag) = "Y" And IIf(hdn_tpacode.Value = "", "Y", eauth.TPAFlag) = "Y" Then
                ' Cancel appears only when ApprRejectFlag in ViewState is "Y". On a first load
                ' that key exists only if something earlier in this request stored it.
                If Me.ViewState("ApprRejectFlag") IsNot Nothing AndAlso Me.ViewState("ApprRejectFlag") = "Y" Then
                    btnCancel.Visible = True
                Else
                    btnCancel.Visible = False
                End If
                btn_Print.Visible = True
                btSave.Visible = False
            Else
                btnCancel.Visible = False
                btSave.Visible = True
                btn_Print.Visible = False
            End If
            ' The procedure grid is enabled only for users whose menu rows include an entry with
            ' CMENU_UNIQUEID 'Procedure_Status_Update'. For all other users it is set disabled.
            dtMenu = New MenuBLL().GetUserMenuData(Session("hoCode"), Session("UserCode"), Session("UserName"), "IN", "S", "")
            If dtMenu.Select("CMENU_UNIQUEID='Procedure_Status_Update'").Length > 0 Then
                grdProcDetls.Enabled = True
            Else
                grdProcDetls.Enabled = False
            End If
        End If
        ' Runs on every request, not only the first load. When the query status "Q" is selected,
        ' the query-ask panels are shown and enabled through script, and the "W" option is taken
        ' out of the status list.
        If op_Status.Value = "Q" Then
            RunScript("$('#div2').attr('style', 'display:block'); $('#divqryAskTo').attr('style', 'display:block');$('#qryAskTo').removeAttr('disabled');", True)
            ' FindByValue yields Nothing when "W" is absent, which makes IndexOf return -1. The
            ' removal therefore only happens when "W" exists at a position after the first item.
            statusIndex = op_Status.Items.IndexOf(op_Status.Items.FindByValue("W"))
            If statusIndex > 0 Then
                op_Status.Items.RemoveAt(op_Status.Items.IndexOf(op_Status.Items.FindByValue("W")))
            End If
        End If
        SetPager()
        op_Status.Focus()
    End Sub

    ''' <summary>
    ''' Validates the grid in three passes before collecting anything. It then either saves the
    ''' per-procedure decisions with ApproveProcedureRequest or, when no enabled row is approved or
    ''' rejected, saves only a query log entry. Every validation failure shows a warning through
    ''' script and returns with nothing saved.
    ''' </summary>
    Protected Sub SaveButton_Click(sender As Object, e As EventArgs) Handles btSave.Click

        Try
            Dim SendMailsSmsData As New SendMailsSmsDetails
            Dim insure As New InsuranceBLL
            Dim apprCodeAry As New ArrayList
            Dim statusAry As New ArrayList
            Dim expiryDateAry As New ArrayList
            Dim RejRemarks_List As New ArrayList
            Dim Rem_List As New ArrayList
            Dim apprDateAry As New ArrayList
            Dim procCodeAry As New ArrayList
            Dim apprDt As Date
            Dim exDt As Date
            Dim actStatus As String
            Dim gen As New GenFunction
            Dim cnt As Integer = 0
            Dim cnt1 As Integer = 0
            Dim break_cnt As Integer = 0
            Dim sendmailsms As String = "N"
            ' The attachment ViewState keys are cleared when their labels are empty, so no earlier
            ' URL is attached to the mail built later in this method.
            If lblClaim.Value = "" Then Me.ViewState("Weburl") = ""
            If lblFile.Value = "" Then Me.ViewState("Weburlreplcd") = ""
            Dim sign As String
            If chkSign.Checked = True Then
                sign = "Y"
            Else
                sign = "N"
            End If
            Dim tot_cnt As Integer = 0
            Dim cnt_bnds As Integer = 0
            Dim ind As Integer
            Dim ddlStatus As DropDownList
            Dim txtAppCode As TextBox
            Dim txtExDate As TextBox

            ' With no grid rows, the method drops to the final Else, which can only save a query
            ' log keyed by the Slno query-string value.
            If grdProcDetls.Rows.Count > 0 Then
                tot_cnt = grdProcDetls.Rows.Count
                ' First pass: for enabled rows marked Approve, it checks the approval code, the
                ' reply owed to an earlier query, and the fully-approved rule. Disabled rows only
                ' decrease tot_cnt, which ends as the number of enabled rows.
                For ind = 0 To (grdProcDetls.Rows.Count - 1)

                    ddlStatus = grdProcDetls.Rows(ind).FindControl("ddlStatus")
                    txtAppCode = grdProcDetls.Rows(ind).FindControl("txtAppCode")

                    If ddlStatus.Enabled = True Then
                        cnt_bnds = cnt_bnds + 1
                        If ddlStatus.SelectedItem.Value = "Approve" Then
                            ' Spaces are removed inside the code, not just at the ends. So "AB 12"
                            ' is stored as "AB12", and a code made only of spaces counts as empty.
                            txtAppCode.Text = txtAppCode.Text.Replace(" ", "")
                            If (txtAppCode.Text = "" Or txtAppCode.Text = Nothing) Then
                                RunScript("ShowError('Warning','Please enter approval code.');", False)
                                txtAppCode.Focus()
                                Exit Sub
                            End If
                            ' If the previous request status in hdnPreReqStatus was the external
                            ' query "Q", an approval is accepted only together with the reply
                            ' status "D".
                            If hdnPreReqStatus.Value <> "S" Then
                                If hdnPreReqStatus.Value = "Q" And op_Status.Value <> "D" Then
                                    RunScript("ShowError('Warning','Please enter external query reply for corresponding external query ask');", False)
                                    op_Status.Focus()
                                    Exit Sub
                                End If
                            End If
                            ' cnt_bnds counts enabled rows seen so far, while tot_cnt has only
                            ' been reduced for disabled rows already passed. With three enabled
                            ' rows the two meet at the third row, so an approval on that row
                            ' demands status "S".
                            If tot_cnt = cnt_bnds Then
                                If op_Status.Value <> "S" Then
                                    RunScript("ShowError('Warning','Not able to add query for fully approved , please change status');", False)
                                    op_Status.Focus()
                                    Exit Sub
                                End If
                            End If
                        End If

                    End If
                    If ddlStatus.Enabled = False Then
                        tot_cnt = tot_cnt - 1
                    End If
                Next
                ' A query text is required unless the status list is on its first item and that
                ' item's value is "S". If either condition fails, the text becomes mandatory.
                If op_Status.SelectedIndex <> 0 Or op_Status.Value <> "S" Then
                    If txtQuery.Value = "" Then
                        RunScript("ShowError('Warning','Please enter query');", False)
                        txtQuery.Focus()
                        Exit Sub
                    End If
                End If

                ' Second pass: dates are read as dd/MM/yyyy, and an empty or unreadable approval
                ' date falls back to today. The expiry date must parse, must not precede the
                ' approval date, and must not precede today.
                For ind = 0 To (grdProcDetls.Rows.Count - 1)
                    ddlStatus = grdProcDetls.Rows(ind).FindControl("ddlStatus")
                    txtExDate = grdProcDetls.Rows(ind).FindControl("txtExDate")
                    If ddlStatus.Enabled = True Then
                        If ddlStatus.SelectedItem.Value = "Approve" Then
                            If gen.ConvertToDate(CType(grdProcDetls.Rows(ind).FindControl("txtApprDate"), TextBox).Text, apprDt, "dd/MM/yyyy") = False Then apprDt = Date.Today
                            If txtExDate.Text = "" Then
                                RunScript("ShowError('Warning','Please enter valid expiry date.');", False)
                                txtExDate.Focus()
                                Exit Sub
                            End If
                            If gen.ConvertToDate(txtExDate.Text, exDt, "dd/MM/yyyy") = False Then
                                RunScript("ShowError('Warning','Invalid expiry date.');", False)
                                txtExDate.Focus()
                                Exit Sub
                            End If
                            ' For example, an expiry one day before the approval date is rejected
                            ' here, while an expiry on the same day as the approval date passes.
                            If exDt < apprDt Then
                                RunScript("ShowError('Warning',' Expiry date cannot be less than approval date.');", False)
                                txtExDate.Focus()
                                Exit Sub
                            End If
                            If exDt < Date.Today Then
                                RunScript("ShowError('Warning','Expiry date cannot be less than current date.');", False)
                                txtExDate.Focus()
                                Exit Sub
                            End If
                        End If
                    End If
                Next

                ' Third pass: collects the decisions into parallel lists that
                ' ApproveProcedureRequest reads by position. statusAry, apprCodeAry, procCodeAry,
                ' apprDateAry, expiryDateAry, Rem_List and RejRemarks_List each get one entry per
                ' enabled Approve or Reject row, in grid order.
                For ind = 0 To (grdProcDetls.Rows.Count - 1)
                    ddlStatus = grdProcDetls.Rows(ind).FindControl("ddlStatus")
                    txtAppCode = grdProcDetls.Rows(ind).FindControl("txtAppCode")
                    Dim txtRemarks As TextBox = grdProcDetls.Rows(ind).FindControl("txtRemarks")
                    Dim hid_rem As HtmlInputHidden = grdProcDetls.Rows(ind).FindControl("hdnRemarks")
                    Dim txtapr_date As TextBox = grdProcDetls.Rows(ind).FindControl("txtApprDate")
                    txtExDate = grdProcDetls.Rows(ind).FindControl("txtExDate")
                    ' break_cnt counts disabled rows plus enabled approved rows. It is later
                    ' compared with tot_cnt to decide whether the status confirmation must be
                    ' shown.
                    If ddlStatus.Enabled = False Then
                        break_cnt = break_cnt + 1
                    End If
                    If ddlStatus.Enabled = True Then
                        ' Blank or unreadable approval dates become today, the same fallback used
                        ' in the second pass, so the stored date matches the one that was
                        ' validated.
                        If txtapr_date.Text = "" Then

                            apprDt = Date.Today
                        Else
                            If gen.ConvertToDate(txtapr_date.Text, apprDt, "dd/MM/yyyy") = False Then
                                apprDt = Date.Today
                            End If

                        End If
                        If ddlStatus.SelectedItem.Value = "Approve" Then
                            gen.ConvertToDate(txtExDate.Text, exDt, "dd/MM/yyyy")
                            break_cnt = break_cnt + 1
                            ' An expiry of today passes the earlier check but needs confirmation.
                            ' Confirm() is registered for the browser, and the save continues only
                            ' when hdnConfirm already holds "Yes" from the posted form.
                            If exDt = Date.Today Then
                                gen.RunScript(Me, "Confirm();", False)
                                If hdnConfirm.Value = "Yes" Then

                                Else
                                    Exit Sub
                                End If
                            End If
                            statusAry.Add("A")
                            If txtAppCode.Text <> "" Then
                                apprCodeAry.Add(txtAppCode.Text.Replace("'", "''"))
                            Else
                                RunScript("ShowError('Warning','Please enter approval code.');", False)
                                txtAppCode.Focus()
                                Exit Sub
                            End If
                            If txtRemarks.Text <> "" Then
                                Rem_List.Add(txtRemarks.Text.Replace("'", "''"))
                            Else
                                Rem_List.Add("")
                            End If
                            If hid_rem.Value <> "" Then
                                RejRemarks_List.Add(hid_rem.Value.Replace("'", "''"))
                            Else
                                RejRemarks_List.Add("")
                            End If
                            ' The procedure code comes from the row's second data key.
                            ' ApproveProcedureRequest later takes the request key from the first
                            ' data key of row 0.
                            procCodeAry.Add(grdProcDetls.DataKeys(ind).Values(1).ToString())
                            apprDateAry.Add(apprDt)
                            expiryDateAry.Add(exDt)
                            cnt = cnt + 1
                        ElseIf ddlStatus.SelectedItem.Value = "Reject" Then
                            statusAry.Add("R")
                            apprCodeAry.Add("")
                            procCodeAry.Add(grdProcDetls.DataKeys(ind).Values(1).ToString())
                            apprDateAry.Add(apprDt)
                            expiryDateAry.Add(exDt)
                            If txtRemarks.Text <> "" Then
                                Rem_List.Add(txtRemarks.Text.Replace("'", "''"))
                            Else
                                Rem_List.Add("")
                            End If
                            If hid_rem.Value <> "" Then
                                RejRemarks_List.Add(hid_rem.Value.Replace("'", "''"))
                            Else
                                RejRemarks_List.Add("")
                            End If
                            cnt = cnt + 1
                        End If
                    End If
                    ' cnt1 counts every row, enabled or not, whose dropdown shows Approve or
                    ' Reject. When it equals the row count, every procedure has a decision.
                    If ddlStatus.SelectedItem.Value = "Approve" Or ddlStatus.SelectedItem.Value = "Reject" Then
                        cnt1 = cnt1 + 1
                    End If

                Next
                actStatus = op_Status.Value
                ' While some rows are undecided, the chosen status is kept as is. Only when every
                ' row is decided must the status answer an open query: "Q" requires "D", and "I"
                ' requires "E".
                If cnt1 <> grdProcDetls.Rows.Count Then
                    If hdnPreReqStatus.Value <> op_Status.Value Then
                        actStatus = op_Status.Value
                    End If
                Else

                    If hdnPreReqStatus.Value <> "S" Then
                        If hdnPreReqStatus.Value = "Q" Then
                            If op_Status.Value <> "D" Then
                                RunScript("ShowError('Warning','Please enter external query reply for corresponding external query ask');", False)
                                op_Status.Focus()
                                Exit Sub
                            End If
                            ' Confirm_st() is requested when the two counters match; for example,
                            ' two enabled rows both approved give tot_cnt 2 and break_cnt 2. A
                            ' hdnConfirm_st_val of "Y" skips the request; otherwise hdnConfirm_st
                            ' must already be "Yes".
                            If tot_cnt = break_cnt Then
                                If hdnConfirm_st_val.Value <> "Y" Then
                                    gen.RunScript(Me, "Confirm_st();", False)
                                    If hdnConfirm_st.Value = "Yes" Then

                                    Else
                                        Exit Sub
                                    End If
                                End If
                            End If
                        ElseIf hdnPreReqStatus.Value = "I" Then
                            If op_Status.Value <> "E" Then
                                RunScript("ShowError('Warning','Please enter internal query reply for corresponding internal query ask ');", False)
                                op_Status.Focus()
                                Exit Sub
                            End If
                        End If

                    End If
                End If
                ' cnt counts the enabled rows that were approved or rejected. When it is zero,
                ' nothing is saved per procedure and the Else branch saves only a query log.
                If cnt > 0 Then
                    Dim proc_list As New StringBuilder
                    Dim status_list As New StringBuilder
                    If procCodeAry.Count > 0 Then
                        For ind = 0 To (procCodeAry.Count - 1)
                            ' The names come from the third cell of the first N grid rows, where N
                            ' is the number of decisions collected.
                            proc_list.AppendLine(grdProcDetls.Rows(ind).Cells(2).Text)
                            proc_list.AppendLine(" ")
                        Next

                    End If
                    If statusAry.Count > 0 Then
                        For ind = 0 To (statusAry.Count - 1)
                            status_list.AppendLine(" ")
                            If statusAry(ind).Contains("R") Then
                                status_list.AppendLine("Rejected")
                                status_list.AppendLine(" ")
                            ElseIf statusAry(ind).Contains("A") Then
                                status_list.AppendLine("Approved")
                                status_list.AppendLine(" ")
                            End If
                        Next
                    End If
                    Dim mailBody As New StringBuilder("The following ", 50)
                    mailBody.AppendLine(proc_list.ToString)
                    mailBody.AppendLine(" are ")
                    mailBody.AppendLine(status_list.ToString)
                    mailBody.AppendLine(" respectively against patient Number: ")
                    mailBody.AppendLine(hdnPtNo.Value)
                    mailBody.AppendLine(" dated on ")
                    mailBody.AppendLine(Date.Today)
                    ' The default message depends on the counts. All rows decided with at least
                    ' one approval reads "approved"; some rows undecided reads "Partially
                    ' approved"; all decided with only rejections reads "Rejected". A mix of
                    ' approvals and rejections therefore takes the first wording.
                    If grdProcDetls.Rows.Count = cnt1 And statusAry.Contains("A") Then
                        Me.ViewState("MailBody") = "Your insurance approval request has been approved"
                    ElseIf grdProcDetls.Rows.Count <> cnt1 Then
                        Me.ViewState("MailBody") = "Your insurance approval request has been Partially approved"
                    ElseIf grdProcDetls.Rows.Count = cnt1 And statusAry.Contains("R") Then
                        Me.ViewState("MailBody") = "Your insurance approval request has been Rejected"
                    End If
                    ' Mail details come from hidden fields filled on the client. The recipient is
                    ' required, the subject defaults to "Approval Status", and the body defaults
                    ' to the ViewState message chosen above.
                    If checkboxSendMail.Checked = True Then

                        Dim dt_mail As New DataTable
                        Dim dt_bulk As New DataTable
                        Dim par_doctor As String = "ProcedureRequest"

                        If hidtoMailId.Value = "" Or hidtoMailId.Value = Nothing Then
                            RunScript("ShowError('Warning','Please provide to mail address');", False)
                            toMailId.Focus()
                            Exit Sub
                        End If

                        If hidsubMail.Value = "" Or hidsubMail.Value = Nothing Then
                            hidsubMail.Value = "Approval Status"
                        End If

                        If hidtxtBoby.Value = "" Or hidtxtBoby.Value = Nothing Then
                            hidtxtBoby.Value = Me.ViewState("MailBody")
                        End If
                        dt_mail = insure.GetMailDetailsByProcedureId(Request.QueryString.Item("Slno").ToString(), par_doctor)
                        dt_bulk = New DataTable
                        dt_bulk = insure.BulkSms()
                        Dim pat_id As String = ""
                        pat_id = divLbl_pId.InnerText

                        SendMailsSmsData.EmailTo = hidtoMailId.Value
                        SendMailsSmsData.EmailCc = hidccMailIds.Value
                        SendMailsSmsData.EmailBcc = ""
                        SendMailsSmsData.EmailFrom = ""
                        SendMailsSmsData.EmailSubject = hidsubMail.Value
                        SendMailsSmsData.EmailBody = hidtxtBoby.Value
                        SendMailsSmsData.EmailSend = "N"
                        ' The attachment name comes from ViewState Weburl. The uploaded file is
                        ' written to the SHAREDPATH of the first BulkSms row, joined to that name
                        ' with a forward slash, but only when such a row exists and its path is
                        ' not null.
                        SendMailsSmsData.Attachement = Me.ViewState("Weburl")
                        If dt_bulk.Rows.Count > 0 Then
                            If Not IsDBNull(dt_bulk.Rows(0)("SHAREDPATH")) Then
                                txt_fileupload.SaveAs(dt_bulk.Rows(0)("SHAREDPATH").ToString() & "/" & Me.ViewState("Weburl"))
                            End If
                        End If

                        ' sendmailsms records the channels used: "M" for mail only, "N/S" for SMS
                        ' only, "M/S" for both, and it stays "N" when neither box is checked.
                        sendmailsms = "M"

                    End If

                    ' SMS needs a mobile number. The message defaults to the ViewState text and
                    ' the remarks to "Approval Status"; the send and created times are set to now,
                    ' with SmsFlag "N".
                    If checkboxSendSMS.Checked = True Then
                        Dim dt_mail As New DataTable
                        Dim par_doctor As String = "ProcedureRequest"
                        dt_mail = insure.GetMailDetailsByProcedureId(Request.QueryString.Item("Slno").ToString(), par_doctor)

                        If hidtxtDocMob.Value = "" Or hidtxtDocMob.Value = Nothing Then
                            RunScript("ShowError('Warning','Please provide mobile number');", False)
                            Exit Sub
                        End If

                        If hidtextMax.Value = "" Then
                            hidtextMax.Value = Me.ViewState("MailBody")
                        End If
                        If hidtxtRemarks.Value = "" Then hidtxtRemarks.Value = "Approval Status"
                        Dim Pat_id As String = ""
                        Pat_id = divLbl_pId.InnerText

                        SendMailsSmsData.MobileNo = hidtxtDocMob.Value
                        SendMailsSmsData.Message = hidtextMax.Value
                        SendMailsSmsData.Remarks = hidtxtRemarks.Value
                        SendMailsSmsData.SendDate = Date.Now
                        SendMailsSmsData.SmsFlag = "N"
                        SendMailsSmsData.CreatedDate = Date.Now
                        sendmailsms = sendmailsms & "/" & "S"
                    End If
                    If op_Status.Value = "N" Then

                    End If

                    ' Holds one entry per grid row, enabled or not, taken from that row's
                    ' hdn_procfilename field. The array bound is Rows.Count - 1, which gives
                    ' exactly Rows.Count slots.
                    Dim file_name_reqd_doc(grdProcDetls.Rows.Count - 1) As String
                    ' Same confirmation rule as above, repeated here because this point is also
                    ' reached when some rows are still undecided.
                    If tot_cnt = break_cnt Then
                        If hdnConfirm_st_val.Value <> "Y" Then
                            gen.RunScript(Me, "Confirm_st();", False)
                            If hdnConfirm_st.Value = "Yes" Then

                            Else
                                Exit Sub
                            End If
                        End If
                    End If
                    If grdProcDetls.Rows.Count > 0 Then
                        For ind = 0 To grdProcDetls.Rows.Count - 1
                            Dim hdn_file_fld As HtmlInputHidden
                            hdn_file_fld = grdProcDetls.Rows(ind).FindControl("hdn_procfilename")
                            file_name_reqd_doc(ind) = hdn_file_fld.Value
                        Next
                    End If
                    ' The request key is the first data key of row 0. The parallel lists, session
                    ' user and head office, status, query details, ViewState items, notification
                    ' data and file names are all passed together in one call.
                    If insure.ApproveProcedureRequest(grdProcDetls.DataKeys(0).Values(0).ToString(),
                                            procCodeAry,
                                             Session("UserCode"),
                                            sign,
                                             apprCodeAry, apprDateAry, expiryDateAry, Rem_List, RejRemarks_List,
                                              statusAry, Session("HoCode"), actStatus, txtQuery.Value, hdnDoCode.Value, hdnPtNo.Value, qryAskTo.Value, Me.ViewState("items_app"), Me.ViewState("items_cl"), hdnpatyp.Value, SendMailsSmsData, sendmailsms, file_name_reqd_doc) = False Then
                        RunScript("ShowError('Warning','Failed to save.');", False)
                    Else
                        ' On success, the script closes the parent window's dialog and clicks its
                        ' btnShow button, so the calling page runs its show action again.
                        RunScript("ShowSuccess();", False)
                        RunScript("window.parent.$('#CallingPageDiv').dialog('close');", False)
                        RunScript(" window.parent.$('#btnShow').click();", False)
                    End If
                Else
                    ' No row was decided, so the save is allowed only as a query. The status must
                    ' be moved off the first item and away from the previous request status.
                    If op_Status.SelectedIndex = 0 Or op_Status.Value = hdnPreReqStatus.Value Then
                        RunScript("ShowError('Warning','Please change the status to approved or rejected or add query.');", False)
                        Exit Sub
                    Else
                        If tot_cnt = break_cnt Then
                            If hdnConfirm_st_val.Value <> "Y" Then
                                gen.RunScript(Me, "Confirm_st();", False)
                                If hdnConfirm_st.Value = "Yes" Then

                                Else
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' The query log is keyed by the request key of row 0. For in-patients
                        ' ("IP") the patient number is passed as the reference; otherwise the
                        ' visit serial in hdnvscslno is used.
                        If insure.SaveQueryLog(grdProcDetls.DataKeys(0).Values(0).ToString, "R", actStatus, txtQuery.Value, hdnDoCode.Value, hdnPtNo.Value, qryAskTo.Value, Me.ViewState("items_cl"), hdnpatyp.Value, IIf(hdnpatyp.Value = "IP", hdnPtNo.Value, hdnvscslno.Value), "Proc", Me.ViewState("items_app")) = True Then
                            RunScript("ShowSuccess();", False)
                            RunScript("window.parent.$('#CallingPageDiv').dialog('close');", False)
                            RunScript(" window.parent.$('#btnShow').click();", False)
                        Else
                            RunScript("ShowError('Warning','Failed to querylog save.');", False)

                        End If
                        Exit Sub
                    End If
                End If
            Else

                ' Without grid rows, the request key comes from the Slno query-string value
                ' instead of the grid data keys. The same status-change rule applies.
                If op_Status.SelectedIndex = 0 Or op_Status.Value = hdnPreReqStatus.Value Then
                    RunScript("ShowError('Warning','Please change the status to approved or rejected or add query.');", False)
                    Exit Sub
                Else
                    actStatus = op_Status.Value
                    If insure.SaveQueryLog(Request.QueryString("Slno").ToString, "R", actStatus, txtQuery.Value, hdnDoCode.Value, hdnPtNo.Value, qryAskTo.Value, Me.ViewState("items_cl"), hdnpatyp.Value, IIf(hdnpatyp.Value = "IP", hdnPtNo.Value, hdnvscslno.Value), "Proc", Me.ViewState("items_app")) = True Then
                        RunScript("ShowSuccess();", False)
                        RunScript("window.parent.$('#CallingPageDiv').dialog('close');", False)
                        RunScript(" window.parent.$('#btnShow').click();", False)
                    Else
                        RunScript("ShowError('Warning','Failed to querylog save.');", False)
                    End If
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' Any exception is logged with the method name, message and raw request URL, and the
            ' user sees only a generic failure warning.
            Dim objGenfun As New GenFunction
            objGenfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Warning','Failed to approve procedure request.');", False)
        End Try

    End Sub

    ''' <summary>
    ''' Page method called from client script with a dictionary of string values. It either records
    ''' a file-path change through SaveFilePath or returns a marker id string to the caller.
    ''' </summary>
    <System.Web.Services.WebMethod()>
    Public Shared Function btnRemovAFileSatus(paramData As Dictionary(Of String, String)) As String
        Dim divId As String = ""
        Dim flag As String = ""
        Dim vscslno As String
        Dim pattype As String
        Dim patNo As String
        ' These lookups run before the Try, so a missing key (ptno, pattype, vscslno, qseq, divId,
        ' slno or flag) raises KeyNotFoundException outside the handler below.
        patNo = paramData("ptno")
        pattype = paramData("pattype")
        vscslno = paramData("vscslno")
        Dim qseq As String
        Dim slno As String
        qseq = paramData("qseq")
        divId = paramData("divId")
        slno = paramData("slno")
        flag = paramData("flag")
        Try
            Dim Insuranrec As New InsuranceBLL
            Dim status As Boolean
            Dim iserrcnt As Integer = 0

            ' For "A", flag "2" only returns "rmvStatA" without saving. Any other flag calls
            ' SaveFilePath with the qseq value and the visit serial.
            If divId = "A" Then
                If flag = "2" Then
                    divId = "rmvStatA"
                Else
                    status = Insuranrec.SaveFilePath(slno, "A", pattype, vscslno, "A", flag, qseq)
                    If status = False Then
                        iserrcnt = iserrcnt + 1
                        divId = "A"
                    End If
                End If
            ElseIf divId = "C" Then
                ' For "C", the test is on flag "1", which returns "rmvStatC". Otherwise the path
                ' is saved with an empty qseq, using the patient number for "IP" patients and the
                ' visit serial for all others.
                If flag = "1" Then
                    divId = "rmvStatC"
                Else
                    status = Insuranrec.SaveFilePath(slno, "R", pattype, IIf(pattype = "IP", patNo, vscslno), "C", flag, "")
                    If status = False Then
                        iserrcnt = iserrcnt + 1
                        divId = "C"
                    End If
                End If

            End If
            ' A failed save returns False, which the String return type turns into the text
            ' "False". Success falls through to return divId.
            If iserrcnt = 0 Then

            Else
                Return False
            End If
        Catch ex As Exception
            Dim objGenfun As New GenFunction
            objGenfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
        ' Returns "rmvStatA" or "rmvStatC" for the marker flags, and otherwise the divId that came
        ' in. For example, divId "C" with flag "0" and a successful save returns "C".
        Return divId
    End Function
End Class
