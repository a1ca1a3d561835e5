<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The started site (README: ./start), driven as a browser drives it: sign-in, GETs, postbacks
''' that send the last page's fields back, and JSON calls to the page's WebMethods.
''' </summary>
Public Class Site
    ''' <summary>
    ''' Url and Html hold the last page opened or posted. PostBack reads both, so Open must come
    ''' before any PostBack.
    ''' </summary>
    Public Const Base As String = "http://127.0.0.1:8080"
    Public Const PagePath As String = "/Insurance/ProcedureDetailsViewToApprove.aspx"
    Private ReadOnly objClient As HttpClient
    Public Url As String
    Public Html As String

    ''' <summary>A browser of its own; signed in as strUser unless that is Nothing.</summary>
    Public Sub New(Optional ByVal strUser As String = "U01")
        ' Each Site has its own cookie container and so its own session. Redirects are not
        ' followed, so a redirect keeps its own status code and fails the 200 checks instead of
        ' quietly landing on another page.
        objClient = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})
        If strUser IsNot Nothing Then
            ' Only UserCode is posted; the session cookie from the answer stays in the container
            ' for every later request.
            Dim objAnswer = objClient.PostAsync(Base & "/SignIn.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserCode", strUser}})).Result
            Assert.Equal(HttpStatusCode.OK, objAnswer.StatusCode)
        End If
    End Sub

    Public Shared Function PageUrl(ByVal strSlno As String, ByVal strStatus As String, ByVal strPtNo As String) As String
        ' The three values go into the query string as given, without URL encoding.
        Return Base & PagePath & "?Slno=" & strSlno & "&Status=" & strStatus & "&Pt_No=" & strPtNo
    End Function

    Public Function GetRaw(ByVal strUrl As String) As HttpResponseMessage
        ' No status check is made, and Url and Html are left alone, so a later PostBack still
        ' posts the page last opened.
        Return objClient.GetAsync(strUrl).Result
    End Function

    ''' <summary>Opens the request and returns the page (200 expected).</summary>
    Public Function Open(ByVal strSlno As String, ByVal strStatus As String, ByVal strPtNo As String) As String
        Url = PageUrl(strSlno, strStatus, strPtNo)
        Return Keep(objClient.GetAsync(Url).Result)
    End Function

    Private Function Keep(ByVal objAnswer As HttpResponseMessage) As String
        ' Html is set before the status assertion, so a failing answer's body appears in the
        ' failure message.
        Html = objAnswer.Content.ReadAsStringAsync().Result
        Assert.True(objAnswer.StatusCode = HttpStatusCode.OK, CInt(objAnswer.StatusCode) & " " & Html)
        Return Html
    End Function

    ''' <summary>
    ''' Posts the last page back as its form: every field a browser would send with its value,
    ''' then the changes, __EVENTTARGET = strTarget (or the submit button strButton), and the files.
    ''' </summary>
    Public Function PostBack(ByVal strTarget As String, Optional ByVal dicChanges As Dictionary(Of String, String) = Nothing,
                             Optional ByVal strFileField As String = Nothing, Optional ByVal strFileName As String = "", Optional ByVal arrFile As Byte() = Nothing,
                             Optional ByVal strButton As String = Nothing, Optional ByVal arrMoreFiles As (Field As String, Name As String, Data As Byte())() = Nothing) As String
        ' Starts from what the last page would send, then overwrites. A change whose field the
        ' page did not send, such as hdnConfirm, is simply added.
        Dim dicFields = Fields(Html)
        If dicChanges IsNot Nothing Then
            For Each objChange In dicChanges
                dicFields(FieldName(dicFields, objChange.Key)) = objChange.Value
            Next
        End If
        ' With a button, __EVENTTARGET is empty and the button's name is posted with a value, as a
        ' submit click does. Otherwise strTarget becomes the event target, so PostBack("btSave")
        ' posts __EVENTTARGET=btSave.
        dicFields("__EVENTTARGET") = If(strButton Is Nothing, strTarget, "")
        If strButton IsNot Nothing Then dicFields(strButton) = "x"
        Dim objForm As New MultipartFormDataContent()
        ' Fields whose value is Nothing, such as a select without options, are left out. Every
        ' other field becomes a UTF-8 multipart part.
        For Each objField In dicFields.Where(Function(f) f.Value IsNot Nothing)
            objForm.Add(Part(Encoding.UTF8.GetBytes(objField.Value), objField.Key, Nothing))
        Next
        ' A file field given without bytes is still sent, as an empty file part with the given
        ' name.
        If strFileField IsNot Nothing Then objForm.Add(Part(If(arrFile, New Byte() {}), strFileField, strFileName))
        For Each objFile In If(arrMoreFiles, {})
            objForm.Add(Part(objFile.Data, objFile.Field, objFile.Name))
        Next
        Return Keep(objClient.PostAsync(Url, objForm).Result)
    End Function

    Private Shared Function Part(ByVal arrData As Byte(), ByVal strName As String, ByVal strFileName As String) As HttpContent
        Dim objPart As New ByteArrayContent(arrData)
        ' The name is quoted by hand because the header value is written as it is set.
        objPart.Headers.ContentDisposition = New Headers.ContentDispositionHeaderValue("form-data") With {.Name = """" & strName & """"}
        ' Only file parts get a filename and the octet-stream type; plain fields have neither, as
        ' a browser sends them.
        If strFileName IsNot Nothing Then
            objPart.Headers.ContentDisposition.FileName = """" & strFileName & """"
            objPart.Headers.ContentType = New Headers.MediaTypeHeaderValue("application/octet-stream")
        End If
        Return objPart
    End Function

    ''' <summary>The field whose name is strKey, or ends with "$" & strKey in grid row intRow ("2:txtAppCode" is the third row).</summary>
    Public Shared Function FieldName(ByVal dicFields As Dictionary(Of String, String), ByVal strKey As String) As String
        ' A key without ":" is used as the field name itself.
        If Not strKey.Contains(":") Then Return strKey
        Dim arrKey = strKey.Split(":"c)
        ' The row index plus 2 becomes the two-digit ctl number, so "2:txtAppCode" gives
        ' "grdProcDetls$ctl04$txtAppCode". dicFields is not consulted.
        Return String.Format("grdProcDetls$ctl{0:00}${1}", CInt(arrKey(0)) + 2, arrKey(1))
    End Function

    ''' <summary>The fields a browser sends for the form: no disabled ones, no buttons or files, checked boxes only.</summary>
    Public Shared Function Fields(ByVal strHtml As String) As Dictionary(Of String, String)
        Dim dicFields As New Dictionary(Of String, String)
        ' Matches each input tag, and each select or textarea together with its contents. Group 2
        ' holds a select's options and group 4 a textarea's text; Singleline lets the contents
        ' span lines.
        For Each objTag As Match In Regex.Matches(strHtml, "<input\b[^>]*>|<select\b([^>]*)>(.*?)</select>|<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.Singleline)
            Dim strTag As String = objTag.Value
            ' Attributes are read from the opening tag only, so attributes of the options inside a
            ' select are not taken for the select's own.
            Dim strHead As String = If(strTag.StartsWith("<input"), strTag, Regex.Match(strTag, "^<[^>]*>").Value)
            Dim strName As String = Attribute(strHead, "name")
            ' Unnamed and disabled fields are skipped, and the first tag with a given name wins.
            If strName Is Nothing OrElse Regex.IsMatch(strHead, "\sdisabled\b") OrElse dicFields.ContainsKey(strName) Then Continue For
            If strTag.StartsWith("<input") Then
                ' An input without a type counts as text.
                Dim strType As String = If(Attribute(strHead, "type"), "text").ToLower()
                If {"submit", "button", "file", "image", "reset"}.Contains(strType) Then Continue For
                If strType = "checkbox" AndAlso Not Regex.IsMatch(strHead, "\schecked\b") Then Continue For
                ' With no value attribute, a checked box posts "on" and any other input posts an
                ' empty string.
                dicFields(strName) = If(Attribute(strHead, "value"), If(strType = "checkbox", "on", ""))
            ElseIf strTag.StartsWith("<select") Then
                Dim lstOptions = Regex.Matches(objTag.Groups(2).Value, "<option\b[^>]*>").Cast(Of Match).Select(Function(m) m.Value).ToList()
                ' The first option whose tag contains "selected", otherwise the first option. With
                ' no options the result is Nothing, which PostBack then drops.
                Dim strChosen = If(lstOptions.FirstOrDefault(Function(o) o.Contains("selected")), lstOptions.FirstOrDefault())
                dicFields(strName) = If(strChosen Is Nothing, Nothing, Attribute(strChosen, "value"))
            Else
                ' One line break right after the opening tag is dropped, as HTML parsing does; the
                ' rest is decoded from entities.
                dicFields(strName) = WebUtility.HtmlDecode(Regex.Replace(objTag.Groups(4).Value, "^\r?\n", ""))
            End If
        Next
        Return dicFields
    End Function

    Private Shared Function Attribute(ByVal strTag As String, ByVal strName As String) As String
        ' Only double-quoted values are found. The leading whitespace keeps "name" from matching
        ' inside "data-name".
        Dim objMatch = Regex.Match(strTag, "\s" & strName & "=""([^""]*)""")
        Return If(objMatch.Success, WebUtility.HtmlDecode(objMatch.Groups(1).Value), Nothing)
    End Function

    ''' <summary>Calls a WebMethod of the page with a JSON body, as the page's script does; returns the answer's JSON.</summary>
    Public Function CallMethod(ByVal strMethod As String, ByVal strJson As String) As String
        ' Posts to the page path followed by "/" and the method name, and returns the answer's raw
        ' JSON.
        Dim objAnswer = objClient.PostAsync(Base & PagePath & "/" & strMethod, New StringContent(strJson, Encoding.UTF8, "application/json")).Result
        Assert.Equal(HttpStatusCode.OK, objAnswer.StatusCode)
        Return objAnswer.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>The messages the server left for the page's script: "Warning: text" for ShowError, "Success" for ShowSuccess.</summary>
    Public Shared Function Messages(ByVal strHtml As String) As List(Of String)
        ' Only the part from "<form" on is read, so just the calls the server placed in the form
        ' count. ShowError('Warning','Please enter query') becomes "Warning: Please enter query".
        Dim strForm As String = strHtml.Substring(strHtml.IndexOf("<form"))
        Return Regex.Matches(strForm, "ShowError\('([^']*)','([^']*)'\)|ShowSuccess\(\)").Cast(Of Match).
            Select(Function(m) If(m.Groups(1).Success, m.Groups(1).Value & ": " & m.Groups(2).Value, "Success")).ToList()
    End Function

    ''' <summary>The inner text of the element with this id, tags dropped.</summary>
    Public Shared Function Text(ByVal strHtml As String, ByVal strId As String) As String
        ' Uses the first element with the id, and the text runs up to the first closing div, span,
        ' select or a tag after it.
        Dim objMatch = Regex.Match(strHtml, "id=""" & strId & """[^>]*>(.*?)</(div|span|select|a)>", RegexOptions.Singleline)
        Return WebUtility.HtmlDecode(Regex.Replace(objMatch.Groups(1).Value, "<[^>]*>", "")).Trim()
    End Function

    ''' <summary>The grid's rows of procedures, as HTML.</summary>
    Public Shared Function ProcRows(ByVal strHtml As String) As List(Of String)
        ' A row counts only if ddlStatus appears between its "<tr" and the next "</tr>", so rows
        ' without a status list are left out. The tempered pattern keeps each match inside one
        ' row.
        Return Regex.Matches(strHtml, "<tr[^>]*>(?:(?!</tr>).)*ddlStatus(?:(?!</tr>).)*</tr>", RegexOptions.Singleline).Cast(Of Match).Select(Function(m) m.Value).ToList()
    End Function

    ''' <summary>The file names listed in a file grid ("grdfilelist" or "gridclaimfile_list").</summary>
    Public Shared Function ListedFiles(ByVal strHtml As String, ByVal strGrid As String) As List(Of String)
        ' The grid's stretch runs from the id to the first "</table>". Names are taken from
        ' read-only text inputs whose type and readonly attributes come in that order.
        Dim objGrid = Regex.Match(strHtml, "id=""" & strGrid & """.*?</table>", RegexOptions.Singleline)
        Return Regex.Matches(objGrid.Value, "type=""text"" readonly=""readonly""[^>]*value=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList()
    End Function
End Class

''' <summary>The site's database (connection string of src/web.config) and its folders.</summary>
Public Module Db
    ''' <summary>
    ''' Found once, when the module is first used, by walking up from the test binaries' folder to
    ''' the one that holds CAS.slnx.
    ''' </summary>
    Public ReadOnly Root As String = FindRoot()

    Private Function FindRoot() As String
        Dim strDir As String = AppContext.BaseDirectory
        While Not File.Exists(Path.Combine(strDir, "CAS.slnx"))
            strDir = Path.GetDirectoryName(strDir.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return strDir
    End Function

    Private Function Connect() As Npgsql.NpgsqlConnection
        ' The connection string is read from the site's web.config, from the add element named
        ' CASConnection, so the tests use the same database as the site.
        Dim objConfig = XDocument.Load(Path.Combine(Root, "src", "web.config"))
        Dim strConnection = objConfig.Descendants("add").First(Function(e) CStr(e.Attribute("name")) = "CASConnection").Attribute("connectionString").Value
        Dim objConnection As New Npgsql.NpgsqlConnection(strConnection)
        objConnection.Open()
        Return objConnection
    End Function

    ''' <summary>The schema and the sample data afresh.</summary>
    Public Sub Reset()
        ' Schema and sample data are joined and run as one command, schema first.
        Execute(File.ReadAllText(Path.Combine(Root, "db", "schema.sql")) & File.ReadAllText(Path.Combine(Root, "db", "sample.sql")))
    End Sub

    Public Sub Execute(ByVal strSql As String)
        ' A new connection is opened for each call and closed by Using.
        Using objConnection = Connect(), objCommand As New Npgsql.NpgsqlCommand(strSql, objConnection)
            objCommand.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Rows(ByVal strSql As String) As DataTable
        Using objConnection = Connect(), objAdapter As New Npgsql.NpgsqlDataAdapter(strSql, objConnection)
            Dim dtRows As New DataTable()
            objAdapter.Fill(dtRows)
            Return dtRows
        End Using
    End Function

    Public Function Value(ByVal strSql As String) As Object
        Dim dtRows = Rows(strSql)
        ' Returns the first column of the first row, Nothing when no row comes back, or DBNull
        ' when that value is NULL.
        Return If(dtRows.Rows.Count = 0, Nothing, dtRows.Rows(0)(0))
    End Function
End Module
