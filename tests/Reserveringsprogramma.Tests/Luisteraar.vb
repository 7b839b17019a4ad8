Imports System.Net

''' <summary>
''' An HTTP listener on this machine for the bookkeeping tests: it answers every request with what
''' its answer function gives for (method, path and query, body) and keeps the requests it got.
''' </summary>
Public Class Luisteraar
    Implements IDisposable
    Private ReadOnly _listener As New HttpListener()
    Public ReadOnly Verzoeken As New List(Of String)

    Public Sub New(prefix As String, antwoord As Func(Of String, String, String, String))
        _listener.Prefixes.Add(prefix)
        _listener.Start()
        Dim t As New Threading.Thread(
            Sub()
                While _listener.IsListening
                    Try
                        Dim c = _listener.GetContext()
                        Dim body = New IO.StreamReader(c.Request.InputStream).ReadToEnd()
                        SyncLock Verzoeken
                            Verzoeken.Add($"{c.Request.HttpMethod} {c.Request.Url.PathAndQuery} {c.Request.Headers("SOAPAction")}{vbLf}{body}")
                        End SyncLock
                        Dim bytes = Text.Encoding.UTF8.GetBytes(antwoord(c.Request.HttpMethod, Uri.UnescapeDataString(c.Request.Url.PathAndQuery), body))
                        c.Response.Headers.Add("X-RateLimit-Minutely-Limit", "60000")
                        c.Response.Headers.Add("X-RateLimit-Minutely-Remaining", "59999")
                        c.Response.OutputStream.Write(bytes, 0, bytes.Length)
                        c.Response.Close()
                    Catch ex As Exception When Not _listener.IsListening
                    End Try
                End While
            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Close()
    End Sub
End Class
