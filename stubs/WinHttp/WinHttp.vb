' Stand-in for Windows' WinHttp library, which exists only on Windows: the interface that
' 003_part/src/NetNet/NetHTTP.vb declares and the class that CreateObject("WinHttp.WinHttpRequest.5.1")
' makes. Only the members NetHTTP calls. The POST is made for real with System.Net; the body's own
' length is sent as Content-Length, whatever the caller's header says.
Imports System.Runtime.InteropServices

Namespace WinHttp
Public Interface IWinHttpRequest
    Sub Open(ByVal Method As String, ByVal Url As String, ByVal IsAsync As Object)
    Sub SetRequestHeader(ByVal Header As String, ByVal Value As String)
    Sub Send(ByVal Body As Object)
    ReadOnly Property ResponseText As String
    ReadOnly Property ResponseBody As Byte()
End Interface

<ProgId("WinHttp.WinHttpRequest.5.1")>
Public Class WinHttpRequest
    Implements IWinHttpRequest
    Private Req As Net.HttpWebRequest
    Private Antwort() As Byte

    ''' <summary>
    ''' Only synchronous use is offered: Send returns when the whole reply has come.
    ''' </summary>
    Public Sub Open(ByVal Method As String, ByVal Url As String, ByVal IsAsync As Object) Implements IWinHttpRequest.Open
        Req = Net.WebRequest.Create(Url)
        Req.Method = Method
    End Sub

    Public Sub SetRequestHeader(ByVal Header As String, ByVal Value As String) Implements IWinHttpRequest.SetRequestHeader
        Select Case LCase(Header)
            Case "content-length"
            Case "content-type" : Req.ContentType = Value
            Case Else : Req.Headers(Header) = Value
        End Select
    End Sub

    ''' <summary>
    ''' A Byte() body goes as it is, anything else as UTF-8 text.
    ''' </summary>
    Public Sub Send(ByVal Body As Object) Implements IWinHttpRequest.Send
        Dim B() As Byte
        If TypeOf Body Is Byte() Then B = Body Else B = Text.Encoding.UTF8.GetBytes(CStr(Body))
        Req.ContentLength = B.Length
        Using S = Req.GetRequestStream()
            S.Write(B, 0, B.Length)
        End Using
        Using R = Req.GetResponse(), S = R.GetResponseStream(), M As New IO.MemoryStream
            S.CopyTo(M)
            Antwort = M.ToArray()
        End Using
    End Sub

    Public ReadOnly Property ResponseText As String Implements IWinHttpRequest.ResponseText
        Get
            Return Text.Encoding.UTF8.GetString(Antwort)
        End Get
    End Property

    Public ReadOnly Property ResponseBody As Byte() Implements IWinHttpRequest.ResponseBody
        Get
            Return Antwort
        End Get
    End Property
End Class
End Namespace
