' Fills a procedure or discharge request page for the record named by the Slno query value. It
' reads the request rows through InsuranceBLL, copies the header fields into labels and hidden
' inputs, and builds two file lists, claim files and approval files. Each file link is made from
' the hospital web path, the patient folder setting, the patient number and a subfolder. It then
' binds the procedure grid and sets each row's status controls from the e-authorisation flags and
' the row's mark. Any exception is logged and swallowed, so the page keeps whatever was set before
' the failure.
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web
Imports Infragistics.Web.UI.GridControls
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Net.Mail
Imports System.Configuration
Partial Public Class NS_DischargeRequest
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
#Region "Functions"
    ''' <summary>
    ''' Order matters here: hdnPtNo, hdn_vslno and patientType must be set from the first data row
    ''' before the visit number and the file URLs are built from them. The hidden inputs also
    ''' round-trip to the browser and come back on postback.
    ''' </summary>
    Private Sub LoadPageContent()
        Try
            Dim objSvr As New InsuranceBLL
            Dim patientType As String
            Dim visitNo As String = ""
            Dim ipSlno As String
            ImgClaim.Visible = False
            ImageFile.Visible = False
            ' _Dt can hold several rows. The header fields come from row 0 only, and all rows are
            ' scanned later for approval files. With no rows, Rows(0) throws and the Catch block
            ' logs the error.
            _Dt = objSvr.GetInsuranceDetailsByProcedureId(Request.QueryString("Slno").ToString, Request("Status"), "")
            ' ASP.NET query string keys are case-insensitive, so "SlNo" reads the same value as
            ' the "Slno" key used in the calls.
            hdnSlno.Value = Request.QueryString("SlNo")
            ' PT_NO, PATIENTNAME and DOC_NAME are read through ToString, so a null shows as an empty
            ' label and the rest of the load goes on.
            divLbl_pId.InnerText = _Dt.Rows(0)("PT_NO").ToString()
            divLbl_PatientName.InnerText = _Dt.Rows(0)("PATIENTNAME").ToString()
            ' The optional fields below are guarded with IsDBNull. A null leaves that label with
            ' whatever text it already had.
            If Not IsDBNull(_Dt.Rows(0)("INC_DESC")) Then
                divLbl_InsComp.InnerText = _Dt.Rows(0)("INC_DESC")
            End If
            If Not IsDBNull(_Dt.Rows(0)("TPA_NAME")) Then
                divLbl_TpaName.InnerText = _Dt.Rows(0)("TPA_NAME")
            End If
            If Not IsDBNull(_Dt.Rows(0)("POC_NAME")) Then
                divLbl_PolicyName.InnerText = _Dt.Rows(0)("POC_NAME")
            End If
            If Not IsDBNull(_Dt.Rows(0)("POC_TYPE")) Then
                ' Only the codes "I" and "G" are mapped; any other policy type code leaves the
                ' label unchanged.
                If _Dt.Rows(0)("POC_TYPE") = "I" Then
                    divLbl_PolicyType.InnerText = "Individual"
                ElseIf _Dt.Rows(0)("POC_TYPE") = "G" Then
                    divLbl_PolicyType.InnerText = "Group"
                End If
            End If
            If Not IsDBNull(_Dt.Rows(0)("INS_POLICYNO")) Then
                divLbl_PolicyNo.InnerText = _Dt.Rows(0)("INS_POLICYNO")
            End If
            If Not IsDBNull(_Dt.Rows(0)("OUC_DESC")) Then
                divLbl_ReqFrom.InnerText = _Dt.Rows(0)("OUC_DESC")
            End If
            If Not IsDBNull(_Dt.Rows(0)("INS_DATE")) Then
                divLbl_reqDate.InnerText = _Dt.Rows(0)("INS_DATE")
            End If
            divLbl_DocName.InnerText = _Dt.Rows(0)("DOC_NAME").ToString()
            If Not IsDBNull(_Dt.Rows(0)("INS_PRIORITY")) Then
                If _Dt.Rows(0)("INS_PRIORITY") = "L" Then
                    divLbl_priority.InnerText = "Low"
                ElseIf _Dt.Rows(0)("INS_PRIORITY") = "H" Then
                    divLbl_priority.InnerText = "High"
                End If
            End If
            ' Appends the IP/OP marker to the priority, so "H" with ipop "IP" shows "High  /  IP".
            divLbl_priority.InnerText = divLbl_priority.InnerText & "  /  " & _Dt.Rows(0)("ipop")
            If Not IsDBNull(_Dt.Rows(0)("SCC_DESC")) Then
                divLbl_Scheme.InnerText = _Dt.Rows(0)("SCC_DESC")
            End If
            ' When ipop is null, patientType stays Nothing and the visit number below falls to "".
            If Not IsDBNull(_Dt.Rows(0)("ipop")) Then
                patientType = _Dt.Rows(0)("ipop")

                hdnpatyp.Value = _Dt.Rows(0)("ipop")
            End If
            If Not IsDBNull(_Dt.Rows(0)("DO_CODE")) Then
                hdndoc.Value = _Dt.Rows(0)("DO_CODE")

            End If

            If Not IsDBNull(_Dt.Rows(0)("VSC_SLNO")) Then
                hdnvscslno.Value = _Dt.Rows(0)("VSC_SLNO")
            End If
            If Not IsDBNull(_Dt.Rows(0)("VSCSLNO")) Then


                hdn_vslno.Value = _Dt.Rows(0)("VSCSLNO")
            End If
            ' IP_NO is kept in ipSlno for the inpatient visit number. hdnPtNo gets it only
            ' briefly, because a non-null PT_NO below overwrites it, and PT_NO is what the folder
            ' part of every file URL uses.
            If Not IsDBNull(_Dt.Rows(0)("IP_NO")) Then
                hdnPtNo.Value = _Dt.Rows(0)("IP_NO")
                ipSlno = _Dt.Rows(0)("IP_NO")

            End If
            If Not IsDBNull(_Dt.Rows(0)("DO_CODE")) Then
                hdnDoCode.Value = _Dt.Rows(0)("DO_CODE")
            End If
            If Not IsDBNull(_Dt.Rows(0)("PT_NO")) Then
                hdnPtNo.Value = _Dt.Rows(0)("PT_NO")

            End If
            If Not IsDBNull(_Dt.Rows(0)("IN_CODE")) Then
                hdn_incode.Value = _Dt.Rows(0)("IN_CODE")
            End If
            If Not IsDBNull(_Dt.Rows(0)("TP_CODE")) Then
                hdn_tpacode.Value = _Dt.Rows(0)("TP_CODE")
            End If
            ' For example, ipop "OP" takes the visit number from VSCSLNO (via hdn_vslno), and "IP"
            ' takes IP_NO.
            If patientType = "OP" Then
                visitNo = hdn_vslno.Value
            ElseIf patientType = "IP" Then
                visitNo = ipSlno
            Else
                visitNo = ""
            End If

            Dim obj As New InsuranceBLL
            Dim dtwurl As DataTable
            ' The first cell of the first row is the web root for patient files. A null stops the
            ' load with an exception that is logged by the Catch block.
            dtwurl = obj.Getweblink()
            Dim uwebUrl As String
            If IsDBNull(dtwurl.Rows(0).Item(0)) Then
                Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
            Else
                uwebUrl = dtwurl.Rows(0).Item(0).ToString()
            End If
            Dim i As Integer
            Dim dtCl As New DataTable
            Dim dtFl As New DataTable
            Dim dtRow As DataRow
            Dim slNo As String
            i = 0
            ' dtCl collects the claim-file rows that are bound to gridclaimfile_list further down.
            dtCl.Columns.Add("SlNo")
            dtCl.Columns.Add("sfpath")
            dtCl.Columns.Add("sfilepath")
            dtCl.Columns.Add("IQC_SLNO")
            dtCl.Columns.Add("pdnslno")
            ' The claim files are looked up by request number, patient number, visit number and
            ' patient type.
            dtFl = obj.GetInsuranceClaimfiles(Request.QueryString("Slno").ToString, _Dt.Rows(0)("PT_NO"), visitNo, patientType)


            If dtFl.Rows.Count > 0 Then
                ImgClaim.Visible = False
                Me.hidFolderName.Value = "ClaimForm"
                Dim patientFoldername As String = ConfigurationManager.AppSettings("PatientFileFolder")
                ' PatientFileFolder missing gives "PatientDocs/", an empty setting gives no folder
                ' segment, and any other value gets a trailing slash. With web root W, setting
                ' "Docs" and patient P1, a file f.pdf resolves to W/Docs/P1/ClaimForm/f.pdf.
                If IsNothing(patientFoldername) Then
                    patientFoldername = "PatientDocs/"
                ElseIf String.IsNullOrEmpty(patientFoldername) Then
                    patientFoldername = ""
                Else
                    patientFoldername = patientFoldername & "/"
                End If
                ' The header link uses sfilepath from the request row, not from the claim-file
                ' list.
                _a_claim.HRef = uwebUrl & "/" & patientFoldername & hdnPtNo.Value & "/" & hidFolderName.Value.Trim() & "/" & _Dt.Rows(0)("sfilepath")
                slNo = ""

                For i = 0 To dtFl.Rows.Count - 1
                    ' slNo is a String, so the 1-based counter is converted. The first file is
                    ' numbered "1".
                    slNo = i + 1
                    dtRow = dtCl.NewRow
                    dtRow("SlNo") = slNo
                    dtRow("sfpath") = dtFl.Rows(i)("sfilepath").ToString()
                    dtRow("sfilepath") = uwebUrl & "/" & patientFoldername & hdnPtNo.Value & "/" & hidFolderName.Value.Trim() & "/" & dtFl.Rows(i)("sfilepath")
                    dtRow("IQC_SLNO") = dtFl.Rows(i)("INC_SLNO").ToString()
                    dtRow("pdnslno") = dtFl.Rows(i)("pdnslno").ToString()
                    dtRow.EndEdit()
                    dtCl.Rows.Add(dtRow)

                Next
                Dim fname As String
                fname = _Dt.Rows(0)("sfilepath").ToString
                ' A non-empty Weburl in ViewState later decides whether the last existing
                ' claim-grid row is carried into the rebind.
                ViewState("Weburl") = fname

                _a_claim.InnerText = fname
                ImgClaim.Visible = True
                ' The flag is set to "3" only when claim files exist. The Else branch leaves it as
                ' it was.
                hdnCheckFileUploaded1.Value = "3"
                ' The jQuery snippet passed to RunScript keeps the client-side display in step
                ' with the server-side Visible setting.
                RunScript("$('#ImgClaim').show();", False)
            Else
                _a_claim.HRef = ""
                _a_claim.InnerText = ""
                ImgClaim.Visible = False
                RunScript("$('#ImgClaim').hide();", False)

            End If
            Dim x As Integer
            Dim dt As New DataTable
            x = 0
            dt.Columns.Add("SlNo")
            dt.Columns.Add("apprfile")
            dt.Columns.Add("apprfilepath")
            dt.Columns.Add("IQC_SLNO")
            dt.Columns.Add("IDN_SEQUENCE")
            dt.Columns.Add("IDN_QUERYSEQUENCE")
            ' The approval-file list is built only when row 0 has an approval file path.
            If Not IsDBNull(_Dt.Rows(0)("apprfilepath")) Then
                ImageFile.Visible = False
                Me.hidFolderName.Value = "ProcedureRequest"
                Dim patientFoldername As String = ConfigurationManager.AppSettings("PatientFileFolder")
                If IsNothing(patientFoldername) Then
                    patientFoldername = "PatientDocs/"
                ElseIf String.IsNullOrEmpty(patientFoldername) Then
                    patientFoldername = ""
                Else
                    patientFoldername = patientFoldername & "/"
                End If
                Dim slNopath As String = ""
                Dim inChk As Boolean = False
                ' A missing Status query value becomes "". IIf evaluates both arms, which is
                ' harmless here because reading an absent key just returns Nothing.
                hdnPreReqStatus.Value = IIf(IsNothing(Request.QueryString("Status")), "", Request.QueryString("Status"))
                If _Dt.Rows.Count > 0 Then
                    For x = 0 To _Dt.Rows.Count - 1
                        If _Dt.Rows(x)("IDC_STATUS") = "A" Then
                            inChk = True
                        End If
                    Next
                End If
                ' If any row has status "A", only approved rows are listed. Otherwise the rows are
                ' filtered by the Status passed in the query.
                If inChk = True Then
                    _Dt.DefaultView.RowFilter = "IDC_STATUS = 'A' "
                Else
                    If _Dt.Rows(0)("IDC_STATUS") = "A" Then
                        _Dt.DefaultView.RowFilter = "IDC_STATUS = 'A' "
                    Else
                        ' Single quotes are doubled so the status stays a literal inside the
                        ' RowFilter expression. Status S gives "IDC_STATUS = 'S' ".
                        _Dt.DefaultView.RowFilter = "IDC_STATUS = '" & hdnPreReqStatus.Value.Replace("'", "''") & "' "
                    End If
                End If
                ' ToTable copies the filtered rows. _Dt itself keeps all its rows, but its
                ' DefaultView stays filtered afterwards.
                Dim dtFiltered As DataTable = _Dt.DefaultView.ToTable
                If dtFiltered.Rows.Count > 0 Then
                    For x = 0 To dtFiltered.Rows.Count - 1
                        ' The numbering restarts at 1 for the approval list, separate from the
                        ' claim-file numbering.
                        slNopath = x + 1
                        dtRow = dt.NewRow
                        dtRow("SlNo") = slNopath
                        dtRow("apprfile") = dtFiltered.Rows(x)("apprfilepath").ToString()
                        dtRow("apprfilepath") = uwebUrl & "/" & patientFoldername & hdnPtNo.Value & "/" & hidFolderName.Value.Trim() & "/" & dtFiltered.Rows(x)("apprfilepath")
                        dtRow("IQC_SLNO") = dtFiltered.Rows(x)("IQC_SLNO").ToString()
                        dtRow("IDN_SEQUENCE") = dtFiltered.Rows(x)("IDN_SEQUENCE").ToString()
                        dtRow("IDN_QUERYSEQUENCE") = dtFiltered.Rows(x)("IDN_QUERYSEQUENCE").ToString()
                        dtRow.EndEdit()
                        dt.Rows.Add(dtRow)
                    Next
                    ImageFile.Visible = True
                    ImageFile.Style("display") = "normal"
                    ' "4" marks that approval files are present, in the same way that "3" does for
                    ' claim files.
                    hdnCheckFileUploaded2.Value = "4"
                    RunScript("$('#ImageFile').show();", False)
                Else
                    ImageFile.Visible = False
                    RunScript("$('#ImageFile').hide();", False)
                End If
            ElseIf Me.ViewState("Weburlreplcd") <> Nothing Or Me.ViewState("Weburlreplcd") <> "" Then
                ImageFile.Visible = True
                ImageFile.Style("display") = "normal"
                hdnCheckFileUploaded2.Value = "4"
                RunScript("$('#ImageFile').show();", False)
            Else
                ImageFile.Visible = False
                RunScript("$('#ImageFile').hide();", False)
            End If
            ' The grid still holds the rows from its previous binding. The last row's inputs are
            ' copied into dt before the rebind, numbered by the old row count: with 3 rows, x is 2
            ' and the new row gets SlNo 3.
            If grdfilelist.Rows.Count > 0 Then
                If Me.ViewState("Weburlreplcd") <> Nothing Or Me.ViewState("Weburlreplcd") <> "" Then
                    x = grdfilelist.Rows.Count - 1
                    dtRow = dt.NewRow
                    dtRow("SlNo") = x + 1
                    dtRow("apprfile") = CType(grdfilelist.Rows(x).FindControl("txtfilename"), System.Web.UI.HtmlControls.HtmlInputText).Value
                    dtRow("apprfilepath") = CType(grdfilelist.Rows(x).FindControl("hidfilepath"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    dtRow("IQC_SLNO") = CType(grdfilelist.Rows(x).FindControl("hidIqcSlno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    dtRow("IDN_SEQUENCE") = CType(grdfilelist.Rows(x).FindControl("hidseq"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    dtRow("IDN_QUERYSEQUENCE") = CType(grdfilelist.Rows(x).FindControl("hid_qseq"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    dtRow.EndEdit()
                    dt.Rows.Add(dtRow)
                End If
            End If
            ' Rebinding replaces every grid row with the contents of dt.
            grdfilelist.DataSource = dt
            grdfilelist.DataBind()
            ' The claim grid gets the same treatment, keyed on ViewState Weburl instead of
            ' Weburlreplcd.
            If gridclaimfile_list.Rows.Count > 0 Then
                If Me.ViewState("Weburl") <> Nothing Or Me.ViewState("Weburl") <> "" Then
                    x = gridclaimfile_list.Rows.Count - 1
                    dtRow = dtCl.NewRow
                    dtRow("SlNo") = x + 1
                    dtRow("sfpath") = CType(gridclaimfile_list.Rows(x).FindControl("txt_cl_filename"), System.Web.UI.HtmlControls.HtmlInputText).Value
                    dtRow("sfilepath") = CType(gridclaimfile_list.Rows(x).FindControl("hid_cl_filepath"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    dtRow("IQC_SLNO") = CType(gridclaimfile_list.Rows(x).FindControl("hidIqcSlno_cl"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    dtRow("pdnslno") = CType(gridclaimfile_list.Rows(x).FindControl("hidseq_cl"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                    dtRow.EndEdit()
                    dtCl.Rows.Add(dtRow)
                End If
            End If
            gridclaimfile_list.DataSource = dtCl
            gridclaimfile_list.DataBind()
            ' When incclose is "Y" or "R", both file images are hidden, whatever the code above
            ' decided.
            If incclose = "Y" Or incclose = "R" Then
                ImgClaim.Visible = False
                ImageFile.Visible = False
            End If
            Dim EauthFlag As InsEAuthorsation
            ' The e-authorisation flags are looked up by the hospital code in Session and the
            ' insurance and TPA codes.
            EauthFlag = objSvr.EauthFlag(Session("hoCode"), hdn_incode.Value, hdn_tpacode.Value)
            ' The test holds when the clinic flag is "Y" and each of the insurance and TPA flags
            ' is "Y", where a blank code counts as "Y". For example, no TPA code plus clinic "Y"
            ' and insurer "Y" passes "Y" to GetProcedureDetails.
            If EauthFlag.ClinicFlag = "Y" And IIf(hdn_incode.Value = "", "Y", EauthFlag.InsuranceFlag) = "Y" And IIf(hdn_tpacode.Value = "", "Y", EauthFlag.TPAFlag) = "Y" Then
                _dtGrid = objSvr.GetProcedureDetails(Request.QueryString("Slno").ToString, "Y,N,R", "Y")
            Else
                _dtGrid = objSvr.GetProcedureDetails(Request.QueryString("Slno").ToString, "Y,N,R", "N")
            End If
            grdProcDetls.DataSource = _dtGrid
            grdProcDetls.DataBind()
            ' Each procedure row starts with its add-file button visible. The button is hidden
            ' again when the same e-authorisation test passes.
            For x = 0 To grdProcDetls.Rows.Count - 1
                CType(grdProcDetls.Rows(x).FindControl("btn_addFile"), HtmlImage).Visible = True
                If EauthFlag.ClinicFlag = "Y" And IIf(hdn_incode.Value = "", "Y", EauthFlag.InsuranceFlag) = "Y" And IIf(hdn_tpacode.Value = "", "Y", EauthFlag.TPAFlag) = "Y" Then

                    CType(grdProcDetls.Rows(x).FindControl("btn_addFile"), HtmlImage).Visible = False
                End If

                ' The body uses only row x. A "Y" row leaves the inner loop through Exit For after
                ' its first pass.
                For i = 0 To _dtGrid.Columns.Count - 1
                    CType(grdProcDetls.Rows(x).FindControl("lnk_procviewFile"), HtmlAnchor).HRef = _dtGrid.Rows(x)("inc_filepath").ToString
                    CType(grdProcDetls.Rows(x).FindControl("lnk_procviewFile"), HtmlAnchor).Visible = True
                    ' Mark "Y" means approved: Approve is selected, the row's editing controls are
                    ' disabled and the stored approval date is shown.
                    If _dtGrid.Rows(x)("INS_MARK").ToString = "Y" Then
                        Me.ViewState("ApprRejectFlag") = "Y"
                        DirectCast(grdProcDetls.Rows(x).FindControl("ddlStatus"), System.Web.UI.WebControls.DropDownList).SelectedValue = "Approve"
                        CType(grdProcDetls.Rows(x).FindControl("btn_addFile"), HtmlImage).Visible = False
                        DirectCast(grdProcDetls.Rows(x).FindControl("ddlStatus"), System.Web.UI.WebControls.DropDownList).Enabled = False
                        DirectCast(grdProcDetls.Rows(x).FindControl("txtRemarks"), System.Web.UI.WebControls.TextBox).Enabled = False
                        DirectCast(grdProcDetls.Rows(x).FindControl("txtApprDate"), System.Web.UI.WebControls.TextBox).Text = _dtGrid.Rows(x)("ins_APPDATE").ToString
                        DirectCast(grdProcDetls.Rows(x).FindControl("txtAppCode"), System.Web.UI.WebControls.TextBox).Enabled = False
                        DirectCast(grdProcDetls.Rows(x).FindControl("txtApprDate"), System.Web.UI.WebControls.TextBox).Enabled = False
                        DirectCast(grdProcDetls.Rows(x).FindControl("txtExDate"), System.Web.UI.WebControls.TextBox).Enabled = False
                        ' With Status "Y", a billing record with a non-null BMC_SLNO also locks
                        ' the status list and appends a red "(Billed.)" to the third cell.
                        If Request("Status") = "Y" Then
                            Dim ProcedureCode As String
                            ProcedureCode = _dtGrid.Rows(x)("PD_CODE")
                            Dim dtBmc As New DataTable
                            dtBmc = objSvr.GetBmcValueByProcedure(divLbl_pId.InnerText, hdndoc.Value, ProcedureCode, Request.QueryString("Slno").ToString)
                            If Not dtBmc Is Nothing Then
                                If dtBmc.Rows.Count > 0 Then
                                    If Not IsDBNull(dtBmc.Rows(0)("BMC_SLNO")) Then
                                        DirectCast(grdProcDetls.Rows(x).FindControl("ddlStatus"), System.Web.UI.WebControls.DropDownList).Enabled = False
                                        grdProcDetls.Rows(x).Cells(2).Text = grdProcDetls.Rows(x).Cells(2).Text & "<span style='color:Red'> (Billed.)</span>"
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                        Exit For
                    End If
                    ' Mark "R" means rejected: Reject is selected, the expiry date is cleared, and
                    ' hdnValueCode "R" is set so the mail and SMS options stay enabled below.
                    If _dtGrid.Rows(x)("INS_MARK").ToString = "R" Then
                        Me.ViewState("ApprRejectFlag") = "Y"
                        DirectCast(grdProcDetls.Rows(x).FindControl("ddlStatus"), System.Web.UI.WebControls.DropDownList).SelectedValue = "Reject"
                        DirectCast(grdProcDetls.Rows(x).FindControl("txtExDate"), System.Web.UI.WebControls.TextBox).Text = ""
                        DirectCast(grdProcDetls.Rows(x).FindControl("txtApprDate"), System.Web.UI.WebControls.TextBox).Text = _dtGrid.Rows(x)("ins_APPDATE").ToString
                        hdnValueCode.Value = "R"
                        checkboxSendMail.Enabled = True
                        checkboxSendSMS.Enabled = True
                        Dim ProcedureCode As String
                        ProcedureCode = _dtGrid.Rows(x)("PD_CODE")
                        Dim dtBmc As New DataTable
                        dtBmc = objSvr.GetBmcValueByProcedure(divLbl_pId.InnerText, hdndoc.Value, ProcedureCode, Request.QueryString("Slno").ToString)
                        If Not dtBmc Is Nothing Then
                            If dtBmc.Rows.Count > 0 Then
                                If Not IsDBNull(dtBmc.Rows(0)("BMC_SLNO")) Then
                                    ' For a rejected row, the billed lock applies only when the
                                    ' query Status is "Y".
                                    If Request("Status") = "Y" Then
                                        DirectCast(grdProcDetls.Rows(x).FindControl("ddlStatus"), System.Web.UI.WebControls.DropDownList).Enabled = False
                                        grdProcDetls.Rows(x).Cells(2).Text = grdProcDetls.Rows(x).Cells(2).Text & "<span style='color:Red'> (Billed.)</span>"
                                        Exit For
                                    End If

                                End If
                            End If
                        End If
                    ElseIf _dtGrid.Rows(x)("INS_MARK").ToString = "N" Then
                        DirectCast(grdProcDetls.Rows(x).FindControl("ddlStatus"), System.Web.UI.WebControls.DropDownList).SelectedValue = "Pending"
                        DirectCast(grdProcDetls.Rows(x).FindControl("txtApprDate"), System.Web.UI.WebControls.TextBox).Text = Format(Date.Now, "dd/MM/yyyy")

                    End If
                Next
            Next
            ' Removes the "Resubmitted" choice from the status selector on every load.
            op_Status.Items.Remove("Resubmitted")
            hdnPreReqStatus.Value = IIf(IsNothing(Request.QueryString("Status")), "", Request.QueryString("Status"))
            ' Mail and SMS can be chosen only for status "S" or when a rejected row was found
            ' above.
            If hdnPreReqStatus.Value = "S" Then
                checkboxSendMail.Enabled = True
                checkboxSendSMS.Enabled = True
            ElseIf hdnValueCode.Value = "R" Then
                checkboxSendMail.Enabled = True
                checkboxSendSMS.Enabled = True
            Else
                checkboxSendMail.Enabled = False
                checkboxSendSMS.Enabled = False
            End If

            If Not hdnPreReqStatus.Value = "Y" Or Not hdnPreReqStatus.Value = "S" Then
                ' A stored INC_CLOSE value takes priority. Otherwise the selector shows the Status
                ' passed in the query.
                If Not IsDBNull(_Dt.Rows(0)("INC_CLOSE")) Then
                    op_Status.Value = _Dt.Rows(0)("INC_CLOSE")
                Else
                    op_Status.Value = hdnPreReqStatus.Value
                End If
                ' Statuses "S" and "W" hide div2 and the query-ask section; any other status shows
                ' them.
                If op_Status.Value = "S" Or op_Status.Value = "W" Then
                    div2.Style("display") = "none"
                    divqryAskTo.Style("display") = "none"
                Else
                    div2.Style("display") = "block"
                    divqryAskTo.Style("display") = "block"
                End If
            End If
        Catch ex As Exception
            ' The method name, the message and the raw URL are logged. The exception is not
            ' rethrown, so the page renders in whatever state it had reached.
            Dim objGen As New GenFunction
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region
End Class
