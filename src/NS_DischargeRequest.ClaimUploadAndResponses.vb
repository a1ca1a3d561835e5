' Uploads a file over FTP, serves an HTML table of stored response messages to client script, and
' prepares the grid's markup. UploadFile reads a local file, sends its bytes to the FTP URI and
' deletes the local copy once the server has answered. LoadResponse is a shared web method that
' turns the rows from CeedBLL.LoadResponse into table markup. It returns an empty string on any
' error. The smaller helpers either return their input unchanged or compare a type against a
' path's extension.
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports System.Data
Imports System.Web
Imports System.Web.Services
Imports System.Web.UI.WebControls
Imports System.Globalization
Imports System.IO
Imports System.Net

Partial Class NS_DischargeRequest
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The bytes sent come from the local file at filename, and FtpFileName is the full destination
    ''' URI.
    ''' </summary>
    Private Shared Function UploadFile(ByVal SourceFile As Byte(), ByVal FtpFileName As String, ByVal ftpUserName As String, ByVal ftpPassword As String, Optional ByVal ftppath As String = "", Optional ByVal filefolder As String = "", Optional ByVal filename As String = "") As Boolean
        Try
            Dim FileBuffer() As Byte

            Dim oRequest As FtpWebRequest
            Dim oStream As Stream

            ' Setup request.
            oRequest = DirectCast(WebRequest.Create(FtpFileName), FtpWebRequest)
            oRequest.Method = WebRequestMethods.Ftp.UploadFile
            oRequest.Credentials = New NetworkCredential(ftpUserName, ftpPassword)

            ' Following options are optional.
            oRequest.UsePassive = True
            oRequest.UseBinary = True
            oRequest.KeepAlive = False

            ' Get stream to transmit the file.
            Using fs As New FileStream(filename, FileMode.Open)

                ' The upper bound is length minus one, so a 1000-byte file gives indices 0 to 999;
                ' a file larger than Integer.MaxValue bytes overflows CInt.
                ReDim FileBuffer(CInt(fs.Length) - 1)
                fs.Read(FileBuffer, 0, CInt(fs.Length))
                fs.Flush()
                fs.Close()
                fs.Dispose()
            End Using
            ' ContentLength must be set before GetRequestStream opens the upload.
            oRequest.ContentLength = FileBuffer.Length
            oStream = oRequest.GetRequestStream()
            oStream.Write(FileBuffer, 0, FileBuffer.Length)
            oStream.Close()
            ' GetResponse finishes the transfer and raises a WebException if the server rejects
            ' it.
            Dim oUploadRep As FtpWebResponse = DirectCast(oRequest.GetResponse(), FtpWebResponse)
            oUploadRep.Close()
            ' The local file is deleted only after the server has confirmed the upload, so it
            ' stays in place if the upload fails.
            Dim fi As New FileInfo(filename)
            If fi.Exists Then
                System.IO.File.Delete(filename)
            End If
            Return True
        Catch e As WebException
            Dim objGen As New GenFunction()
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & e.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, e, "", "")
            Throw
        End Try
    End Function

    <WebMethod()>
    Public Shared Function LoadResponse(paramData As Dictionary(Of String, String)) As String
        Dim objCeedBLL As New CeedBLL()
        Dim result As String
        Try
            Dim visitNo As String = ""
            Dim Pt_no As String = ""
            Dim DoCode As String = ""
            Dim rowNo As Integer = 1
            ' All three keys are required; a missing key throws, and the catch turns that into an
            ' empty result.
            visitNo = paramData("visitNo").Trim()
            Pt_no = paramData("ptno").Trim()
            DoCode = paramData("doCode").Trim()
            Dim tbl As DataTable
            tbl = objCeedBLL.LoadResponse(Pt_no, DoCode, visitNo)

            ' With no rows the caller gets a readable message rather than an empty table.
            If tbl.Rows.Count > 0 Then
                Dim htmlTable As String = "<table style='width:100%;font-size: 13px !important;' class='TableData FS11 TableDataHover CommonTable dataTable'>" &
                                        "<thead><th>Sl#</th><th>Date</th><th>Message</th></thead><tbody style='font-size: 12px !important;'>"
                For Each tRow As DataRow In tbl.Rows
                    htmlTable &= "<tr>"
                    htmlTable &= "<td style='text-align:center'>" & rowNo & "</td>"
                    ' The invariant 12-hour format shows 14:05 as 02:05:00 PM.
                    htmlTable &= "<td>" & CDate(tRow("CLD_EDTDATE")).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture) & "</td>"
                    ' Messages are HTML-encoded, and pre-wrap keeps their line breaks visible.
                    htmlTable &= "<td style='white-space: pre-wrap;max-width: 300px;'>" & HttpUtility.HtmlEncode(tRow("CLC_MSG").ToString()) & "</td>"
                    htmlTable &= "</tr>"
                    rowNo += 1
                Next
                htmlTable &= "</tbody></table>"
                result = htmlTable
            Else
                result = "No response found."
            End If


        Catch ex As Exception
            Dim objGen As New GenFunction()
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' An empty string marks a failure, which the caller can tell apart from the
            ' no-response message.
            Return ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Each row is checked because the grid creates the header and pager rows only in some states.
    ''' </summary>
    Private Sub SetPager()
        grdProcDetls.UseAccessibleHeader = True

        If Not IsNothing(grdProcDetls.HeaderRow) Then
            grdProcDetls.HeaderRow.TableSection = TableRowSection.TableHeader
        End If

        If Not IsNothing(grdProcDetls.TopPagerRow) Then
            grdProcDetls.TopPagerRow.TableSection = TableRowSection.TableHeader
        End If

        If Not IsNothing(grdProcDetls.BottomPagerRow) Then
            grdProcDetls.BottomPagerRow.TableSection = TableRowSection.TableFooter
        End If

    End Sub

    Private Shared Function GetImageType(ByVal type As String) As String
        Return type
    End Function

    Private Shared Function GetDocumentType(ByVal type As String) As String
        Return type
    End Function

    Friend Class ImageFilter
        Public ImagePath As String
        Function IsImage(ByVal type As String) As Boolean
            ' Compares the trimmed type with the text after the last dot, case-sensitively, so
            ' "scan.PDF" matches "PDF" but not "pdf". A path with no dot is compared as a whole,
            ' and an empty type gives False.
            Return (type.Trim() = ImagePath.Substring(ImagePath.LastIndexOf(".") + 1).Trim() And type <> "")
        End Function
        Function IsDocs(ByVal type As String) As Boolean
            ' Uses the same extension comparison as IsImage.
            Return (type.Trim() = ImagePath.Substring(ImagePath.LastIndexOf(".") + 1).Trim() And type <> "")
        End Function

    End Class

End Class
