''' <summary>
''' Builds the string resource of the compiled page ASP.insurance_proceduredetailsviewtoapprove_aspx:
''' the static markup that its control builders and render method take by offset and size
''' (CreateResourceBasedLiteralControl, WriteUTF8ResourceString), stored in the assembly as the
''' Win32 resource of type 0xEBB, id 101. Usage: PageResource source.txt folderOfPageClass out.res
''' The source holds the slices in offset order, each under a line "@@ offset size [note]"; a
''' line "@@pad" in a slice marks where blanks fill it up to its size (else they go at its end).
''' Line breaks inside a slice are kept; the break before the next "@@" line is not part of it.
''' </summary>
Module PageResource
    Function Main(ByVal args As String()) As Integer
        Try
            Dim lstSlices As List(Of Tuple(Of Integer, Integer, String)) = ReadSlices(args(0))
            Dim objData As New StringBuilder()
            For Each objSlice In lstSlices
                If objSlice.Item1 <> objData.Length Then Throw New InvalidDataException("slice " & objSlice.Item1 & " does not start where the one before it ends (" & objData.Length & ")")
                objData.Append(objSlice.Item3)
            Next
            For Each strFile As String In Directory.GetFiles(args(1), "*.vb")
                For Each objMatch As Match In Regex.Matches(File.ReadAllText(strFile), "(?:CreateResourceBasedLiteralControl\(|WriteUTF8ResourceString\(__w, )(\d+), (\d+),")
                    Dim intOffset As Integer = CInt(objMatch.Groups(1).Value)
                    If Not lstSlices.Any(Function(s) s.Item1 = intOffset AndAlso s.Item2 = CInt(objMatch.Groups(2).Value)) Then
                        Throw New InvalidDataException(Path.GetFileName(strFile) & " reads " & intOffset & "," & objMatch.Groups(2).Value & ", which is not a slice of " & args(0))
                    End If
                Next
            Next
            WriteRes(args(2), Encoding.ASCII.GetBytes(objData.ToString()))
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(args(0) & ": error: " & ex.Message)
            Return 1
        End Try
    End Function

    Private Function ReadSlices(ByVal strSource As String) As List(Of Tuple(Of Integer, Integer, String))
        Dim lstSlices As New List(Of Tuple(Of Integer, Integer, String))
        Dim arrLines As String() = File.ReadAllText(strSource).Replace(vbCrLf, vbLf).Split(vbLf)
        Dim intLine As Integer = 0
        While intLine < arrLines.Length
            Dim arrHeader As String() = arrLines(intLine).Split(" "c)
            If arrHeader(0) <> "@@" Then Throw New InvalidDataException("line " & (intLine + 1) & " is outside a slice")
            Dim intOffset As Integer = CInt(arrHeader(1)), intSize As Integer = CInt(arrHeader(2))
            Dim lstText As New List(Of String)
            intLine += 1
            While intLine < arrLines.Length AndAlso Not arrLines(intLine).StartsWith("@@ ")
                lstText.Add(arrLines(intLine))
                intLine += 1
            End While
            If intLine = arrLines.Length AndAlso lstText.Count > 0 AndAlso lstText.Last() = "" Then lstText.RemoveAt(lstText.Count - 1)
            If lstText.Where(Function(l) l = "@@pad").Count() > 1 Then Throw New InvalidDataException("slice " & intOffset & " has more than one @@pad line")
            Dim strText As String = String.Join(vbLf, lstText)
            If strText.Any(Function(c) AscW(c) > 127) Then Throw New InvalidDataException("slice " & intOffset & " is not ASCII")
            Dim intPad As Integer = intSize - (strText.Length - If(lstText.Contains("@@pad"), "@@pad".Length, 0))
            If intPad < 0 Then Throw New InvalidDataException("slice " & intOffset & " is " & -intPad & " characters over its size " & intSize)
            If lstText.Contains("@@pad") Then
                strText = String.Join(vbLf, lstText.Select(Function(l) If(l = "@@pad", New String(" "c, intPad), l)))
            Else
                strText &= New String(" "c, intPad)
            End If
            lstSlices.Add(Tuple.Create(intOffset, intSize, strText))
        End While
        Return lstSlices
    End Function

    ''' <summary>A .res file: the empty entry that opens every such file, then the data as type 0xEBB, name 101.</summary>
    Private Sub WriteRes(ByVal strOut As String, ByVal arrData As Byte())
        Using objWriter As New BinaryWriter(File.Create(strOut))
            WriteEntry(objWriter, 0, 0, New Byte() {})
            WriteEntry(objWriter, &HEBB, 101, arrData)
        End Using
    End Sub

    Private Sub WriteEntry(ByVal objWriter As BinaryWriter, ByVal intType As Integer, ByVal intName As Integer, ByVal arrData As Byte())
        objWriter.Write(CUInt(arrData.Length))                        ' DataSize
        objWriter.Write(32UI)                                         ' HeaderSize
        objWriter.Write(&HFFFFUS) : objWriter.Write(CUShort(intType)) ' TYPE, by ordinal
        objWriter.Write(&HFFFFUS) : objWriter.Write(CUShort(intName)) ' NAME, by ordinal
        objWriter.Write(0UI)                                          ' DataVersion
        objWriter.Write(If(arrData.Length = 0, 0US, &H30US))          ' MemoryFlags
        objWriter.Write(0US)                                          ' LanguageId: neutral
        objWriter.Write(0UI) : objWriter.Write(0UI)                   ' Version, Characteristics
        objWriter.Write(arrData)
        objWriter.Write(New Byte((4 - arrData.Length Mod 4) Mod 4 - 1) {})   ' up to a DWORD boundary
    End Sub
End Module
