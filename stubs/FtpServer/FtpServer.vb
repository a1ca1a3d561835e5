' Stand-in for the hospital's (Windows) FTP server that stores patient documents,
' used by the page's uploads (FtpWebRequest MakeDirectory / UploadFile).
' It serves the folder given on the command line as "/", on 127.0.0.1 only, one thread
' per control connection, and answers what Mono's FtpWebRequest sends for those calls: USER,
' PASS, OPTS, PWD, TYPE, PASV, MKD, STOR and QUIT (anything else: 502). Error replies carry the
' Windows FTP server's texts, e.g. "550 The system cannot find the path specified. ", which the
' page looks for. Every command is logged to stdout.
'
' Usage: mono FtpServer.exe <rootFolder> <port> <user> <password>

Module FtpServerMain

    Public strRoot As String
    Public strUser As String
    Public strPassword As String
    Private objLogLock As New Object()
    Private intClientCount As Integer = 0

    Public Const MSG_NO_PATH As String = "550 The system cannot find the path specified. "
    Public Const MSG_EXISTS As String = "550 Cannot create a file when that file already exists. "
    Public Const MSG_DENIED As String = "550 Access is denied. "

    Function Main(ByVal args As String()) As Integer
        If args.Length < 4 Then
            Console.WriteLine("Usage: FtpServer.exe <rootFolder> <port> <user> <password>")
            Return 1
        End If
        Dim intPort As Integer
        Try
            strRoot = Path.GetFullPath(args(0))
            intPort = Integer.Parse(args(1))
            strUser = args(2)
            strPassword = args(3)
            Directory.CreateDirectory(strRoot)
        Catch ex As Exception
            Console.WriteLine("Bad arguments: " & ex.Message)
            Return 1
        End Try

        Dim objListener As New TcpListener(IPAddress.Loopback, intPort)
        Try
            objListener.Start()
        Catch ex As Exception
            Console.WriteLine("Cannot listen on 127.0.0.1:" & intPort & ": " & ex.Message)
            Return 1
        End Try
        Log("FTP server listening on 127.0.0.1:" & intPort & ", root " & strRoot)

        Do
            Try
                Dim objClient As TcpClient = objListener.AcceptTcpClient()
                Dim objSession As New FtpSession(objClient, Interlocked.Increment(intClientCount))
                Dim objThread As New Thread(AddressOf objSession.Run)
                objThread.IsBackground = True
                objThread.Start()
            Catch ex As Exception
                Log("Accept failed: " & ex.Message)
            End Try
        Loop
    End Function

    Public Sub Log(ByVal strText As String)
        SyncLock objLogLock
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & strText)
            Console.Out.Flush()
        End SyncLock
    End Sub

End Module

Class FtpSession

    Private objClient As TcpClient
    Private intId As Integer
    Private objReader As StreamReader
    Private objWriter As StreamWriter
    Private strGivenUser As String = Nothing
    Private blnLoggedIn As Boolean = False
    Private objPassive As TcpListener = Nothing

    Public Sub New(ByVal objTcp As TcpClient, ByVal intNumber As Integer)
        objClient = objTcp
        intId = intNumber
    End Sub

    Public Sub Run()
        Try
            Dim objStream As NetworkStream = objClient.GetStream()
            objReader = New StreamReader(objStream, New UTF8Encoding(False))
            objWriter = New StreamWriter(objStream, New UTF8Encoding(False))
            objWriter.NewLine = vbCrLf
            Log("[" & intId & "] connected")
            Reply("220 Microsoft FTP Service")
            Do
                Dim strLine As String = objReader.ReadLine()
                If strLine Is Nothing Then Exit Do
                Dim intSpace As Integer = strLine.IndexOf(" "c)
                Dim strCmd As String = If(intSpace < 0, strLine, strLine.Substring(0, intSpace)).ToUpperInvariant()
                Dim strArg As String = If(intSpace < 0, "", strLine.Substring(intSpace + 1))
                Log("[" & intId & "] > " & If(strCmd = "PASS", "PASS ****", strLine))
                If Not HandleCommand(strCmd, strArg) Then Exit Do
            Loop
        Catch ex As Exception
            Log("[" & intId & "] error: " & ex.Message)
        Finally
            ClosePassive()
            Try
                objClient.Close()
            Catch ex As Exception
            End Try
            Log("[" & intId & "] closed")
        End Try
    End Sub

    Private Sub Reply(ByVal strText As String)
        Log("[" & intId & "] < " & strText.Replace(vbCrLf, " | "))
        objWriter.Write(strText & vbCrLf)
        objWriter.Flush()
    End Sub

    ' Returns False when the connection should be closed.
    Private Function HandleCommand(ByVal strCmd As String, ByVal strArg As String) As Boolean
        Select Case strCmd
            Case "QUIT"
                Reply("221 Goodbye.")
                Return False
            Case "USER"
                strGivenUser = strArg
                blnLoggedIn = False
                Reply("331 Password required for " & strArg & ".")
                Return True
            Case "PASS"
                If strGivenUser Is Nothing Then
                    Reply("503 Login with USER first.")
                ElseIf String.Equals(strGivenUser, strUser, StringComparison.OrdinalIgnoreCase) AndAlso strArg = strPassword Then
                    blnLoggedIn = True
                    Reply("230 User logged in.")
                Else
                    blnLoggedIn = False
                    Reply("530 User cannot log in.")
                End If
                Return True
            Case "OPTS"
                If strArg.Trim().ToUpperInvariant() = "UTF8 ON" Then
                    Reply("200 OPTS UTF8 command successful - UTF8 encoding now ON.")
                Else
                    Reply("501 Option not supported.")
                End If
                Return True
        End Select

        If Not blnLoggedIn Then
            Reply("530 Please login with USER and PASS.")
            Return True
        End If

        Try
            Select Case strCmd
                Case "TYPE"
                    Dim strType As String = strArg.Trim().ToUpperInvariant()
                    ' Type A is accepted, but STOR still writes the received bytes unchanged,
                    ' unlike a real server, which converts line endings in ASCII mode.
                    If strType.StartsWith("A") OrElse strType.StartsWith("I") Then
                        Reply("200 Type set to " & strType.Substring(0, 1) & ".")
                    Else
                        Reply("504 Command not implemented for that parameter.")
                    End If
                Case "PWD"
                    ' The reply is always "/" and CWD is not handled, unlike a real FTP server,
                    ' which keeps and reports a current directory for each session.
                    Reply("257 ""/"" is current directory.")
                Case "MKD"
                    Dim strVirtual As String = ResolveVirtual(strArg)
                    If strVirtual Is Nothing Then
                        Reply(MSG_DENIED)
                    Else
                        Dim strFolder As String = ToPhysical(strVirtual)
                        If Directory.Exists(strFolder) OrElse File.Exists(strFolder) Then
                            Reply(MSG_EXISTS)
                        ElseIf Not Directory.Exists(Path.GetDirectoryName(strFolder)) Then
                            Reply(MSG_NO_PATH)
                        Else
                            Directory.CreateDirectory(strFolder)
                            Reply("257 """ & strVirtual & """ directory created.")
                        End If
                    End If
                Case "PASV"
                    Dim intDataPort As Integer = OpenPassive()
                    Reply("227 Entering Passive Mode (127,0,0,1," & (intDataPort \ 256) & "," & (intDataPort Mod 256) & ").")
                Case "STOR"
                    Dim strFile As String = CheckFileTarget(strArg)
                    If strFile IsNot Nothing Then
                        Dim objData As TcpClient = AcceptData(strArg)
                        If objData IsNot Nothing Then
                            Using objData
                                Using objOut As New FileStream(strFile, FileMode.Create, FileAccess.Write)
                                    objData.GetStream().CopyTo(objOut)
                                End Using
                            End Using
                            Reply("226 Transfer complete.")
                        End If
                    End If
                Case Else
                    Reply("502 Command not implemented.")
            End Select
        Catch ex As Exception
            Log("[" & intId & "] " & strCmd & " failed: " & ex.Message)
            ClosePassive()
            Reply("451 " & ex.Message)
        End Try
        Return True
    End Function

    ' Takes the argument from the root (the current directory, which the page never changes) and normalises it to "/a/b".
    ' Returns Nothing when ".." would leave the root.
    Private Function ResolveVirtual(ByVal strArg As String) As String
        Dim strFull As String = strArg.Trim()
        If Not (strFull.StartsWith("/") OrElse strFull.StartsWith("\")) Then strFull = "/" & strFull
        Dim lstParts As New List(Of String)
        For Each strPart As String In strFull.Split(New Char() {"/"c, "\"c})
            If strPart = "" OrElse strPart = "." Then Continue For
            If strPart = ".." Then
                If lstParts.Count = 0 Then Return Nothing
                lstParts.RemoveAt(lstParts.Count - 1)
            Else
                lstParts.Add(strPart)
            End If
        Next
        Return "/" & String.Join("/", lstParts)
    End Function

    Private Function ToPhysical(ByVal strVirtual As String) As String
        Dim strRelative As String = strVirtual.TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar)
        If strRelative = "" Then Return strRoot
        Return Path.Combine(strRoot, strRelative)
    End Function

    ' Checks a file argument and answers 550 itself when it is not usable.
    Private Function CheckFileTarget(ByVal strArg As String) As String
        Dim strVirtual As String = ResolveVirtual(strArg)
        If strVirtual Is Nothing OrElse strVirtual = "/" Then
            ClosePassive()
            Reply(MSG_DENIED)
            Return Nothing
        End If
        Dim strFile As String = ToPhysical(strVirtual)
        Dim strMessage As String = Nothing
        If Directory.Exists(strFile) Then
            strMessage = MSG_DENIED
        ElseIf Not Directory.Exists(Path.GetDirectoryName(strFile)) Then
            strMessage = MSG_NO_PATH
        End If
        If strMessage IsNot Nothing Then
            ClosePassive()
            Reply(strMessage)
            Return Nothing
        End If
        Return strFile
    End Function

    Private Function OpenPassive() As Integer
        ClosePassive()
        objPassive = New TcpListener(IPAddress.Loopback, 0)
        objPassive.Start()
        Return CType(objPassive.LocalEndpoint, IPEndPoint).Port
    End Function

    Private Sub ClosePassive()
        If objPassive IsNot Nothing Then
            Try
                objPassive.Stop()
            Catch ex As Exception
            End Try
            objPassive = Nothing
        End If
    End Sub

    ' Sends 150 and waits for the client on the passive port; answers 425 itself on failure.
    Private Function AcceptData(ByVal strName As String) As TcpClient
        If objPassive Is Nothing Then
            Reply("425 Use PASV first.")
            Return Nothing
        End If
        Reply("150 Opening BINARY mode data connection for " & strName & ".")
        Dim objResult As IAsyncResult = objPassive.BeginAcceptTcpClient(Nothing, Nothing)
        If Not objResult.AsyncWaitHandle.WaitOne(30000) Then
            ClosePassive()
            Reply("425 Can't open data connection.")
            Return Nothing
        End If
        Dim objData As TcpClient = objPassive.EndAcceptTcpClient(objResult)
        ClosePassive()
        Return objData
    End Function

End Class
