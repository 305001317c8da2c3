Imports System.IO
Imports System.Net
Imports System.Text
Imports GARRILIX.ExtensionLib
Imports GARRILIX.UpdateLib

''' <summary>
''' Each instance works in its own temporary directory tree, and Dispose deletes it after the test.
''' </summary>
Public Class UpdateLibTests
  Implements IDisposable

  ''' <summary>
  ''' The GUID keeps parallel and repeated runs from sharing directories.
  ''' </summary>
  Private ReadOnly _basis As String = Path.Combine(Path.GetTempPath(), "UpdateLibTests_" & Guid.NewGuid().ToString("N"))
  Private ReadOnly _quelle As String = Path.Combine(_basis, "quelle")
  Private ReadOnly _server As String = Path.Combine(_basis, "server")
  Private ReadOnly _lokal As String = Path.Combine(_basis, "lokal")

  Public Sub New()
    LogTestUmgebung.Init()
    ' CreateDirectory also creates the base directory and the source directory above sub.
    Directory.CreateDirectory(Path.Combine(_quelle, "sub"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Directory.Delete(_basis, True)
  End Sub

  ''' <summary>Liefert den Update-Baum unter /FormulareBau/ statisch aus, wie der Server.</summary>
  Private Function StarteServer() As HttpListener
    Dim lsnr As New HttpListener()
    ' Binding to port 0 lets the OS pick a free port; it is released again right away so the
    ' HttpListener can take it.
    Dim port = New Sockets.TcpListener(IPAddress.Loopback, 0)
    port.Start()
    lsnr.Prefixes.Add("http://127.0.0.1:" & CType(port.LocalEndpoint, IPEndPoint).Port & "/")
    port.Stop()
    lsnr.Start()
    Dim t As New Threading.Thread(
      Sub()
        While lsnr.IsListening
          ' GetContext throws once the listener is stopped; the empty Catch lets the loop recheck
          ' IsListening and end.
          Try
            Dim ctx = lsnr.GetContext()
            ' Maps the URL path to a file under the server directory; for example,
            ' /FormulareBau/./Files/a.txt becomes FormulareBau\Files\a.txt.
            Dim rel = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath).Replace("/./", "/").TrimStart("/"c)
            Dim datei = Path.Combine(_server, rel.Replace("/"c, Path.DirectorySeparatorChar))
            If File.Exists(datei) Then
              Dim b = File.ReadAllBytes(datei)
              ctx.Response.OutputStream.Write(b, 0, b.Length)
            Else
              ctx.Response.StatusCode = 404
            End If
            ctx.Response.Close()
          Catch
          End Try
        End While
      End Sub) With {.IsBackground = True}
    t.Start()
    Return lsnr
  End Function

  Private Sub Vorbereiten()
    ' Prepares the update tree for FormulareBau from the source directory into the server
    ' directory.
    Using p As New UpdatePreparer(_quelle, _server, "FormulareBau", "", "", True)
      p.PrepareDataForUpdate()
    End Using
  End Sub

  Private Function Lokal(name As String) As String
    Return Path.Combine(_lokal, "FormulareBau", "Files", name)
  End Function

  <Fact>
  Public Sub Sync_LaedtAllesErsetztGeaendertesUndLoeschtEntferntes()
    File.WriteAllText(Path.Combine(_quelle, "a.txt"), "Antrag A")
    File.WriteAllText(Path.Combine(_quelle, "sub", "b.txt"), "Formular B")
    File.WriteAllText(Path.Combine(_quelle, "sub", "c.txt"), "Formular C")
    Vorbereiten()
    ' The server copy is expected encrypted and compressed, and the source file is expected to
    ' stay untouched.
    Assert.True(File.Exists(Path.Combine(_server, "FormulareBau", "Files", "sub", "b.txt.crypt.gz")))
    Assert.False(File.Exists(Path.Combine(_quelle, "a.txt.crypt")))

    Dim lsnr = StarteServer()
    Try
      Dim url = lsnr.Prefixes.First().TrimEnd("/"c)
      ' First sync into an empty local directory is expected to report all three files.
      Assert.Equal(3, New UpdateClient("FormulareBau", _lokal, url, "", "").DownloadAndSync())
      Assert.Equal("Antrag A", Encoding.UTF8.GetString(File.ReadAllBytes(Lokal("a.txt.crypt")).Decrypt()))
      Assert.Equal("Formular B", Encoding.UTF8.GetString(File.ReadAllBytes(Lokal(Path.Combine("sub", "b.txt.crypt"))).Decrypt()))
      Dim client = New UpdateClient("FormulareBau", _lokal, url, "", "")
      ' A second client with nothing changed reports 0, and its prepared version then matches the
      ' server version.
      Assert.Equal(0, client.DownloadAndSync())
      Assert.Equal(client.GetServerVersion(), client.GetPreparedVersion())

      File.WriteAllText(Path.Combine(_quelle, "a.txt"), "Antrag A, neu")
      File.Delete(Path.Combine(_quelle, "sub", "c.txt"))
      Vorbereiten()
      ' After one change and one deletion the sync is expected to report 3; c must be gone locally
      ' while b stays.
      Assert.Equal(3, client.DownloadAndSync())
      Assert.Equal("Antrag A, neu", Encoding.UTF8.GetString(File.ReadAllBytes(Lokal("a.txt.crypt")).Decrypt()))
      Assert.False(File.Exists(Lokal(Path.Combine("sub", "c.txt.crypt"))))
      Assert.True(File.Exists(Lokal(Path.Combine("sub", "b.txt.crypt"))))

      ' Mit gleichem Inhalt in einen anderen Ordner verschoben
      Directory.CreateDirectory(Path.Combine(_quelle, "neu"))
      File.Move(Path.Combine(_quelle, "sub", "b.txt"), Path.Combine(_quelle, "neu", "b.txt"))
      Vorbereiten()
      ' Moving b with unchanged content is expected to report 2 and to leave b under its new
      ' folder.
      Assert.Equal(2, client.DownloadAndSync())
      Assert.Equal("Formular B", Encoding.UTF8.GetString(File.ReadAllBytes(Lokal(Path.Combine("neu", "b.txt.crypt"))).Decrypt()))
    Finally
      ' Stopping the listener makes the background thread's GetContext fail, which ends its loop.
      lsnr.Stop()
    End Try
  End Sub

  <Fact>
  Public Sub Sync_OhneServer_GibtMinusEins()
    ' The port is released before use, so nothing listens at the URL and the client is expected to
    ' return -1.
    Dim port = New Sockets.TcpListener(IPAddress.Loopback, 0)
    port.Start()
    Dim url = "http://127.0.0.1:" & CType(port.LocalEndpoint, IPEndPoint).Port
    port.Stop()
    Assert.Equal(-1, New UpdateClient("FormulareBau", _lokal, url, "", "").DownloadAndSync())
  End Sub

  <Fact>
  Public Sub Liste_GleicheListeGleichePruefsumme_GeaenderteDateiAndererHash()
    Dim datei = Path.Combine(_quelle, "x.txt")
    File.WriteAllText(datei, "eins")
    Dim hash1 = Helper.GetMd5Hash(datei)
    Dim liste As New List(Of UpdateFile) From {New UpdateFile With {.FullName = "x.txt", .Hash = hash1}, New UpdateFile With {.FullName = "a\y.txt", .Hash = "00"}}
    Dim summe = Helper.SaveFileList(liste, Path.Combine(_basis, "l1.xml"))
    ' Reversing the list must not change the checksum, so SaveFileList is expected to be
    ' independent of input order.
    liste.Reverse()
    Assert.Equal(summe, Helper.SaveFileList(liste, Path.Combine(_basis, "l2.xml")))
    Assert.Equal(summe, Helper.GetHashFromFile(Path.Combine(_basis, "l1.xml")))
    ' a\y.txt is expected first on reading even though it was second when l1.xml was written.
    Assert.Equal("a\y.txt", New FileList(Path.Combine(_basis, "l1.xml")).FileListDetail(0).FullName)
    File.WriteAllText(datei, "zwei")
    ' Changing the content from "eins" to "zwei" must change the MD5 hash.
    Assert.NotEqual(hash1, Helper.GetMd5Hash(datei))
  End Sub
End Class
