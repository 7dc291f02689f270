Imports System.Reflection
Imports System.Threading
Imports ZalleVo
Imports ZalleVo.Tests.Program

Public Class PaneJobTests
    ''' <summary>
    ''' This folder is shared by all tests of the class and never deleted here, so files such as
    ''' site.css stay between runs.
    ''' </summary>
    Private Shared ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "panejobs")

    ''' <summary>Opens a file of the test's own holding text and gives its document window.</summary>
    Private Shared Function OpenDoc(ByVal name As String, ByVal text As String) As docWindow
        ' Unlike EditTests' OpenDoc, nothing is selected after opening.
        Start()
        Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, name)
        IO.File.WriteAllText(file, text)
        UI(Sub() Window.openDocument(file, "", ""))
        Return UI(Function() CType(staticMain.getCurrentDocumentWindow(), docWindow))
    End Function

    Private Shared Sub CloseDoc(ByVal doc As docWindow)
        ' Closing a modified document asks about saving; when the caption shows the "*", "No" is
        ' arranged before the click.
        If UI(Function() doc.Text.EndsWith("*")) Then Answer("No")
        UI(Sub() Window.mnuCloseDocument.PerformClick())
    End Sub

    ''' <summary>Raises a control's event the way the user's mouse does (On... is protected).</summary>
    Private Shared Sub Raise(ByVal c As Object, ByVal name As String, Optional ByVal e As EventArgs = Nothing)
        ' The method is found by its exact argument type, that of e or EventArgs when e is
        ' Nothing, which picks a single overload; EventArgs.Empty is passed when no e is given.
        UI(Sub() c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {If(e Is Nothing, GetType(EventArgs), e.GetType())}, Nothing).Invoke(c, {If(e, EventArgs.Empty)}))
    End Sub

    ''' <summary>
    ''' Shows a docking pane and checks that probe, a control on it, is visible; the returned object
    ''' hides the pane again on Dispose only if it was hidden before, so a Using block leaves the
    ''' layout as it found it.
    ''' </summary>
    Private Shared Function Pane(ByVal title As String, ByVal probe As Control) As IDisposable
        Dim dm = Window.DockingManagerExtender1.DockingManager
        Dim shown = UI(Function() dm.DockObjects(title).Visible)
        UI(Sub() dm.ShowDockObject(dm.DockObjects(title)))
        ' On failure, the message lists probe and each of its parents with their visibility, to
        ' show which one hides it.
        Assert.True(UI(Function() probe.Visible), UI(Function() Chain(probe)))
        Return New Restore(Sub() If Not shown Then UI(Sub() dm.HideDockObject(dm.DockObjects(title))))
    End Function

    Private Shared Function Chain(ByVal c As Control) As String
        ' Each control gives its type, name, text and visibility, joined with " < " from the
        ' control up to the top.
        Return If(c Is Nothing, "", c.GetType().Name & ":" & c.Name & ":" & c.Text & ":" & c.Visible & " < " & Chain(c.Parent))
    End Function

    Private Shared Sub Front(ByVal title As String)
        ' Brings the named pane forward before its button is clicked.
        UI(Sub() Window.DockingManagerExtender1.DockingManager.ShowDockObject(Window.DockingManagerExtender1.DockingManager.DockObjects(title)))
    End Sub

    Private Class Restore
        Implements IDisposable
        Private ReadOnly a As Action
        Sub New(ByVal a As Action)
            Me.a = a
        End Sub
        Sub Dispose() Implements IDisposable.Dispose
            a()
        End Sub
    End Class

    Private Shared Function Tree(ByVal t As TreeView) As TreeView
        Return t
    End Function

    Private Shared Function FindNode(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        ' Depth-first search by exact text; nodes with children are expanded on the way, even when
        ' the match lies elsewhere, and Nothing comes back when no node matches.
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            If n.Nodes.Count > 0 Then n.Expand()
            Dim f = FindNode(n.Nodes, text)
            If f IsNot Nothing Then Return f
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub Snippets_are_grabbed_saved_listed_edited_inserted_and_deleted()
        ' "<p>grab me</p>" is 14 characters, followed by a CRLF.
        Dim doc = OpenDoc("snip.htm", "<p>grab me</p>" & vbCrLf)
        Dim category = Path.Combine(StartupPath, "snippets", "TestCat")
        Using Pane("Snippets", Window.btnNewSnippet)
            ' New grabs the selection into the editor; Save writes snippets\TestCat\Para.snp.
            UI(Sub()
                   ' Selects exactly the 14-character paragraph, without the line break.
                   doc.codeWindow2.SelectedView.Selection.SelectRange(0, 14)
                   Window.btnNewSnippet.PerformClick()
                   snippetsEditor1.btngrabSelection.PerformClick()
                   snippetsEditor1.btnSnippetName.ComboText = "Para"
                   snippetsEditor1.btnCategory.ComboText = "TestCat"
                   snippetsEditor1.btnSaveSnippet.PerformClick()
               End Sub)
            ' The snippet file holds just the grabbed text.
            Assert.Equal("<p>grab me</p>", File.ReadAllText(Path.Combine(category, "Para.snp")))
            ' Saving hides the snippet editor.
            Assert.False(UI(Function() snippetsEditor1.Visible))
            Dim node = UI(Function() FindNode(Tree(Window.snippetsTree).Nodes, "Para.snp"))
            Assert.NotNull(node)
            Assert.Contains("TestCat", UI(Function() snippetsEditor1.btnCategory.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()))
            ' Edit opens it; a double-click inserts it at the caret.
            UI(Sub()
                   Tree(Window.snippetsTree).SelectedNode = node
                   ' The name is cleared so that the name seen after Edit must come from the
                   ' snippet node.
                   snippetsEditor1.btnSnippetName.ComboText = ""
                   Window.btnEditSnippet.PerformClick()
               End Sub)
            Assert.True(UI(Function() snippetsEditor1.Visible))
            Assert.Equal("Para", UI(Function() snippetsEditor1.btnSnippetName.ComboText))
            Assert.Equal("TestCat", UI(Function() snippetsEditor1.btnCategory.ComboText))
            Assert.Equal("<p>grab me</p>", UI(Function() snippetsEditor1.snippetCode.Document.Text))
            UI(Sub() snippetsEditor1.cmdClose.PerformClick())
            ' A snippet file that can't be opened is reported, and the program stays open.
            File.Move(Path.Combine(category, "Para.snp"), Path.Combine(category, "Para.moved"))
            Answer("OK")
            UI(Sub() Window.btnEditSnippet.PerformClick())
            Assert.True(UI(Function() Window.Visible))
            File.Move(Path.Combine(category, "Para.moved"), Path.Combine(category, "Para.snp"))
            ' Offset 16 is the end of the text, after the 14 characters and the CRLF, so the
            ' insert gives two paragraphs on two lines.
            UI(Sub() doc.codeWindow2.Caret.Offset = 16)
            Raise(Window.snippetsTree, "OnDoubleClick")
            Assert.Equal("<p>grab me</p>" & vbCrLf & "<p>grab me</p>", UI(Function() doc.codeWindow2.Document.Text))
            ' Delete removes the snippet, then the category.
            Answer("Yes")
            UI(Sub() Window.btnDeleteSnippet.PerformClick())
            ' Deletion is awaited rather than assumed done when the click returns.
            WaitFor(Function() Not File.Exists(Path.Combine(category, "Para.snp")))
            Assert.Null(UI(Function() FindNode(Tree(Window.snippetsTree).Nodes, "Para.snp")))
            UI(Sub() Tree(Window.snippetsTree).SelectedNode = FindNode(Tree(Window.snippetsTree).Nodes, "TestCat"))
            Answer("Yes")
            UI(Sub() Window.btnDeleteSnippet.PerformClick())
            WaitFor(Function() Not Directory.Exists(category))
        End Using
        CloseDoc(doc)
    End Sub

    <Fact>
    Public Sub Tasks_are_added_updated_shown_saved_reloaded_and_deleted()
        Start()
        ' Tasks are stored per user, in a file named after the login name.
        Dim taskFile = Path.Combine(StartupPath, "tasks", Environment.UserName & ".tsk")
        Using Pane("Tasks", Window.btnNewTask)
            UI(Sub()
                   Window.btnNewTask.PerformClick()
                   tasksEditor1.TaskName.Text = "Write tests"
                   tasksEditor1.TaskPriority.Text = "High"
                   tasksEditor1.TaskCompletion.Value = 40
                   tasksEditor1.TaskDetails.Text = "pane jobs"
                   tasksEditor1.btnSaveTask.PerformClick()
               End Sub)
            Assert.False(UI(Function() tasksEditor1.Visible))
            ' Each task is one line: priority, name, completion and details, separated by "|".
            Assert.Equal("High|Write tests|40|pane jobs" & vbCrLf, File.ReadAllText(taskFile))
            Assert.Equal("Write tests", UI(Function() Window.exTask1.Text))
            ' The new task also shows in the main window's task label and on the start page.
            Assert.Equal("Write tests", UI(Function() startPage1.welTask1.Text))
            ' Edit fills the editor from the selected task; Update changes it everywhere.
            UI(Sub()
                   ' Edit works on the selected item, so one must be selected first.
                   Window.TasksList.Items(0).Selected = True
                   Window.btnEditTask.PerformClick()
               End Sub)
            Assert.True(UI(Function() tasksEditor1.Visible))
            Assert.Equal("pane jobs", UI(Function() tasksEditor1.TaskDetails.Text))
            UI(Sub()
                   tasksEditor1.TaskPriority.Text = "Low"
                   tasksEditor1.TaskCompletion.Value = 100
                   tasksEditor1.btnSaveTask.PerformClick()
               End Sub)
            Assert.Equal("Low|Write tests|100|pane jobs" & vbCrLf, File.ReadAllText(taskFile))
            ' The tasks reload from the file as at the next start.
            UI(Sub()
                   ' Clearing the list first means the asserted items can only have come from the
                   ' file.
                   Window.TasksList.Items.Clear()
                   tasksEditor1.loadTasks()
               End Sub)
            ' The subitems keep the file's field order.
            Assert.Equal({"Low", "Write tests", "100", "pane jobs"}, UI(Function() Window.TasksList.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()))
            Assert.Equal("Write tests", UI(Function() Window.exTask1.Text))
            Assert.Equal(0, UI(Function() Window.TasksList.Items(0).ImageIndex))
            UI(Sub()
                   Window.TasksList.Items(0).Selected = True
                   Window.btnDeleteTask.PerformClick()
               End Sub)
            Assert.Equal(0, UI(Function() Window.TasksList.Items.Count))
            ' Deleting the last task leaves an empty file, not a missing one.
            Assert.Equal("", File.ReadAllText(taskFile))
            Assert.Equal("", UI(Function() startPage1.welTask1.Text))
            ' Details typed over several lines stay on their task's line, so every task reloads whole.
            For Each name In {"Two lines", "After"}
                UI(Sub()
                       Window.btnNewTask.PerformClick()
                       tasksEditor1.TaskName.Text = name
                       ' Details with a CRLF in them could otherwise split a task across two
                       ' lines.
                       tasksEditor1.TaskDetails.Text = "first" & vbCrLf & "second"
                       tasksEditor1.btnSaveTask.PerformClick()
                   End Sub)
            Next
            UI(Sub()
                   Window.TasksList.Items.Clear()
                   tasksEditor1.loadTasks()
               End Sub)
            Assert.Equal({"Two lines", "After"}, UI(Function() Window.TasksList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()))
            ' The CRLF comes back as two spaces.
            Assert.Equal("first  second", UI(Function() Window.TasksList.Items(1).SubItems(3).Text))
            ' A short line, as an older save split a task's details, is passed over and the tasks after it still load.
            File.WriteAllText(taskFile, "Low|Two lines|0|first" & vbCrLf & "second" & vbCrLf & "Low|After|0|x" & vbCrLf)
            UI(Sub() tasksEditor1.loadTasks())
            Assert.Equal({"Two lines", "After"}, UI(Function() Window.TasksList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()))
            UI(Sub() Window.TasksList.Items.Clear())
        End Using
        ' The task file is per user and outside the test folder, so it is removed here.
        File.Delete(taskFile)
    End Sub

    <Fact>
    Public Sub Symbols_list_their_sets_and_a_double_click_inserts_one()
        Dim doc = OpenDoc("symbols.htm", "a b")
        Using Pane("Symbols", Window.lstSymbols)
            Assert.Contains("math", UI(Function() Window.cboSymbols.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()))
            ' Choosing "math" fills the list with that set, whose first entry is "plus-minus".
            UI(Sub() Window.cboSymbols.SelectedItem = "math")
            Assert.Equal("plus-minus", UI(Function() Window.lstSymbols.Items(0).Text))
            UI(Sub()
                   Window.lstSymbols.Items(1).Selected = True
                   ' Offset 2 is just before "b" in "a b"; item 1 is the entry that puts "&times;"
                   ' there.
                   doc.codeWindow2.Caret.Offset = 2
               End Sub)
            Raise(Window.lstSymbols, "OnDoubleClick")
            Assert.Equal("a &times;b", UI(Function() doc.codeWindow2.Document.Text))
        End Using
        CloseDoc(doc)
    End Sub

    <Fact>
    Public Sub Rescan_fills_functions_labels_and_styles_and_they_jump_and_preview()
        Dim doc = OpenDoc("scan.htm", String.Join(vbCrLf, "<html><head>", "<style>", ".box { color: red; margin: 0.5em; }", "</style>", "<script>", "function go()", "{ }", "done:", "</script>", "<link rel=""stylesheet"" href=""site.css"">", "</head></html>"))
        ' The stylesheet is written into the document's folder because the link's href is
        ' relative.
        File.WriteAllText(Path.Combine(folder, "site.css"), "h1 { color: blue; }" & vbCrLf)
        Using p1 = Pane("Functions", Window.FunctionRescan), p2 = Pane("Labels", Window.LabelsRescan), p3 = Pane("Styles", Window.refreshCSS)
            UI(Sub()
                   ' The lists are emptied first so every asserted entry comes from the rescans
                   ' below.
                   Window.FunctionsList.Items.Clear()
                   Window.LabelsList.Items.Clear()
                   Window.CSSTree.Nodes.Clear()
               End Sub)
            ' Each pane is brought forward before its own rescan is clicked.
            Front("Functions") : UI(Sub() Window.FunctionRescan.PerformClick())
            Front("Labels") : UI(Sub() Window.LabelsRescan.PerformClick())
            Front("Styles") : UI(Sub() Window.refreshCSS.PerformClick())
            Assert.Equal("go()", UI(Function() Window.FunctionsList.Items(0).Text))
            Assert.Equal("5", UI(Function() Window.FunctionsList.Items(0).SubItems(1).Text))
            Assert.Equal({".box { color: red; margin: 0.5em; }|2", "done:|7"}, UI(Function() Window.LabelsList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray()))
            UI(Sub() Window.FunctionsList.Items(0).Selected = True)
            Raise(Window.FunctionsList, "OnDoubleClick")
            ' Caret lines are zero-based, matching the numbers in the lists.
            Assert.Equal(5, UI(Function() doc.codeWindow2.Caret.Position.Line))
            UI(Sub() Window.LabelsList.Items(1).Selected = True)
            Raise(Window.LabelsList, "OnDoubleClick")
            Assert.Equal(7, UI(Function() doc.codeWindow2.Caret.Position.Line))
            ' Choosing the page's style block previews its rules through temp\cssbuffer.htm.
            UI(Sub() Window.CSSTree.SelectedNode = FindNode(Window.CSSTree.Nodes, "<style>"))
            Dim buffer = Path.Combine(StartupPath, "temp", "cssbuffer.htm")
            Assert.Contains(".box { color: red; margin: 0.5em; }", File.ReadAllText(buffer))
            Assert.Contains("<span id='box' class='box'>box</span>", File.ReadAllText(buffer))
            ' The browser text is compared with a path built with "\" separators.
            Assert.Equal(Application.StartupPath & "\temp\cssbuffer.htm", UI(Function() Window.CSSBrowser.Text))
            ' A linked stylesheet is read from the document's folder.
            UI(Sub() Window.CSSTree.SelectedNode = FindNode(Window.CSSTree.Nodes, "site.css"))
            Assert.Contains("h1 { color: blue; }", File.ReadAllText(buffer))
        End Using
        CloseDoc(doc)
    End Sub

    <Fact>
    Public Sub ActiveHelp_lists_languages_and_commands_and_shows_help_for_a_clicked_keyword()
        Start()
        Dim command = "table"
        Using Pane("ActiveHelp", Window.hlpLanguage)
            Assert.Contains("HTML", UI(Function() Window.hlpLanguage.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()))
            UI(Sub() Window.hlpLanguage.SelectedItem = "HTML")
            Assert.Contains(command, UI(Function() Window.hlpCommands.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()))
            ' The browser is emptied so the next read shows only what choosing the command writes.
            UI(Sub() Window.ActiveHelpBrowser.Text = "")
            UI(Sub() Window.hlpCommands.SelectedItem = command)
            Dim shown = UI(Function() Window.ActiveHelpBrowser.Text)
            Assert.StartsWith("<body", shown)
            Assert.True(shown.Length > 100)
            ' Clicking on the keyword in a document shows the same help.
            UI(Sub() Window.ActiveHelpBrowser.Text = "")
            ' "<html><" is 7 characters, so offset 8 lies inside "table".
            Dim doc = OpenDoc("help.htm", "<html><" & command & ">x</" & command & "></html>")
            UI(Sub()
                   doc.codeWindow2.Caret.Offset = 8
                   ' A mouse-up in the editor, with the caret already inside the tag name, brings
                   ' up the help for it.
                   GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.codeWindow2, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
               End Sub)
            Assert.Equal(shown, UI(Function() Window.ActiveHelpBrowser.Text))
            CloseDoc(doc)
        End Using
    End Sub

    ''' <summary>Answers the next file dialog with this file's full name.</summary>
    Friend Shared Sub AnswerFile(ByVal file As String, ByVal button As String)
        ' The function is handed a form; it returns Nothing when that form lacks an editable combo
        ' box or the named button, and otherwise returns the action that answers the form.
        OnModal(Function(f)
                    ' Records the form's controls, both for the timeout message in Modal and as
                    ' the sign, which Modal waits on, that a dialog has been looked at.
                    dump = String.Join(";", Controls(f).Select(Function(c) c.GetType().Name & ":" & c.Text & ":" & If(TypeOf c Is ComboBox, CType(c, ComboBox).DropDownStyle.ToString(), "")))
                    Dim box = Controls(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    ' "&" is dropped so a mnemonic in the caption does not stop the match, e.g.
                    ' "&Save" matches "Save".
                    Dim b = Controls(f).OfType(Of Button).FirstOrDefault(Function(c) c.Text.Replace("&", "") = button)
                    If box Is Nothing OrElse b Is Nothing Then Return Nothing
                    Return Sub()
                               box.Text = file
                               b.PerformClick()
                           End Sub
                End Function)
    End Sub

    ''' <summary>
    ''' Written by AnswerFile and read by Modal; it stays empty until a dialog has been inspected.
    ''' </summary>
    Private Shared dump As String

    ''' <summary>Runs a step that shows a modal dialog without waiting on it, then waits until the dialog is answered.</summary>
    Private Shared Sub Modal(ByVal a As Action, ByVal done As Func(Of Boolean))
        ' Reset so the first wait passes only on this step's dialog.
        dump = ""
        ' The step is queued with BeginInvoke, because it blocks in a modal dialog and is not to
        ' be waited on here.
        UI(Sub() Window.BeginInvoke(a))
        Try
            ' First a dialog must be seen, then done must hold, each with the limit of 20 passed
            ' to WaitFor.
            WaitFor(Function() dump <> "", 20)
            WaitFor(done, 20)
        Catch ex As TimeoutException
            ' The timeout message carries the controls of the last inspected dialog and the texts
            ' of every modal form still open.
            Throw New TimeoutException(dump & UI(Function() String.Join("|", Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).SelectMany(Function(f) Controls(f)).Select(Function(c) c.Text))), ex)
        End Try
    End Sub

    Private Shared Function Lines(ByVal file As String) As Integer
        Try
            ' A missing or locked file counts as 0 lines, so done can be polled before the file
            ' exists.
            Return IO.File.ReadAllLines(file).Length
        Catch
            Return 0
        End Try
    End Function

    Friend Shared Function Controls(ByVal c As Control) As IEnumerable(Of Control)
        ' Returns every descendant, depth-first, with each control before its own children.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Controls(x)))
    End Function

    Private Shared Function Swatch(ByVal i As Integer) As PictureBox
        ' The swatch whose numeric Tag equals i; Last picks the latest one added if several match.
        Return Window.ColorPalette1.ColorSwatches.Controls.OfType(Of PictureBox).Last(Function(p) CInt(p.Tag) = i)
    End Function

    Private Shared Function Html(ByVal i As Integer) As String
        Dim c = UI(Function() Swatch(i).BackColor)
        ' For example, R=0x12, G=0x34, B=0x56 gives "#123456", uppercase, with two digits for
        ' each.
        Return String.Format("#{0:X2}{1:X2}{2:X2}", c.R, c.G, c.B)
    End Function

    <Fact>
    Public Sub Swatches_load_edit_collect_save_open_and_insert_colours()
        Dim doc = OpenDoc("colours.htm", "<p style='color:#ABCDEF'>#00ff00</p>")
        ' Line i of the shipped palette holds the colour of swatch i, as the first assertion
        ' checks for swatch 2.
        Dim shipped = File.ReadAllLines(Path.Combine(StartupPath, "colors", "default.clr"))
        Dim saved = Path.Combine(folder, "saved.clr"), fresh = Path.Combine(folder, "fresh.clr")
        ' Both files are removed so the line counts the waits look for come only from this run.
        File.Delete(saved) : File.Delete(fresh)
        Using Pane("Swatches", Window.ColorPalette1.clrNew)
            Dim palette = Window.ColorPalette1
            Assert.Equal(shipped(2), Html(2))
            ' Clicking a swatch and double-clicking it inserts its colour at the caret.
            UI(Sub() doc.codeWindow2.Caret.Offset = 0)
            Raise(Swatch(2), "OnClick")
            ' The click selects the swatch and the double-click inserts it, here at offset 0,
            ' before "<p".
            Raise(Swatch(2), "OnDoubleClick")
            Assert.StartsWith(shipped(2) & "<p", UI(Function() doc.codeWindow2.Document.Text))
            ' Add a colour from the colour dialog into the selected slot, delete another.
            UI(Sub() palette.clrNew.PerformClick())
            ' The colour is set on the dialog before the dialog is answered "OK".
            UI(Sub() palette.ColorDialog1.Color = Color.FromArgb(&H12, &H34, &H56))
            Answer("OK")
            Raise(Swatch(5), "OnClick")
            Raise(palette.PictureBox2, "OnClick")
            UI(Sub() palette.btnAddColor.PerformClick())
            Assert.Equal("#123456", Html(5))
            Raise(Swatch(3), "OnClick")
            ' Deleting a swatch turns it white.
            UI(Sub() palette.PowerButton1.PerformClick())
            Assert.Equal("#FFFFFF", Html(3))
            ' Collect the document's colours from the selected slot on.
            Raise(Swatch(10), "OnClick")
            ' Collection starts at swatch 10 and follows the document's order: the colour inserted
            ' before, then #ABCDEF, then #00ff00 written as "#00FF00".
            UI(Sub() palette.PowerButton3.PerformClick())
            Assert.Equal({shipped(2), "#ABCDEF", "#00FF00"}, {Html(10), Html(11), Html(12)})
            ' Save As, New, Open.
            UI(Sub() palette.SaveFileDialog1.InitialDirectory = folder)
            AnswerFile(saved, "Save")
            Modal(Sub() Window.mnuSaveColorPalettes.PerformClick(), Function() Lines(saved) = 257)
            Assert.Equal("#123456", File.ReadAllLines(saved)(5))
            AnswerFile(fresh, "Save")
            ' New writes an all-white palette to the chosen file and loads it, so swatch 5 turns
            ' white.
            Modal(Sub() Window.mnuCreateNewPalette.PerformClick(), Function() Lines(fresh) = 257 AndAlso Html(5) = "#FFFFFF")
            Assert.Equal(257, File.ReadAllLines(fresh).Count(Function(l) l = "#FFFFFF"))
            Assert.Equal("#FFFFFF", Html(5))
            Dim inColors = Path.Combine(StartupPath, "colors", "panejobs.clr")
            ' The saved palette is copied into the program's colors folder so it can be opened
            ' from there.
            File.Copy(saved, inColors, True)
            AnswerFile(inColors, "Open")
            Modal(Sub() palette.PowerButton2.PerformClick(), Function() Html(5) = "#123456")
            Assert.Equal("#123456", Html(5))
            ' A cancelled Save As or New writes and loads nothing, though the dialog keeps its last name.
            For Each item In {Window.mnuSaveColorPalettes, Window.mnuCreateNewPalette}
                ' Each cancelled dialog leaves swatch 5 at the opened palette's #123456.
                AnswerFile("", "Cancel")
                UI(Sub() item.PerformClick())
            Next
            Assert.Equal("#123456", Html(5))
            ' The save at exit writes the palette that was opened.
            Raise(Swatch(5), "OnClick")
            ' Turns swatch 5 of the opened palette white.
            UI(Sub() palette.PowerButton1.PerformClick())
            ' A cancelled Open does not reload the last palette over the change.
            AnswerFile("", "Cancel")
            UI(Sub() Window.mnuOpenColorPalette.PerformClick())
            ' saveColorPalette runs as it would at exit and writes to the opened file, not to
            ' fresh.
            UI(Sub() palette.saveColorPalette())
            Assert.Equal("#FFFFFF", File.ReadAllLines(inColors)(5))
            Assert.Equal(257, File.ReadAllLines(fresh).Count(Function(l) l = "#FFFFFF"))
            File.Delete(inColors)
            UI(Sub()
                   ' Resets to the shipped palette so later tests and runs start from it.
                   palette.CurrentPaletteFile = ""
                   palette.loadColorPalette("")
               End Sub)
            Assert.Equal(shipped(5), Html(5))
        End Using
        CloseDoc(doc)
    End Sub

    <Fact>
    Public Sub Execute_debug_and_send_to_start_the_configured_program_with_the_file()
        Start()
        Directory.CreateDirectory(folder)
        Dim ran = Path.Combine(folder, "ran.txt")
        File.Delete(ran)
        Dim script = Path.Combine(folder, "run.sh")
        ' The script appends "$0 $1", its own path and its first argument, to ran.txt, so each
        ' start leaves one line naming the program and the file.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$0 $1"" >> " & ran & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Dim def = Path.Combine(StartupPath, "syntax", "zvx.def")
        Dim lines = File.ReadAllLines(Path.Combine(StartupPath, "syntax", "py.def"))
        lines(11) = script : lines(12) = script & "x"
        File.Copy(script, script & "x", True)
        File.WriteAllLines(def, lines)
        ' The current sendTo value is kept so the Finally block can put it back.
        Dim sendTo = UI(Function() CStr(preferences1.getPrefVal("sendTo", "")))
        Try
            ' The space in the name checks that the file reaches the script as one argument.
            Dim doc = OpenDoc("my prog.zvx", "print 1")
            UI(Sub() preferences1.setPref("sendTo", script & "y"))
            File.Copy(script, script & "y", True)
            UI(Sub()
                   Window.cmdExcuteFile.PerformClick()
                   Window.cmdExecuteDebug.PerformClick()
                   Window.CmdSendTo.PerformClick()
                   Window.btnSendTo.PerformClick()
               End Sub)
            ' Four starts are expected: execute, debug, and Send To from both the menu and the
            ' button.
            WaitFor(Function() File.Exists(ran) AndAlso File.ReadAllLines(ran).Length = 4, 20)
            Dim doc1 = Path.Combine(folder, "my prog.zvx")
            ' The lines are sorted because the processes may finish in any order.
            Assert.Equal({script & " " & doc1, script & "x " & doc1, script & "y " & doc1, script & "y " & doc1}, File.ReadAllLines(ran).OrderBy(Function(l) l).ToArray())
            CloseDoc(doc)
        Finally
            UI(Sub() preferences1.setPref("sendTo", sendTo))
            File.Delete(def)
        End Try
    End Sub
End Class
