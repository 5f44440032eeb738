Imports System.Net

''' <summary>
''' The trial's clock: the time is read from a web server, not from this machine, and the start
''' time is kept scrambled by Mima.
''' </summary>
Module Prove
    '取网络时间
    '返回服务器应答头 Date 的本地时间; url 为空时用行情服务器
    Public Function GetNetDate(ByVal url As String) As DateTime
        If url = "" Then url = "http://hq.sinajs.cn/"
        Using response As WebResponse = WebRequest.Create(url).GetResponse()
            Return DateTime.Parse(response.Headers("Date"))
        End Using
    End Function

    '加密/解密字符串
    '每个字符与密钥字符和 &H5A 异或, 所以 Mima(Mima(t, k), k) = t
    Public Function Mima(ByVal text As String, ByVal key As String) As String
        Dim result As New System.Text.StringBuilder(text.Length)
        For i As Integer = 0 To text.Length - 1
            Dim k As Integer = &H5A
            If key <> "" Then k = k Xor (AscW(key(i Mod key.Length)) And &H7F)
            result.Append(ChrW(AscW(text(i)) Xor k))
        Next
        Return result.ToString()
    End Function
End Module
