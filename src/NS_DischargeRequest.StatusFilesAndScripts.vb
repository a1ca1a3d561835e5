' Loads one request, chosen by the query-string Slno and Status, into read-only labels and hidden
' fields, and binds a grid of attachment links to it. It also prefills the mail and mobile
' recipient boxes, and it has helpers that send jQuery snippets to the browser through
' ScriptManager. LoadPageContent_opstatus stores its lookup in the page field _Dt and filters the
' attachments by hdn_opstatus, so that hidden field must be set before the call. Both loaders log
' any exception and swallow it, so a failed lookup leaves the controls partly filled instead of
' failing the request.
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Domain
Imports System.IO
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Text
Imports Cylaza.Mediware.MAIL
Imports om = Cylaza.Mediware.CAS.Domain.AppCoreBLL

Partial Class NS_DischargeRequest
    Inherits System.Web.UI.Page

#Region "Javascript Helper Functions"
    ''' <summary>
    ''' Fills the labels and hidden fields from the first row of the request lookup, then builds a
    ''' table of attachment links from every row whose IDC_STATUS matches hdn_opstatus, and binds it
    ''' to grdfilelist. It shows the ImageFile link only when that table gets rows.
    ''' </summary>
    Private Sub LoadPageContent_opstatus()
        Try
            Dim objBll As New InsuranceBLL
            Dim Dt As DataTable
            _a_file.Visible = False
            ImageFile.Visible = False

            ' The result goes into the page field _Dt, not a local, because its DefaultView is
            ' filtered further down. If the lookup returns no rows, Rows(0) throws, the Catch
            ' below logs it, and every control keeps its earlier state.
            _Dt = objBll.GetInsuranceDetailsByProcedureId(Request.QueryString("Slno").ToString, Request("Status"), "")
            hdnSlno.Value = Request.QueryString("SlNo")

            ' PT_NO, PTC_PTNAME and DOC_NAME are read through ToString, so a null in any of them
            ' shows as an empty label and the rest of the load goes on.
            divLbl_pId.InnerText = _Dt.Rows(0)("PT_NO").ToString()
            divLbl_PatientName.InnerText = _Dt.Rows(0)("PTC_PTNAME").ToString()
            If IsDBNull(_Dt.Rows(0)("INC_DESC")) = False Then
                divLbl_InsComp.InnerText = _Dt.Rows(0)("INC_DESC")
            End If
            If IsDBNull(_Dt.Rows(0)("TPA_NAME")) = False Then
                divLbl_TpaName.InnerText = _Dt.Rows(0)("TPA_NAME")
            End If
            If IsDBNull(_Dt.Rows(0)("POC_NAME")) = False Then
                divLbl_PolicyName.InnerText = _Dt.Rows(0)("POC_NAME")
            End If
            If IsDBNull(_Dt.Rows(0)("POC_TYPE")) = False Then
                If _Dt.Rows(0)("POC_TYPE") = "I" Then
                    divLbl_PolicyType.InnerText = "Individual"
                ElseIf _Dt.Rows(0)("POC_TYPE") = "G" Then
                    divLbl_PolicyType.InnerText = "Group"
                End If
            End If
            If IsDBNull(_Dt.Rows(0)("INS_POLICYNO")) = False Then
                divLbl_PolicyNo.InnerText = _Dt.Rows(0)("INS_POLICYNO")
            End If
            If IsDBNull(_Dt.Rows(0)("OUC_DESC")) = False Then
                divLbl_ReqFrom.InnerText = _Dt.Rows(0)("OUC_DESC")
            End If
            If IsDBNull(_Dt.Rows(0)("INS_DATE")) = False Then
                divLbl_reqDate.InnerText = _Dt.Rows(0)("INS_DATE")
            End If
            divLbl_DocName.InnerText = _Dt.Rows(0)("DOC_NAME").ToString()

            If IsDBNull(_Dt.Rows(0)("INS_PRIORITY")) = False Then

                If _Dt.Rows(0)("INS_PRIORITY") = "L" Then
                    divLbl_priority.InnerText = "Low"
                ElseIf _Dt.Rows(0)("INS_PRIORITY") = "H" Then
                    divLbl_priority.InnerText = "High"
                End If
            End If
            ' The ipop value is appended whatever the priority was, so "H" with ipop "IP" gives
            ' "High  /  IP". Any other priority code keeps the label's earlier text in front of
            ' the separator.
            divLbl_priority.InnerText = divLbl_priority.InnerText & "  /  " & _Dt.Rows(0)("ipop")
            If IsDBNull(_Dt.Rows(0)("SCC_DESC")) = False Then
                divLbl_Scheme.InnerText = _Dt.Rows(0)("SCC_DESC")
            End If
            If IsDBNull(_Dt.Rows(0)("ipop")) = False Then
                hdnpatyp.Value = _Dt.Rows(0)("ipop")
            End If
            If IsDBNull(_Dt.Rows(0)("DO_CODE")) = False Then
                hdndoc.Value = _Dt.Rows(0)("DO_CODE")
            End If
            If IsDBNull(_Dt.Rows(0)("VSC_SLNO")) = False Then
                hdnvscslno.Value = _Dt.Rows(0)("VSC_SLNO")
            End If
            If IsDBNull(_Dt.Rows(0)("VSCSLNO")) = False Then
                hdn_vslno.Value = _Dt.Rows(0)("VSCSLNO")
            End If
            If IsDBNull(_Dt.Rows(0)("IP_NO")) = False Then
                ' hdnPtNo is written again from PT_NO a few steps down, so IP_NO remains only when
                ' PT_NO is null. That final value forms part of every attachment link.
                hdnPtNo.Value = _Dt.Rows(0)("IP_NO")
            End If
            If IsDBNull(_Dt.Rows(0)("DO_CODE")) = False Then
                hdnDoCode.Value = _Dt.Rows(0)("DO_CODE")
            End If
            If IsDBNull(_Dt.Rows(0)("PT_NO")) = False Then
                hdnPtNo.Value = _Dt.Rows(0)("PT_NO")
            End If
            If IsDBNull(_Dt.Rows(0)("IN_CODE")) = False Then
                hdn_incode.Value = _Dt.Rows(0)("IN_CODE")
            End If
            If IsDBNull(_Dt.Rows(0)("TP_CODE")) = False Then
                hdn_tpacode.Value = _Dt.Rows(0)("TP_CODE")
            End If


            Dim webPath As String
            Dt = objBll.Getweblink()
            ' The web root comes from the first column of the first row. A null there throws, and
            ' the method's own Catch logs it, so the grid is not bound on this load.
            If IsDBNull(Dt.Rows(0)(0)) = True Then

                Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")

            Else
                webPath = Dt.Rows(0)(0).ToString
            End If

            Dim dt1 As New DataTable

            Dim j As Integer = 0
            'Files uploaded to ProcedureRequest Folder

            dt1.Columns.Add("SlNo")
            ' All columns are untyped strings because only display text and links are bound. The
            ' table stays empty when the first row has no attachment path.
            dt1.Columns.Add("apprfile")
            dt1.Columns.Add("apprfilepath")
            dt1.Columns.Add("IQC_SLNO")

            dt1.Columns.Add("IDN_SEQUENCE")
            dt1.Columns.Add("IDN_QUERYSEQUENCE")
            Dim patientdocs As String


            ' Only the first row's apprfilepath decides whether any attachments are listed, even
            ' though the loop below reads every filtered row.
            If IsDBNull(_Dt.Rows(0)("apprfilepath")) = False Then

                hidFolderName.Value = "ProcedureRequest"
                ' A missing setting falls back to "PatientDocs/". An empty setting leaves no
                ' folder segment. Any other value gets a trailing slash, so "Docs" becomes
                ' "Docs/".
                patientdocs = ConfigurationManager.AppSettings("PatientFileFolder")
                If IsNothing(patientdocs) Then
                    patientdocs = "PatientDocs/"
                Else
                    If String.IsNullOrEmpty(patientdocs) Then
                        patientdocs = ""
                    Else
                        patientdocs += "/"
                    End If
                End If

                Dim slNo As String = ""
                hdnPreReqStatus.Value = IIf(IsNothing(Request.QueryString("Status")), "", Request.QueryString("Status"))


                ' Single quotes in the status are doubled for the filter expression, so a status
                ' of O'K gives "IDC_STATUS = 'O''K' ". The filter stays on _Dt.DefaultView after
                ' this method returns.
                _Dt.DefaultView.RowFilter = "IDC_STATUS = '" & hdn_opstatus.Value.Replace("'", "''") & "' "
                Dim dt2 As DataTable = _Dt.DefaultView.ToTable

                If dt2.Rows.Count > 0 Then
                    For j = 0 To dt2.Rows.Count - 1
                        ' Rows are numbered from 1 for display, so the third matching row gets
                        ' SlNo 3.
                        slNo = j + 1

                        Dim row As DataRow = dt1.NewRow

                        row("SlNo") = slNo
                        row("apprfile") = dt2.Rows(j)("apprfilepath").ToString
                        ' This is the link to one attachment. For example, with webPath "H1", the
                        ' default folder "PatientDocs/", PT_NO "P100" and file "a.pdf", it gives
                        ' "H1/PatientDocs/P100/ProcedureRequest/a.pdf".
                        row("apprfilepath") = webPath & "/" & patientdocs & hdnPtNo.Value & "/" & hidFolderName.Value.Trim() & "/" & dt2.Rows(j)("apprfilepath")
                        row("IQC_SLNO") = dt2.Rows(j)("IQC_SLNO").ToString
                        row("IDN_SEQUENCE") = dt2.Rows(j)("IDN_SEQUENCE").ToString
                        row("IDN_QUERYSEQUENCE") = dt2.Rows(j)("IDN_QUERYSEQUENCE").ToString

                        row.EndEdit()
                        dt1.Rows.Add(row)
                    Next
                    ImageFile.Visible = True
                    ImageFile.Style("display") = "normal"
                    ' This flag is set only when at least one attachment row was added.
                    hdnCheckFileUploaded2.Value = "4"

                    ' RunScript is called without its ready wrapper, so the snippet runs where the
                    ' block is placed in the page.
                    RunScript("$('#ImageFile').show();")
                Else
                    ImageFile.Visible = False
                    ImageFile.Style("display") = "normal"
                    RunScript("$('#ImageFile').hide();")
                    ImageFile.Style("display") = "normal"
                End If

            Else
                Me.ViewState("Weburlreplcd") = ""
                If ((Me.ViewState("Weburlreplcd") <> Nothing) Or (Me.ViewState("Weburlreplcd") <> "")) Then
                    ImageFile.Visible = True
                    ImageFile.Style("display") = "normal"
                    hdnCheckFileUploaded2.Value = "4"

                    RunScript("$('#ImageFile').show();")
                Else
                    ImageFile.Visible = False
                    RunScript("$('#ImageFile').hide();")
                    ImageFile.Style("display") = "normal"
                End If

            End If
            ' The grid is bound even when dt1 has no rows, which clears any list shown earlier.
            grdfilelist.DataSource = dt1
            grdfilelist.DataBind()
        Catch ex As Exception
            ' The method name and raw URL are logged with the exception, and nothing is rethrown.
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

    ''' <summary>
    ''' Prefills the mail and mobile recipient boxes from the doctor's and user's contact details
    ''' for the ProcedureRequest module. Each box gets both values only when they differ.
    ''' </summary>
    Private Sub LoadDefaultValues()
        Try
            Dim objBll As New Cylaza.Mediware.CAS.Domain.InsuranceBLL()
            Dim _Dt As New DataTable
            Dim _genFun As New GenFunction
            Dim doctorMailId As String
            Dim userMailId As String
            Dim [Module] As String
            Dim toMailValue As New StringBuilder()
            Dim toMobileValue As New StringBuilder()
            Dim doctorMob As String
            Dim userMob As String

            [Module] = "ProcedureRequest"
            _Dt = objBll.GetMailDetailsByProcedureId(Request.QueryString("Slno").ToString, [Module])

            If IsDBNull(_Dt.Rows(0)("DocMail")) = False Then
                doctorMailId = _Dt.Rows(0)("DocMail")
                toMailValue.Append(doctorMailId)
                toMailValue.Append(",")
            End If
            If IsDBNull(_Dt.Rows(0)("UserMail")) = False Then
                userMailId = _Dt.Rows(0)("UserMail")
                toMailValue.Append(userMailId)
                toMailValue.Append(",")
            End If
            ' The mail box is filled only when a doctor mail exists. With doctor "D" and user "U"
            ' it gets "D,U," with a trailing comma. When both are "D" it gets just "D", and a user
            ' mail alone leaves the box unchanged.
            If doctorMailId <> Nothing Then
                If doctorMailId <> userMailId Then
                    toMailId.Text = toMailValue.ToString
                Else
                    toMailId.Text = doctorMailId
                End If
            End If

            If IsDBNull(_Dt.Rows(0)("DOC_MOBILE")) = False Then
                doctorMob = _Dt.Rows(0)("DOC_MOBILE")
                toMobileValue.Append(doctorMob)
                toMobileValue.Append(",")
            End If
            If IsDBNull(_Dt.Rows(0)("USC_MOBILENO")) = False Then
                userMob = _Dt.Rows(0)("USC_MOBILENO")
                toMobileValue.Append(userMob)
                toMobileValue.Append(",")
            End If
            ' Unlike the mail box, the mobile box is filled when either number exists. Doctor "1"
            ' with user "2" gives "1,2,". A user number alone gives "2," because the two values
            ' then differ.
            If doctorMob <> Nothing Or userMob <> Nothing Then
                If doctorMob <> userMob Then
                    txtDocMob.Value = toMobileValue.ToString
                Else
                    txtDocMob.Value = doctorMob
                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' When addScriptTag is True, the snippet is wrapped in a jQuery document-ready handler. The
    ''' script tags themselves are always added by the final True passed to
    ''' RegisterClientScriptBlock.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key joins the current second with the next Rnd value, so two blocks registered in
        ' the same second differ only by that random fraction.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True) ' ScriptKey is unique
    End Sub

    ''' <summary>
    ''' Shows sMessage in divMessage, or clears and hides it when sMessage is empty. By default the
    ''' message fades out after six seconds.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String
        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            ' The message is placed unchanged inside a single-quoted script string and set as
            ' HTML.
            sScript = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"
            If bAutoHide Then
                sScript += "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        ' Keys are built the same way as in RunScript, so each call registers a separate block and
        ' repeated messages in one postback all run in order.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500), sScript, True) ' ScriptKey should be unique
    End Sub

#End Region
End Class
