' Renders the query-and-reply log for one request as an HTML table on the page. QueryLog builds a
' base web path for attachments from the hospital web link and the PatientFileFolder setting, then
' loads the log rows for the Slno query-string value. It walks those rows once, adding markup for
' each one according to its query type (internal or not) and its entry type (ASK, REP or
' EXTSUBMIT). Names, query text and attachment links pass through HtmlText before they go into the
' markup. The finished string and a colour legend are written to divDetails, and the last row's
' query text and recipient code are copied into txtQuery and qryAskTo.
Imports Cylaza.Mediware.CAS.Core.Data
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Configuration

Partial Public Class NS_DischargeRequest
    Inherits System.Web.UI.Page

#Region "  Query Log  "
    ''' <summary>
    ''' Builds the whole log as one string and assigns it to divDetails in a single step. Everything
    ''' before the Try runs unguarded, so a failure while reading the web link or the Pt_No value
    ''' reaches the caller. Failures inside the Try are only logged.
    ''' </summary>
    Sub QueryLog(Optional Type As String = "")
        Dim Gen As New GenFunction
        Dim obj As New InsuranceBLL
        Dim sPath As String
        Dim objService As New InsuranceBLL
        Dim sWebPath As String

        ' The web root is read from the first cell of the first row. If this table has no rows,
        ' Rows(0) throws, and that exception reaches the caller because it comes before the Try.
        Dim dtWeb As DataTable = objService.Getweblink()

        ' A DBNull web path stops the method with this exception before any markup is built. Like
        ' the lookup above, it is not caught by the Catch below.
        If IsDBNull(dtWeb.Rows(0).Item(0)) Then
            Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
        End If
        sWebPath = dtWeb.Rows(0).Item(0).ToString
        ' The hidden field is set first because its trimmed value becomes the last segment of
        ' sPath. The same value also goes back to the client with the page.
        hidFolderName.Value = "ProcedureRequest"


        Dim sPatientFileFolderFromConfig As String
        ' A missing key falls back to "PatientDocs/". A key that is present but empty drops the
        ' folder segment. Any other value gets a trailing slash. For example, with web root W, no
        ' setting and Pt_No 42, the path is W/PatientDocs/42/ProcedureRequest. With an empty
        ' setting it is W/42/ProcedureRequest.
        sPatientFileFolderFromConfig = ConfigurationManager.AppSettings("PatientFileFolder")
        If IsNothing(sPatientFileFolderFromConfig) Then
            sPatientFileFolderFromConfig = "PatientDocs/"
        Else
            If String.IsNullOrEmpty(sPatientFileFolderFromConfig) Then
                sPatientFileFolderFromConfig = ""
            Else
                sPatientFileFolderFromConfig = sPatientFileFolderFromConfig + "/"
            End If

        End If

        ' Attachment links are made by appending "/" and a file name to this path. If the request
        ' has no Pt_No value, QueryString returns Nothing and ToString throws outside the Try.
        sPath = sWebPath + "/" + sPatientFileFolderFromConfig + Request.QueryString("Pt_No").ToString() + "/" + hidFolderName.Value.Trim()

        Try
            Dim dt As DataTable
            ' The Slno value comes from the query string. If it is missing, ToString throws inside
            ' the Try, so the error is only logged and divDetails keeps its earlier content.
            dt = obj.GetQueryData(Request.QueryString("Slno").ToString(), "R", "")
            Dim sText As String
            Dim externalHeader As Integer = 0
            Dim lastDate As Object
            ' A Nothing or empty result takes the Else branch, which writes a single "No Data
            ' Found." row. The legend is still appended after it.
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                sText = "<table id='tblIssItem' class='mdl_rigt_cntnt_table CommonTable' style='width:100%;height:auto;colour:black; border:none;padding:7px;'>"
                ' lastDate holds the QDATE of the last date header written, and it is shared by
                ' internal and external rows. A date row is emitted only when QDATE differs from
                ' it, so rows must come grouped by date or the same date header repeats.
                lastDate = IIf(IsDBNull(dt.Rows(0).Item("QDATE")), "", dt.Rows(0).Item("QDATE"))

                ' Each row goes down one of two near-identical branches: IQC_QUERYTYPE equal to
                ' "I" (internal), or anything else (external). Within each branch, TYPE selects
                ' the ASK, REP or EXTSUBMIT markup, and any other TYPE adds no row markup.
                For i As Integer = 0 To dt.Rows.Count - 1

                    If dt.Rows(i).Item("IQC_QUERYTYPE") = "I" Then
                        ' Only when the first row of the whole result is internal does it get the
                        ' hidden "Internal Query-" header with the hidden print image btnPrint.
                        ' lastDate already holds this row's QDATE, so no separate date row follows
                        ' it.
                        If i = 0 Then
                            sText += "<tr><td  style=' display:none;'  ><strong>Internal Query-"
                            sText &= IIf(IsDBNull(dt.Rows(i).Item("QDATE")), "", dt.Rows(i).Item("QDATE"))
                            sText += "</strong><img src='../Img/print.png' alt='Print' title='Print Query Log' style='border: none;float:right;display:none;' id='btnPrint'></td></tr>"
                        Else
                            ' Date rows for internal entries are written with display:none, so
                            ' they stay in the markup without being shown. The external branch
                            ' writes its date rows visibly instead.
                            If lastDate <> IIf(IsDBNull(dt.Rows(i).Item("QDATE")), "", dt.Rows(i).Item("QDATE")) Then

                                sText += "<tr><td   style=' display:none;'><strong>"
                                sText &= IIf(IsDBNull(dt.Rows(i).Item("QDATE")), "", dt.Rows(i).Item("QDATE"))
                                sText += "</strong></td></tr>"

                                lastDate = IIf(IsDBNull(dt.Rows(i).Item("QDATE")), "", dt.Rows(i).Item("QDATE"))
                            End If
                        End If
                        ' An ASK entry is a left-aligned cell with a yellow "I" badge, the asker's
                        ' name, the timestamp, and the query text followed by any attachment
                        ' icons.
                        If dt.Rows(i).Item("TYPE") = "ASK" Then
                            '-----query log

                            sText += "<tr>"
                            sText += "<td align='left' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                            sText += "<div class='UserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                            If dt.Rows(i).Item("IQC_QUERYTYPE") <> "I" Then
                                sText += "<img class='UserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'>"
                            End If
                            sText &= "<div>" & "<i><strong>&nbsp;&nbsp;" & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Asked >" & "</strong></i> "
                            ' The "tt" pattern shows a 12-hour clock with the current culture's
                            ' AM/PM designator. This format has three spaces between date and
                            ' time, while the other entries use one.
                            sText &= "<i><strong>" & If(IsDBNull(dt.Rows(i).Item("QDATETIME")), "", Format(dt.Rows(i).Item("QDATETIME"), "dd/MM/yyyy   hh:mm:ss tt")) & "</strong></i></div>"
                            ' The title attribute repeats the encoded name and query so the full
                            ' text shows on hover, even when the visible cell is clipped by the
                            ' ellipsis styling.
                            sText &= "<div class='Query' title='" & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Asked :&nbsp;" & HtmlText(dt.Rows(i).Item("QUERY")) & "' >"

                            sText &= HtmlText(dt.Rows(i).Item("QUERY"))

                            ' FILEPATH holds comma-separated file names, and each becomes its own
                            ' link under sPath. For example, "a.pdf,b.jpg" gives two links ending
                            ' in /ProcedureRequest/a.pdf and /ProcedureRequest/b.jpg. An empty
                            ' name, such as the middle one in "a,,b", links to the folder itself.
                            If Not IsDBNull(dt.Rows(i).Item("FILEPATH")) Then
                                Dim s As String = dt.Rows(i).Item("FILEPATH")
                                Dim ss() As String
                                ss = s.Split(",")
                                Dim count As Integer = ss.Length
                                If count > 0 Then
                                    For x As Integer = 0 To count - 1
                                        sText += "<a target='_blank' href='" + HtmlText(sPath + "/" + ss(x)) + "'>" + "<img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                                    Next
                                End If
                            End If
                            sText += "</div>"
                            sText += "</td>"
                            sText += "</tr>"
                        ElseIf dt.Rows(i).Item("TYPE") = "REP" Then
                            sText += "<tr>"
                            sText += "<td align='right' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                            sText &= " <div>" & "<i><strong> <" & " " & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Replied " & "</strong></i>"
                            If dt.Rows(i).Item("IQC_QUERYASKTO") = "D" Then
                                sText += "<div class='RUserType' title='Doctor' style='background:red  !important'>D</div>"
                            ElseIf dt.Rows(i).Item("IQC_QUERYASKTO") = "N" Then
                                sText += "<div class='RUserType' title='Nurse' style='background:green !important'>N</div>"
                            Else
                                sText += "<div class='RUserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                            End If
                            If dt.Rows(i).Item("IQC_QUERYTYPE") <> "I" Then
                                sText += "<img class='RUserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'>"
                            End If
                            sText &= "<i><strong>" & If(IsDBNull(dt.Rows(i).Item("QDATETIME")), "", Format(dt.Rows(i).Item("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & "</strong></i></div>"
                            sText &= "<div class='RQuery' title='" & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Replied :&nbsp;" & HtmlText(dt.Rows(i).Item("QUERY")) & "' >"
                            sText &= HtmlText(dt.Rows(i).Item("QUERY"))

                            If Not IsDBNull(dt.Rows(i).Item("FILEPATH")) Then
                                Dim s As String = dt.Rows(i).Item("FILEPATH")
                                Dim ss() As String
                                ss = s.Split(",")
                                Dim count As Integer = ss.Length
                                If count > 0 Then
                                    For x As Integer = 0 To count - 1
                                        sText += "<a target='_blank' href='" + HtmlText(sPath + "/" + ss(x)) + "'>" + "<img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                                    Next
                                End If
                            End If
                            sText += "</div>"
                            sText += "</td>"
                            sText += "</tr>"
                        ElseIf dt.Rows(i).Item("TYPE") = "EXTSUBMIT" Then
                            sText += "<tr>"
                            sText += "<td align='left' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                            If dt.Rows(i).Item("IQC_QUERYTYPE") = "E" Then
                                sText += "<span class='UserType' tooltip='External Query Submitted' style='background:#4D73FC !important'>Submitted</span>"
                            End If
                            sText &= "<div>" & "<i><strong>" & If(IsDBNull(dt.Rows(i).Item("QDATETIME")), "", Format(dt.Rows(i).Item("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & "</strong></i></div>"
                            sText &= "<div class='Query' title='" & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Asked :&nbsp;" & HtmlText(dt.Rows(i).Item("QUERY")) & "' >"
                            sText &= HtmlText(dt.Rows(i).Item("QUERY"))
                            ' Unlike ASK and REP, FILEPATH is not split here, so a comma-separated
                            ' value becomes a single href.
                            If Not IsDBNull(dt.Rows(i).Item("FILEPATH")) Then
                                sText &= "<a target='_blank' href='" + HtmlText(sPath + "/" & dt.Rows(i).Item("FILEPATH")) & "'>" + "<img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                            End If
                            sText += "</div>"
                            sText += "</td>"
                            sText += "</tr>"
                        End If
                        ' Only the final row updates the hidden fields. txtQuery gets its query
                        ' text, with DBNull giving an empty string. A DBNull IQC_QUERYASKTO leaves
                        ' qryAskTo with whatever value it already had.
                        If i = dt.Rows.Count - 1 Then
                            txtQuery.Value = IIf(IsDBNull(dt.Rows(i).Item("QUERY")), "", dt.Rows(i).Item("QUERY"))
                            If Not IsDBNull(dt.Rows(i).Item("IQC_QUERYASKTO")) Then
                                qryAskTo.Value = dt.Rows(i).Item("IQC_QUERYASKTO")
                            End If
                        End If
                    Else
                        ' externalHeader marks that the "External Query-" header has been written,
                        ' so it appears once, before the first external row.
                        If externalHeader = 0 Then
                            ' The header is written here for the first external row, but lastDate
                            ' is not updated at this point. The next external row is therefore
                            ' compared with the date of the last header written before it.
                            sText += "<tr><td  style=' display:none;'  ><strong>External Query-"
                            sText &= IIf(IsDBNull(dt.Rows(i).Item("QDATE")), "", dt.Rows(i).Item("QDATE"))
                            sText += "</strong><img src='../Img/print.png' alt='Print' title='Print Query Log' style='border: none;float:right;display:none;' id='btnPrint_e'></td></tr>"
                            externalHeader = 1
                        Else
                            ' External date rows are visible, centred separators styled with the
                            ' HeadDt class, unlike the hidden internal ones.
                            If lastDate <> IIf(IsDBNull(dt.Rows(i).Item("QDATE")), "", dt.Rows(i).Item("QDATE")) Then
                                sText += "<tr><td  class='HeadDt' colspan='1' align='center'><strong>"
                                sText &= IIf(IsDBNull(dt.Rows(i).Item("QDATE")), "", dt.Rows(i).Item("QDATE"))
                                sText += "</strong></td></tr>"
                                lastDate = IIf(IsDBNull(dt.Rows(i).Item("QDATE")), "", dt.Rows(i).Item("QDATE"))
                            End If
                        End If
                        ' The external branch repeats the internal ASK, REP and EXTSUBMIT markup.
                        ' Here IQC_QUERYTYPE is never "I", so every ASK and REP entry also gets
                        ' the Priority03 external-query icon.
                        If dt.Rows(i).Item("TYPE") = "ASK" Then
                            '-----query log
                            sText += "<tr>"
                            sText += "<td align='left' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                            sText += "<div class='UserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                            If dt.Rows(i).Item("IQC_QUERYTYPE") <> "I" Then
                                sText += "<img class='UserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'>"
                            End If
                            sText &= "<div>" & "<i><strong>&nbsp;&nbsp;" & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Asked >" & "</strong></i> "
                            sText &= "<i><strong>" & If(IsDBNull(dt.Rows(i).Item("QDATETIME")), "", Format(dt.Rows(i).Item("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & "</strong></i></div>"
                            sText &= "<div class='Query' title='" & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Asked :&nbsp;" & HtmlText(dt.Rows(i).Item("QUERY")) & "' >"
                            sText &= HtmlText(dt.Rows(i).Item("QUERY"))
                            If Not IsDBNull(dt.Rows(i).Item("FILEPATH")) Then
                                Dim s As String = dt.Rows(i).Item("FILEPATH")
                                Dim ss() As String
                                ss = s.Split(",")
                                Dim count As Integer = ss.Length
                                If count > 0 Then
                                    For x As Integer = 0 To count - 1
                                        sText += "<a target='_blank' href='" + HtmlText(sPath + "/" + ss(x)) + "'>" + "<img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                                    Next
                                End If
                            End If
                            sText += "</div>"
                            sText += "</td>"
                            sText += "</tr>"
                        ElseIf dt.Rows(i).Item("TYPE") = "REP" Then
                            sText += "<tr>"
                            sText += "<td align='right' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                            sText &= "<div>" & "<i><strong> <" & " " & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Replied " & "</strong></i>"
                            If dt.Rows(i).Item("IQC_QUERYASKTO") = "D" Then
                                sText += "<div class='RUserType' title='Doctor' style='background:red  !important'>D</div>"
                            ElseIf dt.Rows(i).Item("IQC_QUERYASKTO") = "N" Then
                                sText += "<div class='RUserType' title='Nurse' style='background:green !important'>N</div>"
                            Else
                                sText += "<div class='RUserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                            End If
                            If dt.Rows(i).Item("IQC_QUERYTYPE") <> "I" Then
                                sText += "<img class='RUserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'>"
                            End If
                            sText &= " <i><strong>" & If(IsDBNull(dt.Rows(i).Item("QDATETIME")), "", Format(dt.Rows(i).Item("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & "</strong></i></div>"
                            sText &= "<div class='RQuery' title='" & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Replied :&nbsp;" & HtmlText(dt.Rows(i).Item("QUERY")) & "' >"
                            sText &= HtmlText(dt.Rows(i).Item("QUERY"))
                            If Not IsDBNull(dt.Rows(i).Item("FILEPATH")) Then
                                Dim s As String = dt.Rows(i).Item("FILEPATH")
                                Dim ss() As String
                                ss = s.Split(",")
                                Dim count As Integer = ss.Length
                                If count > 0 Then
                                    For x As Integer = 0 To count - 1
                                        sText += "<a target='_blank' href='" + HtmlText(sPath + "/" + ss(x)) + "'>" + "<img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                                    Next
                                End If
                            End If

                            sText += "</div>"
                            sText += "</td>"
                            sText += "</tr>"
                        ElseIf dt.Rows(i).Item("TYPE") = "EXTSUBMIT" Then
                            sText += "<tr>"
                            sText += "<td align='left' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                            ' Only an IQC_QUERYTYPE of "E" gets the "Submitted" badge. Other
                            ' non-internal codes show the entry without a badge.
                            If dt.Rows(i).Item("IQC_QUERYTYPE") = "E" Then
                                sText += "<span class='UserType' tooltip='External Query Submitted' style='background:#4D73FC !important'>Submitted</span>"
                            End If
                            sText &= "<div>" & "<i><strong>" & If(IsDBNull(dt.Rows(i).Item("QDATETIME")), "", Format(dt.Rows(i).Item("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & "</strong></i></div>"
                            sText &= "<div class='Query' title='" & HtmlText(dt.Rows(i).Item("USC_NAME")) & "&nbsp;Asked :&nbsp;" & HtmlText(dt.Rows(i).Item("QUERY")) & "' >"
                            sText &= HtmlText(dt.Rows(i).Item("QUERY"))
                            If Not IsDBNull(dt.Rows(i).Item("FILEPATH")) Then
                                sText &= "<a target='_blank' href='" + HtmlText(sPath + "/" & dt.Rows(i).Item("FILEPATH")) & "'>" + "<img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                            End If
                            sText += "</div>"
                            sText += "</td>"
                            sText += "</tr>"
                        End If
                        ' This is the same last-row update as in the internal branch. Whichever
                        ' branch holds the final row is the one that sets txtQuery and qryAskTo.
                        If i = dt.Rows.Count - 1 Then
                            txtQuery.Value = IIf(IsDBNull(dt.Rows(i).Item("QUERY")), "", dt.Rows(i).Item("QUERY"))
                            If Not IsDBNull(dt.Rows(i).Item("IQC_QUERYASKTO")) Then
                                qryAskTo.Value = dt.Rows(i).Item("IQC_QUERYASKTO")
                            End If
                        End If
                    End If
                Next

                sText += " </table>"
            Else
                sText = "<table id='tblIssItem' class='mdl_rigt_cntnt_table CommonTable'  ><tr><td>No Data Found.</td></tr></table>"
            End If
            ' The legend explains the I, D and N badges, the external icon and the Submitted
            ' badge. It is fixed 130px above the bottom of the viewport and is appended after both
            ' the data table and the no-data table.
            sText += "<div style='position:fixed;bottom:130px;font-size: 11px; '> <table class='mdl_rigt_cntnt_table' style='width:100%;height:auto;colour:black; border:none;padding:0px;'><tr>" _
                    + "<td  align='left'>" _
                    + "<img class='UserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'><span class='UserTypeText' >Ext. Query</span>" _
                    + "<span class='UserType' title='Insurance' style='background:yellow;color:black; !important'>I</span><span class='UserTypeText' >Insurance</span>" _
                    + "<span class='UserType' title='Doctor' style='background:red !important'>D</span><span class='UserTypeText' >Doctor</span>" _
                    + "<span class='UserType' title='Nurse' style='background:green !important'>N</span><span class='UserTypeText' >Nurse</span>" _
                    + "<span class='UserType' title='Ext. Query Submitted' style='background:#4D73FC !important'>Submitted</span><span class='UserTypeText' >Ext. Query Submitted</span></td></tr></table> </div>"
            ' divDetails is assigned only after the whole string is built, so an exception partway
            ' through leaves its earlier content unchanged.
            divDetails.InnerHtml = sText
        Catch ex As Exception
            ' The log entry records the method name, the exception message and the raw request
            ' URL. The exception is not rethrown, so the page still renders.
            Gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & "" & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns an empty string for Nothing or DBNull, and otherwise the HTML-encoded text of the
    ''' value, so "&lt;b&gt;" becomes "&amp;lt;b&amp;gt;". It is used for names, query text and
    ''' attachment hrefs.
    ''' </summary>
    Private Shared Function HtmlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return HttpUtility.HtmlEncode(value.ToString())
    End Function
#End Region

End Class
