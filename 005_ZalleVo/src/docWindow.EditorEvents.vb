' Handles the editor events of a document window: it re-indents the whole source, keeps the main
' window's status bar, menus, clipboard mirror and property grid in step with the caret, and
' reloads the file when it changed on disk. Typing restarts KeyTimer so that later work waits for
' a pause. Key-up spell checks the token before the caret and draws or clears a red squiggle.
' Mouse-up finds the tag around the caret and passes its keyword to processKeyword. The
' selectLength field lets other code ask for a selection that ends at the caret, and
' SelectionChanged applies it once.
Imports NetSpell.SpellChecker
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.SyntaxEditor.Services
Imports ActiproSoftware.SyntaxEditor.Indicators
Imports NETXP.Controls.Docking
Imports System.Web.UI.WebControls
Imports ActiproSoftware.Shared
Imports System.Windows.Forms


Partial Public Class docWindow

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds the indentation of every line from a running depth counter, using the keyword lists
    ''' in preferences. For example, with "&lt;div" in the indent list and "&lt;/div" in the outdent
    ''' list, "&lt;div&gt;" is padded 0 levels and sets the depth to 1, "text" gets 1 level, and
    ''' "&lt;/div&gt;" drops the depth to 0 and gets 0 levels.
    ''' </summary>
    Function reflowSource()
        Dim thisLine
        Dim breaker() As String
        Dim lowerLine As Object
        Dim strippedLine As Object
        Dim indentWidth As Object
        Dim firstWord As Object
        Dim response = MsgBox("Are you sure you want to reflow the source code, this process can take a while?", MsgBoxStyle.OKCancel, "ZenvaRo Pro")
        If response = MsgBoxResult.Cancel Then
            Exit Function
        End If
        Me.codeWindow2.Refresh()
        Dim indent_count = 0
        Dim spaces = ""
        ' The string is converted to a number by the loop bound, so with spaces chosen one level
        ' is five spaces.
        indentWidth = "5"
        If preferences1.sourceFlow_useSpace.Checked = True Then
            For c3 = 1 To indentWidth
                spaces = spaces + " "
            Next
        Else
            spaces = vbTab
        End If
        MainWindow1.stbStatusBar.Panels(2).Text = "Please wait, Indenting file..."
        MainWindow1.buffer.Text = Me.codeWindow2.Document.Text
        ' The text is split only on CR+LF, so lines ending in a bare LF stay joined as one
        ' element.
        breaker = Split(MainWindow1.buffer.Text, vbCrLf)
        For n = 0 To UBound(breaker)
            MainWindow1.stbStatusBar.Panels(2).Text = "Please wait, Indenting file... (" + n.ToString + "/" + Me.codeWindow2.Document.Lines.Count.ToString + ")"
            ' The clamp runs before each line, so extra outdents never push the following lines to
            ' a negative depth.
            If indent_count < 0 Then
                indent_count = 0
            End If
            thisLine = breaker(n)
            ' Strips leading tabs and spaces by cutting at the first character that is neither; a
            ' line with no such character is left for Trim.
            For n2 = 1 To Len(thisLine)
                If Mid(thisLine, n2, 1) <> vbTab And Mid(thisLine, n2, 1) <> " " Then
                    strippedLine = thisLine
                    strippedLine = Mid(strippedLine, n2)
                    breaker(n) = strippedLine
                    Exit For
                End If
            Next
            breaker(n) = Trim(breaker(n))
            lowerLine = LCase(breaker(n))
            Dim spacer = ""
            If lowerLine <> "" Then
                ' The outdent test uses only the text before the first space, so "end if" is
                ' matched as "end".
                If InStr(lowerLine, " ") <> 0 Then
                    firstWord = Mid(lowerLine, 1, InStr(lowerLine, " ") - 1)
                    firstWord = Trim(firstWord)
                Else
                    firstWord = Trim(lowerLine)
                End If
            Else
                firstWord = ""
            End If
            Dim found = False
            For n3 = 0 To preferences1.sourceFlow_outdentList.Items.Count - 1
                ' Like with a trailing "*" is a prefix match; characters such as ?, # and [ in a
                ' list item also act as Like wildcards.
                If (firstWord Like preferences1.sourceFlow_outdentList.Items(n3) & "*") = True Then
                    found = True
                    ' The depth drops before padding, so a closing line lines up with its opener.
                    indent_count = indent_count - 1
                    For n2 = 1 To indent_count
                        spacer = spaces & spacer
                    Next
                    Exit For
                End If
            Next
            For n3 = 0 To preferences1.sourceFlow_indentList.Items.Count - 1
                If (lowerLine Like preferences1.sourceFlow_indentList.Items(n3) & "*") = True Then
                    found = True
                    ' An opening line is padded at the current depth, and only the lines after it
                    ' are indented one level deeper.
                    For n2 = 1 To indent_count
                        spacer = spaces & spacer
                    Next
                    indent_count = indent_count + 1
                    Exit For
                End If
            Next
            If found = False Then
                For n2 = 1 To indent_count
                    spacer = spaces & spacer
                Next
            End If
            breaker(n) = spacer & breaker(n)
        Next
        MainWindow1.buffer.Text = ""
        ' Joins with CR+LF between elements and adds none after the last one.
        For n = 0 To UBound(breaker)
            MainWindow1.buffer.Text = MainWindow1.buffer.Text + breaker(n) & IIf(n < UBound(breaker), vbCrLf, "")
        Next
        Me.codeWindow2.Document.Text = MainWindow1.buffer.Text
        ' Puts the window's Tag back in the panel, replacing the progress text.
        MainWindow1.stbStatusBar.Panels(2).Text = Me.Tag
    End Function

    ''' <summary>
    ''' Trims spaces, then removes leading tabs one at a time, up to 20; a space between tabs stops
    ''' the removal.
    ''' </summary>
    Function fulltrim(ByVal txt)
        Dim tab As Integer
        txt = Trim(txt)
        For tab = 1 To 20
            If InStr(txt, vbTab) = 1 Then
                txt = Mid(txt, 2)
            End If
        Next
        Return txt
    End Function

    ''' <summary>
    ''' Refreshes the status bar with the language at the caret, syncs the word wrap menu checks,
    ''' and checks whether the file changed on disk.
    ''' </summary>
    Private Sub codeWindow2_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles codeWindow2.Click
        MainWindow1.stbStatusBar.Panels(2).Text = Me.Tag & " (" & thisLastsave & ")"
        Dim caretToken = Me.codeWindow2.Document.Tokens.GetTokenAtOffset(Me.codeWindow2.Caret.Offset)
        MainWindow1.stbStatusBar.Panels(1).Text = caretToken.language.key
        If codeWindow2.WordWrap = WordWrapType.None Then
            MainWindow1.mnuWordWrapOff.Checked = True
            MainWindow1.mnuWordWrapSet.Checked = False
        Else
            MainWindow1.mnuWordWrapOff.Checked = False
            MainWindow1.mnuWordWrapSet.Checked = True
        End If
        Try
            Dim diskWriteTime As Date = System.IO.File.GetLastWriteTime(fullFileName)
            ' The preference "fileDetectDrift" (default 5) is a tolerance in seconds: with 5, a
            ' disk write 6 s after the stored stamp prompts, and one 4 s after does not.
            If DateAdd(DateInterval.Second, preferences1.getPrefVal("fileDetectDrift", 5), thisDateStamp) < diskWriteTime Then
                checkFileStatus = False
                ' The stamp is updated before asking, so declining stops the prompt until the file
                ' is written again.
                thisDateStamp = diskWriteTime
                Dim response = MsgBox("This file has been modified outside of ZenvaRo Pro. Do you want to reload it?", vbYesNo, "ZenvaRo Pro")
                If response <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
                Try
                    thisFileLoading = True
                    Me.codeWindow2.Document.LoadFile(fullFileName)
                    thisFileLoading = False
                Catch
                    MsgBox("Error opening file" + vbCrLf + Err.Description, vbCritical + vbOKOnly, "ZenvaRo Pro")
                    Exit Sub
                End Try
                Refresh()
                checkSpelling()
            End If
        Catch
        End Try
    End Sub

    Private Sub codeWindow2_DocumentTextChanged(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.DocumentModificationEventArgs) Handles codeWindow2.DocumentTextChanged
        ' An edit starts KeyTimer.
        KeyTimer.Enabled = True
    End Sub

    Private Sub codeWindow2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles codeWindow2.KeyDown
        ' Turning the timer off and on restarts its interval, so it fires only after keys stop
        ' coming.
        KeyTimer.Enabled = False
        KeyTimer.Enabled = True
        If e.KeyCode = Keys.Space And e.Shift = True And e.Control = True Then
            Me.codeWindow2.SelectedView.SelectedText = "&nbsp;"
            e.Handled = True
        End If
        If e.KeyCode = Keys.B And e.Control = True Then
            applyEditorStrand("<strong>", "</strong>", "")
            e.Handled = True
        End If
        If e.KeyCode = Keys.I And e.Control = True Then
            applyEditorStrand("<em>", "</em>", "")
            e.Handled = True
        End If
        If e.KeyCode = Keys.U And e.Control = True Then
            applyEditorStrand("<u>", "</u>", "")
            e.Handled = True
        End If
    End Sub

    Private Sub codeWindow2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles codeWindow2.KeyUp
        ' If() falls back to an empty DataObject when the clipboard returns Nothing, so the With
        ' block always has an object.
        Dim clipboardData As System.Windows.Forms.IDataObject = If(System.Windows.Forms.Clipboard.GetDataObject(), New DataObject)
        With clipboardData
            If .GetDataPresent(DataFormats.Text) Then
                If MainWindow1.hcProClipboard.Text <> .GetData(DataFormats.Text) Then
                    MainWindow1.hcProClipboard.Text = .GetData(DataFormats.Text)
                End If
            End If
        End With
        Try
            ' The token stream starts at the token that holds the character just before the caret,
            ' which is the word just typed.
            Dim tokenReader = Me.codeWindow2.Document.GetTokenStream(Me.codeWindow2.Document.Tokens.IndexOf(Me.codeWindow2.Caret.Offset - 1))
            Dim thisToken = tokenReader.Read
            Dim lastToken = tokenReader.ReadReverse
            Dim beforeLastToken = tokenReader.ReadReverse

            Dim thisWord = Me.codeWindow2.Document.GetTokenText(thisToken)
            Dim lastWord = Me.codeWindow2.Document.GetTokenText(lastToken)
            Dim beforeLastWord = Me.codeWindow2.Document.GetTokenText(beforeLastToken)


            ' A known function name triggers a rescan and shows its details as an info tip.
            If isFunction(lastWord) = True Then
                FunctionsScan()
                ShowInfoTip(getFunctionDetails(lastWord) & "")
            End If

            Dim caretToken = Me.codeWindow2.Document.Tokens.GetTokenAtOffset(Me.codeWindow2.Caret.Offset)
            Dim currentLanguage = caretToken.language.key
            ' For example, language "PHP" and word "echo" give help\infotips\PHP-echo.tip under
            ' the startup folder.
            Dim tipFile = System.Windows.Forms.Application.StartupPath & "\help\infotips\" & currentLanguage & "-" & lastWord & ".tip"
            If System.IO.File.Exists(tipFile) Then
                ShowInfoTipFile(tipFile)
            End If
            If lastWord = ")" Then
                Me.codeWindow2.IntelliPrompt.InfoTip.Hide()
            End If

            MainWindow1.stbStatusBar.Panels(1).Text = lastToken.language.key
            ' Spell checking runs only on HTML tokens in DefaultState whose first character is not
            ' in the symbol list.
            If InStr("!£$%^&*@~<>/\|¬`", Mid(thisWord, 1, 1)) = 0 And lastToken.language.Key = "HTML" And lastToken.LexicalState.Key = "DefaultState" Then
                ' A False result clears any "Spelling Error" squiggles at the token's start and
                ' skips; a True result falls through and adds a new squiggle.
                If MainWindow1.Spelling1.SpellCheck(thisWord) = False Then
                    Dim thisSpan
                    Dim n As Integer
                    thisSpan = Me.codeWindow2.Document.Indicators.GetSpanIndicatorsForOffset(thisToken.StartOffset)
                    Try
                        For n = 0 To UBound(thisSpan)
                            If thisSpan(n).tag = "Spelling Error" Then
                                Me.codeWindow2.Document.Indicators.Remove(thisSpan(n))
                            End If
                        Next
                        GoTo skipped
                    Catch
                        GoTo skipped
                    End Try
                End If
                ' highlight word
                Dim spanned As ActiproSoftware.SyntaxEditor.SpanIndicator
                spanned = New ActiproSoftware.SyntaxEditor.SquiggleLineIndicator("ErrorIndicator", 1, Color.Red)
                spanned.Tag = "Spelling Error"
                ' The squiggle covers the word's length from the token's start offset.
                Me.codeWindow2.Document.Indicators.Add(spanned, thisToken.StartOffset, thisWord.length)
            End If
skipped:
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Finds the tag around the selection end, takes its keyword and hands it on, or clears the
    ''' property grid when there is no keyword.
    ''' </summary>
    Private Sub codeWindow2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles codeWindow2.MouseUp
        Dim BracketEnd
        Dim BracketStart
        Dim keyword = ""
        Dim lineAt
        Dim tagLength = 0

        Dim thisPos = Me.codeWindow2.SelectedView.Selection.EndOffset

        Dim textStream As ActiproSoftware.SyntaxEditor.TextStream
        textStream = codeWindow2.Document.GetTextStream(thisPos)
        Dim language = textStream.CurrentToken.Language
        Dim thisKey As String

        thisKey = ""
        Try
            thisKey = Me.codeWindow2.SelectedView.GetCurrentWordText
        Catch
        End Try
        If language.Key <> "HTML" Then
            findActiveHelp(thisKey, language.Key)
        End If

        lineAt = Me.codeWindow2.Caret.Position.Line

        Try
            ' Scans back for a "<" not followed by % or ?; a plain ">" met first means the caret
            ' is outside a tag and leaves BracketStart empty.
            For n = thisPos To 1 Step -1
                If n < thisPos AndAlso n > 1 AndAlso Mid(Me.codeWindow2.Document.Text, n, 1) = ">" AndAlso Mid(Me.codeWindow2.Document.Text, n - 1, 1) <> "%" AndAlso Mid(Me.codeWindow2.Document.Text, n - 1, 1) <> "?" Then
                    Exit For
                End If
                If Mid(Me.codeWindow2.Document.Text, n, 1) = "<" And Mid(Me.codeWindow2.Document.Text, n + 1, 1) <> "%" And Mid(Me.codeWindow2.Document.Text, n + 1, 1) <> "?" Then
                    BracketStart = n
                    Exit For
                End If
            Next
            If thisPos = 0 Then Exit Sub
            ' Scans forward for the first ">" not preceded by % or ?, which ends the tag.
            For n = thisPos To Len(Me.codeWindow2.Document.Text)
                If Mid(Me.codeWindow2.Document.Text, n, 1) = ">" And Mid(Me.codeWindow2.Document.Text, n - 1, 1) <> "%" And Mid(Me.codeWindow2.Document.Text, n - 1, 1) <> "?" Then
                    BracketEnd = n
                    Exit For
                End If
            Next
        Catch
        End Try

        Dim tagText
        Try
            ' An empty BracketStart gives Mid a start of 0, which throws, so clicks outside a tag
            ' end here.
            tagText = Mid(Me.codeWindow2.Document.Text, BracketStart, BracketEnd - BracketStart + 1)
        Catch
            Exit Sub
        End Try
        ' The keyword is the text after "<" up to the first space or the closing ">": "<br>" gives
        ' "br", "<a href=x>" gives "a", and "</p>" gives "/p".
        If InStr(tagText, " ") = 0 And Len(tagText) <> 0 Then
            keyword = Mid(tagText, 2, Len(tagText) - 2)
        Else
            For n = 1 To Len(tagText)
                If Mid(tagText, n, 1) = " " Then
                    keyword = Mid(tagText, 2, n - 2)
                    Exit For
                End If
            Next
        End If
        tagLength = Len(tagText)
        Dim thisToken = Me.codeWindow2.Document.Tokens.GetTokenAtOffset(Me.codeWindow2.Caret.Offset)
        Dim currentLanguage = thisToken.language.key
        If keyword <> "" Then
            processKeyword(keyword, tagText, lineAt, BracketStart, tagLength, currentLanguage)
        Else
            ' Without a keyword, the property grid's first category is emptied and every category
            ' is removed; for HTML an empty "Keyword Properties" category is added back.
            Try
                Dim propertyItem
                propertyItem = MainWindow1.wndPropertyGrid.Categories(1)
                propertyItem.Childs.Clear()
                MainWindow1.wndPropertyGrid.Categories.Clear()
            Catch
            End Try
            If currentLanguage = "HTML" Then
                MainWindow1.wndPropertyGrid.AddCategory("Keyword Properties")
            End If
        End If
        ' Help is looked up for the word under the caret in any language.
        findActiveHelp(thisKey, language.Key)
    End Sub

    Private Sub codeWindow2_SelectionChanged(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.SelectionEventArgs) Handles codeWindow2.SelectionChanged
        Dim mySelLength

        ' selectLength is a one-shot request: it is zeroed before SelectRange, so a
        ' SelectionChanged raised during the call sees 0 and selects nothing again. For example,
        ' caret 50 and length 7 select offsets 43 to 50.
        If selectLength <> 0 Then
            mySelLength = selectLength
            selectLength = 0
            Me.codeWindow2.SelectedView.Selection.SelectRange(Me.codeWindow2.Caret.Offset - mySelLength, mySelLength)
        End If
        MainWindow1.stbStatusBar.Panels(0).Text = "Line : " & e.DisplayPosition.Line.ToString & " (" & e.DisplayCharacterColumn.ToString & "," & e.DisplayPosition.Line.ToString & ")"

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Shift+Enter inserts a self-closing br tag; the base result is still returned, so the key
        ' is not consumed here.
        If keyData = (Keys.Shift Or Keys.Return) Then
            applyEditorStrand("<br" & " />", "", "")
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
