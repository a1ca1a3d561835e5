' Stands in for the e-claim post office's ValidateTransactions service: a plain ASMX web
' service whose UploadTransaction checks the credentials and the uploaded Prior.Request XML
' and answers the way the post office does (return code, errorMessage, CSV errorReport).

Namespace PostOffice

    <WebService(Namespace:="http://tempuri.org/")>
    <WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)>
    Public Class ValidateTransactions
        Inherits System.Web.Services.WebService

        Public Const RESULT_OK As Integer = 0
        Public Const RESULT_LOGIN As Integer = -1
        Public Const RESULT_NOT_XML As Integer = -2
        Public Const RESULT_CONTENT As Integer = -3

        Private Const REPORT_HEADER As String = "FileName,RecordID,Element,Value,Severity,Code,Description"
        Private Const DATE_FORMAT As String = "dd/MM/yyyy HH:mm"

        <WebMethod(Description:="Uploads a prior request transaction file and validates it.")>
        Public Function UploadTransaction(ByVal login As String, ByVal pwd As String, ByVal fileContent As Byte(), ByVal fileName As String, ByRef errorMessage As String, ByRef errorReport As Byte()) As Integer
            Dim arrFaults As New List(Of String)
            errorMessage = ""
            errorReport = Nothing
            If fileName Is Nothing Then fileName = ""

            Dim strLogin = System.Web.Configuration.WebConfigurationManager.AppSettings("Login")
            Dim strPassword = System.Web.Configuration.WebConfigurationManager.AppSettings("Password")
            If String.IsNullOrEmpty(strLogin) OrElse login <> strLogin OrElse pwd <> strPassword Then
                AddFault(arrFaults, fileName, "", "login", login, "LOGIN", "Invalid login or password")
                Return Reject(RESULT_LOGIN, fileName, arrFaults, errorMessage, errorReport)
            End If

            Dim objDoc As XmlDocument = Nothing
            Try
                If fileContent Is Nothing OrElse fileContent.Length = 0 Then
                    Throw New XmlException("The file is empty")
                End If
                Dim objSettings As New XmlReaderSettings()
                objSettings.DtdProcessing = DtdProcessing.Prohibit
                objSettings.XmlResolver = Nothing
                objDoc = New XmlDocument()
                objDoc.XmlResolver = Nothing
                Using objStream As New System.IO.MemoryStream(fileContent)
                    Using objReader = XmlReader.Create(objStream, objSettings)
                        objDoc.Load(objReader)
                    End Using
                End Using
            Catch ex As Exception
                AddFault(arrFaults, fileName, "", "fileContent", "", "XML", "The file is not well-formed XML: " & ex.Message)
                Return Reject(RESULT_NOT_XML, fileName, arrFaults, errorMessage, errorReport)
            End Try

            Dim objRoot = objDoc.DocumentElement
            If objRoot Is Nothing OrElse objRoot.LocalName <> "Prior.Request" Then
                AddFault(arrFaults, fileName, "", "Prior.Request", If(objRoot Is Nothing, "", objRoot.LocalName), "ROOT", "The root element must be Prior.Request")
                Return Reject(RESULT_CONTENT, fileName, arrFaults, errorMessage, errorReport)
            End If

            Dim arrAuthorizations = ChildElements(objRoot, "Authorization")
            CheckHeader(objRoot, arrAuthorizations.Count, fileName, arrFaults)

            Dim intIndex = 0
            For Each objAuth In arrAuthorizations
                intIndex += 1
                CheckAuthorization(objAuth, intIndex, fileName, arrFaults)
            Next

            If arrFaults.Count > 0 Then
                Return Reject(RESULT_CONTENT, fileName, arrFaults, errorMessage, errorReport)
            End If

            errorMessage = "Transaction accepted: " & fileName & " (" & arrAuthorizations.Count & " authorization(s))"
            errorReport = Nothing
            Return RESULT_OK
        End Function

        Private Sub CheckHeader(objRoot As XmlElement, intAuthCount As Integer, strFileName As String, arrFaults As List(Of String))
            Dim objHeader = FirstChild(objRoot, "Header")
            If objHeader Is Nothing Then
                AddFault(arrFaults, strFileName, "Header", "Header", "", "HDR-00", "The Header element is missing")
                Return
            End If

            For Each strName In New String() {"SenderID", "ReceiverID", "DispositionFlag"}
                If ChildText(objHeader, strName) = "" Then
                    AddFault(arrFaults, strFileName, "Header", "Header/" & strName, "", "HDR-01", strName & " is required")
                End If
            Next

            Dim strDate = ChildText(objHeader, "TransactionDate")
            Dim dtmDate As DateTime
            If Not DateTime.TryParseExact(strDate, DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dtmDate) Then
                AddFault(arrFaults, strFileName, "Header", "Header/TransactionDate", strDate, "HDR-02", "TransactionDate must be in the format " & DATE_FORMAT)
            End If

            Dim strCount = ChildText(objHeader, "RecordCount")
            Dim intCount As Integer
            If Not Integer.TryParse(strCount, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, intCount) Then
                AddFault(arrFaults, strFileName, "Header", "Header/RecordCount", strCount, "HDR-03", "RecordCount must be an integer")
            ElseIf intCount <> intAuthCount Then
                AddFault(arrFaults, strFileName, "Header", "Header/RecordCount", strCount, "HDR-04", "RecordCount does not match the " & intAuthCount & " Authorization element(s)")
            End If
        End Sub

        Private Sub CheckAuthorization(objAuth As XmlElement, intIndex As Integer, strFileName As String, arrFaults As List(Of String))
            Dim strID = ChildText(objAuth, "ID")
            Dim strRecordID = If(strID <> "", strID, "Authorization #" & intIndex)
            If strID = "" Then
                AddFault(arrFaults, strFileName, strRecordID, "Authorization/ID", "", "AUT-01", "Authorization ID is required")
            End If

            Dim strType = ChildText(objAuth, "Type")
            If strType <> "Authorization" AndAlso strType <> "Cancellation" Then
                AddFault(arrFaults, strFileName, strRecordID, "Authorization/Type", strType, "AUT-02", "Type must be Authorization or Cancellation")
            End If

            Dim arrActivities = ChildElements(objAuth, "Activity")
            If arrActivities.Count = 0 Then
                AddFault(arrFaults, strFileName, strRecordID, "Authorization/Activity", "", "AUT-03", "At least one Activity is required")
            End If

            Dim intActivity = 0
            For Each objActivity In arrActivities
                intActivity += 1
                For Each strName In New String() {"ID", "Code"}
                    If ChildText(objActivity, strName) = "" Then
                        AddFault(arrFaults, strFileName, strRecordID, "Activity/" & strName, "", "ACT-01", "Activity #" & intActivity & " " & strName & " is required")
                    End If
                Next
            Next
        End Sub

        Private Shared Function Reject(intCode As Integer, strFileName As String, arrFaults As List(Of String), ByRef errorMessage As String, ByRef errorReport As Byte()) As Integer
            Dim arrLines As New List(Of String)
            arrLines.Add(REPORT_HEADER)
            arrLines.AddRange(arrFaults)
            errorMessage = "Transaction rejected: " & arrFaults.Count & " error(s)"
            errorReport = System.Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, arrLines))
            Return intCode
        End Function

        Private Shared Sub AddFault(arrFaults As List(Of String), strFileName As String, strRecordID As String, strElement As String, strValue As String, strCode As String, strDescription As String)
            Dim arrFields = New String() {strFileName, strRecordID, strElement, strValue, "Error", strCode, strDescription}
            arrFaults.Add(String.Join(",", arrFields.Select(Function(s) CleanField(s))))
        End Sub

        Private Shared Function CleanField(strValue As String) As String
            If strValue Is Nothing Then Return ""
            Return strValue.Replace(","c, " "c).Replace(vbCr, " ").Replace(vbLf, " ").Trim()
        End Function

        Private Shared Function ChildElements(objParent As XmlElement, strName As String) As List(Of XmlElement)
            Dim arrResult As New List(Of XmlElement)
            For Each objNode As XmlNode In objParent.ChildNodes
                If objNode.NodeType = XmlNodeType.Element AndAlso objNode.LocalName = strName Then
                    arrResult.Add(CType(objNode, XmlElement))
                End If
            Next
            Return arrResult
        End Function

        Private Shared Function FirstChild(objParent As XmlElement, strName As String) As XmlElement
            Return ChildElements(objParent, strName).FirstOrDefault()
        End Function

        Private Shared Function ChildText(objParent As XmlElement, strName As String) As String
            Dim objChild = FirstChild(objParent, strName)
            If objChild Is Nothing Then Return ""
            Return objChild.InnerText.Trim()
        End Function

    End Class

End Namespace
