Imports System.Reflection
Imports ActiproSoftware.SyntaxEditor
Imports ZalleVo
Imports ZalleVo.Tests.Program

Public Class EditTests
    ''' <summary>
    ''' Each test's file goes under this one temporary folder, which CloseDoc deletes whole, so a
    ''' test leaves nothing behind; xUnit builds a new instance per test, but the path is the same
    ''' for all of them.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "ZalleVoEditTests")

    ''' <summary>Opens a new file of the test's own, holding text, through the program; the whole text is selected.</summary>
    Private Function OpenDoc(ByVal name As String, ByVal text As String) As docWindow
        Start()
        Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, name)
        ' WriteAllText replaces any file of that name left by an earlier run, so the document
        ' always opens holding exactly text.
        IO.File.WriteAllText(file, text)
        UI(Sub() Window.openDocument(file, "Temp", ""))
        ' The document just opened is taken to be the current one; the cast throws if the current
        ' window is not a docWindow.
        Dim doc = UI(Function() CType(staticMain.getCurrentDocumentWindow(), docWindow))
        ' With everything selected, a test that sets SelectedText replaces the whole text, e.g.
        ' "hello" becomes "bye".
        UI(Sub() doc.codeWindow2.SelectedView.Selection.SelectRange(0, text.Length))
        Return doc
    End Function

    ''' <summary>Closes the document without saving and removes the test's files.</summary>
    Private Sub CloseDoc(ByVal doc As docWindow)
        UI(Sub() FileFunctions.CloseDocument(Window.TabbedGroups1, doc))
        ' The folder is removed only after the document is closed, and recursively, since it may
        ' hold more than one file.
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Reads the editor's content; doc.Text by contrast is the window caption, which the star test
    ''' checks.
    ''' </summary>
    Private Function Text(ByVal doc As docWindow) As String
        Return UI(Function() doc.codeWindow2.Document.Text)
    End Function

    ''' <summary>A key pressed in the document's editor. Under Xvfb no window manager makes the window active, so
    ''' SendKeys reaches no control: the key goes where the editor takes it (its command keys, then its KeyDown), then is released.</summary>
    Private Sub Press(ByVal doc As docWindow, ByVal key As Keys)
        UI(Sub()
               ' &H100 is WM_KEYDOWN. Its wParam holds only the key code, masked out of key with
               ' Keys.KeyCode, so Control Or B sends B while the modifier travels in keyData, as
               ' Windows Forms passes it.
               Dim msg = Message.Create(doc.codeWindow2.Handle, &H100, CType(key And Keys.KeyCode, IntPtr), IntPtr.Zero)
               Dim args = New Object() {msg, key}
               ' ProcessCmdKey and the On... handlers are protected, hence reflection; the args
               ' array stands in for the ByRef Message parameter. True means the editor took the
               ' key as a command, and then KeyDown is skipped, following the normal Windows Forms
               ' order.
               If Not CBool(GetType(SyntaxEditor).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.codeWindow2, args)) Then
                   GetType(SyntaxEditor).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.codeWindow2, New Object() {New KeyEventArgs(key)})
               End If
               ' The key-up goes out whether or not the command took the key, so handlers that act
               ' on release also run.
               GetType(SyntaxEditor).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.codeWindow2, New Object() {New KeyEventArgs(key)})
           End Sub)
    End Sub

    <Fact>
    Public Sub Typing_marks_the_tab_and_caption_with_a_star()
        Dim doc = OpenDoc("typing.html", "hello")
        Try
            ' doc.Text here is the caption; it starts without a star because the file was just
            ' opened unchanged.
            Dim title = UI(Function() doc.Text)
            Assert.False(title.EndsWith("*"))
            ' Replaces the selected "hello", the first change made to the document.
            UI(Sub() doc.codeWindow2.SelectedView.SelectedText = "bye")
            ' Both the caption and the tab get exactly one "*" appended to the original title.
            Assert.Equal(title & "*", UI(Function() doc.Text))
            Assert.Equal(title & "*", UI(Function() Window.TabbedGroups1.ActiveNode.TabControl.SelectedTab.Title))
        Finally
            CloseDoc(doc)
        End Try
    End Sub

    <Fact>
    Public Sub Undo_and_redo_from_the_menu_and_the_toolbar()
        Dim doc = OpenDoc("undo.html", "hello")
        Try
            ' Menu and toolbar commands are interleaved to show they share one undo history: each
            ' undo brings back "hello" and each redo "bye".
            UI(Sub() doc.codeWindow2.SelectedView.SelectedText = "bye")
            UI(Sub() Window.mnuUndoFunc.PerformClick())
            Assert.Equal("hello", Text(doc))
            UI(Sub() Window.mnuRedoFunc.PerformClick())
            Assert.Equal("bye", Text(doc))
            UI(Sub() Window.cmdUndo.PerformClick())
            Assert.Equal("hello", Text(doc))
            UI(Sub() Window.cmdRedo.PerformClick())
            Assert.Equal("bye", Text(doc))
        Finally
            CloseDoc(doc)
        End Try
    End Sub

    <Fact>
    Public Sub Cut_copy_and_paste_from_the_context_menu()
        Dim doc = OpenDoc("clip.html", "one two")
        Try
            UI(Sub()
                   ' Offset 0, length 3 is "one"; offset 7 is the end of "one two", so the paste
                   ' gives "one twoone".
                   doc.codeWindow2.SelectedView.Selection.SelectRange(0, 3)
                   doc.ctxCopy.PerformClick()
                   doc.codeWindow2.Caret.Offset = 7
                   doc.ctxPaste.PerformClick()
               End Sub)
            Assert.Equal("one twoone", Text(doc))
            UI(Sub()
                   ' Offset 4, length 3 in "one twoone" is "two"; cutting it leaves "one one" and
                   ' puts "two" on the clipboard, which the paste at offset 0 then puts in front.
                   doc.codeWindow2.SelectedView.Selection.SelectRange(4, 3)
                   doc.ctxCut.PerformClick()
               End Sub)
            Assert.Equal("one one", Text(doc))
            UI(Sub()
                   doc.codeWindow2.Caret.Offset = 0
                   doc.ctxPaste.PerformClick()
               End Sub)
            Assert.Equal("twoone one", Text(doc))
        Finally
            CloseDoc(doc)
        End Try
    End Sub

    <Fact>
    Public Sub Word_wrap_on_and_off_from_the_menu()
        Dim doc = OpenDoc("wrap.html", "hello")
        Try
            UI(Sub() Window.mnuWordWrapSet.PerformClick())
            Assert.Equal(WordWrapType.Word, UI(Function() doc.codeWindow2.WordWrap))
            Assert.True(UI(Function() Window.mnuWordWrapSet.Checked AndAlso Not Window.mnuWordWrapOff.Checked))
            UI(Sub() Window.mnuWordWrapOff.PerformClick())
            Assert.Equal(WordWrapType.None, UI(Function() doc.codeWindow2.WordWrap))
            Assert.True(UI(Function() Window.mnuWordWrapOff.Checked AndAlso Not Window.mnuWordWrapSet.Checked))
        Finally
            CloseDoc(doc)
        End Try
    End Sub

    <Fact>
    Public Sub Each_HTML_tag_button_wraps_the_selection_with_its_editor_strand()
        Dim doc = OpenDoc("tags.html", "Hi")
        Try
            ' The array is built inside UI because the buttons belong to the main window; btmImage
            ' is the name as it stands.
            Dim buttons = UI(Function() New NETXP.Controls.Bars.CommandBarButtonItem() {Window.btnBoldTag, Window.btnItalic, Window.btnUnderline, Window.btnLeftAlign, Window.btnCenterAlign, Window.btnRightAlign, Window.btnHyperLink, Window.btnEmailLink, Window.btnTable, Window.btmImage, Window.btnHTMLComment, Window.btnInsertTable, Window.btnInsertColumn, Window.btnDivTag, Window.btnCreateForm, Window.btnFormInputTag, Window.btnFormTextArea, Window.btnFormSelectTag, Window.btnFormCheckBox, Window.btnFormButton, Window.btnSubmitButton, Window.btnFormImage, Window.btnFormFile, Window.btnFormOptionTag, Window.btnFormRadio, Window.btnFormPassword, Window.btnCSSLink})
            For Each b In buttons
                Dim strand = IO.File.ReadAllLines(Path.Combine(StartupPath, "EditorStrands", b.Tag & ".btn"))
                UI(Sub()
                       ' Text and selection are reset on each pass so every button wraps the bare
                       ' "Hi", not the previous button's result.
                       doc.codeWindow2.Document.Text = "Hi"
                       doc.codeWindow2.SelectedView.Selection.SelectRange(0, 2)
                       b.PerformClick()
                   End Sub)
                Assert.Equal(strand(0) & "Hi" & strand(1), Text(doc))
            Next
            ' Bold is also checked against a fixed literal, so a changed strand file would not
            ' pass unnoticed through the strand-based loop.
            Assert.Equal("<b>Hi</b>", UI(Function()
                                            doc.codeWindow2.Document.Text = "Hi"
                                            doc.codeWindow2.SelectedView.Selection.SelectRange(0, 2)
                                            Window.btnBoldTag.PerformClick()
                                            Return doc.codeWindow2.Document.Text
                                        End Function))
        Finally
            CloseDoc(doc)
        End Try
    End Sub

    <Fact>
    Public Sub Ctrl_B_I_U_and_Shift_Enter_insert_their_tags()
        Dim doc = OpenDoc("keys.html", "Hi")
        Try
            UI(Sub() Clipboard.Clear())     ' nothing copied: the clipboard gives no data object
            ' OpenDoc selected all of "Hi", so the tag wraps it.
            Press(doc, Keys.Control Or Keys.B)
            Assert.Equal("<strong>Hi</strong>", Text(doc))
            ' 19 is the length of "<strong>Hi</strong>" (8 + 2 + 9), so the whole text is selected
            ' again before Ctrl+I.
            UI(Sub() doc.codeWindow2.SelectedView.Selection.SelectRange(0, 19))
            Press(doc, Keys.Control Or Keys.I)
            UI(Sub() doc.codeWindow2.SelectedView.Selection.SelectRange(0, 28))
            Press(doc, Keys.Control Or Keys.U)
            Assert.Equal("<u><em><strong>Hi</strong></em></u>", Text(doc))
            ' Offset 3 is just after "<u>", which is where Shift+Enter puts "<br />".
            UI(Sub() doc.codeWindow2.Caret.Offset = 3)
            Press(doc, Keys.Shift Or Keys.Return)
            Assert.Equal("<u><br /><em><strong>Hi</strong></em></u>", Text(doc))
        Finally
            CloseDoc(doc)
        End Try
    End Sub

    <Fact>
    Public Sub Changing_the_format_combo_changes_the_language()
        ' Although the text is CSS, the .html file opens under the HTML language, as the first
        ' assertion pins down.
        Dim doc = OpenDoc("format.html", "a { color: red }")
        Try
            Assert.Equal("HTML", UI(Function() doc.codeWindow2.Document.Language.Key))
            UI(Sub()
                   ' The combo text is set first, and the click that follows applies what the
                   ' combo now holds.
                   doc.fileFormat.ComboText = "CSS"
                   doc.fileFormat.PerformClick()
               End Sub)
            Assert.Equal("CSS", UI(Function() doc.codeWindow2.Document.Language.Key))
            ' Switching the language leaves the content untouched.
            Assert.Equal("a { color: red }", Text(doc))
        Finally
            CloseDoc(doc)
        End Try
    End Sub

    ''' <summary>In the find/replace form the program shows, fills the box of that name and clicks the button of that name.</summary>
    Private Sub FindForm(ByVal box As String, ByVal value As String, ByVal button As String)
        UI(Sub()
               ' Single throws unless exactly one find form is open, which is why the test closes
               ' the menu's form before opening another from the toolbar.
               Dim f = Application.OpenForms.OfType(Of FindReplaceForm)().Single()
               ' The lookup by name searches only the form's direct children; a name that is not
               ' found gives Nothing and the access throws.
               f.Controls(box).Text = value
               CType(f.Controls(button), Button).PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub Find_next_replace_and_replace_all_from_the_menu_and_toolbar()
        Dim doc = OpenDoc("find.html", "cat dog cat dog cat")
        Try
            ' Offset 1 lies inside the first "cat", so Find Next passes it and stops on the
            ' second, at 8 ("cat dog " is 8 characters).
            UI(Sub() doc.codeWindow2.Caret.Offset = 1)
            UI(Sub() Window.mnuFindIn.PerformClick())
            FindForm("findTextBox", "cat", "findNextButton")
            Assert.Equal(8, UI(Function() doc.codeWindow2.SelectionStart))
            UI(Sub() Application.OpenForms.OfType(Of FindReplaceForm)().Single().Close())
            UI(Sub() Window.cmdFindReplace.PerformClick())
            ' Replace swaps the found "cat" at 8 for "cow" and moves on to the next match, at 16.
            FindForm("replaceTextBox", "cow", "replaceButton")
            Assert.Equal("cat dog cow dog cat", Text(doc))
            Assert.Equal(16, UI(Function() doc.codeWindow2.SelectionStart))
            ' Replace All then changes the two remaining matches, at 0 and 16.
            FindForm("replaceTextBox", "cow", "replaceAllButton")
            Assert.Equal("cow dog cow dog cow", Text(doc))
        Finally
            UI(Sub()
                   ' ToList copies the list first, because closing a form changes OpenForms while
                   ' it is being walked.
                   For Each f In Application.OpenForms.OfType(Of FindReplaceForm)().ToList()
                       f.Close()
                   Next
               End Sub)
            CloseDoc(doc)
        End Try
    End Sub

    <Fact>
    Public Sub Status_bar_shows_the_file_name_language_line_and_column()
        Dim doc = OpenDoc("status.html", "<p>" & vbCrLf & "text</p>")
        Try
            Dim file = Path.Combine(folder, "status.html")
            ' Just after opening, panel 2 holds the full path and nothing more; after the click
            ' below, the path is followed by " (".
            Assert.Equal(file, UI(Function() CStr(Window.stbStatusBar.Panels(2).Text)))
            UI(Sub()
                   ' Offset 7 is past "<p>" and the CRLF (5 characters), so the caret is on the
                   ' second line.
                   doc.codeWindow2.Caret.Offset = 7
                   ' The protected OnClick is raised through reflection so the status bar takes up
                   ' the new caret position.
                   GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.codeWindow2, New Object() {EventArgs.Empty})
               End Sub)
            Assert.Equal("HTML", UI(Function() CStr(Window.stbStatusBar.Panels(1).Text)))
            Assert.StartsWith(file & " (", UI(Function() CStr(Window.stbStatusBar.Panels(2).Text)))
            Assert.Equal("Line : 1 (2,1)", UI(Function() CStr(Window.stbStatusBar.Panels(0).Text)))

            ' A click on the tab of the document before, with another opened since, shows that document's file.
            Dim other = OpenDoc("other.css", "p{}")
            ' Opening another document switches panel 2 to that document's path.
            Assert.StartsWith(Path.Combine(folder, "other.css"), UI(Function() CStr(Window.stbStatusBar.Panels(2).Text)))
            UI(Sub()
                   Dim tabs = Window.TabbedGroups1.ActiveNode.TabControl
                   ' Finds the tab page that hosts doc, and from it that page's rectangle in the
                   ' tab control.
                   Dim tab = tabs.GetTabRect(tabs.TabPages.IndexOf(tabs.TabPages.Cast(Of NETXP.Controls.Docking.TabPage).First(Function(p) p.Control Is doc)))
                   ' A left mouse-down at the tab's centre, computed with integer division,
                   ' selects the tab as a user's click would.
                   GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tabs, New Object() {New MouseEventArgs(MouseButtons.Left, 1, tab.X + tab.Width \ 2, tab.Y + tab.Height \ 2, 0)})
               End Sub)
            Assert.StartsWith(file & " (", UI(Function() CStr(Window.stbStatusBar.Panels(2).Text)))
            UI(Sub() FileFunctions.CloseDocument(Window.TabbedGroups1, other))
            ' Caps Lock, Num Lock and Insert pressed on the display's keyboard, over the editor, show and go at each press.
            Dim over = UI(Function() doc.codeWindow2.PointToScreen(New Point(20, 10)))
            UI(Sub() doc.codeWindow2.Focus())
            For Each key In {(Name:="Caps_Lock", Panel:=4, Shown:="CAPS"), (Name:="Num_Lock", Panel:=5, Shown:="NUM"), (Name:="Insert", Panel:=6, Shown:="INS")}
                ' Each key is pressed twice: the first press expects its text in the panel and the
                ' second expects the panel empty again, which relies on the lock starting off.
                For Each shown In {key.Shown, ""}
                    ' xdotool runs as its own process; WaitForExit makes sure the key was sent
                    ' before polling starts.
                    Process.Start(New ProcessStartInfo("xdotool", "mousemove " & over.X & " " & over.Y & " key " & key.Name) With {.UseShellExecute = False}).WaitForExit()
                    WaitFor(Function() UI(Function() CStr(Window.stbStatusBar.Panels(key.Panel).Text)) = shown, 10)
                Next
            Next
        Finally
            CloseDoc(doc)
        End Try
    End Sub
End Class
