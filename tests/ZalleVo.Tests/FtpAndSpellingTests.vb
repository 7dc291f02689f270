Imports System.Reflection
Imports System.Threading
Imports ZalleVo
Imports ZalleVo.Tests.Program

''' <summary>A real FTP server (Debian's python3-pyftpdlib) on 127.0.0.1, serving a folder of its own.</summary>
Public Class FtpServer
    Implements IDisposable
    ''' <summary>
    ''' A new GUID in "N" form (32 hex digits, no hyphens) gives each fixture its own root folder.
    ''' </summary>
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "zallevo-ftp-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Field initializers run before the constructor body, so the port is chosen before the server
    ''' is started on it.
    ''' </summary>
    Public ReadOnly Port As Integer = FreePort()
    Private ReadOnly server As Process

    Public Sub New()
        ' These folders are made before the server starts, so the root lists "logs" and "www", and
        ' www holds "img", as the browser test expects.
        Directory.CreateDirectory(Path.Combine(Root, "www", "img"))
        Directory.CreateDirectory(Path.Combine(Root, "logs"))
        ' pyftpdlib is bound to loopback with write access (-w), one user and password, the chosen
        ' port, and Root as its directory; Root is quoted since it is a temp path.
        server = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -w -u tester -P secret -p " & Port & " -d """ & Root & """") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        ' Both redirected streams are drained asynchronously so the server cannot block on a full
        ' pipe.
        server.BeginErrorReadLine()
        server.BeginOutputReadLine()
        ' The server counts as ready once a TCP connect succeeds; a refused connect throws and
        ' counts as not yet.
        WaitFor(Function()
                    Try
                        Using c As New Net.Sockets.TcpClient("127.0.0.1", Port)
                            Return True
                        End Using
                    Catch
                        Return False
                    End Try
                End Function, 20)
    End Sub

    Public Shared Function FreePort() As Integer
        ' Port 0 lets the system pick a free port; once the listener stops, nothing listens there,
        ' which the error test uses as a closed port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process has exited before its folder is deleted.
        server.Kill()
        server.WaitForExit()
        Directory.Delete(Root, True)
    End Sub
End Class

''' <summary>
''' xUnit builds one FtpServer for all tests in this class and disposes it after the last one.
''' </summary>
Public Class FtpTests
    Implements IClassFixture(Of FtpServer)
    Private ReadOnly ftp As FtpServer
    ''' <summary>
    ''' The trailing "/" lets tests append relative paths such as "pages/upload.html" directly.
    ''' </summary>
    Private ReadOnly site As String = Path.Combine(Path.GetTempPath(), "zallevo-site-" & Guid.NewGuid().ToString("N")) & "/"

    Public Sub New(ByVal server As FtpServer)
        ftp = server
        Start()
    End Sub

    ''' <summary>Writes projects\name.HCP (the project editor's format) naming the test's server, and opens file in that project.</summary>
    Private Function OpenInProject(ByVal name As String, ByVal file As String, ByVal text As String, ByVal onSave As Boolean) As docWindow
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
        ' The lines include the fixture's host, user, password and port, and "/www/" as the remote
        ' folder, where the tests find uploads; the last line carries onSave.
        IO.File.WriteAllLines(Path.Combine(StartupPath, "projects", name & ".HCP"), {site, "Web Site / Web Application", "127.0.0.1", "tester", "secret", CStr(ftp.Port), "True", "/www/", "False", "", "Binary", CStr(onSave)})
        UI(Sub()
               ' Project lists are reloaded so the new file is known before the document is opened
               ' under its name.
               FileFunctions.getProjectLists()
               Window.openDocument(file, "", name)
           End Sub)
        Return UI(Function() CType(staticMain.getCurrentDocumentWindow(), docWindow))
    End Function

    <Fact>
    Public Sub Saving_a_document_of_an_upload_on_save_project_sends_it_to_the_remote_folder_with_progress()
        Dim file = site & "pages/upload.html"
        Dim doc = OpenInProject("UploadOnSave", file, "<p>first</p>", True)
        ' The text is 20007 characters long, which gives the progress bar a real range.
        Dim text = "<p>" & New String("x"c, 20000) & "</p>"
        UI(Sub()
               doc.codeWindow2.Document.Text = text
               Window.mnuSaveDocument.PerformClick()
           End Sub)
        ' The path below site, pages/upload.html, is kept under /www/ on the server.
        Assert.Equal(text, IO.File.ReadAllText(Path.Combine(ftp.Root, "www", "pages", "upload.html")))
        ' Maximum and value both equal the character count; since the text is ASCII, this equals
        ' the bytes sent.
        Assert.Equal(text.Length, UI(Function() FTPUploader.ProgressBar1.Maximum))
        Assert.Equal(text.Length, UI(Function() FTPUploader.ProgressBar1.Value))
        ' The tab area is enabled again once the upload ends.
        Assert.True(UI(Function() Window.TabbedGroups1.Enabled))
    End Sub

    <Fact>
    Public Sub Save_and_upload_sends_the_current_document()
        Dim doc = OpenInProject("ManualUpload", site & "manual.html", "<p>old</p>", False)
        UI(Sub()
               doc.codeWindow2.Document.Text = "<p>new</p>"
               ' saveFTP is called directly, because this project does not upload on save.
               doc.saveFTP()
           End Sub)
        Assert.Equal("<p>new</p>", IO.File.ReadAllText(Path.Combine(ftp.Root, "www", "manual.html")))
    End Sub

    ''' <summary>Fills the project editor from the project and clicks its FTP browse button; gives the browser once its work is done.</summary>
    Private Function OpenBrowser(ByVal password As String, ByVal port As Integer) As ftpBrowser
        ' The remote path "/" is the value the error test expects to find unchanged.
        IO.File.WriteAllLines(Path.Combine(StartupPath, "projects", "Browse.HCP"), {site, "Web Site / Web Application", "127.0.0.1", "tester", password, CStr(port), "True", "/", "False", "", "Binary", "False"})
        UI(Sub()
               projectEditor1.Show()
               projectEditor1.showProjectEdit("Browse")
           End Sub)
        ' The click is posted with BeginInvoke rather than run through UI, so this thread does not
        ' wait on it while it brings up the browser; the loop below polls for the browser.
        Window.BeginInvoke(New Action(Sub() Click(projectEditor1.ftpBrowse)))
        Dim browser As ftpBrowser = Nothing
        WaitFor(Function() UI(Function()
                                  browser = Application.OpenForms.OfType(Of ftpBrowser)().FirstOrDefault()
                                  ' Load has ended once the folders are listed, or an error message is shown.
                                  Return browser IsNot Nothing AndAlso (browser.filelist.Items.Count > 0 OrElse browser.transfered.Text <> "/" AndAlso browser.transfered.Text <> "Connecting")
                              End Function))
        Return browser
    End Function

    Private Shared Sub Click(ByVal c As Control)
        ' The method is looked up on the control's own type so an override of OnClick is the one
        ' that runs; it is protected, hence reflection.
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Folders(ByVal browser As ftpBrowser) As String()
        Return UI(Function() browser.filelist.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
    End Function

    <Fact>
    Public Sub Ftp_browser_lists_folders_enters_one_and_writes_the_chosen_path_into_the_project_editor()
        Dim browser = OpenBrowser("secret", ftp.Port)
        Try
            ' The root lists the two folders the fixture made.
            Assert.Equal({"logs", "www"}, Folders(browser))
            UI(Sub()
                   ' Item 1 is "www", and the double-click enters it.
                   browser.filelist.Items(1).Selected = True
                   browser.filelist.GetType().GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(browser.filelist, {EventArgs.Empty})
               End Sub)
            ' Inside a folder, the first entry is "../" for the parent, followed by "img".
            Assert.Equal({"../", "img"}, Folders(browser).Take(2))
            ' Selecting alone, without a double-click, puts the full path in the transfered label.
            UI(Sub() browser.filelist.Items(1).Selected = True)
            Assert.Equal("/www/img", UI(Function() browser.transfered.Text))
            UI(Sub() Click(browser.PowerButton1))
            Assert.Equal("/www/img", UI(Function() projectEditor1.ftpRemotePath.Text))
            ' Select ends the dialog, and the project editor and the main window take input again.
            WaitFor(Function() UI(Function() projectEditor1.Enabled AndAlso Window.Enabled), 10)
        Finally
            ' The dialog may already be closed and disposed by Select.
            UI(Sub() If Not browser.IsDisposed Then browser.Close())
        End Try
    End Sub

    <Fact>
    Public Sub Ftp_browser_shows_the_error_for_a_wrong_password_or_a_closed_port()
        ' The first attempt uses the right port with a wrong password; the second uses the right
        ' password on a freshly picked port where nothing listens.
        For Each attempt In {New With {.Password = "wrong", .Port = ftp.Port}, New With {.Password = "secret", .Port = FtpServer.FreePort()}}
            Dim browser = OpenBrowser(attempt.Password, attempt.Port)
            Dim shown = UI(Function() browser.transfered.Text)
            ' Some message must be shown; its wording is not checked.
            Assert.NotEqual("", shown)
            Assert.Empty(Folders(browser))
            ' Select then leaves the project's remote path as it was.
            UI(Sub() Click(browser.PowerButton1))
            Assert.Equal("/", UI(Function() projectEditor1.ftpRemotePath.Text))
            ' The browser must be gone before the next attempt, or OpenBrowser could pick up this
            ' one.
            WaitFor(Function() UI(Function() Not Application.OpenForms.OfType(Of ftpBrowser)().Any()))
        Next
    End Sub
End Class

Public Class SpellingTests
    <Fact>
    Public Sub Spell_check_as_you_type_marks_misspelt_words_offers_suggestions_and_adds_to_the_user_dictionary()
        Start()
        Dim file = Path.Combine(Path.GetTempPath(), "spelling.html")
        ' The test expects "wrold" and "zallevoword" to be marked and "Hello" not.
        Dim html = "<html><body><p>Hello wrold zallevoword</p></body></html>"
        IO.File.WriteAllText(file, html)
        UI(Sub()
               ' Spell checking is turned on before the document opens, so the file is checked as
               ' it loads.
               preferences1.setPref("SpellAsUType", True)
               Window.openDocument(file, "", "")
           End Sub)
        Dim doc = UI(Function() CType(staticMain.getCurrentDocumentWindow(), docWindow))
        ' Collects the text under every indicator tagged "Spelling Error", in indicator order.
        Dim marked = Function() UI(Function() Enumerable.Range(0, doc.codeWindow2.Document.Indicators.Count).Select(Function(i) doc.codeWindow2.Document.Indicators(i)).Where(Function(s) CStr(s.Tag) = "Spelling Error").Select(Function(s) doc.codeWindow2.Document.Text.Substring(s.StartOffset, s.Length)).ToArray())
        Assert.Equal({"wrold", "zallevoword"}, marked())
        ' The marks show on screen: red under each marked word.
        Dim redUnder = Function(word As String) UI(Function()
                                                       Dim ed = doc.codeWindow2
                                                       ' Update paints pending changes before the screen is
                                                       ' copied.
                                                       ed.Update()
                                                       Dim i = ed.Document.Text.IndexOf(word)
                                                       Dim a = ed.PointToScreen(ed.GetPositionFromCharIndex(i)), b = ed.PointToScreen(ed.GetPositionFromCharIndex(i + word.Length))
                                                       ' The capture runs from the word's first character
                                                       ' to the one after it, one font height plus 2 pixels
                                                       ' tall, so it takes in the underline.
                                                       Using shot As New Bitmap(b.X - a.X, ed.Font.Height + 2)
                                                           Using g = Graphics.FromImage(shot)
                                                               g.CopyFromScreen(a, Point.Empty, shot.Size)
                                                           End Using
                                                           ' A pixel counts as red when R is above 200 and both
                                                           ' G and B are below 80.
                                                           Return Enumerable.Range(0, shot.Width).Any(Function(x) Enumerable.Range(0, shot.Height).Select(Function(y) shot.GetPixel(x, y)).Any(Function(c) c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80))
                                                       End Using
                                                   End Function)
        ' Painting can lag behind the marks, so the screen is polled.
        WaitFor(Function() redUnder("wrold") AndAlso redUnder("zallevoword"), 10)
        Assert.False(redUnder("Hello"))

        ' A space typed after a word (its key released) marks nothing.
        Dim afterSpace = UI(Function()
                                ' The caret goes just before "</p>", after "zallevoword".
                                doc.codeWindow2.Caret.Offset = doc.codeWindow2.Document.Text.IndexOf("</p>")
                                doc.codeWindow2.SelectedView.SelectedText = " "
                                ' Setting SelectedText raises no key events, so the release of the
                                ' space is raised by hand.
                                GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.codeWindow2, {New KeyEventArgs(Keys.Space)})
                                Return marked()
                            End Function)
        Assert.Equal({"wrold", "zallevoword"}, afterSpace)

        ' The context menu on "wrold" offers "world"; choosing it replaces the word.
        Dim popup = Sub(word As String)
                        UI(Sub()
                               ' The caret is placed one character into the word, so it lies
                               ' inside the word when the menu opens.
                               doc.codeWindow2.Caret.Offset = doc.codeWindow2.Document.Text.IndexOf(word) + 1
                               ' OnPopup is protected; raising it lets the menu fill in its
                               ' suggestions for the word at the caret.
                               GetType(ContextMenu).GetMethod("OnPopup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.contextMenuPlus, {EventArgs.Empty})
                           End Sub)
                    End Sub
        popup("wrold")
        ' Only the first eight items are read, and hidden ones are skipped.
        Dim offered = UI(Function() doc.contextMenuPlus.MenuItems.Cast(Of MenuItem).Take(8).Where(Function(m) m.Visible).Select(Function(m) m.Text).ToArray())
        Assert.Contains("world", offered)
        UI(Sub() doc.contextMenuPlus.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = "world").PerformClick())
        Assert.Contains("Hello world zallevoword", UI(Function() doc.codeWindow2.Document.Text))
        Assert.Equal({"zallevoword"}, marked())
        ' Text typed before a mark moves the mark with its word.
        UI(Sub()
               doc.codeWindow2.Caret.Offset = doc.codeWindow2.Document.Text.IndexOf("Hello")
               ' "Oh " shifts every later offset by 3; marked reads the text at the indicators'
               ' offsets, so it still finds only "zallevoword".
               doc.codeWindow2.SelectedView.SelectedText = "Oh "
           End Sub)
        Assert.Equal({"zallevoword"}, marked())

        ' "Add to Dictionary" keeps the word in the user file and clears its mark.
        popup("zallevoword")
        UI(Sub() doc.addToDictionary.PerformClick())
        Assert.Empty(marked())
        WaitFor(Function() Not redUnder("zallevoword"), 10)
        ' The word is looked for among the whole lines of the file.
        Assert.Contains("zallevoword", IO.File.ReadAllLines(Path.Combine(StartupPath, "dictionaries", "user.dic")))
    End Sub
End Class
