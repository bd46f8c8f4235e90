' Sends a synchronous form-encoded POST to the module-wide address 地址IP through the WinHttp COM
' object and returns the reply, as text for a string payload or as raw bytes for a byte-array
' payload.
Option Strict Off

Namespace NetNet
Module NetHTTP
    Public 地址IP$ = "http://chess.example/admin/index.php/home/testing/test2" '传递掌识库 
    Public Function 请求(J$) As String
        Dim WinRequest As WinHttp.IWinHttpRequest '基础设置
        WinRequest = CreateObject("WinHttp.WinHttpRequest.5.1")
        ' False makes Open synchronous, so Send blocks until the reply arrives and the response
        ' can be read on the very next line.
        WinRequest.Open("POST", 地址IP, False)
        WinRequest.SetRequestHeader("Content-Type", "application/x-www-form-urlencoded")
        WinRequest.SetRequestHeader("Content-Length", 返回字符串纯长度(J) & "")
        WinRequest.Send(J)
        请求 = WinRequest.ResponseText
        WinRequest = Nothing
    End Function
    Public Function 请求(B() As Byte) As Byte()
        Dim WinRequest As WinHttp.IWinHttpRequest '基础设置
        WinRequest = CreateObject("WinHttp.WinHttpRequest.5.1")
        WinRequest.Open("POST", 地址IP, False)
        WinRequest.SetRequestHeader("Content-Type", "application/x-www-form-urlencoded")
        ' The header here is the array's byte count, whereas the string overload takes its length
        ' from 返回字符串纯长度.
        WinRequest.SetRequestHeader("Content-Length", B.Length & "")
        WinRequest.Send(B)
        请求 = WinRequest.ResponseBody
        WinRequest = Nothing
    End Function
End Module
End Namespace
