' Stand-in for the library server of part 003 (围棋题目), which is not to be had: listens on
' 127.0.0.1 and speaks the protocol of 003_part/src/SH/___.vb. A request body is the 13-byte header
' "JY2", 机构代码 (Int32), command (1 upload, 2 download), version (Int32), "|", then for an upload
' the 103-byte records. Download answers [Int32 version][records] of that institution's library;
' upload stores the records as its library, raises its version and answers the new version.
' Each library is a file <folder>/<机构代码>.sh holding exactly the download answer, so a restart
' loses nothing.
' Start: mono 题库服务器.exe [port, default 18003] [folder, default 题库 beside the program]
Module 题库服务器
    Sub Main(ByVal Args() As String)
        Dim Port As String = If(Args.Length > 0, Args(0), "18003")
        Dim Folder As String = If(Args.Length > 1, Args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "题库"))
        IO.Directory.CreateDirectory(Folder)
        Dim L As New Net.HttpListener
        L.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        L.Start()
        Console.WriteLine("题库服务器 http://127.0.0.1:" & Port & "/ " & Folder)
        Do
            Dim C = L.GetContext()
            Dim Body() As Byte
            Using M As New IO.MemoryStream
                C.Request.InputStream.CopyTo(M)
                Body = M.ToArray()
            End Using
            Dim Answer() As Byte = 处理(Body, Folder)
            If Answer Is Nothing Then
                C.Response.StatusCode = 400
            Else
                C.Response.ContentLength64 = Answer.Length
                C.Response.OutputStream.Write(Answer, 0, Answer.Length)
            End If
            C.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' Returns the answer to one request, or Nothing for a body that is not a request.
    ''' </summary>
    Function 处理(ByVal B() As Byte, ByVal Folder As String) As Byte()
        If B.Length < 13 OrElse Text.Encoding.ASCII.GetString(B, 0, 3) <> "JY2" OrElse B(12) <> Asc("|") Then Return Nothing
        Dim F As String = IO.Path.Combine(Folder, BitConverter.ToInt32(B, 3).ToString() & ".sh")
        Dim 库() As Byte = If(IO.File.Exists(F), IO.File.ReadAllBytes(F), BitConverter.GetBytes(0))
        Select Case B(7)
            Case 2
                Return 库
            Case 1
                If (B.Length - 13) Mod 103 <> 0 Then Return Nothing
                Dim Version() As Byte = BitConverter.GetBytes(BitConverter.ToInt32(库, 0) + 1)
                Dim Neu(3 + B.Length - 13) As Byte
                Array.Copy(Version, Neu, 4)
                Array.Copy(B, 13, Neu, 4, B.Length - 13)
                IO.File.WriteAllBytes(F & ".neu", Neu)
                If IO.File.Exists(F) Then IO.File.Delete(F)
                IO.File.Move(F & ".neu", F)
                Return Version
        End Select
        Return Nothing
    End Function
End Module
