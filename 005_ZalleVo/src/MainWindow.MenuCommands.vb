' Handles the main editor window's menu, toolbar and panel events by passing them to
' document-window methods and to the snippet, project and preferences editors. The snippet
' handlers map the selected tree node onto the snippets folder under the application directory.
' They then either load a .snp file into the snippet editor or delete a file or folder, and
' refresh the tree afterwards. Save-all and close-others walk each tab group of the tabbed area
' from FirstNode through NextNode, and a per-group helper acts on every tab except the start page.
' A trailing asterisk in a tab's text marks a modified document, and the close paths prompt about
' saving it.
#Region " Imports "

Imports NETXP.Controls.Docking
Imports NETXP.Controls.Bars
Imports System.XML
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Web.HttpUtility
Imports System.Drawing.Printing
Imports ActiproSoftware
Imports ActiproSoftware.SyntaxEditor
Imports Compona.CommonControls

#End Region

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region " Snippets "

    ''' <summary>
    ''' Loads the selected snippet into the snippet editor. The snippet name is the file name
    ''' without ".snp", and the category is the parent folder's name. For example, "Snippets
    ''' Library\Forms\Login.snp" gives the name "Login" and the category "Forms".
    ''' </summary>
    Private Sub btnEditSnippet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSnippet.Click

        Dim selectedSnippet, tmp, tmp2
        selectedSnippet = snippetsTree.SelectedNode.FullPath
        ' The tree's display root is swapped for the real snippets folder. Start 1, count -1 and
        ' compare mode 0 replace every occurrence using binary, case-sensitive comparison.
        selectedSnippet = Replace(selectedSnippet, "Snippets Library", Application.StartupPath & "\snippets", 1, -1, 0)

        ' Only leaf nodes ending in ".snp" are loaded, and the editor is left untouched for
        ' folders.
        If selectedSnippet Like "*.snp" = False Then  'A category for the snippets was selected
            Exit Sub
        End If

        ' This takes the text after the last backslash, and the next line drops the four
        ' characters of ".snp".
        tmp = Mid(selectedSnippet, InStrRev(selectedSnippet, "\") + 1)
        tmp = Mid(tmp, 1, Len(tmp) - 4)
        snippetsEditor1.btnSnippetName.ComboText = tmp

        ' Removing "Login.snp" leaves "...\Forms\". The trailing backslash is trimmed next, and
        ' then the last path segment becomes the category.
        tmp2 = Replace(selectedSnippet, tmp & ".snp", "")
        tmp2 = Mid(tmp2, 1, Len(tmp2) - 1)
        tmp2 = Mid(tmp2, InStrRev(tmp2, "\") + 1)
        snippetsEditor1.btnCategory.ComboText = tmp2

        Dim readStream As StreamReader
        Try
            readStream = New StreamReader(selectedSnippet.ToString)
        Catch
            MsgBox("Error opening file" + vbCrLf + Err.Description, MsgBoxStyle.Critical, "ZenvaRo Pro")
            Exit Sub
        End Try

        snippetsEditor1.snippetCode.Document.Text = readStream.ReadToEnd

        ' An empty file is turned into a single line break, so the editor always receives at least
        ' one line.
        If Len(snippetsEditor1.snippetCode.Document.Text) = 0 Then
            snippetsEditor1.snippetCode.Document.Text = vbCrLf
        End If

        readStream.Close()
        readStream = Nothing

        snippetsEditor1.Show()

    End Sub

    ''' <summary>
    ''' Clears the editor to placeholder name and category values and empty code, so a new snippet
    ''' does not inherit the last one shown.
    ''' </summary>
    Private Sub btnNewSnippet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSnippet.Click

        snippetsEditor1.btnSnippetName.ComboText = "New Snippet"
        snippetsEditor1.btnCategory.ComboText = "New Category"
        snippetsEditor1.snippetCode.Document.Text = ""
        snippetsEditor1.Show()

    End Sub

    ''' <summary>
    ''' Maps the path the same way as the edit handler. The last four characters decide whether a
    ''' single snippet file or a whole category folder is deleted.
    ''' </summary>
    Private Sub btnDeleteSnippet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSnippet.Click

        Dim selectedSnippet, tmp, tmp2
        selectedSnippet = snippetsTree.SelectedNode.FullPath
        selectedSnippet = Replace(selectedSnippet, "Snippets Library", Application.StartupPath & "\snippets", 1, -1, 0)

        ' Unlike the edit handler, there is no +1 here, so the name shown in the prompt keeps its
        ' leading backslash, as in "\Login".
        tmp = Mid(selectedSnippet, InStrRev(selectedSnippet, "\"))
        tmp2 = Mid(selectedSnippet, Len(selectedSnippet) - 3)

        If tmp2 = ".snp" Then
            tmp = Mid(tmp, 1, Len(tmp) - 4)
            Dim deleteSnippet = MsgBox("Are you sure you wish to delete the snippet '" & tmp & "'?", MsgBoxStyle.YesNo, "ZenvaRo Pro")
            If deleteSnippet = vbYes Then
                ' The tree is rebuilt only after a confirmed deletion.
                Kill(selectedSnippet)
                snippetsTree.UpdateFolderTree()
            End If
        Else
            Dim deleteSnippet = MsgBox("Are you sure you wish to delete this snippet folder?" & vbCrLf & _
            "This will remove any snippets contained within.", MsgBoxStyle.YesNo, "ZenvaRo Pro")
            If deleteSnippet = vbYes Then
                ' The recursive delete removes the folder together with every snippet inside it.
                Directory.Delete(selectedSnippet, True)
                snippetsTree.UpdateFolderTree()
            End If
        End If

    End Sub

#End Region

#Region " MenuCommands "

    Private Sub mnuNewDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewDocument.Click

        CreateNewDocument()

    End Sub

    Private Sub mnuOpenDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenDocument.Click

        openDocumentPrompt()

    End Sub

    ''' <summary>
    ''' One handler serves all ten recent-document items. Through late binding, each item's Text is
    ''' passed as the path and its Tag as the third argument.
    ''' </summary>
    Private Sub OpenRecentFiles(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRecentDocument1.Click, mnuRecentDocument2.Click, mnuRecentDocument3.Click, mnuRecentDocument4.Click, mnuRecentDocument5.Click, mnuRecentDocument6.Click, mnuRecentDocument7.Click, mnuRecentDocument8.Click, mnuRecentDocument9.Click, mnuRecentDocument10.Click

        openDocument(sender.Text, "Temp", sender.Tag)

    End Sub

    Private Sub mnuSaveDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveDocument.Click

        ' Any exception from saving, including having no current window, is discarded, so a failed
        ' save shows nothing.
        Try
            getCurrentDocumentWindow().saveDocument("Save")
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' There is no Try here, unlike plain Save, so exceptions reach the caller.
    ''' </summary>
    Private Sub mnuSaveDocumentAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveDocumentAs.Click

        getCurrentDocumentWindow().saveDocument("SaveAs")

    End Sub

    ''' <summary>
    ''' Saves each tab control in one group except the one named "StartPage". A failure on one tab
    ''' shows a message, and the loop then continues with the next tab.
    ''' </summary>
    Private Sub DoMultiSave(ByVal n As TabGroupNode)

        Dim tab As NETXP.Controls.Docking.TabPage
        Dim win
        For Each tab In n.TabPages
            win = tab.Control
            If win.name <> "StartPage" Then
                Try
                    win.saveDocument("Save")
                Catch
                    MsgBox("Error saving file" + vbCrLf + Err.Description, MsgBoxStyle.Critical, "ZenvaRo Pro")
                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Works in two passes. The first pass collects the controls to close into parallel arrays with
    ''' indices 0 to 1000, prompting about modified ones. The second pass closes each collected
    ''' entry, so closing never happens while TabPages is being enumerated.
    ''' </summary>
    Private Sub DoMultiClose(ByVal n As TabGroupNode, ByVal thisTab As String)

        Dim docs(1000)
        Dim names(1000)
        Dim tab As NETXP.Controls.Docking.TabPage
        Dim win
        Dim x = 0
        Dim doSave

        For Each tab In n.TabPages
            win = tab.Control
            ' Tabs are compared by text, so the tab whose text equals thisTab stays open, as does
            ' the start page.
            If win.name <> "StartPage" And thisTab <> win.text Then
                Try
                    If Mid(win.Text, Len(win.Text), 1) = "*" Then
                        doSave = MsgBox(win.Text & " has been modified, do you want to save this file before closing it?", MsgBoxStyle.YesNo, "ZenvaRo Pro")

                        If doSave = vbYes Then
                            win.saveDocument("Save")
                            docs(x) = win
                            names(x) = win.text
                        End If

                        If doSave = vbNo Then
                            docs(x) = win
                            names(x) = win.text
                        End If

                        ' After the prompt the document is queued for closing like any other.
                        x += 1
                    Else
                        docs(x) = win
                        names(x) = win.text
                        x += 1
                    End If
                Catch
                End Try
            End If
        Next

        Dim z = 0

        Do
            ' An empty name marks an unused slot. With three tabs collected, slots 0 to 2 are
            ' closed and slots 3 to 1000 are skipped.
            If names(z) <> "" Then
                CloseDocument(TabbedGroups1, docs(z))
            End If
            z += 1
        Loop Until z > 1000

    End Sub

    ''' <summary>
    ''' Visits the tab groups in order until NextNode returns Nothing, saving every group.
    ''' </summary>
    Private Sub SaveAll(ByVal g As TabbedGroups)

        Dim tabGroup As TabGroupNode = g.FirstNode()
        While Not tabGroup Is Nothing
            DoMultiSave(tabGroup)
            tabGroup = g.NextNode(tabGroup)
        End While

    End Sub

    Private Sub closeOthers(ByVal g As TabbedGroups)

        Dim tabGroup As TabGroupNode = g.FirstNode()
        While Not tabGroup Is Nothing
            ' The current window's text is read again for each group and is used to keep that
            ' document open.
            DoMultiClose(tabGroup, getCurrentDocumentWindow.text)
            tabGroup = g.NextNode(tabGroup)
        End While

    End Sub

    ''' <summary>
    ''' The main menu item and the tab context item share this handler.
    ''' </summary>
    Private Sub mnuSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAll.Click, ctxSaveAllDocs.Click

        SaveAll(TabbedGroups1)

    End Sub

    ''' <summary>
    ''' Any exception, including having no current window, ends the command silently without closing
    ''' anything.
    ''' </summary>
    Private Sub mnuCloseDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseDocument.Click

        Try
            Dim win = getCurrentDocumentWindow()
            ' A trailing "*" means unsaved changes. Answering Yes saves, then closes. Answering No
            ' closes without saving.
            If Mid(win.Text, Len(win.Text), 1) = "*" Then
                Dim doSave = MsgBox(win.Text & " has been modified, do you want to save this file before closing it?", MsgBoxStyle.YesNo, "ZenvaRo Pro")

                If doSave = vbYes Then
                    win.saveDocument("Save")
                End If
            End If

            ' This line is also reached for unmodified documents.
            CloseDocument(TabbedGroups1, win)

        Catch
        End Try

    End Sub

    Private Sub mnuCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseAll.Click

        closeAllDocuments()

    End Sub

    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click

        ' The window is fetched outside the Try, so only failures inside printPreviewDocument
        ' produce the message.
        Dim win = getCurrentDocumentWindow()

        Try
            win.printPreviewDocument()
        Catch
            MsgBox("An error occured whilst attempting to print preview", MsgBoxStyle.Critical, "ZenvaRo Pro")
        End Try

    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click, cmdPrintDocument.Click

        Try
            ' The lookup and the docWindow conversion are inside the Try, so a failure there also
            ' shows the print error.
            Dim win As docWindow = getCurrentDocumentWindow()
            win.printDocument()
        Catch
            MsgBox("An error occured whilst attempting to print", MsgBoxStyle.Critical, "ZenvaRo Pro")
        End Try

    End Sub

    Private Sub mnuProjProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProjProperties.Click

        ' The editor always opens, but the current project is loaded into it only when the
        ' selector does not show the "No Project Selected" placeholder.
        projectEditor1.Show()

        If projectSelect.Text <> "No Project Selected" Then
            projectEditor1.showProjectEdit(projectSelect.Text)
        End If

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click

        Close()

    End Sub

    Private Sub mnuCloseProjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseProjects.Click

        If projectSelect.Text = "No Project Selected" Then
            Exit Sub
        End If

        ' Resets the project tree to the buffer folder under projects and sets its caption back to
        ' the prompt text.
        projectClose()
        ProjectFolder.RootFolder = Application.StartupPath & "\projects\buffer\"
        ProjectFolder.TopNode.Text = "Select A Project"

    End Sub

    Private Sub mnuDeleteProjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteProjects.Click

        If projectSelect.Text = "No Project Selected" Then
            Exit Sub
        End If

        Dim delPrompt = MsgBox("Are you sure you wish to delete the project '" & projectSelect.Text & "'", MsgBoxStyle.YesNo, "ZenvaRo Pro")

        If delPrompt = vbYes Then
            ' Deletes the project's .HCP file and reloads the project list, then resets the
            ' selector and tree the same way closing does.
            File.Delete(Application.StartupPath & "\projects\" & projectSelect.Text & ".HCP")
            getProjectLists()
            projectSelect.Text = "No Project Selected"
            projectClose()
            ProjectFolder.RootFolder = Application.StartupPath & "\projects\buffer\"
            ProjectFolder.TopNode.Text = "Select A Project"
        End If

    End Sub

    Private Sub mnuUndoFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndoFunc.Click

        Dim win = getCurrentDocumentWindow()

        Try
            ' Errors are ignored, so undo and redo do nothing when no document can handle them.
            win.Undo()
        Catch
        End Try

    End Sub

    Private Sub mnuRedoFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedoFunc.Click

        Dim win = getCurrentDocumentWindow()

        Try
            win.Redo()
        Catch
        End Try

    End Sub

    Private Sub mnuFindIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindIn.Click, cmdFind.Click

        ' Mode 1 opens plain Find, while Find and Replace below uses mode 2. Only the replace
        ' command is wrapped in a Try.
        getCurrentDocumentWindow.findReplace(1)

    End Sub

    Private Sub mnuFindReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindReplace.Click, cmdFindReplace.Click

        Dim win As docWindow = getCurrentDocumentWindow()

        Try
            win.findReplace(2)
        Catch
        End Try

    End Sub

    Private Sub ShowDockObject(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnuFunctions.Click, mnuSnippets.Click, mnuTasks.Click, mnuLabels.Click, mnuTagInspector.Click, mnuSwatches.Click, mnuStyles.Click, mnuSymbols.Click, mnuFileExplorer1.Click, mnuFileExplorer2.Click, mnuViewProjects.Click, mnuActiveHelp.Click, mnuClipboard.Click, mnuMyWork.Click
        ' Each item's Tag is the key into DockObjects, and the item's check mark follows the
        ' panel's visibility. A checked item hides its panel and clears the check, while an
        ' unchecked item shows its panel and brings it to the front.
        If sender.checked = True Then
            sender.Checked = False
            DockingManagerExtender1.DockingManager.HideDockObject(DockingManagerExtender1.DockingManager.DockObjects.Item(sender.tag))
        Else
            sender.Checked = True
            DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects.Item(sender.tag))
            DockingManagerExtender1.DockingManager.DockObjects.Item(sender.tag).BringToFront()

        End If
    End Sub

    Private Sub mnuPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click
        ' Show preferences object
        preferences1.Show()
    End Sub

    Private Sub mnuRefreshColoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefreshColoring.Click
        Try
            Dim win As docWindow = getCurrentDocumentWindow()
            ' Reapplies coloring to the current document by passing "--get--" to reDoSyntax, and
            ' any error is ignored.
            win.reDoSyntax("--get--")
        Catch
        End Try
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim aboutBox As New about()

        ' Builds the version as major.minor.build, with the build read from the "build" preference
        ' and "1" passed as the second argument.
        aboutBox.version.Text = VersionMajor & "." & VersionMinor & "." & preferences1.getPrefVal("build", "1")
        aboutBox.licencedTo.Text = licencedTo
        aboutBox.company.Text = company

        aboutBox.Show()
    End Sub

#End Region

#Region " UI Timers "

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Any exception from looking up the current window is discarded, so statusBarCheckup still
        ' runs on every tick.
        Try
            Dim win = getCurrentDocumentWindow()

            If IsNothing(win) Then Exit Try
        Catch
        End Try

        statusBarCheckup()

    End Sub

    Private Sub FEFileList2_ItemActivate(ByVal sender As Object, ByVal e As ZenvaRo.Win.FileSystemControls.ItemActivateEventArgs) Handles FEFileList2.ItemActivate

        Try
            ' Activating an item in this file list opens it through MainWindow1 with "Temp" and an
            ' empty third argument, and failures are ignored.
            MainWindow1.openDocument(e.SelectedItem.FullName, "Temp", "")
        Catch
            ' Do nothing.
        End Try
    End Sub

    Private Sub FEFileList1_ItemActivate(ByVal sender As Object, ByVal e As ZenvaRo.Win.FileSystemControls.ItemActivateEventArgs) Handles FEFileList1.ItemActivate

        Try
            ' This handler behaves the same as the other file list's handler.
            MainWindow1.openDocument(e.SelectedItem.FullName, "Temp", "")
        Catch
            ' Do nothing.
        End Try
    End Sub


#End Region

End Class
