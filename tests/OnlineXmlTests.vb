Imports System.Linq
Imports System.Net
Imports System.Text

''' <summary>
''' Each test gets its own loopback HttpListener, closed in Dispose. Each test presses btnOnlineXML
''' and answers the input box it opens with a URL on that listener. The form then loads the page
''' into the XML box or reports the failure in a message box.
''' </summary>
Public Class OnlineXmlTests
    Implements IDisposable

    Private ReadOnly server As New HttpListener()
    Private ReadOnly address As String

    ' Serves /a.xml on 127.0.0.1 and answers 404 for any other path.
    Public Sub New()
        ' Port 0 makes the OS pick a free port. The probe is stopped so that the HttpListener can
        ' bind that same port.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        address = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/"
        probe.Stop()
        server.Prefixes.Add(address)
        server.Start()
        server.BeginGetContext(AddressOf Serve, Nothing)
    End Sub

    Private Sub Serve(ByVal result As IAsyncResult)
        ' Guards the callback that can still arrive after Dispose has closed the listener, so
        ' EndGetContext is not called on it.
        If Not server.IsListening Then Return
        Dim context = server.EndGetContext(result)
        ' Re-arms before answering, so the next request is accepted while this one is still being
        ' written.
        server.BeginGetContext(AddressOf Serve, Nothing)
        If context.Request.Url.AbsolutePath = "/a.xml" Then
            Dim body = Encoding.UTF8.GetBytes("<a><b>1</b></a>")
            ' An explicit length lets the client know where the body ends.
            context.Response.ContentLength64 = body.Length
            context.Response.OutputStream.Write(body, 0, body.Length)
        Else
            context.Response.StatusCode = 404
        End If
        ' Closing the response sends it and frees the connection. That release is what the
        ' three-fetch loop waits on.
        context.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Close()
    End Sub

    ' Types the URL into the input box and presses OK.
    Private Shared Function Enter(ByVal url As String) As Action(Of Form)
        Return Sub(dialog)
                   dialog.Controls.OfType(Of TextBox)().Single().Text = url
                   CType(dialog.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub GetsXmlFromUrl()
        Using form = OpenMainForm()
            ' Two connections to a host are allowed at once, so a third fetch waits for one of
            ' them to be released.
            For i = 1 To 3
                Assert.Null(Press(form, "btnOnlineXML", Enter(address & "a.xml")))
            Next

            Assert.Equal("<a><b>1</b></a>", Find(Of TextBox)(form, "txtXML").Text)
        End Using
    End Sub

    <Fact>
    Public Sub UntouchedUrlResetsResultAndMissingPageIsReported()
        Using form = OpenMainForm()
            Query(form, "//b")
            Assert.Null(Press(form, "btnOnlineXML", Enter("http://")))
            Dim result = Find(Of TextBox)(form, "txtResult")
            Assert.Equal("", result.Text)
            Assert.Equal(Color.White, result.BackColor)

            ' The message puts a line break before the URL.
            Assert.StartsWith("Fail to retrieve information from " & vbCrLf & address & "missing.xml", Press(form, "btnOnlineXML", Enter(address & "missing.xml")))
        End Using
    End Sub
End Class
