Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Each test instance starts its own loopback listener on a free port and makes it the default web
''' proxy, so requests that go through that proxy get Body back. The listener is stopped in Dispose.
''' </summary>
Public Class HelpMenuTests
    Implements IDisposable

    ' The vendor's site for these tests: a server on 127.0.0.1, reached as the proxy, that answers
    ' every request with Body.
    Private ReadOnly Site As New TcpListener(IPAddress.Loopback, 0)
    Private Body As String

    Public Sub New()
        Site.Start()
        ' Port 0 lets the system choose a free port, and LocalEndpoint reports that port only
        ' after Start.
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", DirectCast(Site.LocalEndpoint, IPEndPoint).Port)
        Dim Serve As New Threading.Thread(
            Sub()
                Try
                    Do
                        Using Client As TcpClient = Site.AcceptTcpClient(), Stream As NetworkStream = Client.GetStream()
                            Dim Request As New IO.StreamReader(Stream)
                            ' Only the request line and headers, up to the blank line, are read;
                            ' any request body is left unread.
                            Do Until Request.ReadLine() = ""
                            Loop
                            ' Body is read on this thread only when a request arrives, so a test
                            ' just sets it before the call. Content-Length counts characters,
                            ' which equals the byte count only for ASCII text.
                            Dim Answer As Byte() = Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & Body.Length & vbCrLf & vbCrLf & Body)
                            Stream.Write(Answer, 0, Answer.Length)
                        End Using
                    Loop
                Catch ex As Exception
                    ' The site has stopped: Mono throws SocketException or ObjectDisposedException.
                End Try
            End Sub) With {.IsBackground = True}
        Serve.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes AcceptTcpClient throw, which ends the serve loop through its
        ' Catch.
        Site.Stop()
    End Sub

    <Fact>
    Public Sub CheckForUpdatesSaysLatestForTheSameVersion()
        ' The same version followed by a line feed is expected to count as no update.
        Body = GetType(MainForm).Assembly.GetName().Version.ToString() & vbLf
        Using Main As New MainForm
            Main.Show()
            Assert.Equal({"You are using the latest version of this application"}, Dialogs.Closing(Sub() Main.CheckForUpdatesToolStripMenuItem.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub AnotherVersionIsAnUpdateAndAnEmptyFileOrNoSiteIsNot()
        Body = "9.9.9.9"
        Assert.True(MainForm.IsUpdateAvailable(False))
        Body = ""
        ' An empty answer is expected to throw ApplicationException when the argument is False.
        Assert.Throws(Of ApplicationException)(Function() MainForm.IsUpdateAvailable(False))
        Site.Stop()
        ' With the site stopped, the call with True is expected to return False rather than throw.
        Assert.False(MainForm.IsUpdateAvailable(True))
    End Sub

    <Fact>
    Public Sub WebsiteAndFeedbackSayWhereToGo()
        Using Main As New MainForm
            Main.Show()
            ' Both menu items are expected to fail to open a program and to show where to go
            ' instead.
            Assert.Equal({"Error launching default browser, please manually navigate to http://www.vendor.example",
                          "Unable to launch default mail client - please manually send your email to feedback@vendor.example"},
                         Dialogs.Closing(Sub()
                                             Main.VisitMyWebsiteToolStripMenuItem.PerformClick()
                                             Main.SendFeedbackToolStripMenuItem.PerformClick()
                                         End Sub))
        End Using
    End Sub
End Class
