Imports System
Imports System.IO
Imports System.Data
Imports System.Configuration
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Collections.Generic
Imports System.Linq
Imports eAuthorization
Imports clsDBLineOperation

Partial Class NS_DischargeRequest
    Inherits System.Web.UI.Page

#Region "E-Authorization"
    ''' <summary>
    ''' Decides whether e-authorization is enabled for the current facility, insurer and TPA, and if
    ''' so builds the request XML, uploads it through the ValidateTransactions SOAP client and
    ''' stores the authorization ID. It returns True only when the upload reports an empty status.
    ''' It returns False when the flags block the request or when the service returns any status
    ''' text.
    ''' </summary>
    Private Function eAuthorization(ByVal VisitNo As String, pt_no As String, ByVal DoCode As String) As Boolean

        Dim blnEauth As Boolean = False
        Dim strDHALoginName As String = "", strDHALoginPassword As String = ""
        Dim dtEclaimSettings As New DataTable
        Dim objEclaimSettingsBLL As New SettingsBLL
        Dim objInsuranceBLL As New InsuranceBLL
        Dim strRawXml As String, strDispositionFlag As String
        Dim strEauthLink As String = ""
        Dim strErrorText As String = ""
        strRawXml = ""
        strDispositionFlag = ""
        Dim objhosp As New HospitalDto
        Dim objCeedBLL As New CeedBLL
        Dim strAuthId As String = ""
        Dim strXMLFileName As String = ""
        Dim strPriorID As String = ""
        Dim strfilepath As String = ""
        Dim objOCDto As New OpConsultDto, objOCDtoNew As New OpConsultDto
        Dim objEauthorizationDto As New InsEAuthorsation
        Dim objweb As New GenFunction
        Dim objOpBLL As New OpConsultBLL

        Dim objInvBLL As New InvestigationBLL
        Dim arrCeedDto As List(Of CeedDto) = New List(Of CeedDto)

        ' The flags are looked up from the session's hoCode plus the insurer and TPA codes held in
        ' hidden fields, so those fields must be populated before this runs.
        objEauthorizationDto = objInsuranceBLL.EauthFlag(Session("hoCode"), hdn_incode.Value, hdn_tpacode.Value)
        ' ClinicFlag must always be "Y". The insurer and TPA flags only count when their hidden
        ' code is non-empty. For example, an empty hdn_incode makes the IIf yield "Y" whatever
        ' InsuranceFlag holds. Otherwise the method skips the service call and returns False.
        If objEauthorizationDto.ClinicFlag = "Y" _
            And IIf(hdn_incode.Value = "", "Y", objEauthorizationDto.InsuranceFlag) = "Y" _
            And IIf(hdn_tpacode.Value = "", "Y", objEauthorizationDto.TPAFlag) = "Y" Then

            ' Settings come back as PARAMID/PARAMVALUE rows. Unknown IDs are ignored, and a
            ' repeated ID overwrites the earlier value because the loop keeps the last match.
            dtEclaimSettings = objEclaimSettingsBLL.GetEClaimSettings()
            'Get HOspital Settings Details 
            For i As Integer = 0 To dtEclaimSettings.Rows.Count - 1
                Select Case dtEclaimSettings.Rows(i)("PARAMID")
                    Case "DHALOGINNAME"
                        strDHALoginName = dtEclaimSettings.Rows(i)("PARAMVALUE")
                    Case "DHALOGINPASSWORD"
                        strDHALoginPassword = dtEclaimSettings.Rows(i)("PARAMVALUE")
                    Case "DHADISPOSITIONFLAG"
                        strDispositionFlag = dtEclaimSettings.Rows(i)("PARAMVALUE")
                    Case "SENDERID"
                        ' Sender IDs and the endpoint link map DBNull to an empty string. The
                        ' login name, password and disposition flag are assigned from the cell as
                        ' it is.
                        objhosp.HospitalSenderID = IIf(IsDBNull(dtEclaimSettings.Rows(i)("PARAMVALUE")), "", dtEclaimSettings.Rows(i)("PARAMVALUE"))
                    Case "PHSENDERID"
                        objhosp.HospitalPhSenderID = IIf(IsDBNull(dtEclaimSettings.Rows(i)("PARAMVALUE")), "", dtEclaimSettings.Rows(i)("PARAMVALUE"))
                    Case "EAUTHLINK"
                        strEauthLink = IIf(IsDBNull(dtEclaimSettings.Rows(i)("PARAMVALUE")), "", dtEclaimSettings.Rows(i)("PARAMVALUE"))
                End Select
            Next

            ' The name is built to the second, as "eAuthReq_" then day-month-year and
            ' hour-minute-second with dashes, then ".xml". It doubles as the prior ID sent with
            ' the upload, so two requests in the same second share one.
            strXMLFileName = "eAuthReq_" & Format(Now, "dd-MM-yyyy HH-mm-ss") & ".xml"
            strPriorID = strXMLFileName
            objOCDto.eAuthFileName = strPriorID

            ' Consultation data is fetched by the doctor in hdndoc, not by the DoCode argument,
            ' and this returned object is what is sent, updated and logged below.
            objOCDtoNew = objOpBLL.GetOpConsultation(VisitNo, pt_no, hdndoc.Value, "N")
            Dim strAttchPath As String = ConfigurationManager.AppSettings("PatientFileFolder")
            ' A missing PatientFileFolder key falls back to "PatientDocs/", an empty value means
            ' no prefix, and any other value gets a trailing slash. For example, "Files" with
            ' pt_no " P1 " gives "Files/P1/ProcedureRequestFiles/".
            If IsNothing(strAttchPath) Then
                strAttchPath = "PatientDocs/"
            ElseIf String.IsNullOrEmpty(strAttchPath) Then
                strAttchPath = ""
            Else
                strAttchPath = String.Concat(strAttchPath, "/")
            End If
            Dim strfolder As String = String.Concat(strAttchPath, pt_no.Trim(), "/ProcedureRequestFiles/")
            ' Sizing with Rows.Count - 1 gives an empty array when the grid has no rows, so the
            ' generator still receives a non-null array.
            Dim fileArray As String() = New String(grdProcDetls.Rows.Count - 1) {}
            If grdProcDetls.Rows.Count > 0 Then
                For intCo As Integer = 0 To grdProcDetls.Rows.Count - 1
                    fileArray(intCo) = DirectCast(grdProcDetls.Rows(intCo).FindControl("hdn_procfilename"), HtmlInputHidden).Value
                Next
            End If
            ' The procedure file names from the grid are passed with no remarks and a final False.
            ' The cancel path passes True there, along with procedure codes and remarks.
            strRawXml = objCeedBLL.Generate_eAuthorization(pt_no, VisitNo, hdndoc.Value, arrCeedDto, objOCDtoNew, objhosp, False, strDispositionFlag, strAuthId, strXMLFileName, strfolder, fileArray, Nothing, "", False)
            ' Whatever strAuthId holds after generation becomes the eAuthID that
            ' UpdateAuthorizationID stores below.
            objOCDtoNew.eAuthID = strAuthId

            Dim procstatus As String = ""
            Dim ErrorMsg As Byte() = Nothing
            ' ASCII encoding replaces any non-ASCII character in the XML with "?" before upload.
            Dim rawXmlBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(strRawXml)
            ' The endpoint configuration name comes from config, while the address is the
            ' EAUTHLINK setting, so the settings row controls where the request goes.
            Dim transService = New eAuthorization.ValidateTransactionsSoapClient("ValidateTransactionsSoap1", strEauthLink)
            ' procstatus and ErrorMsg are read after this call as the service's status text and
            ' error payload.
            transService.UploadTransaction(strDHALoginName, strDHALoginPassword, rawXmlBytes, strPriorID, procstatus, ErrorMsg)

            ' Error files go to an XML folder one level above the page's folder.
            strfilepath = String.Concat((Server.MapPath("..")), "\XML\")
            ' The raw error payload is saved to a timestamped file before it is parsed, so the
            ' full response is kept even when no line matches the format below.
            If Not IsNothing(ErrorMsg) Then


                IO.File.AppendAllText((strfilepath & "eAuthError" & Format(DateAndTime.Now, "dd-MM-yyyy HH-mm-ss") & ".xml"), System.Text.Encoding.ASCII.GetString(ErrorMsg))

                Dim strerror = System.Text.Encoding.ASCII.GetString(ErrorMsg)
                Dim arrmsgvalues As String()
                ' The payload is split on carriage returns only. Index 0 is skipped as a header,
                ' and a line holding only a leftover line feed still has length 1.
                arrmsgvalues = strerror.Split(Chr(13))
                Dim Spliter As String()

                strErrorText &= "<br/><div class=""ErrorInnerMsg EnableSelection"">"
                For Ictr As Integer = 1 To arrmsgvalues.Length - 1
                    If arrmsgvalues(Ictr).Length > 0 Then
                        Spliter = arrmsgvalues(Ictr).Split(",")
                        If Spliter.Length >= 7 Then
                            strErrorText &= "<b>" & Ictr & "</b>. " & Spliter(2) & " > " & Spliter(3) & " > " & Spliter(6) & "<br/>"
                        End If
                    End If
                Next
                strErrorText &= "</div>"
            End If
            ' The authorization ID is saved with True after every upload attempt, before the
            ' status is checked.
            objInvBLL.UpdateAuthorizationID(objOCDtoNew, True)
            ' Any non-empty status counts as failure here: the button is relabelled, the status
            ' and formatted errors are logged, and False is returned.
            If procstatus <> "" Then
                objweb.RunScript(Me, "$('#btnCeed').text('DHPO Response');", True)
                objCeedBLL.SaveCEEDLog(objOCDtoNew, procstatus & strErrorText)
                blnEauth = False
            Else
                blnEauth = True
            End If

        End If
        Return blnEauth

    End Function

    ''' <summary>
    ''' Sends a cancellation request for the procedures listed in the grid and, when no error text
    ''' comes back, records the change with UpdateAuthorizationID(False). It returns True on success
    ''' and also when the service returns a status without error rows. The Finally block re-enables
    ''' btSave on every exit, including the early return for an empty grid.
    ''' </summary>
    Private Function CanceleAuthorization(ByVal VisitNo As String, pt_no As String, ByVal DoCode As String) As Boolean
        Try
            Dim objInvBLL As New InvestigationBLL
            Dim objOCDto As New OpConsultDto, objOpDtonew As New OpConsultDto
            Dim objhosp As New HospitalDto
            Dim arrCeedDto As List(Of CeedDto) = New List(Of CeedDto)
            Dim objweb As New GenFunction
            Dim objOpBLL As New OpConsultBLL
            Dim strDispositionFlag As String = "", strXMLFileName As String = ""
            Dim strAuthId As String = ""
            Dim strPriorID As String = ""
            Dim objCeedBLL As New CeedBLL
            Dim strfilepath As String = ""
            Dim objSettingsBll As New SettingsBLL
            Dim dt_ceedSet As New DataTable
            Dim strDHALoginName As String = "", strDHALoginPassword As String = "", strEauthLink As String = ""
            ' The Ceed button is hidden up front and only shown again by the failure or status
            ' branches below.
            btnCeed.Style.Add("display", "none")
            ' Without procedures there is nothing to cancel, so the method warns and stops before
            ' reading settings or calling the service.
            If grdProcDetls.Rows.Count = 0 Then
                RunScript("ShowError('Warning','No procedures for cancellation.');", False)
                Return False
            End If
            dt_ceedSet = objSettingsBll.GetEClaimSettings()
            For i As Integer = 0 To dt_ceedSet.Rows.Count - 1
                Select Case dt_ceedSet.Rows(i)("PARAMID")
                    Case "DHALOGINNAME"
                        strDHALoginName = dt_ceedSet.Rows(i)("PARAMVALUE")
                    Case "DHALOGINPASSWORD"
                        strDHALoginPassword = dt_ceedSet.Rows(i)("PARAMVALUE")
                    Case "DHADISPOSITIONFLAG"
                        strDispositionFlag = dt_ceedSet.Rows(i)("PARAMVALUE")
                    Case "SENDERID"
                        objhosp.HospitalSenderID = IIf(IsDBNull(dt_ceedSet.Rows(i)("PARAMVALUE")), "", dt_ceedSet.Rows(i)("PARAMVALUE"))
                    Case "PHSENDERID"
                        objhosp.HospitalPhSenderID = IIf(IsDBNull(dt_ceedSet.Rows(i)("PARAMVALUE")), "", dt_ceedSet.Rows(i)("PARAMVALUE"))
                    Case "EAUTHLINK"
                        strEauthLink = IIf(IsDBNull(dt_ceedSet.Rows(i)("PARAMVALUE")), "", dt_ceedSet.Rows(i)("PARAMVALUE"))
                End Select
            Next

            strXMLFileName = "eAuthReq_" & Format(Now, "dd-MM-yyyy HH-mm-ss") & ".xml"
            strPriorID = strXMLFileName
            objOCDto.DoctorCode = DoCode
            objOCDto.VisitSlNo = VisitNo
            objOCDto.PatientNo = pt_no
            objOCDto.UserCode = Session("UserCode")
            objOCDto.eAuthFileName = strPriorID
            ' VisitDate is copied from the stored consultation onto objOCDto.
            objOpDtonew = objOpBLL.GetOpConsultation(VisitNo, pt_no, hdndoc.Value, "N")
            objOCDto.VisitDate = objOpDtonew.VisitDate


            Dim strAttchPath As String = ConfigurationManager.AppSettings("PatientFileFolder")
            If IsNothing(strAttchPath) Then
                strAttchPath = "PatientDocs/"
            ElseIf String.IsNullOrEmpty(strAttchPath) Then
                strAttchPath = ""
            Else
                strAttchPath = String.Concat(strAttchPath, "/")
            End If

            'Get AttachmentFolder
            Dim strfolder As String = String.Concat(strAttchPath, pt_no.Trim(), "/ProcedureRequestFiles/")


            ' Both arrays are filled row by row, so index i in each refers to the same grid row.
            Dim fileArray As String() = New String(grdProcDetls.Rows.Count - 1) {}
            Dim fileArrayFilecode As String() = New String(grdProcDetls.Rows.Count - 1) {}
            If grdProcDetls.Rows.Count > 0 Then
                For intCo As Integer = 0 To grdProcDetls.Rows.Count - 1
                    fileArray(intCo) = DirectCast(grdProcDetls.Rows(intCo).FindControl("hdn_procfilename"), HtmlInputHidden).Value
                    fileArrayFilecode(intCo) = DirectCast(grdProcDetls.Rows(intCo).FindControl("hdn_dpd_code"), HtmlInputHidden).Value
                Next
            End If
            ' The file name, prior ID and consultation are taken again here, and these later
            ' values are the ones sent with the cancellation.
            strXMLFileName = "eAuthReq_" & Format(Now, "dd-MM-yyyy HH-mm-ss") & ".xml"
            strPriorID = strXMLFileName
            objOCDto.eAuthFileName = strPriorID
            objOpDtonew = objOpBLL.GetOpConsultation(VisitNo, pt_no, hdndoc.Value, "N")
            ' The procedure codes go in the slot where submission passes file names, followed by
            ' the file names, the user's remarks and True.
            Dim strRawXml As String = objCeedBLL.Generate_eAuthorization(pt_no, VisitNo, hdndoc.Value, arrCeedDto, objOpDtonew, objhosp, False, strDispositionFlag, strAuthId, strXMLFileName, strfolder, fileArrayFilecode, fileArray, txtRemarks.Value, True)
            objOpDtonew.eAuthID = strAuthId
            Dim procStatus As String = ""
            Dim strErrorText As String = ""
            ' Failures in the upload, error parsing or ID update are caught here. They are logged,
            ' the Ceed button is shown again and False is returned, while the outer Finally still
            ' runs.
            Try
                Dim ErrorMsg As Byte() = Nothing
                Dim rawXmlBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(strRawXml)
                Dim transService = New eAuthorization.ValidateTransactionsSoapClient("ValidateTransactionsSoap1", strEauthLink)
                transService.UploadTransaction(strDHALoginName, strDHALoginPassword, rawXmlBytes, strPriorID, procStatus, ErrorMsg)
                strfilepath = String.Concat((Server.MapPath("..")), "\XML\")
                If Not IsNothing(ErrorMsg) Then

                    IO.File.AppendAllText((strfilepath & "eAuthCancelError" & Format(DateAndTime.Now, "dd-MM-yyyy HH-mm-ss") & ".xml"), System.Text.Encoding.ASCII.GetString(ErrorMsg))
                    Dim strerror = System.Text.Encoding.ASCII.GetString(ErrorMsg)
                    Dim arrmsgvalues As String()
                    arrmsgvalues = strerror.Split(Chr(13))
                    Dim Spliter As String()

                    strErrorText &= "<br/><div class=""ErrorInnerMsg EnableSelection"">"
                    For Ictr As Integer = 1 To arrmsgvalues.Length - 1
                        If arrmsgvalues(Ictr).Length > 0 Then
                            Spliter = arrmsgvalues(Ictr).Split(",")
                            If Spliter.Length >= 7 Then
                                strErrorText &= "<b>" & Ictr & "</b>. " & Spliter(2) & " > " & Spliter(3) & " > " & Spliter(6) & "<br/>"
                            End If
                        End If
                    Next
                    strErrorText &= "</div>"
                End If

                ' The authorization ID is cleared via the False flag only when no error rows were
                ' parsed. An unparseable error payload leaves strErrorText empty and still
                ' updates.
                If strErrorText = "" Then
                    objInvBLL.UpdateAuthorizationID(objOpDtonew, False)
                End If
                ' Form inputs and the print and save buttons are re-enabled after any upload that
                ' did not throw.
                RunScript("   $('input, select,  textarea, #btn_Print, #btnSave').removeAttr('disabled'); ", True)
            Catch ex As Exception
                objweb.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
                objweb.RunScript(Me, "$('#btnCeed').css('display', '');", True)
                Return False
            End Try
            ' When the service returns status text it is logged and the Ceed button is shown. The
            ' method then returns before the success scripts below, giving True when no error rows
            ' were found and False otherwise.
            If procStatus <> "" Then
                objCeedBLL.SaveCEEDLog(objOpDtonew, procStatus & strErrorText)
                btnCeed.Style("display") = "inline-block"
                If strErrorText <> "" Then
                    Return False
                End If
                Return True
            Else
                If grdProcDetls.Rows.Count > 0 Then

                Else
                    objweb.RunScript(Me, "$('#btnCeed').css('display', 'none');", True)
                End If

            End If
            ' These scripts run only on an empty status. They show success, reset the date pickers
            ' and swap the cancel button for save.
            RunScript("ShowSuccess();", False)
            RunScript("setDatePicker();", False)
            RunScript("setminimumDate();", False)
            RunScript("$('#btSave').show();$('#btCanceleAuth').hide();", False)
            Return True
        Catch ex As Exception
            ' Any other failure, including settings or XML generation, is logged and reported as a
            ' failed cancellation.
            Dim objweb As New GenFunction
            objweb.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Warning','Failed to cancel eauthorization');", False)
            Return False
        Finally
            ' Runs on every exit path, so the save button is never left disabled by this method.
            RunScript("$('#btSave').removeAttr('disabled');", False)

        End Try
    End Function
#End Region

#Region "Attachment"
    ''' <summary>
    ''' Page method called from client script with a base64 file body. It writes the file to a temp
    ''' folder, ensures the patient's FTP folder exists, uploads the file, and returns a dictionary
    ''' whose Flag is Success or Failure. On success it adds Filename and Filepath.
    ''' </summary>
    <WebMethod()>
    Public Shared Function UploadAttachFile(ByVal data As String, ByVal ptno As String, ByVal filename As String) As Dictionary(Of String, String)
        Dim objweb As New GenFunction
        ' Decoding happens before the Try, so a malformed base64 string raises to the caller
        ' instead of returning a Failure dictionary.
        Dim imageBytes As Byte() = Convert.FromBase64String(data)
        Dim nStream As New MemoryStream(imageBytes, 0, imageBytes.Length)
        nStream.Write(imageBytes, 0, imageBytes.Length)
        Dim dicRes As New Dictionary(Of String, String)
        Dim fs As FileStream
        Dim sFilename As String = ""
        Dim strFolder As String = ""
        ' The temp folder is Documents\Temp, one level above the page's own folder on the server.
        Dim tempath As String = HttpContext.Current.Server.MapPath(".") & ("\..\Documents\Temp\")
        ' The first slash-separated segment of ptno is used below as the patient's base folder on
        ' FTP.
        Dim arrPtnDet() As String = ptno.Split("/")
        Try

            'Ftp call------------
            Dim objSettingsBll As New SettingsBLL
            Dim strFtpPath As String = ""
            Dim objHospDto As New HospitalSettingsDto
            objHospDto = objSettingsBll.GetHospitalSettings()
            strFtpPath = objHospDto.FtpImagePath
            ' Only the last path component of the client's file name is kept. For example,
            ' "C:\x\scan.pdf" with ptno "P1/2" yields "P1_2scan.pdf".
            filename = Path.GetFileName(filename)
            sFilename = ptno.Replace("/", "_") & filename
            ' The request is rejected when ptno fails the folder-name rules or when the combined
            ' name resolves outside the temp folder. In that case only Flag is returned, with no
            ' Filename.
            If Not IsPatientFolderName(ptno) OrElse Not Path.GetFullPath(tempath & sFilename).StartsWith(Path.GetFullPath(tempath), StringComparison.OrdinalIgnoreCase) Then
                sFilename = ""
                dicRes.Add("Flag", "Failure")
                Return dicRes
            End If
            If Not (nStream Is System.IO.Stream.Null) Or Not IsNothing(nStream) Then
                If Not Directory.Exists(tempath) Then
                    Directory.CreateDirectory(tempath)
                End If
                ' Any earlier temp file of the same name is removed first, because
                ' FileMode.CreateNew throws when the file exists.
                If (New FileInfo(tempath & sFilename)).Exists Then
                    IO.File.Delete(tempath & sFilename)
                End If

                fs = New FileStream(tempath & sFilename, FileMode.CreateNew, FileAccess.ReadWrite)
                fs.Write(imageBytes, 0, imageBytes.Length)
                fs.Dispose()
            End If
            ' The same PatientFileFolder fallback as the e-authorization methods, so uploads land
            ' in the folder those methods pass to the XML generator.
            Dim strAttchPath As String = ConfigurationManager.AppSettings("PatientFileFolder")
            If IsNothing(strAttchPath) Then
                strAttchPath = "PatientDocs/"
            ElseIf String.IsNullOrEmpty(strAttchPath) Then
                strAttchPath = ""
            Else
                strAttchPath = String.Concat(strAttchPath, "/")
            End If

            strFolder = strAttchPath & ptno.Trim() & "/ProcedureRequestFiles/"

            ' Creates the ProcedureRequestFiles folder under the patient's path, and the patient's
            ' base folder if that is needed first.
            If FolderCreate1(strFolder, objHospDto.FtpUserName, objHospDto.FtpPassword, objHospDto.FtpImagePath, strAttchPath & arrPtnDet(0)) Then

            Else
                dicRes.Add("Flag", "Failure")
            End If

            ' The result of uploadfile alone decides between Success and Failure. The temp file
            ' path is passed along with the bytes.
            If uploadfile(imageBytes, objHospDto.FtpImagePath & "/" & strFolder & sFilename, objHospDto.FtpUserName, objHospDto.FtpPassword, strFtpPath, strFolder, tempath & sFilename) Then
                dicRes.Add("Flag", "Success")
                dicRes.Add("Filename", sFilename)
                ' Filepath is the public web path, WebImagePath plus the same relative folder and
                ' file name used on FTP.
                dicRes.Add("Filepath", objHospDto.WebImagePath & "/" & strFolder & sFilename)
            Else
                dicRes.Add("Flag", "Failure")
                dicRes.Add("Filename", sFilename)
            End If
            ' The temp copy is removed whether the upload succeeded or not.
            If (New FileInfo(tempath & sFilename)).Exists Then
                IO.File.Delete(tempath & sFilename)
            End If
            Return dicRes
        Catch ex As Exception
            ' sFilename is still empty if the failure came before it was built, in which case this
            ' checks the temp folder path itself.
            If (New FileInfo(tempath & sFilename)).Exists Then
                IO.File.Delete(tempath & sFilename)
            End If
            objweb.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            dicRes.Add("Flag", "Failure")
            Return dicRes
        Finally

            ' The memory stream is released on every path, including the early rejection.
            nStream.Flush()
            nStream.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Accepts a patient number for use as folder path segments. It rejects backslash, colon,
    ''' percent and invalid path characters. It also rejects any non-empty slash-separated part made
    ''' only of dots and spaces, so "P1/../x" fails while "P1//2" passes.
    ''' </summary>
    Private Shared Function IsPatientFolderName(ByVal ptno As String) As Boolean
        If ptno.IndexOfAny(New Char() {"\"c, ":"c, "%"c}) >= 0 OrElse ptno.IndexOfAny(Path.GetInvalidPathChars()) >= 0 Then
            Return False
        End If
        For Each strPart As String In ptno.Split("/"c)
            If strPart.Length > 0 AndAlso strPart.Trim().Trim("."c).Length = 0 Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Creates folder_name on the FTP server with a MakeDirectory request. When the server answers
    ''' 550 with a path-not-found description, it first creates patientfolder and then retries the
    ''' full folder once.
    ''' </summary>
    Private Shared Function FolderCreate1(ByVal folder_name As String, ByVal userName As String, ByVal pass As String, ByVal ftpPath As String, ByVal patientfolder As String) As Boolean
        Try
            Dim tmpReqFTP As System.Net.FtpWebRequest
            ' The folder is relative to the configured FTP root, such as root "/"
            ' "PatientDocs/P1/ProcedureRequestFiles/".
            tmpReqFTP = System.Net.FtpWebRequest.Create(ftpPath & "/" & folder_name)
            tmpReqFTP.Credentials = New System.Net.NetworkCredential(userName, pass)
            tmpReqFTP.Method = System.Net.WebRequestMethods.Ftp.MakeDirectory
            ' KeepAlive is off, so each directory request uses its own connection.
            tmpReqFTP.KeepAlive = False
            Dim resp As System.Net.FtpWebResponse = tmpReqFTP.GetResponse()
            resp.Close()

        Catch wbex As System.Net.WebException
            ' FTP errors arrive as a WebException whose Response carries the server's status code
            ' and text.
            Dim resp As System.Net.FtpWebResponse = wbex.Response
            If resp IsNot Nothing Then resp.Close()
            If resp IsNot Nothing AndAlso resp.StatusCode = Net.FtpStatusCode.ActionNotTakenFileUnavailable Then
                ' A 550 reply whose text is not path-not-found is taken to mean the folder already
                ' exists, and True is returned.
                If InStr(resp.StatusDescription, "The system cannot find the path specified") > 0 Then
                    ' The retry passes folder_name as its own patientfolder, so the nested call
                    ' cannot recurse again.
                    If folder_name <> patientfolder AndAlso FolderCreate1(patientfolder, userName, pass, ftpPath, patientfolder) Then
                        If FolderCreate1(folder_name, userName, pass, ftpPath, folder_name) Then
                            Return True
                        End If
                    Else
                        ' Reached when folder_name equals patientfolder or the patient folder call
                        ' returns False, and True is returned.
                        Return True
                    End If
                Else
                    Return True
                End If

            End If
            If resp IsNot Nothing Then resp.Close()
            Dim objweb As New GenFunction
            ' Errors other than the 550 cases above are logged, and execution continues to the
            ' final return.
            objweb.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & wbex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, wbex, "", "")
        End Try
        Return True
    End Function
#End Region
End Class
