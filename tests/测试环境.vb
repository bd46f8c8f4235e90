''' <summary>
''' Paths the tests share: the repository root, a fresh scratch folder and the printer's PDF folder.
''' </summary>
Module 测试环境
    ''' <summary>
    ''' The folder of Tests.dll, where the parts' programs and files are copied.
    ''' </summary>
    Function 测试目录() As String
        Return IO.Path.GetDirectoryName(GetType(测试环境).Assembly.Location)
    End Function

    Function 仓库目录() As String
        Dim D As New IO.DirectoryInfo(测试目录())
        Do Until IO.Directory.Exists(IO.Path.Combine(D.FullName, "001_part"))
            D = D.Parent
        Loop
        Return D.FullName
    End Function

    Function 新目录() As String
        Dim D As String = IO.Path.Combine(IO.Path.GetTempPath(), "围棋测试", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(D)
        Return D
    End Function

    ''' <summary>
    ''' Runs a part's program under Mono and waits for it; returns the PDF files it printed.
    ''' </summary>
    Function 运行并取打印(ByVal Exe As String, ByVal Args As String) As String()
        Dim PdfDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        IO.Directory.CreateDirectory(PdfDir)
        Dim Before As New HashSet(Of String)(IO.Directory.GetFiles(PdfDir))
        Dim P As New Diagnostics.ProcessStartInfo("mono", """" & Exe & """ " & Args)
        P.UseShellExecute = False
        P.EnvironmentVariables("MONO_IOMAP") = "all"
        Using Pr = Diagnostics.Process.Start(P)
            Assert.True(Pr.WaitForExit(120000), "program did not end")
            Assert.Equal(0, Pr.ExitCode)
        End Using
        ' cups-pdf writes the file a little after the job is handed over.
        Dim Neu As String() = {}
        For i = 1 To 240
            Neu = IO.Directory.GetFiles(PdfDir).Where(Function(F) Not Before.Contains(F)).ToArray()
            If Neu.Length > 0 Then
                Threading.Thread.Sleep(1000)
                Exit For
            End If
            Threading.Thread.Sleep(500)
        Next
        Return Neu
    End Function

    Function PDF页数(ByVal F As String) As Integer
        Dim P As New Diagnostics.ProcessStartInfo("pdfinfo", """" & F & """")
        P.UseShellExecute = False
        P.RedirectStandardOutput = True
        Using Pr = Diagnostics.Process.Start(P)
            Dim S As String = Pr.StandardOutput.ReadToEnd()
            Pr.WaitForExit()
            Return CInt(Text.RegularExpressions.Regex.Match(S, "Pages:\s+(\d+)").Groups(1).Value)
        End Using
    End Function

    ''' <summary>
    ''' A key pressed on a focused list box: a WM_KEYDOWN to its window, as from the keyboard.
    ''' </summary>
    Sub 列表按键(ByVal L As ListBox, ByVal K As Keys)
        Dim 窗口过程 = GetType(ListBox).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        窗口过程.Invoke(L, {Message.Create(L.Handle, &H100, New IntPtr(K), IntPtr.Zero)})
    End Sub

End Module
