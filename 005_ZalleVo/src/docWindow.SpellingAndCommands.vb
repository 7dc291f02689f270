' Handles the editor's spell checking and keystroke help tips, plus the document tab's commands:
' undo, find, go to line, auto-save, FTP upload and running the file. The trigger handler reads
' tokens backwards from the caret and opens a matching .tip file from the help folder. The
' spelling methods all call MainWindow1.Spelling1 and treat a True result from SpellCheck as a
' misspelled word. checkSpelling redraws the squiggles, the context-menu popup fills up to eight
' suggestion items, and the click handlers replace the word or add it to the dictionary and then
' check again. saveFTP saves first and uploads only when that save was not cancelled.
Imports ActiproSoftware
Imports ActiproSoftware.SyntaxEditor
Imports ZalleVo.staticMain
Imports System.io
Imports System.Data.OleDb
Imports NetSpell.SpellChecker
Imports System.Diagnostics
Imports ActiproSoftware.Utility

Partial Public Class docWindow
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Picks a help tip from the language at the caret and the text just typed. For CSS in a value
    ''' state the previous token decides it, so typing after "color" would look for CSS-color.tip;
    ''' elsewhere the typed token's own text is used.
    ''' </summary>
    Private Sub codeWindow2_Trigger(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.TriggerEventArgs) Handles codeWindow2.Trigger
        Dim languageKey
        Dim typedToken, previousToken As Token
        Dim thisStream As TokenStream
        Try
            ' The stream starts at the character just before the caret, so the first reverse read
            ' gives the token just typed and the second gives the one before it; read errors are
            ' swallowed here.
            thisStream = Me.codeWindow2.Document.GetTokenStream(Me.codeWindow2.Document.Tokens.IndexOf((Me.codeWindow2.Caret.Offset - 1)))
            typedToken = thisStream.ReadReverse
            previousToken = thisStream.ReadReverse
        Catch
        End Try
        Dim previousText
        Dim typedText
        ' If either token's text can't be read, no tip is shown.
        Try
            previousText = Me.codeWindow2.Document.GetTokenText(previousToken)
            typedText = Me.codeWindow2.Document.GetTokenText(typedToken)
        Catch
            Return
        End Try
        Dim caretToken As Token
        caretToken = Me.codeWindow2.Document.Tokens.GetTokenAtOffset((Me.codeWindow2.Caret.Offset - 1))
        languageKey = caretToken.Language.Key
        ' Inline and stylesheet CSS share one set of tip files, keyed as "CSS".
        If languageKey = "CSS" Or languageKey = "CSSInline" Then
            languageKey = "CSS"
            If caretToken.LexicalState.Key = "ValueState" Then
                If File.Exists(Application.StartupPath & "\help\infolists\" & languageKey & "-" & previousText & ".tip") Then
                    ShowInfoListFile(Application.StartupPath & "\help\infolists\" & languageKey & "-" & previousText & ".tip")
                End If
            Else
                If File.Exists(Application.StartupPath & "\help\infolists\" & languageKey & "-css.tip") Then
                    ShowInfoListFile(Application.StartupPath & "\help\infolists\" & languageKey & "-css.tip")
                End If
            End If
        Else
            If File.Exists(Application.StartupPath & "\help\infolists\" & languageKey & "-" & typedText & ".tip") Then
                ShowInfoListFile(Application.StartupPath & "\help\infolists\" & languageKey & "-" & typedText & ".tip")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the raw SpellCheck result for one word, with no suggestions.
    ''' </summary>
    Public Function checkSpellingWordOnly(ByVal wrd)
        Return MainWindow1.Spelling1.SpellCheck(wrd)
    End Function
    ''' <summary>
    ''' Returns a "|"-separated suggestion list with a trailing "|", or "" when a misspelled word
    ''' has no non-empty suggestions. For a word SpellCheck accepts, it returns Nothing, which VB's
    ''' string comparison treats as "".
    ''' </summary>
    Public Function checkSpellingWord(ByVal wrd)
        Dim spellingStatus
        Dim thisString
        spellingStatus = MainWindow1.Spelling1.SpellCheck(wrd)
        If spellingStatus = True Then
            thisString = ""
            MainWindow1.Spelling1.Suggest(wrd)
            If MainWindow1.Spelling1.Suggestions.Count() > 0 Then
                For i = 0 To (MainWindow1.Spelling1.Suggestions.Count() - 1)
                    If (MainWindow1.Spelling1.Suggestions.Item(i) <> "") Then
                        thisString = thisString & MainWindow1.Spelling1.Suggestions.Item(i) & "|"
                    End If
                Next
                Return thisString
            Else
                Return ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs only when the SpellAsUType preference is on. It clears every indicator in the document
    ''' and then adds a red squiggle for each misspelled HTML text token in the default state.
    ''' </summary>
    Public Function checkSpelling()
        If preferences1.getPrefVal("SpellAsUType", False) = False Then Exit Function
        Dim thisPosition, thisToken
        Dim thisIndicator As SpanIndicator
        thisIndicator = Nothing
        thisPosition = Me.codeWindow2.SelectedView.Selection.StartOffset
        ' SelectWord moves the selection, so the start offset saved above is put back after the
        ' loop.
        Me.codeWindow2.SelectedView.Selection.SelectWord()
        Me.codeWindow2.Document.Indicators.Clear()
        For i = 0 To (Me.codeWindow2.Document.Tokens.Count - 1)
            thisToken = Me.codeWindow2.Document.Tokens(i)
            ' Stops at the end-of-document token so the sentinel is never checked.
            If thisToken.key = "EndOfDocumentToken" Then Exit For
            Dim thisTokenStream As ActiproSoftware.SyntaxEditor.TokenStream = Me.codeWindow2.Document.GetTokenStream(i)
            Dim thislocalToken As ActiproSoftware.SyntaxEditor.Token
            thislocalToken = thisTokenStream.Read
            thisToken = Me.codeWindow2.Document.GetTokenText(thislocalToken)
            If thislocalToken.Language.Key = "HTML" And thislocalToken.LexicalState.Key = "DefaultState" Then
                ' Skips tag tokens and any token that prepareWord rejects, so words with digits,
                ' apostrophes or accents are never marked.
                If Not Mid(thisToken, 1, 1) = "<" And Not Trim(prepareWord(thisToken)) = "" Then
                    thisIndicator = Nothing
                    Dim spellingStatus
                    spellingStatus = MainWindow1.Spelling1.SpellCheck(thisToken)
                    If spellingStatus = True Then
                        thisIndicator = New SquiggleLineIndicator("ErrorIndicator", 1, Color.Red)
                        thisIndicator.Tag = "Spelling Error"
                        ' The squiggle covers the token's full text length from its start offset.
                        Me.codeWindow2.Document.Indicators.Add(thisIndicator, thislocalToken.StartOffset, thisToken.Length)
                    End If
                End If
            End If
        Next
        Me.codeWindow2.SelectedView.Selection.StartOffset = thisPosition
    End Function

    ''' <summary>
    ''' Returns the word unchanged only when every character is an ASCII letter, and otherwise
    ''' returns "". For example, "color" passes and "it's" gives "".
    ''' </summary>
    Public Function prepareWord(ByVal wrd)
        Dim alpha
        alpha = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        For t = 1 To Len(wrd)
            If InStr(alpha, Mid(wrd, t, 1)) = 0 Then Return ""
        Next
        Return wrd
    End Function

    ''' <summary>
    ''' All eight suggestion items share this handler. It replaces the word at the caret with the
    ''' clicked item's text and ignores the placeholder item.
    ''' </summary>
    Private Sub PerformSuggestion(ByVal sender As Object, ByVal e As System.EventArgs) Handles Suggest0.Click, Suggest1.Click, Suggest2.Click, Suggest3.Click, suggest4.Click, Suggest5.Click, suggest6.Click, suggest7.Click
        If sender.Text <> "No Spelling Suggestions" Then
            Me.codeWindow2.SelectedView.Selection.SelectWord()
            Me.codeWindow2.SelectedView.SelectedText = sender.Text
        End If
    End Sub

    ''' <summary>
    ''' Acts only while the item carries its "Add to Dictionary" label. It checks the whole document
    ''' again afterwards so the squiggle on the added word goes away.
    ''' </summary>
    Private Sub AddtoDictionaryCP(ByVal sender As Object, ByVal e As System.EventArgs) Handles addToDictionary.Click
        If sender.Text = "Add to Dictionary" Then
            Me.codeWindow2.SelectedView.Selection.SelectWord()
            MainWindow1.WordDictionary1.Add(Me.codeWindow2.SelectedView.SelectedText)
            Me.checkSpelling()
        End If
    End Sub

    ''' <summary>
    ''' Undo and redo go through the document's own undo stack.
    ''' </summary>
    Public Function undo()
        codeWindow2.Document.UndoRedo.Undo()
    End Function

    Public Function redo()
        codeWindow2.Document.UndoRedo.Redo()
    End Function

    ''' <summary>
    ''' Each branch opens a new, non-modal FindReplaceForm bound to this editor and the shared
    ''' findReplaceOptions.
    ''' </summary>
    Public Function findReplace(ByVal md)
        If md = 1 Then
            Dim thisSearch = New FindReplaceForm(MainWindow1, Me.codeWindow2, findReplaceOptions)
            thisSearch.Show()
            thisSearch.Activate()
        Else
            Dim thisSearch2 As New FindReplaceForm(MainWindow1, Me.codeWindow2, findReplaceOptions)
            thisSearch2.Show()
            thisSearch2.Activate()
        End If
    End Function

    Public Function jumpToLine(ByVal ln)
        ' Moves the caret to the start of line ln.
        codeWindow2.SelectedView.GoToLine(ln, 0)
    End Function

    ''' <summary>
    ''' Shows the file path and last-save text in status panel 2, runs the function and label scans
    ''' again, and sets the two word-wrap menu checks to match this editor.
    ''' </summary>
    Private Sub docWindow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        MainWindow1.stbStatusBar.Panels(2).Text = thisFile & " (" & thisLastsave & ")"
        Me.FunctionsScan()
        Me.LabelsScan()
        If Me.codeWindow2.WordWrap = WordWrapType.None Then
            MainWindow1.mnuWordWrapOff.Checked = True
            MainWindow1.mnuWordWrapSet.Checked = False
        Else
            MainWindow1.mnuWordWrapOff.Checked = False
            MainWindow1.mnuWordWrapSet.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Builds the context menu from the word at the caret. Items 1 to 7 are hidden and cleared
    ''' first, so suggestions left from an earlier popup never remain.
    ''' </summary>
    Private Sub contextMenuPlus_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles contextMenuPlus.Popup
        Dim thisFirstToken As Token
        Dim thisTokenStream As TokenStream
        Try
            thisTokenStream = Me.codeWindow2.Document.GetTokenStream(Me.codeWindow2.Document.Tokens.IndexOf(Me.codeWindow2.Caret.Offset()))
            thisFirstToken = thisTokenStream.Read()
        Catch
        End Try
        Dim word As Object
        word = Me.codeWindow2.Document.GetTokenText(thisFirstToken)
        Dim suggestions As Object
        suggestions = Me.checkSpellingWord(word)
        ' A correct word takes this branch too, because checkSpellingWord returns Nothing for it.
        ' Add to Dictionary then shows only when customDictionary is "OK".
        If suggestions = "" Then
            For i = 1 To 7
                Me.contextMenuPlus.MenuItems.Item(i).Visible = False
                Me.contextMenuPlus.MenuItems.Item(i).Text = ""
            Next
            Me.contextMenuPlus.MenuItems.Item(0).Text = "No Spelling Suggestions"
            If MainWindow1.customDictionary = "OK" Then
                Me.addToDictionary.Visible = True
            Else
                Me.addToDictionary.Visible = False
            End If
        Else
            Dim SuggestionArray
            ' The trailing "|" leaves an empty last element, which the check below hides. For
            ' "form|from|", items 0 and 1 show and item 2 is hidden, and the out-of-range reads
            ' for items 3 to 7 are caught, so those stay hidden.
            SuggestionArray = Split(suggestions, "|")
            For i = 1 To 7
                Me.contextMenuPlus.MenuItems.Item(i).Visible = False
                Me.contextMenuPlus.MenuItems.Item(i).Text = ""
            Next
            For i = 0 To 7
                Try
                    If SuggestionArray(i) <> "" And SuggestionArray(i) <> Nothing Then
                        Me.contextMenuPlus.MenuItems.Item(i).Text = SuggestionArray(i)
                        Me.contextMenuPlus.MenuItems.Item(i).Visible = True
                    Else
                        Me.contextMenuPlus.MenuItems.Item(i).Visible = False
                    End If
                Catch
                End Try
            Next
            Me.addToDictionary.Text = "Add to Dictionary"
            Me.addToDictionary.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the word-wrap menu checks matching this editor when focus enters the editor itself.
    ''' </summary>
    Private Sub codeWindow2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles codeWindow2.GotFocus
        If Me.codeWindow2.WordWrap = WordWrapType.None Then
            MainWindow1.mnuWordWrapOff.Checked = True
            MainWindow1.mnuWordWrapSet.Checked = False
        Else
            MainWindow1.mnuWordWrapOff.Checked = False
            MainWindow1.mnuWordWrapSet.Checked = True
        End If
    End Sub

    Private Sub btnSaveDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        saveDocument("Save")
    End Sub


    Private Sub BrowserMasterHost_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowserMasterHost.Enter
        Me.webBrowserPanel.Enabled = True
    End Sub

    Private Sub codeWindow2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles codeWindow2.MouseLeave
        webBrowserPanel.Enabled = True
        MainWindow1.Panel3.Enabled = True
    End Sub

    ''' <summary>
    ''' While the pointer is over the editor, the browser panel and MainWindow1.Panel3 are disabled;
    ''' leaving the editor enables them again.
    ''' </summary>
    Private Sub codeWindow2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles codeWindow2.MouseEnter
        webBrowserPanel.Enabled = False
        MainWindow1.Panel3.Enabled = False
    End Sub

    ''' <summary>
    ''' Marks the document as modified once by adding "*" to its title, except while the file is
    ''' loading.
    ''' </summary>
    Private Sub codeWindow2_DocumentTextChanging(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.DocumentModificationEventArgs) Handles codeWindow2.DocumentTextChanging
        If thisFileLoading = True Then Exit Sub
        If Mid(Me.Text, Len(Me.Text)) <> "*" Then
            ' The tab is looked up by the current title, so the tab is renamed before Me.Text
            ' changes.
            MainWindow1.TabbedGroups1.ActiveNode.TabPages(Me.Text).Title = Me.Text & "*"
            Me.Text = Me.Text & "*"
        End If
    End Sub


    ''' <summary>
    ''' Auto-saves only documents that have both a file path and a Tag. Save errors are swallowed so
    ''' the timer keeps running.
    ''' </summary>
    Private Sub autoSaveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoSaveTimer.Tick
        If thisFile = "" Or Me.Tag = "" Then Exit Sub
        Try
            saveDocument("AutoSave")
        Catch
        End Try
    End Sub

    Private Sub AxWebBrowser1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.AxWebBrowser1.Enabled = True
    End Sub

    Private Sub AxWebBrowser1_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.AxWebBrowser1.Enabled = False
    End Sub

    Private Sub webBrowserPanel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles webBrowserPanel.MouseHover
        Me.AxWebBrowser1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs the focus refresh. It shows the FTP upload item only for a project whose server is
    ''' neither empty nor the bare "ftp.", and enables each run button only when its command is set.
    ''' </summary>
    Private Sub docWindow_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Me.docWindow_GotFocus(sender, e)
        If assignedProject <> "" Then
            If projectFTPServer <> "" And projectFTPServer <> "ftp." Then
                MainWindow1.mnuUploadtoFTP.Visible = True
            Else
                MainWindow1.mnuUploadtoFTP.Visible = False
            End If
        Else
            MainWindow1.mnuUploadtoFTP.Visible = False
        End If
        MainWindow1.cmdExcuteFile.Enabled = True
        MainWindow1.cmdExecuteDebug.Enabled = True
        If fullExecute = "" Then
            MainWindow1.cmdExcuteFile.Enabled = False
        End If
        If debugExecute = "" Then
            MainWindow1.cmdExecuteDebug.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves without the FTP step, then uploads the file to the matching remote folder while
    ''' blocking the tab groups.
    ''' </summary>
    Public Function saveFTP()
        saveDocument("autosave", "noftp")
        If saveCancel = False AndAlso (projectFTPServer <> "" And projectFTPServer <> "ftp.") Then
            ' Takes the local folder part of the path and swaps the ProjectPath prefix for the
            ' remote path. With thisFile "C:\site\css\a.css", ProjectPath "C:\site\" and remote
            ' "/www/", the result is "/www/css\", which becomes "/www/css/" below.
            Dim uploadRemoteFolder = Replace(Mid(thisFile, 1, InStrRev(Replace(thisFile, "/", "\"), "\")), ProjectPath, projectFTPRemotePath)
            Dim thisFTPTransfer As New ftpTransfer
            Dim tmpLocalFilename
            ' Long paths are shortened for display to "..." plus their last 41 characters.
            If Len(thisFile) > 40 Then
                tmpLocalFilename = "..." & Mid(thisFile, Len(thisFile) - 40)
            Else
                tmpLocalFilename = thisFile
            End If
            thisFTPTransfer.localFilename.Text = tmpLocalFilename
            thisFTPTransfer.remoteFilename.Text = Replace(uploadRemoteFolder, "\", "/")
            thisFTPTransfer.ProgressBar1.Value = 0
            thisFTPTransfer.transfered.Text = "Connecting..."

            MainWindow1.TabbedGroups1.Enabled = False
            thisFTPTransfer.Show()
            ' DoEvents lets the progress window paint its labels before the blocking connect.
            Application.DoEvents()
            With thisFTPTransfer
                .Ftp1.AlwaysIncludeFolders = True
                .Ftp1.Passive = projectFTPpasv
                .Ftp1.Server = projectFTPServer
                .Ftp1.Username = projectFTPusername
                .Ftp1.Password = projectFTPpassword
                ' Missing port and mode settings are written back as 21 and Binary, so they stay
                ' set for later uploads.
                If projectFTPport = "" Then projectFTPport = 21
                .Ftp1.Port = projectFTPport
                If projectFTPTransferMode = "" Then projectFTPTransferMode = "Binary"
                If projectFTPTransferMode = "Binary" Then
                    ' Binary maps to TransferType.Binary, and any other mode maps to ASCII.
                    .Ftp1.TransferMode = DevPower.Net.Ftp.TransferType.Binary
                Else
                    .Ftp1.TransferMode = DevPower.Net.Ftp.TransferType.ASCII
                End If

                .Ftp1.ConnectTimeOutMS = 10000
                .transfered.Text = "Connecting"
                Application.DoEvents()
                .Ftp1.BackgroundTransfer = True
                Try
                    .Ftp1.Connect()
                    .transfered.Text = "Uploading"
                    Application.DoEvents()
                    .Ftp1.PutFile(thisFile, Replace(uploadRemoteFolder, "\", "/"))
                Catch excpt As Exception
                    .transfered.Text = "Error : " & excpt.Message
                    .selfClose.Enabled = True
                    ' After an error, messages keep being pumped until the window's self-close
                    ' countdown reaches zero, so the error stays visible.
                    Do Until .timer <= 0

                        Application.DoEvents()
                    Loop
                End Try
                Try
                    .Dispose()
                Catch
                End Try
            End With
            ' The tab groups are enabled again and the uploader's cancel flag is reset whether the
            ' upload worked or failed.
            MainWindow1.TabbedGroups1.Enabled = True
            FTPUploader.cancelDown = False
        End If

    End Function

    ''' <summary>
    ''' The menu choice sets the button caption, and autorefresh is read from that caption, so
    ''' AutoRefresh gives True and Refresh gives False.
    ''' </summary>
    Private Sub arAutoRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles arAutoRefresh.Click
        btnAutoRefresh.Text = "AutoRefresh"
        If btnAutoRefresh.Text = "AutoRefresh" Then
            autorefresh = True
        Else
            autorefresh = False
        End If

    End Sub

    Private Sub arRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles arRefresh.Click
        btnAutoRefresh.Text = "Refresh"
        If btnAutoRefresh.Text = "AutoRefresh" Then
            autorefresh = True
        Else
            autorefresh = False
        End If

    End Sub

    Public Function executeFile()
        If fullExecute <> "" Then
            ' The file path is passed in quotes, so paths with spaces reach the program as one
            ' argument.
            Process.Start(fullExecute, """" & thisFile & """")
        End If
    End Function
End Class
