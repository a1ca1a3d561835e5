Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>E-authorizations of out-patient visits and the e-claim post office's answers (the CEED log).</summary>
    Public Class CeedBLL

        ''' <summary>
        ''' Builds the prior-authorization request of the e-claim standard for the visit: the header
        ''' (sender, the payer as receiver, date, record count, disposition flag) and one authorization
        ''' (type Cancellation when blnCancel, else Authorization) with its ID, member, payer and
        ''' ordering clinician, one activity per procedure code in arrCodes, the attached files
        ''' (under strFolder) and the remarks. A cancellation carries the visit's e-authorization ID,
        ''' a new authorization a new one; strAuthId returns it. A copy is kept as XML\strXmlFileName.
        ''' </summary>
        Public Function Generate_eAuthorization(ByVal strPtNo As String, ByVal strVisitNo As String, ByVal strDoCode As String, ByVal lstCeed As List(Of CeedDto),
                                                ByVal objOpConsult As OpConsultDto, ByVal objHospital As HospitalDto, ByVal blnResubmission As Boolean,
                                                ByVal strDispositionFlag As String, ByRef strAuthId As String, ByVal strXmlFileName As String,
                                                ByVal strFolder As String, ByVal arrCodes As String(), ByVal arrFiles As String(), ByVal strRemarks As String,
                                                ByVal blnCancel As Boolean) As String
            ' Visit, doctor and newest insurance request are read in one query. The doctor join is
            ' inner, so an unknown doctor code gives no row, just like an unknown visit. The
            ' request and payer joins are outer, so payer, policy and inc_slno come back as DBNull
            ' when the visit has no request. ORDER BY inc_slno DESC LIMIT 1 keeps the newest
            ' request when there are several. CInt throws on a visit number that is not an
            ' integer.
            Dim dtRequest As DataTable
            Using objDb As New ClassDbFunctions()
                dtRequest = objDb.GetDataTable(
                    "SELECT ic.inc_payer_id, r.ins_policyno, d.doc_license, v.vsd_date, r.inc_slno FROM visit v " &
                    "JOIN doctor d ON d.do_code = @docode LEFT JOIN ins_request r ON r.vsc_slno = v.vsc_slno AND r.pt_no = v.pt_no " &
                    "LEFT JOIN insurance_company ic ON ic.in_code = r.in_code WHERE v.vsc_slno = @visit AND v.pt_no = @ptno ORDER BY r.inc_slno DESC LIMIT 1",
                    ClassDbFunctions.Param("docode", strDoCode), ClassDbFunctions.Param("visit", CInt(strVisitNo)), ClassDbFunctions.Param("ptno", strPtNo))
                ' Without a row there is nothing to build, so the method throws before strAuthId
                ' is set or any file is written.
                If dtRequest.Rows.Count = 0 Then Throw New ArgumentException("No visit " & strVisitNo & " of patient " & strPtNo)
                Dim drRequest As DataRow = dtRequest.Rows(0)
                ' One day-first timestamp serves as both the header's TransactionDate and every
                ' activity's Start, so the two always agree.
                Dim strNow As String = DateTime.Now.ToString("dd/MM/yyyy HH:mm", Globalization.CultureInfo.InvariantCulture)
                If blnCancel Then
                    ' A cancellation reuses the ID already stored on the visit, as read by
                    ' GetOpConsultation; an empty string goes out when the visit has none.
                    strAuthId = If(objOpConsult.eAuthID, "")
                Else
                    ' A new ID joins sender, visit number and the time to the second: sender H1
                    ' and visit 42 give "H1-42-" followed by 14 timestamp digits. The caller
                    ' receives it through the ByRef strAuthId.
                    strAuthId = objHospital.HospitalSenderID & "-" & strVisitNo & "-" & DateTime.Now.ToString("yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
                End If

                ' The XML is built in memory, in UTF-8 without a byte-order mark, so the same
                ' bytes can be returned as a string and saved to disk.
                Dim objText As New IO.MemoryStream()
                Using objXml As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(objText, New System.Xml.XmlWriterSettings With {.Indent = True, .Encoding = New Text.UTF8Encoding(False)})
                    ' Prior.Request is closed by the last of the two final WriteEndElement calls
                    ' and Authorization by the one before it; the header and each activity close
                    ' their own elements.
                    objXml.WriteStartElement("Prior.Request")
                    objXml.WriteStartElement("Header")
                    objXml.WriteElementString("SenderID", objHospital.HospitalSenderID)
                    ' A DBNull payer gives an empty ReceiverID and PayerID, since DBNull converts
                    ' to an empty string.
                    objXml.WriteElementString("ReceiverID", drRequest("inc_payer_id").ToString())
                    objXml.WriteElementString("TransactionDate", strNow)
                    ' The value is fixed at 1 because exactly one Authorization element is
                    ' written.
                    objXml.WriteElementString("RecordCount", "1")
                    objXml.WriteElementString("DispositionFlag", strDispositionFlag)
                    objXml.WriteEndElement()
                    objXml.WriteStartElement("Authorization")
                    objXml.WriteElementString("Type", If(blnCancel, "Cancellation", "Authorization"))
                    objXml.WriteElementString("ID", strAuthId)
                    objXml.WriteElementString("MemberID", drRequest("ins_policyno").ToString())
                    objXml.WriteElementString("PayerID", drRequest("inc_payer_id").ToString())
                    ' DateOrdered is the visit date, not the send time; vsd_date must not be
                    ' DBNull for CDate to succeed.
                    objXml.WriteElementString("DateOrdered", CDate(drRequest("vsd_date")).ToString("dd/MM/yyyy HH:mm", Globalization.CultureInfo.InvariantCulture))
                    objXml.WriteElementString("Clinician", drRequest("doc_license").ToString())
                    ' intActivity counts only the activities actually written, so skipped blank
                    ' codes leave no gaps: codes {"P1", "", "P2"} give activity IDs 1 and 2.
                    Dim intActivity As Integer = 0
                    For Each strCode As String In If(arrCodes, New String() {})
                        If String.IsNullOrEmpty(strCode) Then Continue For
                        ' Each code is looked up in the procedure master, with the request's line
                        ' for it outer-joined by inc_slno. When the visit has no request, the
                        ' DBNull slno matches no line, so quantity and net come back null. Net is
                        ' quantity × rate less the discount percentage, rounded to 2 places: 2 ×
                        ' 150 at 10% gives 2 × 150 × 90 / 100 = 270.00.
                        Dim dtLine As DataTable = objDb.GetDataTable(
                            "SELECT pm.cpt_code, pr.prn_qty, round(pr.prn_qty * pr.scn_oprate * (100 - pr.scn_discountper) / 100, 2) AS net " &
                            "FROM procedure_master pm LEFT JOIN ins_procedure pr ON pr.pd_code = pm.pd_code AND pr.inc_slno = @slno WHERE pm.pd_code = @pdcode",
                            ClassDbFunctions.Param("slno", drRequest("inc_slno")), ClassDbFunctions.Param("pdcode", strCode))
                        intActivity += 1
                        objXml.WriteStartElement("Activity")
                        objXml.WriteElementString("ID", intActivity.ToString())
                        objXml.WriteElementString("Start", strNow)
                        objXml.WriteElementString("Type", "3")
                        ' When the master has no such code, the code is sent as given, with
                        ' quantity 1 and net 0.00.
                        If dtLine.Rows.Count = 0 Then
                            objXml.WriteElementString("Code", strCode)
                            objXml.WriteElementString("Quantity", "1")
                            objXml.WriteElementString("Net", "0.00")
                        Else
                            ' For a known procedure, its CPT code replaces the internal code. A
                            ' procedure that is not on the request falls back to quantity 1 and
                            ' net 0.00.
                            objXml.WriteElementString("Code", dtLine.Rows(0)("cpt_code").ToString())
                            objXml.WriteElementString("Quantity", If(IsDBNull(dtLine.Rows(0)("prn_qty")), "1", dtLine.Rows(0)("prn_qty").ToString()))
                            ' Net is written with a point and two decimals, whatever the server
                            ' culture.
                            objXml.WriteElementString("Net", If(IsDBNull(dtLine.Rows(0)("net")), "0.00", CDec(dtLine.Rows(0)("net")).ToString("0.00", Globalization.CultureInfo.InvariantCulture)))
                        End If
                        objXml.WriteElementString("OrderingClinician", drRequest("doc_license").ToString())
                        objXml.WriteEndElement()
                    Next
                    ' strFolder is prefixed by plain concatenation, so it must already end with
                    ' its separator; blank names are skipped.
                    For Each strFile As String In If(arrFiles, New String() {})
                        If Not String.IsNullOrEmpty(strFile) Then objXml.WriteElementString("Attachment", strFolder & strFile)
                    Next
                    objXml.WriteElementString("Comments", strRemarks)
                    objXml.WriteEndElement()
                    objXml.WriteEndElement()
                End Using
                ' The writer's Using has ended here, which flushes all output into the stream
                ' before its bytes are decoded.
                Dim strXml As String = Text.Encoding.UTF8.GetString(objText.ToArray())
                Dim strXmlFolder As String = IO.Path.Combine(HttpRuntime.AppDomainAppPath, "XML")
                IO.Directory.CreateDirectory(strXmlFolder)
                ' The copy goes to the site's XML folder, which is created when missing; a file
                ' with the same name is overwritten.
                IO.File.WriteAllText(IO.Path.Combine(strXmlFolder, strXmlFileName), strXml)
                Return strXml
            End Using
        End Function

        ''' <summary>Stores an answer of the post office for the visit in the CEED log.</summary>
        Public Function SaveCEEDLog(ByVal objOpConsult As OpConsultDto, ByVal strMessage As String) As Boolean
            Using objDb As New ClassDbFunctions()
                ' UserCode falls back to the session's signed-in user when the visit object
                ' carries none. Each answer is stored against the visit's e-authorization file
                ' name, and True means exactly one row was inserted.
                Return objDb.ExecuteNonQuery(
                    "INSERT INTO ceed_log (vsc_slno, pt_no, do_code, us_code, cld_filename, clc_msg) VALUES (@visit, @ptno, @docode, @user, @file, @msg)",
                    ClassDbFunctions.Param("visit", objOpConsult.VisitSlNo), ClassDbFunctions.Param("ptno", objOpConsult.PatientNo), ClassDbFunctions.Param("docode", objOpConsult.DoctorCode),
                    ClassDbFunctions.Param("user", If(objOpConsult.UserCode, HttpContext.Current.Session("UserCode"))), ClassDbFunctions.Param("file", objOpConsult.eAuthFileName),
                    ClassDbFunctions.Param("msg", strMessage)) = 1
            End Using
        End Function

        ''' <summary>The post office's answers for the visit, oldest first: CLD_EDTDATE and CLC_MSG.</summary>
        Public Function LoadResponse(ByVal strPtNo As String, ByVal strDoCode As String, ByVal strVisitNo As String) As DataTable
            Using objDb As New ClassDbFunctions()
                ' The quoted aliases give callers the upper-case column names. cld_slno breaks
                ' ties between answers stored with the same cld_edtdate, so their order stays
                ' stable.
                Return objDb.GetDataTable(
                    "SELECT cld_edtdate AS ""CLD_EDTDATE"", clc_msg AS ""CLC_MSG"" FROM ceed_log WHERE pt_no = @ptno AND do_code = @docode AND vsc_slno = @visit " &
                    "ORDER BY cld_edtdate, cld_slno",
                    ClassDbFunctions.Param("ptno", strPtNo), ClassDbFunctions.Param("docode", strDoCode), ClassDbFunctions.Param("visit", strVisitNo))
            End Using
        End Function
    End Class

    ''' <summary>Out-patient visits.</summary>
    Public Class OpConsultBLL
        ''' <summary>The visit with its date and e-authorization ID; only the given keys when it is not found.</summary>
        Public Function GetOpConsultation(ByVal strVisitNo As String, ByVal strPtNo As String, ByVal strDoCode As String, ByVal strIpFlag As String) As OpConsultDto
            ' The keys are set up front so a caller always gets an object back. When the visit is
            ' missing, VisitDate keeps its default and eAuthID stays Nothing.
            Dim objVisit As New OpConsultDto With {.VisitSlNo = strVisitNo, .PatientNo = strPtNo, .DoctorCode = strDoCode}
            Using objDb As New ClassDbFunctions()
                Dim dtVisit As DataTable = objDb.GetDataTable("SELECT vsd_date, vsc_eauthid FROM visit WHERE vsc_slno = @visit AND pt_no = @ptno",
                                                              ClassDbFunctions.Param("visit", CInt(strVisitNo)), ClassDbFunctions.Param("ptno", strPtNo))
                If dtVisit.Rows.Count > 0 Then
                    objVisit.VisitDate = dtVisit.Rows(0)("vsd_date")
                    ' A NULL e-authorization ID becomes an empty string, which
                    ' Generate_eAuthorization then sends for a cancellation.
                    objVisit.eAuthID = dtVisit.Rows(0)("vsc_eauthid").ToString()
                End If
            End Using
            Return objVisit
        End Function
    End Class

    ''' <summary>Orders of a visit, and the e-authorization that covers them.</summary>
    Public Class InvestigationBLL
        ''' <summary>Sets the visit's e-authorization ID to objOpConsult.eAuthID (blnSet), or clears it once it is cancelled.</summary>
        Public Function UpdateAuthorizationID(ByVal objOpConsult As OpConsultDto, ByVal blnSet As Boolean) As Boolean
            Using objDb As New ClassDbFunctions()
                ' With blnSet False, Nothing is passed as the ID so that it is cleared. Only
                ' vsc_slno selects the row, and True means exactly one visit was updated.
                Return objDb.ExecuteNonQuery("UPDATE visit SET vsc_eauthid = @authid WHERE vsc_slno = @visit",
                                             ClassDbFunctions.Param("authid", If(blnSet, objOpConsult.eAuthID, Nothing)), ClassDbFunctions.Param("visit", CInt(objOpConsult.VisitSlNo))) = 1
            End Using
        End Function
    End Class
End Namespace
