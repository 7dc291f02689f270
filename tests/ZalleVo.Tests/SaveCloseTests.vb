Imports System.Reflection
Imports ZalleVo
Imports ZalleVo.Tests.Program
Imports DockPage = NETXP.Controls.Docking.TabPage

''' <summary>Save, Save As, Save All, AutoSave, reload, Close, Close All, Exit, preview and print, driven as a user does.</summary>
Public Class SaveCloseTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own temp folder, so files written by one test never meet another's;
    ''' the GUID in "N" form is 32 hex digits with no dashes, which keeps the name a single path
    ''' segment.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "zv-saveclose-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' xunit builds a new instance for every test, so this runs before each one; the folder has to
    ''' exist before Open writes into it.
    ''' </summary>
    Public Sub New()
        Start()
        Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>Closes what a test left open unsaved, and deletes its files.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only docWindow pages of the active group are closed, so the Welcome tab stays. The pages
        ' are copied into an array on the UI thread before any are closed, because each close
        ' removes a page from the collection being walked.
        For Each p In UI(Function() Window.TabbedGroups1.ActiveNode.TabPages.Where(Function(t) TypeOf t.Control Is docWindow).ToArray())
            UI(Sub() FileFunctions.CloseDocument(Window.TabbedGroups1, CType(p.Control, docWindow)))
        Next
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Writes the file first, then opens it on the UI thread and returns whatever document window
    ''' is current afterwards, which is the one just opened.
    ''' </summary>
    Private Function Open(ByVal name As String, ByVal text As String) As docWindow
        Dim file = Path.Combine(folder, name)
        IO.File.WriteAllText(file, text)
        UI(Sub() Window.openDocument(file, "Temp", ""))
        Return UI(Function() CType(staticMain.getCurrentDocumentWindow(), docWindow))
    End Function

    ''' <summary>
    ''' Selecting the tab first makes menu and toolbar commands act on this document. Replacing an
    ''' empty selection at TextLength appends the text, and that edit is what adds the trailing "*"
    ''' to the title.
    ''' </summary>
    Private Sub Type(ByVal doc As docWindow, ByVal text As String)
        UI(Sub()
               CType(doc.Parent, DockPage).Selected = True
               doc.codeWindow2.SelectionStart = doc.codeWindow2.TextLength
               doc.codeWindow2.SelectedText = text
           End Sub)
    End Sub

    ''' <summary>
    ''' Gives Nothing when the window is not hosted in a tab page or that page has no parent, so
    ''' IsOpen treats a detached page as closed. It is Friend Shared so other test classes can read
    ''' tab titles.
    ''' </summary>
    Friend Shared Function Title(ByVal doc As docWindow) As String
        Return UI(Function() If(TypeOf doc.Parent Is DockPage AndAlso doc.Parent.Parent IsNot Nothing, CType(doc.Parent, DockPage).Title, Nothing))
    End Function

    Private Function IsOpen(ByVal doc As docWindow) As Boolean
        Return Title(doc) IsNot Nothing
    End Function

    ''' <summary>Puts the Welcome tab back first in the active group, as the program lays it out at start.</summary>
    Private Sub ReopenWelcome()
        UI(Sub()
               ' When closing has left no active group, a new node is added to the root sequence.
               ' The Tag matches the one the Close test checks for the Welcome page.
               Dim node = If(Window.TabbedGroups1.ActiveNode, Window.TabbedGroups1.RootSequence.AddNewNode())
               node.TabControl.TabPages.Insert(0, New DockPage("Welcome", staticMain.startPage1) With {.Tag = "StartPage-Welcome"})
               node.TabControl.SelectedIndex = 0
           End Sub)
    End Sub

    <Fact>
    Public Sub Save_from_the_menu_toolbar_and_tab_menu_writes_the_file_and_clears_the_star()
        Dim doc = Open("save.htm", "<p>")
        Dim file = Path.Combine(folder, "save.htm")
        ' Each round types one "x" before clicking, so the star check before the click proves the
        ' last save cleared it. After the three clicks the file holds "<p>" plus "xxx".
        For Each click As Action In {Sub() Window.mnuSaveDocument.PerformClick(), Sub() Window.cmdSaveDocument.PerformClick(), Sub() Window.ctsSaveDocument.PerformClick()}
            Type(doc, "x")
            Assert.EndsWith("save.htm*", Title(doc))
            UI(click)
            Assert.EndsWith("save.htm", Title(doc))
            Assert.Equal(UI(Function() doc.codeWindow2.Document.Text), IO.File.ReadAllText(file))
        Next
        Assert.Equal("<p>xxx", IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub Save_As_writes_the_chosen_file_and_renames_the_tab()
        Dim doc = Open("first.htm", "<b>")
        Type(doc, "bold")
        Dim target = Path.Combine(folder, "second.htm")
        ' The dialog answer is set up before the click, because the click does not return until
        ' the dialog is closed.
        PaneJobTests.AnswerFile(target, "Save")
        UI(Sub() Window.mnuSaveDocumentAs.PerformClick())
        Assert.Equal("<b>bold", IO.File.ReadAllText(target))
        ' The old file must keep its text, and afterwards the document's Tag holds the new full
        ' path.
        Assert.Equal("<b>", IO.File.ReadAllText(Path.Combine(folder, "first.htm")))
        Assert.EndsWith("second.htm", Title(doc))
        Assert.Equal(target, UI(Function() CStr(doc.Tag)))
    End Sub

    <Fact>
    Public Sub Save_All_saves_every_modified_document()
        Dim one = Open("one.css", "a{}")
        Dim two = Open("two.js", "var a;")
        Type(one, " b{}")
        Type(two, " var b;")
        UI(Sub() Window.mnuSaveAll.PerformClick())
        Assert.Equal("a{} b{}", IO.File.ReadAllText(Path.Combine(folder, "one.css")))
        Assert.Equal("var a; var b;", IO.File.ReadAllText(Path.Combine(folder, "two.js")))
        ' Both titles must lose the star, which shows both documents were saved and not only the
        ' active one.
        Assert.False(Title(one).EndsWith("*") OrElse Title(two).EndsWith("*"))
    End Sub

    <Fact>
    Public Sub AutoSave_saves_on_its_interval_when_set_in_preferences()
        ' The preferences are set before the document opens because its timer reads them at open.
        ' The Finally block resets them even if Open throws, so documents opened by later tests
        ' get no autosave.
        UI(Sub()
               staticMain.preferences1.setPref("autosave", True)
               staticMain.preferences1.setPref("autosavemin", 2)
           End Sub)
        Dim doc As docWindow
        Try
            doc = Open("auto.htm", "<i>")
        Finally
            UI(Sub()
                   staticMain.preferences1.setPref("autosave", False)
                   staticMain.preferences1.setPref("autosavemin", 0)
               End Sub)
        End Try
        Assert.True(UI(Function() doc.autoSaveTimer.Enabled))
        ' autosavemin of 2 gives 2 × 60000 = 120000 ms.
        Assert.Equal(120000, UI(Function() doc.autoSaveTimer.Interval))
        Type(doc, "auto")
        UI(Sub() doc.autoSaveTimer.Interval = 100)  ' two minutes are not waited for
        WaitFor(Function() IO.File.ReadAllText(Path.Combine(folder, "auto.htm")) = "<i>auto", 10)
        WaitFor(Function() Not Title(doc).EndsWith("*"), 10)
    End Sub

    <Fact>
    Public Sub A_file_changed_by_another_program_is_offered_for_reload_when_the_document_is_clicked()
        Dim doc = Open("changed.htm", "old")
        Dim file = Path.Combine(folder, "changed.htm")
        ' The last-write time is pushed a minute ahead so the change is seen even if the write
        ' lands within the timestamp resolution of the open.
        IO.File.WriteAllText(file, "new")
        IO.File.SetLastWriteTime(file, Date.Now.AddMinutes(1))
        ' Answer is set up before the click so the reload prompt is answered Yes when it appears.
        Answer("Yes")
        ' OnClick is protected, so reflection calls it on the editor to raise Click as a real
        ' mouse click would.
        UI(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.codeWindow2, {EventArgs.Empty}))
        Assert.Equal("new", UI(Function() doc.codeWindow2.Document.Text))
    End Sub

    <Fact>
    Public Sub Close_from_the_menu_tab_menu_and_close_box_asks_for_modified_documents()
        ' The close box is the first Button among the siblings of the active group's tab control.
        ' It is looked up once and reused for every round.
        Dim closeBox = UI(Function() Window.TabbedGroups1.ActiveNode.TabControl.Parent.Controls.OfType(Of Button)().First())
        Dim ways As New Dictionary(Of String, Action) From {
            {"menu", Sub() Window.mnuCloseDocument.PerformClick()},
            {"tab menu", Sub() Window.ctsCloseDocument.PerformClick()},
            {"close box", Sub() closeBox.PerformClick()}}
        ' Each way is tried three times: an unmodified document closes with no prompt, Yes saves
        ' and then closes, and No closes and leaves the file as it was.
        For Each way In ways
            Dim plain = Open("plain.htm", "plain")
            UI(way.Value)
            Assert.False(IsOpen(plain), way.Key)

            Dim kept = Open("kept.htm", "kept")
            Type(kept, "+yes")
            Answer("Yes")
            UI(way.Value)
            Assert.False(IsOpen(kept), way.Key)
            Assert.Equal("kept+yes", IO.File.ReadAllText(Path.Combine(folder, "kept.htm")))

            Dim dropped = Open("dropped.htm", "dropped")
            Type(dropped, "+no")
            Answer("No")
            UI(way.Value)
            Assert.False(IsOpen(dropped), way.Key)
            Assert.Equal("dropped", IO.File.ReadAllText(Path.Combine(folder, "dropped.htm")))
        Next

        ' Cancel must keep the tab, its star and the unsaved text.
        Dim cancelled = Open("cancelled.htm", "cancelled")
        Type(cancelled, "+cancel")
        Answer("Cancel")
        UI(Sub() closeBox.PerformClick())
        Assert.True(IsOpen(cancelled))
        Assert.EndsWith("cancelled.htm*", Title(cancelled))
        Assert.Equal("cancelled+cancel", UI(Function() cancelled.codeWindow2.Document.Text))

        ' The last document is dropped with No. The Welcome tab at index 0 is then closed with the
        ' close box; the Null check also passes if the active node is gone. ReopenWelcome puts it
        ' back for later tests.
        Answer("No")
        UI(Sub() Window.mnuCloseDocument.PerformClick())
        UI(Sub() Window.TabbedGroups1.ActiveNode.TabControl.SelectedIndex = 0)
        Assert.Equal("StartPage-Welcome", UI(Function() Window.TabbedGroups1.ActiveNode.TabControl.SelectedTab.Tag))
        UI(Sub() closeBox.PerformClick())
        Assert.Null(UI(Function() If(Window.TabbedGroups1.ActiveNode Is Nothing, Nothing, Window.TabbedGroups1.ActiveNode.TabPages("Welcome"))))
        ReopenWelcome()
    End Sub

    <Fact>
    Public Sub Close_All_asks_for_each_modified_document_and_closes_the_Welcome_tab_too()
        Dim a = Open("a.htm", "a")
        Dim b = Open("b.htm", "b")
        Type(a, "1")
        Type(b, "2")
        ' Cancel on the first prompt stops the whole Close All, so both documents stay open.
        Answer("Cancel")
        UI(Sub() Window.mnuCloseAll.PerformClick())
        Assert.True(IsOpen(a) AndAlso IsOpen(b))

        UI(Sub() Window.TabbedGroups1.ActiveNode.TabControl.SelectedIndex = 0)
        ' Each document is brought to the front as it is asked about: Yes for a, No for the others.
        Dim t As Windows.Forms.Timer = Nothing
        ' The timer runs on the UI thread, so its Tick still fires inside the prompt's modal loop.
        ' It finds a modal form with a "No" button ("&" is removed so mnemonics don't matter) and
        ' clicks Yes only while a's tab is selected.
        UI(Sub()
               t = New Windows.Forms.Timer With {.Interval = 100}
               AddHandler t.Tick, Sub()
                                      For Each f As Form In Application.OpenForms
                                          If f.Modal AndAlso f.Controls.OfType(Of Button).Any(Function(x) x.Text.Replace("&", "") = "No") Then
                                              Dim yes = Window.TabbedGroups1.ActiveNode.TabControl.SelectedTab.Control Is a
                                              f.Controls.OfType(Of Button).First(Function(x) x.Text.Replace("&", "") = If(yes, "Yes", "No")).PerformClick()
                                              Return
                                          End If
                                      Next
                                  End Sub
               t.Start()
           End Sub)
        UI(Sub() Window.ctsCloseAllDocs.PerformClick())
        ' The timer is stopped after Close All returns so it cannot answer prompts in later tests.
        UI(Sub() t.Stop())
        ' No pages are left, so the Welcome tab was closed along with the documents.
        Assert.Equal(0, UI(Function() Window.TabbedGroups1.ActiveNode.TabPages.Count))
        Assert.Equal("a1", IO.File.ReadAllText(Path.Combine(folder, "a.htm")))
        Assert.Equal("b", IO.File.ReadAllText(Path.Combine(folder, "b.htm")))
        ReopenWelcome()
    End Sub

    <Fact>
    Public Sub Exit_asks_for_each_modified_document_and_Cancel_keeps_the_program_open()
        Dim doc = Open("exit.htm", "exit")
        Type(doc, "!")
        Answer("Cancel")
        ' Cancel on the exit prompt must leave the window shown, the document open and Timer1
        ' still running.
        UI(Sub() Window.mnuExit.PerformClick())
        Assert.True(UI(Function() Window.Visible))
        Assert.True(IsOpen(doc))
        Assert.True(UI(Function() Window.Timer1.Enabled))
    End Sub

    <Fact>
    Public Sub Preview_writes_the_document_to_its_preview_file_and_the_browser_navigates_it()
        Dim doc = Open("page.htm", "<p>one</p>")
        ' The preview file is written next to the document, in the same folder.
        Dim preview = Path.Combine(folder, "~TMPFile.htm")
        Dim browser = doc.AxWebBrowser1
        UI(Sub() doc.btnPreview.PerformClick())
        Assert.Equal("<p>one</p>", IO.File.ReadAllText(preview))
        Assert.Equal(preview, UI(Function() browser.Text))
        Assert.NotEqual(0, UI(Function() doc.Splitter1.SplitPosition))

        UI(Sub() doc.btnCodeView.PerformClick())
        ' Code view shrinks the preview pane to MinSize or below. Going back to split view writes
        ' the edited text to the preview file again.
        Assert.True(UI(Function() doc.Splitter1.SplitPosition <= doc.Splitter1.MinSize))   ' preview pane shut
        Type(doc, "<p>two</p>")
        UI(Sub() doc.btnSplitView.PerformClick())
        Assert.Equal("<p>one</p><p>two</p>", IO.File.ReadAllText(preview))
        Assert.NotEqual(0, UI(Function() doc.Splitter1.SplitPosition))

        Type(doc, "<p>three</p>")        ' auto-refresh: the key timer writes it again after a pause
        WaitFor(Function() IO.File.ReadAllText(preview).EndsWith("<p>three</p>"), 10)

        ' other.htm is never created; only the browser's address and history are checked.
        Dim other = Path.Combine(folder, "other.htm")
        UI(Sub()
               doc.webUrl.Text = other
               doc.btnBrowserGo.PerformClick()
           End Sub)
        Assert.Equal(other, UI(Function() browser.Text))
        UI(Sub() doc.btnBrowserBack.PerformClick())
        Assert.Equal(preview, UI(Function() browser.Text))
        UI(Sub() doc.btnBrowserNext.PerformClick())
        Assert.Equal(other, UI(Function() browser.Text))
        UI(Sub() doc.btnBrowserRefresh.PerformClick())
        Assert.Equal(other, UI(Function() browser.Text))
        ' Home goes back to the preview file, not to the last page visited.
        UI(Sub() doc.btnBrowserHome.PerformClick())
        Assert.Equal(preview, UI(Function() browser.Text))
    End Sub

    <Fact>
    Public Sub Print_preview_and_Print_hand_the_document_to_the_printer()
        Dim doc = Open("print.htm", "<h1>print me</h1>")
        UI(Sub() Window.mnuPrintPreview.PerformClick())
        ' The print preview form is found by the start of its caption and closed so it does not
        ' block later tests.
        Dim shown = UI(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text.StartsWith("Print Preview")))
        Assert.NotNull(shown)
        UI(Sub() shown.Close())
        UI(Sub() Window.mnuPrint.PerformClick())
        UI(Sub() Window.cmdPrintDocument.PerformClick())
        ' PrintJobs records the text of each job, so Print from the menu and from the toolbar give
        ' two equal entries.
        Assert.Equal({"<h1>print me</h1>", "<h1>print me</h1>"}, UI(Function() doc.codeWindow2.PrintJobs.ToArray()))
    End Sub
End Class
