' Routes the main form's toolbar buttons, context menus, docking panels and window messages, and
' hands most document actions to the window returned by staticMain.getCurrentDocumentWindow. Many
' handlers wrap that call in an empty Try/Catch, so a failing action simply does nothing. Startup
' runs through DockingManagerExtender1_Loaded, which restores the panel layout, adds the Welcome
' tab and sets loading to False; MainWindow_Closing refuses to close while loading is True. File
' paths sent by another process arrive in WndProc as WM_COPYDATA and are opened through
' ProcessCommandLine, while recent-file and recent-project links carry their target in their Tag.
Imports System.IO

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound flag read by MainWindow_Closing, which cancels the close while it is True;
    ''' DockingManagerExtender1_Loaded sets it to False once the layout and Welcome tab are in
    ''' place.
    ''' </summary>
    Friend loading As Object

    Private Sub CmdUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUndo.Click
        Dim currentDoc As docWindow = staticMain.getCurrentDocumentWindow

        Try
            ' Any exception from the undo call is swallowed, so the button silently does nothing
            ' when the call fails; CmdRedo_Click below follows the same pattern.
            currentDoc.codeWindow2.Document.UndoRedo.Undo()
        Catch
        End Try
    End Sub

    Private Sub CmdRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRedo.Click
        Dim currentDoc As docWindow = staticMain.getCurrentDocumentWindow

        Try
            currentDoc.codeWindow2.Document.UndoRedo.Redo()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves every panel-show button: the clicked button's Text is the key into
    ''' DockObjects, so each caption must match its dock object's name exactly, or Item fails and
    ''' the exception reaches the caller.
    ''' </summary>
    Private Sub CmdShowMyWork_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShowMyWork.Click, cmdShowFileExplorer1.Click, cmdShowFileExplorer2.Click, cmdShowProjects.Click, cmdShowTagInspector.Click, cmdShowFunctions.Click, cmdShowLabels.Click, cmdShowStyles.Click, cmdShowTasks.Click, cmdShowSnippets.Click, cmdShowSwatches.Click, cmdShowSymbols.Click, cmdShowActiveHelp.Click, cmdShowDebug.Click
        DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects.Item(sender.text))
        DockingManagerExtender1.DockingManager.DockObjects.Item(sender.text).BringToFront()
        verifyMenuStrands()
    End Sub

    Private Sub ctsSaveDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctsSaveDocument.Click
        Dim currentDocument As Object = staticMain.getCurrentDocumentWindow

        ' A plain save is tried first and any exception from it falls back to "SaveAs"; an
        ' exception raised by the SaveAs call itself is not caught here.
        Try
            currentDocument.saveDocument("Save")
        Catch
            currentDocument.saveDocument("SaveAs")
        End Try
    End Sub

    ''' <summary>
    ''' Only a YesNo prompt is shown here. Yes saves the document, then closes it; No closes it
    ''' unsaved.
    ''' </summary>
    Private Sub ctsCloseDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctsCloseDocument.Click
        Try
            Dim currentDocument As Object = staticMain.getCurrentDocumentWindow
            ' A trailing "*" on the caption marks unsaved changes; for "index.html*" Len is 11 and
            ' Mid(text, 11, 1) is "*", so the prompt appears.
            If Mid(currentDocument.Text, Len(currentDocument.Text), 1) = "*" Then
                Dim Msg = MsgBox(currentDocument.Text & " has been modified, do you want to save this file before closing it?", MsgBoxStyle.YesNo, "ZenvaRo Pro")
                If Msg = vbYes Then
                    currentDocument.saveDocument("Save")
                End If
            End If
            ' Runs whatever the answer was, but if the save above throws, control jumps to the
            ' Catch and the document stays open.
            CloseDocument(Me.TabbedGroups1, currentDocument)

        Catch
        End Try
    End Sub

    Private Sub ctsCloseAllDocs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctsCloseAllDocs.Click
        closeAllDocuments()
    End Sub

    Private Sub ctxCloseAllOthers_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        closeOthers(TabbedGroups1)
    End Sub

    Private Sub ctxFE1Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxFE1Refresh.Click
        FEFileList1.Refresh()
    End Sub

    Private Sub ctxFE2Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxFE2Refresh.Click
        FEFileList2.Refresh()
    End Sub

    Private Sub ctxProjRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxProjRefresh.Click
        projectFiles.Refresh()
    End Sub

    Private Sub TagButtons_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoldTag.Click, btnItalic.Click, btnUnderline.Click, btnLeftAlign.Click, btnCenterAlign.Click, btnRightAlign.Click, btnHyperLink.Click, btnEmailLink.Click, btnTable.Click, btmImage.Click, btnHTMLComment.Click, btnInsertTable.Click, btnInsertColumn.Click, btnDivTag.Click, btnCreateForm.Click, btnFormInputTag.Click, btnFormTextArea.Click, btnFormSelectTag.Click, btnFormCheckBox.Click, btnFormButton.Click, btnSubmitButton.Click, btnFormImage.Click, btnFormFile.Click, btnFormOptionTag.Click, btnFormRadio.Click, btnFormPassword.Click, btnCSSLink.Click
        Try
            ' All the tag-insert buttons share this handler; the clicked button itself is passed
            ' to checkTag, which works out from it what to insert, and any failure is ignored.
            staticMain.getCurrentDocumentWindow.checkTag(sender)
        Catch
        End Try
    End Sub

    Private Sub TabbedGroups1_PageCloseRequest(ByVal tg As NETXP.Controls.Docking.TabbedGroups, ByVal e As NETXP.Controls.Docking.CloseRequestEventArgs) Handles TabbedGroups1.PageCloseRequest
        Dim currentDocument As Object = staticMain.getCurrentDocumentWindow
        ' The Welcome tab, marked with this Tag in DockingManagerExtender1_Loaded, closes with no
        ' prompt and none of the cleanup below.
        If TabbedGroups1.ActiveNode.TabControl.SelectedTab.Tag <> "StartPage-Welcome" Then

            Try
                If Mid(currentDocument.Text, Len(currentDocument.Text), 1) = "*" Then
                    ' Unlike ctsCloseDocument_Click this offers Cancel; choosing it sets e.Cancel
                    ' and returns, so the tab stays open and none of the cleanup below runs.
                    Dim Msg = MsgBox(currentDocument.Text & " has been modified, do you want to save this file before closing it?", MsgBoxStyle.YesNoCancel, "ZenvaRo Pro")
                    If Msg = vbYes Then
                        currentDocument.saveDocument("Save")
                    End If

                    If Msg = vbNo Then
                    End If

                    If Msg = vbCancel Then
                        e.Cancel = True
                        Return
                    End If
                End If
            Catch

            End Try

            ' Clears the closing window's file, project and caption state before it goes, so the
            ' window no longer refers to the file it held.
            currentDocument.Tag = ""
            currentDocument.Text = ""
            currentDocument.thisFile = ""
            currentDocument.assignedProject = ""
            currentDocument.thisFileLoading = True

            staticMain.getCurrentDocumentWindow.codeWindow2.Text = ""
            ' Disabling the timer stops its Tick events, so no auto-save fires for a window whose
            ' file fields were just cleared.
            staticMain.getCurrentDocumentWindow.autoSaveTimer.Enabled = False


            currentDocument = Nothing
            RebuildDocumentsList()

            For n As Integer = 0 To staticMain.MainWindow1.mnuDocuments.Items.Count - 1
                Try
                    If staticMain.MainWindow1.mnuDocuments.Items(n).Tag = currentDocument.tag Then
                        staticMain.MainWindow1.mnuDocuments.Items.RemoveAt(n)
                    End If
                Catch
                End Try
            Next
        End If
    End Sub

    Private Sub projectFiles_ItemActivate(ByVal sender As Object, ByVal e As ZenvaRo.Win.FileSystemControls.ItemActivateEventArgs) Handles projectFiles.ItemActivate
        Try
            ' The URL is stored in the shared staticMain.ProjectUrl before opening, so
            ' openDocument gets the same value that other code reads from staticMain.
            staticMain.ProjectUrl = getProjectUrl(projectSelect.Text)
            staticMain.MainWindow1.openDocument(e.SelectedItem.FullName, staticMain.ProjectUrl, projectSelect.Text)
        Catch

        End Try
    End Sub

    Private Sub DockingManagerExtender1_Loaded(ByVal sender As Object, ByVal e As System.EventArgs) Handles DockingManagerExtender1.Loaded
        ' These two assignments are repeated after the layout file is read, so whichever layout
        ' loads, the extender ends with the top command bar dock and the status bar as its inner
        ' and outer controls.
        DockingManagerExtender1.InnerControl = commandBarDockTop
        DockingManagerExtender1.OuterControl = stbStatusBar

        Try
            ' The saved UI.xml in the startup folder is tried first; any exception while reading
            ' it falls back to defaultUI.xml, and a failure there is not caught.
            staticMain.MainWindow1.DockingManagerExtender1.DockingManager.LoadConfigFromFile(Application.StartupPath & "\UI.xml")
        Catch
            staticMain.MainWindow1.DockingManagerExtender1.DockingManager.LoadConfigFromFile(Application.StartupPath & "\defaultUI.xml")
        End Try

        DockingManagerExtender1.InnerControl = commandBarDockTop
        DockingManagerExtender1.OuterControl = stbStatusBar

        ' In WinForms docking, controls further back in the z-order are laid out first, which
        ' keeps the command bar and status bar at the outer edges of the form.
        commandBarDockTop.SendToBack()
        stbStatusBar.SendToBack()

        Dim currentDoc As New docWindow
        Dim clipboardData As IDataObject

        ' The start page becomes the first tab, and its "StartPage-Welcome" Tag is what
        ' TabbedGroups1_PageCloseRequest checks to skip the save prompt.
        Dim newNode As NETXP.Controls.Docking.TabGroupNode = Me.TabbedGroups1.RootSequence.AddNewNode
        newNode.TabPages.Add(New NETXP.Controls.Docking.TabPage("Welcome", staticMain.startPage1))
        newNode.TabPages("Welcome").Tag = "StartPage-Welcome"

        loading = False

        ' If GetDataObject returns Nothing, an empty DataObject stands in so the With block can
        ' still run; system clipboard text is copied into hcProClipboard only when it differs.
        clipboardData = If(Clipboard.GetDataObject, New DataObject)
        With clipboardData
            If .GetDataPresent(DataFormats.Text) = True Then
                If staticMain.MainWindow1.hcProClipboard.Text <> .GetData(DataFormats.Text) Then
                    staticMain.MainWindow1.hcProClipboard.Text = .GetData(DataFormats.Text)
                End If
            End If
        End With
        ' Pumps pending window messages so queued layout and paint work is handled before startup
        ' returns.
        Application.DoEvents()


    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_COPYDATA carries a command line from another process; when ProcessWM_COPYDATA yields
        ' text, the message is consumed and the base handler is skipped, and an empty string
        ' compares equal to Nothing, so it falls through to MyBase.WndProc.
        If m.Msg = AppMessager.WM_COPYDATA Then
            Dim commandLine As String = AppMessager.ProcessWM_COPYDATA(m)
            If commandLine <> Nothing Then
                ProcessCommandLine(commandLine)
                Return
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub ProcessCommandLine(ByVal commandLine As String)
        commandLine = Trim(commandLine)
        ' Strips the quoted path of this executable, for example "<exe>" "C:\site\a.html" becomes
        ' "C:\site\a.html" before the second Trim.
        commandLine = Replace(commandLine, """" + Application.ExecutablePath + """", "")

        If commandLine <> "" Then
            ' Splitting on the three-character sequence quote-space-quote leaves a stray quote
            ' only at the ends: "C:\site\a.html" "C:\site\b.css" yields "C:\site\a.html and
            ' C:\site\b.css", whose outer quotes are removed below.
            Dim Arguments As Object = Split(Trim(commandLine), """ """)

            For n As Integer = 0 To UBound(Arguments)
                ' Skips any argument containing the executable's file name, which catches the
                ' program path when it did not match the exact quoted form removed above.
                If InStr(Arguments(n), "ZenvaRo Pro.exe") = 0 Then
                    If Arguments(n) <> "" Then
                        If Mid(Arguments(n), 1, 1) = """" Then
                            Arguments(n) = Mid(Arguments(n), 2)
                        End If

                        If Mid(Arguments(n), Len(Arguments(n)), 1) = """" Then
                            Arguments(n) = Mid(Arguments(n), 1, Len(Arguments(n)) - 1)
                        End If

                        ' Only paths that exist are opened, with "Temp" as the project URL and no
                        ' project; anything else is skipped without a message.
                        If File.Exists(Arguments(n)) Then
                            openDocument(Arguments(n), "Temp", "")
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub updateCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles updateCheck.Click
        Try
            ' Any failure to start the updater from the startup folder, such as the file being
            ' absent, shows the reinstall message.
            System.Diagnostics.Process.Start(Application.StartupPath & "\WebUpdater.exe")
        Catch
            MsgBox("Cannot locate Web Update Module please reinstall application", MsgBoxStyle.Critical, "ZenvaRo Pro")
        End Try
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        Dim appSecurity As New security
        appSecurity.checkLicence()
    End Sub

    Private Sub FunctionsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionsList.SelectedIndexChanged

    End Sub

    Private Sub mnuFindReplace_Changed(ByVal sender As Object, ByVal e As NETXP.Controls.Bars.CommandBarItemChangedEventArgs) Handles mnuFindReplace.Changed

    End Sub
    Private Sub MainWindow_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' While loading is True, the close is refused outright.
        If loading = True Then
            e.Cancel = True
        Else
            ' Timer1 is stopped before documents are closed and re-enabled only if the user
            ' cancels, so the form is left running as before the close attempt.
            Timer1.Enabled = False
            closeAllDocuments()
            ' CloseAllCancel is read after closeAllDocuments has run; when it is set, none of the
            ' shutdown steps below run.
            If CloseAllCancel Then e.Cancel = True : Timer1.Enabled = True : Exit Sub
            killTemporaryFiles()
            ColorPalette1.saveColorPalette()
            saveUI()
            CommandBarManager1.Dispose()
        End If
    End Sub

    Private Sub openNewProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles openNewProject.Click
        ' Show opens the project editor without blocking the main window.
        staticMain.projectEditor1.Show()
    End Sub

    Private Sub wndPropertyGrid_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles wndPropertyGrid.Validating
    End Sub

    Private Sub exTask1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles exTask1.LinkClicked, exTask2.LinkClicked, exTask3.LinkClicked, exTask4.LinkClicked, exTask5.LinkClicked
        ' Every task link opens the Tasks panel whichever of the five was clicked; the link's own
        ' data is not used.
        DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects.Item("Tasks"))
        DockingManagerExtender1.DockingManager.DockObjects.Item("Tasks").BringToFront()
    End Sub

    Private Sub snippetsTree_AfterSelect(ByVal sender As Object, ByVal e As ZenvaRo.Win.FileSystemControls.AfterSelectEventArgs) Handles snippetsTree.AfterSelect
    End Sub
    Private Sub ColorPalette1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorPalette1.Load
    End Sub

    Private Sub mnuUploadtoFTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUploadtoFTP.Click
        Try
            staticMain.getCurrentDocumentWindow.saveFTP()
        Catch

        End Try
    End Sub

    Private Sub TabbedGroups1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabbedGroups1.Click
        Application.DoEvents()
    End Sub

    Private Sub exRecentProject1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles exRecentProject1.LinkClicked, exRecentProject2.LinkClicked, exRecentProject3.LinkClicked, exRecentProject4.LinkClicked, exRecentProject5.LinkClicked
        ' The link's tag holds the full project name, and the "Projects" dock key must match its
        ' panel.
        projectSelect.Text = sender.Tag
        DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects.Item("Projects"))
        DockingManagerExtender1.DockingManager.DockObjects.Item("Projects").BringToFront()
        verifyMenuStrands()
    End Sub

    Private Sub exRecentFile1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles exRecentFile1.LinkClicked, exRecentFile2.LinkClicked, exRecentFile3.LinkClicked, exRecentFile4.LinkClicked, exRecentFile5.LinkClicked
        ' The Tag is either a bare path or "path|project"; the split uses the last "|", so
        ' "C:\site\index.html|MySite" opens C:\site\index.html in project MySite.
        Dim thisTag As Object = sender.tag

        If InStr(thisTag, "|") <> 0 Then
            Dim thisProject = Mid(thisTag, InStrRev(thisTag, "|") + 1)
            thisTag = Mid(thisTag, 1, InStrRev(thisTag, "|") - 1)

            staticMain.MainWindow1.openDocument(thisTag, "Temp", thisProject)
        Else
            ' With no "|" the whole Tag is the path and the project is left empty; both branches
            ' pass "Temp" as the project URL.
            staticMain.MainWindow1.openDocument(sender.Tag, "Temp", "")
        End If

    End Sub

    Private Sub hlpLanguage_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hlpLanguage.SelectedValueChanged
        Dim helpFile As String
        Dim helpFiles() As String

        Try
            ' The selected language name is used as a folder under help in the startup folder; any
            ' exception, for example a missing folder, shows the invalid-language message and
            ' leaves the commands list as it was before the failure.
            helpFiles = Directory.GetFiles(Application.StartupPath & "\help\" & sender.text)
            ' The command list is cleared and given a placeholder before being refilled from the
            ' file names, with the ".ahlp" extension removed from each.
            staticMain.MainWindow1.hlpCommands.Items.Clear()
            staticMain.MainWindow1.hlpCommands.Text = "Commands..."

            For Each helpFile In helpFiles
                helpFile = Replace(Mid(helpFile, InStrRev(helpFile, "/") + 1), ".ahlp", "")
                staticMain.MainWindow1.hlpCommands.Items.Add(helpFile)
            Next
        Catch
            MsgBox("Invalid ActiveHelp Language", MsgBoxStyle.Critical, "ZenvaRo Pro")
        End Try
    End Sub

    Private Sub hlpCommands_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hlpCommands.SelectedValueChanged
        ' The chosen command and the current language together select the help entry
        ' findActiveHelp shows.
        findActiveHelp(sender.text, hlpLanguage.Text)
    End Sub

    Private Sub cmdExcuteFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExcuteFile.Click
        Try
            ' Exceptions from running the file are caught and discarded, so a failed run gives no
            ' feedback; the debug button below does the same.
            staticMain.getCurrentDocumentWindow.executeFile()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdExecuteDebug_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExecuteDebug.Click
        Try
            staticMain.getCurrentDocumentWindow.debugFile()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnShowStandardTools_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowStandardTools.Click
        btnStandardTools.ShowBar()
    End Sub

    Private Sub btnShowLayoutTools_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowLayoutTools.Click
        ' The layout button re-shows the tables toolbar, and the database button below re-shows
        ' tblExecute; the pairs are not matched by name.
        btnTablesTools.ShowBar()
    End Sub

    Private Sub btnShowFormTools_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowFormTools.Click
        btnFormsTools.ShowBar()
    End Sub

    Private Sub btnShowDatabaseTools_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowDatabaseTools.Click
        tblExecute.ShowBar()
    End Sub
End Class
