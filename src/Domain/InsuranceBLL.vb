Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Procedure pre-approval requests: the request with its documents, procedures, claim forms and
    ''' query log, the coordinator's decisions, and the mail/SMS queue.
    ''' </summary>
    Public Class InsuranceBLL

        ''' <summary>
        ''' The request's header, one row per document still attached to it (one row with empty
        ''' document columns when it has none). sfilepath is its latest claim form.
        ''' </summary>
        Public Function GetInsuranceDetailsByProcedureId(ByVal strSlno As String, ByVal strStatus As String, ByVal strType As String) As DataTable
            Using objDb As New ClassDbFunctions()
                ' The outer join on ins_documents repeats the header once per document not
                ' removed, ordered by idn_sequence. With no document, the single row has NULL
                ' document columns, and the CASE makes IQC_SLNO NULL too so callers can test it.
                ' PATIENTNAME/PTC_PTNAME and VSC_SLNO/VSCSLNO carry the same values under two
                ' names. The sfilepath subquery takes the claim form with the highest pdnslno that
                ' is not removed.
                Return objDb.GetDataTable(
                    "SELECT r.pt_no AS ""PT_NO"", pt.ptc_ptname AS ""PATIENTNAME"", pt.ptc_ptname AS ""PTC_PTNAME"", ic.inc_desc AS ""INC_DESC"", " &
                    "t.tpa_name AS ""TPA_NAME"", po.poc_name AS ""POC_NAME"", po.poc_type AS ""POC_TYPE"", r.ins_policyno AS ""INS_POLICYNO"", " &
                    "ou.ouc_desc AS ""OUC_DESC"", to_char(r.ins_date, 'DD/MM/YYYY') AS ""INS_DATE"", d.doc_name AS ""DOC_NAME"", " &
                    "r.ins_priority AS ""INS_PRIORITY"", r.inc_ipop AS ""ipop"", s.scc_desc AS ""SCC_DESC"", r.do_code AS ""DO_CODE"", " &
                    "r.vsc_slno AS ""VSC_SLNO"", r.vsc_slno AS ""VSCSLNO"", r.ip_no AS ""IP_NO"", r.in_code AS ""IN_CODE"", r.tp_code AS ""TP_CODE"", " &
                    "r.inc_close AS ""INC_CLOSE"", (SELECT c.sfilepath FROM claim_files c WHERE c.inc_slno = r.inc_slno AND c.removed = 'N' " &
                    "ORDER BY c.pdnslno DESC LIMIT 1) AS ""sfilepath"", doc.idc_filename AS ""apprfilepath"", doc.idc_status AS ""IDC_STATUS"", " &
                    "CASE WHEN doc.idn_sequence IS NULL THEN NULL ELSE r.inc_slno END AS ""IQC_SLNO"", doc.idn_sequence AS ""IDN_SEQUENCE"", " &
                    "doc.idn_querysequence AS ""IDN_QUERYSEQUENCE"" " &
                    "FROM ins_request r JOIN patient pt ON pt.pt_no = r.pt_no JOIN doctor d ON d.do_code = r.do_code " &
                    "LEFT JOIN insurance_company ic ON ic.in_code = r.in_code LEFT JOIN tpa t ON t.tp_code = r.tp_code " &
                    "LEFT JOIN policy po ON po.po_code = r.po_code LEFT JOIN outlet ou ON ou.ou_code = r.ou_code " &
                    "LEFT JOIN scheme s ON s.sc_code = r.sc_code " &
                    "LEFT JOIN ins_documents doc ON doc.inc_slno = r.inc_slno AND doc.idc_removed = 'N' " &
                    "WHERE r.inc_slno = @slno ORDER BY doc.idn_sequence",
                    ClassDbFunctions.Param("slno", CInt(strSlno)))
            End Using
        End Function

        ''' <summary>Row 0, column 0: the hospital's HOC_WEB_IMAGEPATH, where patient documents are served from.</summary>
        Public Function Getweblink() As DataTable
            Using objDb As New ClassDbFunctions()
                ' Only the first hospital by ho_code is read. GetProcedureDetails indexes Rows(0),
                ' so the table needs at least one hospital row.
                Return objDb.GetDataTable("SELECT hoc_web_imagepath AS ""HOC_WEB_IMAGEPATH"" FROM hospital ORDER BY ho_code LIMIT 1")
            End Using
        End Function

        ''' <summary>The claim forms of the request still attached to it.</summary>
        Public Function GetInsuranceClaimfiles(ByVal strSlno As String, ByVal strPtNo As String, ByVal strVisitNo As String, ByVal strPatType As String) As DataTable
            Using objDb As New ClassDbFunctions()
                ' Forms must match both the request and the patient, and removed ones are skipped;
                ' the lowest pdnslno comes first.
                Return objDb.GetDataTable(
                    "SELECT sfilepath AS ""sfilepath"", inc_slno AS ""INC_SLNO"", pdnslno AS ""pdnslno"" FROM claim_files " &
                    "WHERE inc_slno = @slno AND pt_no = @ptno AND removed = 'N' ORDER BY pdnslno",
                    ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("ptno", strPtNo))
            End Using
        End Function

        ''' <summary>The e-authorization flags of the hospital, the insurer and the TPA; "N" for one that is not found.</summary>
        Public Function EauthFlag(ByVal strHoCode As String, ByVal strInCode As String, ByVal strTpCode As String) As InsEAuthorsation
            Dim objFlags As New InsEAuthorsation()
            Using objDb As New ClassDbFunctions()
                ' Three scalar subqueries in one SELECT return exactly one row even when no code
                ' matches, so Rows(0) exists. An unmatched code or a NULL flag yields DBNull.
                Dim dtFlags As DataTable = objDb.GetDataTable(
                    "SELECT (SELECT hoc_eauth FROM hospital WHERE ho_code = @ho), (SELECT inc_eauth FROM insurance_company WHERE in_code = @ins), " &
                    "(SELECT tpa_eauth FROM tpa WHERE tp_code = @tpa)",
                    ClassDbFunctions.Param("ho", strHoCode), ClassDbFunctions.Param("ins", strInCode), ClassDbFunctions.Param("tpa", strTpCode))
                ' DBNull leaves the class default "N", so a missing hospital, insurer or TPA
                ' counts as not using e-authorization.
                If Not IsDBNull(dtFlags.Rows(0)(0)) Then objFlags.ClinicFlag = dtFlags.Rows(0)(0)
                If Not IsDBNull(dtFlags.Rows(0)(1)) Then objFlags.InsuranceFlag = dtFlags.Rows(0)(1)
                If Not IsDBNull(dtFlags.Rows(0)(2)) Then objFlags.TPAFlag = dtFlags.Rows(0)(2)
            End Using
            Return objFlags
        End Function

        ''' <summary>
        ''' The procedures of the request whose INS_MARK is in strMarks ("Y,N,R"), in request order.
        ''' Under e-authorization (strEAuth "Y") only those sent in the visit's e-authorization.
        ''' inc_filepath is the web address of the file attached to the procedure, or "".
        ''' </summary>
        Public Function GetProcedureDetails(ByVal strSlno As String, ByVal strMarks As String, ByVal strEAuth As String) As DataTable
            Dim dtProc As DataTable
            Using objDb As New ClassDbFunctions()
                ' strMarks is split on commas into an array for ANY, so "Y,R" matches marks Y and
                ' R only; spaces are not trimmed. When strEAuth is anything but "Y", the
                ' e-authorization test passes for every line; with "Y", only lines whose prn_eauth
                ' is Y remain. NetAmnt follows the same formula as the e-authorization: quantity
                ' 3, rate 50 and discount 20 give 3 × 50 × 80 / 100 = 120.00.
                dtProc = objDb.GetDataTable(
                    "SELECT pr.prn_sino AS ""SiNo"", pm.cpt_code AS ""CPT_CODE"", pc.pcc_desc AS ""PCC_DESC"", pm.pdc_alias AS ""PDC_ALIAS"", " &
                    "pm.pdc_desc AS ""PDC_DESC"", pr.prn_qty AS ""PRN_QTY"", pr.scn_oprate AS ""SCN_OPRATE"", pr.scn_discountper AS ""SCN_DISCOUNTPER"", " &
                    "round(pr.prn_qty * pr.scn_oprate * (100 - pr.scn_discountper) / 100, 2) AS ""NetAmnt"", pr.ins_approvalcode AS ""INS_APPROVALCODE"", " &
                    "to_char(pr.ins_appdate, 'DD/MM/YYYY') AS ""ins_APPDATE"", to_char(pr.prd_appexpdate, 'DD/MM/YYYY') AS ""PRD_APPEXPDATE"", " &
                    "pr.docremarks AS ""DOCREMARKS"", pr.prc_insremarks AS ""PRC_INSREMARKS"", pr.prn_filename AS ""inc_filepath"", " &
                    "pr.ins_mark AS ""INS_MARK"", pr.inc_slno AS ""INC_SLNO"", pr.pd_code AS ""PD_CODE"", r.pt_no AS ""PT_NO"" " &
                    "FROM ins_procedure pr JOIN ins_request r ON r.inc_slno = pr.inc_slno JOIN procedure_master pm ON pm.pd_code = pr.pd_code " &
                    "LEFT JOIN procedure_category pc ON pc.pc_code = pm.pc_code " &
                    "WHERE pr.inc_slno = @slno AND pr.ins_mark = ANY(@marks) AND (@eauth <> 'Y' OR pr.prn_eauth = 'Y') ORDER BY pr.prn_sino",
                    ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("marks", strMarks.Split(","c)), ClassDbFunctions.Param("eauth", strEAuth))
            End Using
            ' The web path is read once, after this method's connection is disposed, because
            ' Getweblink opens its own connection.
            Dim strWebPath As String = Getweblink().Rows(0)(0).ToString()
            For Each drProc As DataRow In dtProc.Rows
                ' inc_filepath is rewritten in place from a stored file name to a web address, so
                ' callers never see the bare name. DBNull becomes "" so bindings need no null
                ' check.
                If IsDBNull(drProc("inc_filepath")) Then
                    drProc("inc_filepath") = ""
                Else
                    ' For example, web path W, the default folder, patient P7 and file scan.pdf
                    ' give W/PatientDocs/P7/ProcedureRequestFiles/scan.pdf.
                    drProc("inc_filepath") = strWebPath & "/" & PatientFolder() & drProc("PT_NO") & "/ProcedureRequestFiles/" & drProc("inc_filepath")
                End If
            Next
            ' The rows keep prn_sino order, with the rewritten addresses.
            Return dtProc
        End Function

        ''' <summary>The folder segment of patient documents: appSettings PatientFileFolder, "PatientDocs/" when it is missing.</summary>
        Private Shared Function PatientFolder() As String
            Dim strFolder As String = System.Configuration.ConfigurationManager.AppSettings("PatientFileFolder")
            ' A missing key falls back to PatientDocs/. An empty value puts patient folders
            ' directly under the web path. Any other value gets one slash appended, so it is
            ' configured without a trailing one.
            If IsNothing(strFolder) Then Return "PatientDocs/"
            If strFolder = "" Then Return ""
            Return strFolder & "/"
        End Function

        ''' <summary>BMC_SLNO of the bill that holds the procedure of this request; no rows when it is not billed.</summary>
        Public Function GetBmcValueByProcedure(ByVal strPtNo As String, ByVal strDoCode As String, ByVal strPdCode As String, ByVal strSlno As String) As DataTable
            Using objDb As New ClassDbFunctions()
                ' Patient, doctor, procedure and request must all match. Several rows come back
                ' when more than one bill line holds the same procedure.
                Return objDb.GetDataTable(
                    "SELECT bmc_slno AS ""BMC_SLNO"" FROM bill_procedure WHERE pt_no = @ptno AND do_code = @docode AND pd_code = @pdcode AND inc_slno = @slno",
                    ClassDbFunctions.Param("ptno", strPtNo), ClassDbFunctions.Param("docode", strDoCode), ClassDbFunctions.Param("pdcode", strPdCode), ClassDbFunctions.Param("slno", CInt(strSlno)))
            End Using
        End Function

        ''' <summary>The format of amounts: thousands separated, with the hospital's number of decimals.</summary>
        Public Function FormatDecimal() As String
            Using objDb As New ClassDbFunctions()
                ' The scalar is converted to Integer. 2 decimals give "#,##0.00", while 0 or a
                ' negative count gives "#,##0", with no decimal point.
                Dim intDecimals As Integer = objDb.ExecuteScalar("SELECT hoc_decimals FROM hospital ORDER BY ho_code LIMIT 1")
                If intDecimals <= 0 Then Return "#,##0"
                Return "#,##0." & New String("0"c, intDecimals)
            End Using
        End Function

        ''' <summary>
        ''' For module "ProcedureRequest": mail and mobile of the request's doctor (DocMail, DOC_MOBILE)
        ''' and of the user who raised it (UserMail, USC_MOBILENO, US_CODE).
        ''' </summary>
        Public Function GetMailDetailsByProcedureId(ByVal strSlno As String, ByVal strModule As String) As DataTable
            Using objDb As New ClassDbFunctions()
                ' Only ProcedureRequest is supported; any other module throws instead of returning
                ' an empty table.
                Select Case strModule
                    Case "ProcedureRequest"
                        ' The doctor join is inner, so a request whose doctor is missing returns
                        ' no rows. The user join is outer, leaving UserMail and USC_MOBILENO NULL
                        ' when the raising user is unknown.
                        Return objDb.GetDataTable(
                            "SELECT d.doc_mail AS ""DocMail"", u.usc_mail AS ""UserMail"", d.doc_mobile AS ""DOC_MOBILE"", " &
                            "u.usc_mobileno AS ""USC_MOBILENO"", r.us_code AS ""US_CODE"" FROM ins_request r JOIN doctor d ON d.do_code = r.do_code " &
                            "LEFT JOIN users u ON u.us_code = r.us_code WHERE r.inc_slno = @slno",
                            ClassDbFunctions.Param("slno", CInt(strSlno)))
                    Case Else
                        Throw New ArgumentException("No mail details for module " & strModule)
                End Select
            End Using
        End Function

        ''' <summary>
        ''' The query log of the request (type strType), oldest first: TYPE is ASK for a query asked,
        ''' REP for a reply, EXTSUBMIT for an external query submitted; IQC_QUERYTYPE I internal, E
        ''' external. strQueryType, when given, keeps only that kind.
        ''' </summary>
        Public Function GetQueryData(ByVal strSlno As String, ByVal strType As String, ByVal strQueryType As String) As DataTable
            Using objDb As New ClassDbFunctions()
                Return objDb.GetDataTable(
                    "SELECT * FROM (SELECT to_char(q.iqc_date, 'DD/MM/YYYY') AS ""QDATE"", q.iqc_date AS ""QDATETIME"", " &
                    "CASE WHEN q.iqc_status IN ('I', 'E') THEN 'I' ELSE 'E' END AS ""IQC_QUERYTYPE"", " &
                    "CASE q.iqc_status WHEN 'Q' THEN 'ASK' WHEN 'I' THEN 'ASK' WHEN 'D' THEN 'REP' WHEN 'E' THEN 'REP' WHEN 'W' THEN 'EXTSUBMIT' ELSE q.iqc_status END AS ""TYPE"", " &
                    "u.usc_name AS ""USC_NAME"", q.iqc_query AS ""QUERY"", q.iqc_filepath AS ""FILEPATH"", q.iqc_queryaskto AS ""IQC_QUERYASKTO"", q.iqc_slno " &
                    "FROM query_log q LEFT JOIN users u ON u.us_code = q.us_code WHERE q.inc_slno = @slno AND q.iqc_type = @type) x " &
                    "WHERE @querytype = '' OR x.""IQC_QUERYTYPE"" = @querytype ORDER BY x.""QDATETIME"", x.iqc_slno",
                    ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("type", strType), ClassDbFunctions.Param("querytype", strQueryType))
            End Using
        End Function

        ''' <summary>SHAREDPATH: the folder the mail sender takes attachments from.</summary>
        Public Function BulkSms() As DataTable
            Using objDb As New ClassDbFunctions()
                ' Like Getweblink, only the first hospital by ho_code is read.
                Return objDb.GetDataTable("SELECT hoc_shared_path AS ""SHAREDPATH"" FROM hospital ORDER BY ho_code LIMIT 1")
            End Using
        End Function

        ''' <summary>
        ''' Stores the coordinator's decisions on request strSlno in one transaction: for each decided
        ''' procedure (arrProcedures holds PD_CODEs, in the order of the status, code, date, expiry and
        ''' remark lists) its mark (A approved, stored as Y; R rejected), approval code, approval date,
        ''' expiry date and remarks; the file attached to each grid row (arrProcedureFiles, in request
        ''' order); the request's status and the patient's signed disclaimer; the query when one was
        ''' written; the documents and claim forms uploaded ("name~name~"); and the mail and/or SMS
        ''' (strSendMailSms "M", "/S" or "M/S"). False, with nothing stored, on failure.
        ''' </summary>
        Public Function ApproveProcedureRequest(ByVal strSlno As String, ByVal arrProcedures As ArrayList, ByVal strUserCode As String, ByVal strSign As String,
                                                ByVal arrApprovalCodes As ArrayList, ByVal arrApprovalDates As ArrayList, ByVal arrExpiryDates As ArrayList,
                                                ByVal arrRemarks As ArrayList, ByVal arrDoctorRemarks As ArrayList, ByVal arrStatus As ArrayList,
                                                ByVal strHoCode As String, ByVal strStatus As String, ByVal strQuery As String, ByVal strDoCode As String,
                                                ByVal strPtNo As String, ByVal strAskTo As String, ByVal strRequestFiles As String, ByVal strClaimFiles As String,
                                                ByVal strPatType As String, ByVal objMailSms As SendMailsSmsDetails, ByVal strSendMailSms As String,
                                                ByVal arrProcedureFiles As String()) As Boolean
            ' Every write goes through one connection and one transaction. CommitTransaction is
            ' the last statement inside the Using, so an exception at any step skips the commit,
            ' is logged and turns into False.
            Try
                Using objDb As New ClassDbFunctions()
                    objDb.BeginTransaction()
                    For intIndex As Integer = 0 To arrProcedures.Count - 1
                        ' Any status other than "A" is stored as rejected, R. The code, date,
                        ' expiry and remark lists are indexed in step with arrProcedures, so each
                        ' must hold at least as many items. A rejected line still needs a valid
                        ' approval date, which CDate converts and stores; its approval code and
                        ' expiry are passed as Nothing.
                        Dim blnApproved As Boolean = (arrStatus(intIndex) = "A")
                        objDb.ExecuteNonQuery(
                            "UPDATE ins_procedure SET ins_mark = @mark, ins_approvalcode = @code, ins_appdate = @appdate, prd_appexpdate = @expdate, " &
                            "prc_insremarks = @remarks, docremarks = @docremarks, prn_us_code = @user WHERE inc_slno = @slno AND pd_code = @pdcode",
                            ClassDbFunctions.Param("mark", If(blnApproved, "Y", "R")), ClassDbFunctions.Param("code", If(blnApproved, AsTyped(arrApprovalCodes(intIndex)), Nothing)),
                            ClassDbFunctions.Param("appdate", CDate(arrApprovalDates(intIndex)).Date), ClassDbFunctions.Param("expdate", If(blnApproved, CObj(CDate(arrExpiryDates(intIndex)).Date), Nothing)),
                            ClassDbFunctions.Param("remarks", AsTyped(arrRemarks(intIndex))), ClassDbFunctions.Param("docremarks", AsTyped(arrDoctorRemarks(intIndex))),
                            ClassDbFunctions.Param("user", strUserCode), ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("pdcode", arrProcedures(intIndex)))
                    Next
                    ' Procedure files belong to grid rows, not to PD_CODEs, so the lines are read
                    ' back in prn_sino order to map index i to the i-th line. Math.Min stops at
                    ' the shorter list, and an empty entry leaves that line's file name as it was:
                    ' with three lines and files {"", "b.pdf"}, only the second line is updated.
                    Dim dtLines As DataTable = objDb.GetDataTable("SELECT pd_code FROM ins_procedure WHERE inc_slno = @slno ORDER BY prn_sino", ClassDbFunctions.Param("slno", CInt(strSlno)))
                    For intRow As Integer = 0 To Math.Min(arrProcedureFiles.Length, dtLines.Rows.Count) - 1
                        If arrProcedureFiles(intRow) <> "" Then
                            objDb.ExecuteNonQuery("UPDATE ins_procedure SET prn_filename = @file WHERE inc_slno = @slno AND pd_code = @pdcode",
                                                  ClassDbFunctions.Param("file", arrProcedureFiles(intRow)), ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("pdcode", dtLines.Rows(intRow)("pd_code")))
                        End If
                    Next
                    ' strStatus becomes the request's inc_close status, and strSign stores the
                    ' patient's signed disclaimer on the request.
                    objDb.ExecuteNonQuery("UPDATE ins_request SET inc_close = @status, ins_sign = @sign WHERE inc_slno = @slno",
                                          ClassDbFunctions.Param("status", strStatus), ClassDbFunctions.Param("sign", strSign), ClassDbFunctions.Param("slno", CInt(strSlno)))
                    ' The visit number stored with queries and claim forms is the IP number for
                    ' in-patient requests and the visit serial, as text, otherwise.
                    Dim strVisitNo As String = objDb.ExecuteScalar("SELECT CASE WHEN inc_ipop = 'IP' THEN ip_no ELSE vsc_slno::text END FROM ins_request WHERE inc_slno = @slno",
                                                                   ClassDbFunctions.Param("slno", CInt(strSlno))).ToString()
                    Dim objQuerySlno As Object = Nothing
                    ' A query is logged only when text was written; otherwise objQuerySlno stays
                    ' Nothing and the documents below carry no query link. Here the log type is R
                    ' and the module is Proc.
                    If strQuery <> "" Then
                        objQuerySlno = AddQueryLog(objDb, strSlno, "R", strStatus, strQuery, strAskTo, strRequestFiles, "Proc", strUserCode, strPtNo, strDoCode, strPatType, strVisitNo)
                    End If
                    ' Documents are marked A when at least one procedure in this call was
                    ' approved; otherwise they take the request status.
                    AddDocuments(objDb, strSlno, strRequestFiles, If(arrStatus.Contains("A"), "A", strStatus), objQuerySlno)
                    AddClaimFiles(objDb, strSlno, strPtNo, strPatType, strVisitNo, strClaimFiles)
                    ' Contains tests each letter separately, so "M/S" queues a mail and an SMS
                    ' from the same objMailSms, "/S" only an SMS, and a string with neither letter
                    ' queues nothing.
                    If strSendMailSms.Contains("M") Then QueueMailSms(objDb, strPtNo, strUserCode, objMailSms, "M")
                    If strSendMailSms.Contains("S") Then QueueMailSms(objDb, strPtNo, strUserCode, objMailSms, "S")
                    objDb.CommitTransaction()
                End Using
                Return True
            Catch ex As Exception
                Dim objGen As New GenFunction
                ' The failing method's name, the message and the full exception go to the day's
                ' log under the approving user.
                objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message, ex, "", strUserCode)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Adds the query (log type strType) with its status, ask-to and the documents uploaded with it,
        ''' records the documents and claim forms ("name~name~"), and sets the request's status, in one
        ''' transaction. The signed-in user is the author.
        ''' </summary>
        Public Function SaveQueryLog(ByVal strSlno As String, ByVal strType As String, ByVal strStatus As String, ByVal strQuery As String,
                                     ByVal strDoCode As String, ByVal strPtNo As String, ByVal strAskTo As String, ByVal strClaimFiles As String,
                                     ByVal strPatType As String, ByVal strVisitNo As String, ByVal strModule As String, ByVal strRequestFiles As String) As Boolean
            ' The author is the session's user, read before the Try so the catch block can log it
            ' as well.
            Dim strUserCode As String = HttpContext.Current.Session("UserCode")
            Try
                Using objDb As New ClassDbFunctions()
                    objDb.BeginTransaction()
                    ' Unlike ApproveProcedureRequest, this method always logs the query, even with
                    ' empty text. Its new iqc_slno links the uploaded documents.
                    Dim objQuerySlno As Object = AddQueryLog(objDb, strSlno, strType, strStatus, strQuery, strAskTo, strRequestFiles, strModule, strUserCode, strPtNo, strDoCode, strPatType, strVisitNo)
                    AddDocuments(objDb, strSlno, strRequestFiles, strStatus, objQuerySlno)
                    AddClaimFiles(objDb, strSlno, strPtNo, strPatType, strVisitNo, strClaimFiles)
                    ' The request status is written after the query and the files, in the same
                    ' transaction, so it commits together with them.
                    objDb.ExecuteNonQuery("UPDATE ins_request SET inc_close = @status WHERE inc_slno = @slno", ClassDbFunctions.Param("status", strStatus), ClassDbFunctions.Param("slno", CInt(strSlno)))
                    objDb.CommitTransaction()
                End Using
                Return True
            Catch ex As Exception
                Dim objGen As New GenFunction
                objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message, ex, "", strUserCode)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Removes a listed file: with strFileType "A" the request document of request strSlno whose
        ''' query sequence is strQuerySeq, with "C" the claim form numbered strSlno. True when a file was removed.
        ''' </summary>
        Public Function SaveFilePath(ByVal strSlno As String, ByVal strDocType As String, ByVal strPatType As String, ByVal strVisitNo As String,
                                     ByVal strFileType As String, ByVal strFlag As String, ByVal strQuerySeq As String) As Boolean
            Try
                Using objDb As New ClassDbFunctions()
                    ' strSlno means different things per type: the request number for "A" and the
                    ' claim form's own pdnslno for "C". Rows already removed are excluded, so
                    ' removing the same file twice returns False the second time. Any other file
                    ' type falls through to False.
                    Select Case strFileType
                        Case "A"
                            ' AddDocuments gives every file of a request its own query sequence,
                            ' so this normally removes one document.
                            Return objDb.ExecuteNonQuery("UPDATE ins_documents SET idc_removed = 'Y' WHERE inc_slno = @slno AND idn_querysequence = @seq AND idc_removed = 'N'",
                                                         ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("seq", CInt(strQuerySeq))) > 0
                        Case "C"
                            Return objDb.ExecuteNonQuery("UPDATE claim_files SET removed = 'Y' WHERE pdnslno = @slno AND removed = 'N'",
                                                         ClassDbFunctions.Param("slno", CInt(strSlno))) > 0
                    End Select
                End Using
            Catch ex As Exception
                Dim objGen As New GenFunction
                objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message, ex, "", "")
            End Try
            ' Reached for an unknown file type or after a logged exception.
            Return False
        End Function

        ''' <summary>Queues one mail (strType "M") or SMS ("S") about the patient, sent later by the mail sender.</summary>
        Public Function AddingProcedureSendMailDetails(ByVal strPtNo As String, ByVal strUserCode As String, ByVal objMailSms As SendMailsSmsDetails, ByVal strType As String) As Boolean
            Try
                Using objDb As New ClassDbFunctions()
                    ' This is a single insert on its own connection, with no transaction opened.
                    ' Errors are logged under strUserCode and reported as False rather than
                    ' thrown.
                    QueueMailSms(objDb, strPtNo, strUserCode, objMailSms, strType)
                End Using
                Return True
            Catch ex As Exception
                Dim objGen As New GenFunction
                objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message, ex, "", strUserCode)
                Return False
            End Try
        End Function

        ''' <summary>The page doubles quotes for SQL literals; parameters take the text as it was typed.</summary>
        Private Shared Function AsTyped(ByVal objText As Object) As String
            ' Only doubled single quotes are undone: O''Brien becomes O'Brien, and text without
            ' them is returned unchanged.
            Return CStr(objText).Replace("''", "'")
        End Function

        Private Shared Function FileNames(ByVal strItems As String) As String()
            ' Splits the "~"-separated upload lists used by the save methods. Nothing gives an
            ' empty array and empty entries are dropped, so "a.pdf~b.pdf~" gives two names and ""
            ' gives none.
            If strItems Is Nothing Then Return New String() {}
            Return strItems.Split(New Char() {"~"c}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        ''' <summary>
        ''' Inserts one query log row inside the caller's transaction and returns its new iqc_slno
        ''' through RETURNING. AddDocuments stores that number on each document of the same call.
        ''' </summary>
        Private Shared Function AddQueryLog(ByVal objDb As ClassDbFunctions, ByVal strSlno As String, ByVal strType As String, ByVal strStatus As String,
                                            ByVal strQuery As String, ByVal strAskTo As String, ByVal strRequestFiles As String, ByVal strModule As String,
                                            ByVal strUserCode As String, ByVal strPtNo As String, ByVal strDoCode As String, ByVal strPatType As String,
                                            ByVal strVisitNo As String) As Object
            Dim arrFiles As String() = FileNames(strRequestFiles)
            ' The uploaded names are stored on the query joined by commas, or NULL when there are
            ' none. Ask-to is dropped for statuses S and W and kept for every other status.
            Return objDb.ExecuteScalar(
                "INSERT INTO query_log (inc_slno, iqc_type, iqc_status, iqc_query, iqc_queryaskto, iqc_filepath, iqc_module, us_code, pt_no, do_code, pat_type, visit_no) " &
                "VALUES (@slno, @type, @status, @query, @askto, @files, @module, @user, @ptno, @docode, @pattype, @visit) RETURNING iqc_slno",
                ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("type", strType), ClassDbFunctions.Param("status", strStatus), ClassDbFunctions.Param("query", strQuery),
                ClassDbFunctions.Param("askto", If(strStatus = "S" OrElse strStatus = "W", Nothing, strAskTo)), ClassDbFunctions.Param("files", If(arrFiles.Length = 0, Nothing, String.Join(",", arrFiles))),
                ClassDbFunctions.Param("module", strModule), ClassDbFunctions.Param("user", strUserCode), ClassDbFunctions.Param("ptno", strPtNo), ClassDbFunctions.Param("docode", strDoCode),
                ClassDbFunctions.Param("pattype", strPatType), ClassDbFunctions.Param("visit", strVisitNo))
        End Function

        Private Shared Sub AddDocuments(ByVal objDb As ClassDbFunctions, ByVal strSlno As String, ByVal strRequestFiles As String, ByVal strStatus As String, ByVal objQuerySlno As Object)
            For Each strFile As String In FileNames(strRequestFiles)
                ' Each file gets the request's next query sequence, computed by MAX + 1 in the
                ' same statement: with sequences up to 3, two files get 4 and 5. The first
                ' document of a request gets 1, because MAX over no rows is NULL and COALESCE
                ' turns it into 0. Each insert sees the previous one in the same transaction, so
                ' the numbers follow upload order. All files of the call share the status and the
                ' query link, which may be Nothing.
                objDb.ExecuteNonQuery(
                    "INSERT INTO ins_documents (inc_slno, idn_querysequence, idc_filename, idc_status, iqc_slno) " &
                    "SELECT @slno, COALESCE(MAX(idn_querysequence), 0) + 1, @file, @status, @query FROM ins_documents WHERE inc_slno = @slno",
                    ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("file", strFile), ClassDbFunctions.Param("status", strStatus), ClassDbFunctions.Param("query", objQuerySlno))
            Next
        End Sub

        Private Shared Sub AddClaimFiles(ByVal objDb As ClassDbFunctions, ByVal strSlno As String, ByVal strPtNo As String, ByVal strPatType As String, ByVal strVisitNo As String, ByVal strClaimFiles As String)
            For Each strFile As String In FileNames(strClaimFiles)
                ' One claim_files row is written per name, tagged with patient, patient type and
                ' visit number, so GetInsuranceClaimfiles and the sfilepath subquery can find it.
                objDb.ExecuteNonQuery("INSERT INTO claim_files (inc_slno, pt_no, pat_type, visit_no, sfilepath) VALUES (@slno, @ptno, @pattype, @visit, @file)",
                                      ClassDbFunctions.Param("slno", CInt(strSlno)), ClassDbFunctions.Param("ptno", strPtNo), ClassDbFunctions.Param("pattype", strPatType), ClassDbFunctions.Param("visit", strVisitNo), ClassDbFunctions.Param("file", strFile))
            Next
        End Sub

        Private Shared Sub QueueMailSms(ByVal objDb As ClassDbFunctions, ByVal strPtNo As String, ByVal strUserCode As String, ByVal objMailSms As SendMailsSmsDetails, ByVal strType As String)
            ' Type "M" writes the mail columns; every other type writes an SMS row, so the
            ' caller's letter decides which half of objMailSms is used. Values are stored as
            ' given, including the EmailSend and SmsFlag states the caller set.
            If strType = "M" Then
                objDb.ExecuteNonQuery(
                    "INSERT INTO mail_sms_queue (msq_type, pt_no, us_code, email_to, email_cc, email_bcc, email_from, email_subject, email_body, email_send, attachment) " &
                    "VALUES ('M', @ptno, @user, @to, @cc, @bcc, @from, @subject, @body, @send, @attachment)",
                    ClassDbFunctions.Param("ptno", strPtNo), ClassDbFunctions.Param("user", strUserCode), ClassDbFunctions.Param("to", objMailSms.EmailTo), ClassDbFunctions.Param("cc", objMailSms.EmailCc),
                    ClassDbFunctions.Param("bcc", objMailSms.EmailBcc), ClassDbFunctions.Param("from", objMailSms.EmailFrom), ClassDbFunctions.Param("subject", objMailSms.EmailSubject),
                    ClassDbFunctions.Param("body", objMailSms.EmailBody), ClassDbFunctions.Param("send", objMailSms.EmailSend), ClassDbFunctions.Param("attachment", objMailSms.Attachement))
            Else
                objDb.ExecuteNonQuery(
                    "INSERT INTO mail_sms_queue (msq_type, pt_no, us_code, mobile_no, message, remarks, send_date, sms_flag, created_date) " &
                    "VALUES ('S', @ptno, @user, @mobile, @message, @remarks, @senddate, @flag, @created)",
                    ClassDbFunctions.Param("ptno", strPtNo), ClassDbFunctions.Param("user", strUserCode), ClassDbFunctions.Param("mobile", objMailSms.MobileNo), ClassDbFunctions.Param("message", objMailSms.Message),
                    ClassDbFunctions.Param("remarks", objMailSms.Remarks), ClassDbFunctions.Param("senddate", objMailSms.SendDate), ClassDbFunctions.Param("flag", objMailSms.SmsFlag),
                    ClassDbFunctions.Param("created", objMailSms.CreatedDate))
            End If
        End Sub
    End Class
End Namespace
