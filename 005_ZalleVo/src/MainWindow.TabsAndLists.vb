' Routes picks in the main window's tool panes and menus into the active document: the snippet
' tree, the function, label and symbol lists, the CSS tree preview, word wrap, reflow, save and
' recent projects. Most handlers get the editor through getCurrentDocumentWindow, call it
' late-bound and swallow any exception, so a missing document or an empty selection does nothing.
' The tab helpers walk every group of TabbedGroups1 from FirstNode through NextNode and share the
' cancelLoad field. Each Locate call clears that field, and the search helpers set it on a match,
' so a caller reads it right after the call.
Imports ActiproSoftware.SyntaxEditor
Imports GlacialComponents.Controls
Imports NETXP.Controls.Bars
Imports NETXP.Controls.Docking
Imports System.IO
Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

    Private Sub snippetsTree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles snippetsTree.DoubleClick
        Dim snippetPath As Object = snippetsTree.SelectedNode.FullPath
        ' Like "*.snp" only passes paths that end in .snp, so folder nodes and other files are
        ' ignored.
        If Not snippetPath Like "*.snp" Then Exit Sub
        ' Replace swaps every occurrence of the root text, so Snippets Library\html\table.snp
        ' becomes <startup>\snippets\html\table.snp.
        snippetPath = Replace(snippetPath, "Snippets Library", Application.StartupPath & "\snippets")
        Dim snippetText As Object
        Dim reader As StreamReader
        Try
            ' A missing or unreadable file shows a message and leaves before anything is inserted.
            reader = New StreamReader(snippetPath.ToString)
        Catch ex As Exception
            MsgBox("Error opening file" & vbCrLf & Err.Description, vbCritical + vbOKOnly, "ZenvaRo Pro")
            Exit Sub
        End Try
        snippetText = reader.ReadToEnd()
        Try
            Dim documentWindow As docWindow
            documentWindow = staticMain.getCurrentDocumentWindow
            ' The whole snippet is written into the active view's SelectedText; if no document is
            ' open, the exception is swallowed and nothing changes.
            documentWindow.codeWindow2.SelectedView.SelectedText = snippetText
        Catch
        End Try
        ' The reader is closed after the insert attempt whether or not it worked, because the
        ' inner Try absorbs its errors.
        reader.Close()
        reader = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds the Documents menu from scratch by clearing it and then adding one button per tab
    ''' page, group by group in TabbedGroups1 order; nothing is returned.
    ''' </summary>
    Public Function RebuildDocumentsList()
        staticMain.MainWindow1.mnuDocuments.Items.Clear()
        Dim tg As Object = Me.TabbedGroups1
        Dim nd As NETXP.Controls.Docking.TabGroupNode = tg.FirstNode
        While Not nd Is Nothing
            AddToMenu(nd)
            nd = tg.NextNode(nd)
        End While
    End Function

    'This Proc adds an item in the Documents Menu
    Private Sub AddToMenu(ByVal n As NETXP.Controls.Docking.TabGroupNode)
        Dim tp As NETXP.Controls.Docking.TabPage
        For Each tp In n.TabPages
            Dim item As New NETXP.Controls.Bars.CommandBarButtonItem
            mnuDocuments.Items.Add(item)
            item.Text = tp.Control.Text
            ' Each button carries the same Tag value that searchForTab compares against.
            item.Tag = tp.Control.Tag
        Next
    End Sub

    ''' <summary>
    ''' lookingFor is matched against each tab control's Tag, and activate decides whether a match
    ''' is also brought forward; cancelLoad is reset first so it reflects only this search.
    ''' </summary>
    Public Function LocateAndSelectTab(ByVal lookingFor, ByVal activate)
        Dim tg As Object = Me.TabbedGroups1
        cancelLoad = False
        Dim nd As NETXP.Controls.Docking.TabGroupNode = tg.FirstNode
        While Not nd Is Nothing
            Call searchForTab(nd, lookingFor, activate)
            nd = tg.NextNode(nd)
        End While
    End Function

    ''' <summary>
    ''' Same walk as LocateAndSelectTab, but tabs are matched on Title, so this searches by title
    ''' through searchForTabTag.
    ''' </summary>
    Public Function LocateTab(ByVal lookingFor, ByVal activate)
        Dim tg As Object = Me.TabbedGroups1
        cancelLoad = False
        Dim nd As NETXP.Controls.Docking.TabGroupNode = tg.FirstNode
        While Not nd Is Nothing
            Call searchForTabTag(nd, lookingFor, activate)
            nd = tg.NextNode(nd)
        End While
    End Function

    'This Proc searches the Tab group and activates the tab if lookingFor matches the Control.Tag
    Private Sub searchForTab(ByVal n As NETXP.Controls.Docking.TabGroupNode, ByVal lookingFor As String, ByVal activate As Boolean)
        Dim tp As NETXP.Controls.Docking.TabPage
        For Each tp In n.TabPages
            ' Every matching tab in the group is handled, not only the first one.
            If tp.Control.Tag = lookingFor Then
                'select and bring to front
                If activate = True Then tp.BringToFront()
                If activate = True Then tp.Selected = True
                'remember to set load cancel bit to true
                cancelLoad = True
            End If
        Next
    End Sub
    Private Sub searchForTabTag(ByVal n As NETXP.Controls.Docking.TabGroupNode, ByVal lookingFor As String, ByVal activate As Boolean)
        Dim tp As NETXP.Controls.Docking.TabPage
        For Each tp In n.TabPages
            ' With lookingFor "index.htm", the titles "index.htm" and "index.htm*" match, but
            ' "index.html" does not; Or evaluates both sides.
            If tp.Title = lookingFor Or tp.Title = lookingFor & "*" Then
                'select and bring to front
                If activate = True Then tp.BringToFront()
                If activate = True Then tp.Selected = True
                'remember to set load cancel bit to true
                cancelLoad = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' The selected row's second column holds a line number, which CInt converts for jumpToLine; no
    ''' selection, non-numeric text or no open document throws, and the error is ignored.
    ''' </summary>
    Private Sub FunctionsList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FunctionsList.DoubleClick
        Try
            Dim doc As Object = getCurrentDocumentWindow()
            doc.jumpToLine(CInt(FunctionsList.SelectedItems(0).SubItems(1).Text))
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Same as the functions list, using the labels list's line-number column.
    ''' </summary>
    Private Sub LabelsList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelsList.DoubleClick
        Try
            Dim doc As Object = getCurrentDocumentWindow()
            doc.jumpToLine(CInt(LabelsList.SelectedItems(0).SubItems(1).Text))
        Catch
        End Try
    End Sub
    Private Sub cboSymbols_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSymbols.SelectedIndexChanged
        updateSymbols()
    End Sub
    Private Sub lstSymbols_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSymbols.DoubleClick
        Dim doc As Object = getCurrentDocumentWindow()
        Try
            ' The second-column text replaces the current selection; getCurrentDocumentWindow sits
            ' outside the Try, so a failure there is not caught here.
            Dim x As Object = lstSymbols.SelectedItems(0).SubItems(1).Text
            doc.codeWindow2.SelectedView.SelectedText = x
        Catch
        End Try
    End Sub
    Private Sub mnuReflow_Activate(ByVal sender As Object, ByVal e As System.EventArgs)
        'Check for errors in activation and ignore
        Dim doc As Object = getCurrentDocumentWindow()
        Try
            ' Late-bound call; a missing document or method throws and is ignored.
            doc.reflowSource()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The root "StyleSheets" node is skipped. A "&lt;style&gt;" node carries its inline block text
    ''' in Tag, and any other node carries a stylesheet path in Tag.
    ''' </summary>
    Private Sub CSSTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles CSSTree.AfterSelect
        'Load CSS in to browser
        Dim lines, line, css, nodeTag, selectors
        Dim i, i2 As Integer
        Dim nodeText As Object = staticMain.MainWindow1.CSSTree.SelectedNode.Text
        nodeTag = staticMain.MainWindow1.CSSTree.SelectedNode.Tag
        If nodeText = "StyleSheets" Then Exit Sub
        If nodeText = "<style>" Then
            css = ""
            lines = Split(nodeTag, vbCrLf)

            ' Running from 1 to UBound-1 skips the first and last split lines, so for "<style>"
            ' CRLF ".a{x}" CRLF "</style>" only ".a{x}" is processed.
            For i = 1 To UBound(lines) - 1
                line = Replace(Trim(lines(i)), vbTab, "")
                If Not line = "" Then
                    If line Like "*{*" Then
                        ' The text before the first "{" is taken as the selector.
                        line = Mid(line, 1, InStr(line, "{") - 1)
                        line = Trim(line)
                        ' Dots are stripped so the name can serve as a class attribute; each name
                        ' gets a trailing comma, which leaves an empty last entry after Split.
                        selectors = selectors & Replace(line, ".", "") & ","
                        If line <> "" And Not Mid(line, 1, 1) = "<" Then
                            ' Rewrites the rule as a class rule, so "  h1 { color:red }" becomes
                            ' ".h1 { color:red }" and styles the preview span with class h1, while
                            ' ".title {x}" stays ".title {x}".
                            css = css & "." & Replace(line, ".", "") & " " & Mid(lines(i), InStr(lines(i), "{")) & vbCrLf
                        Else
                            ' Empty selectors and ones that start with "<" are kept as written.
                            css = css & Trim(lines(i)) & vbCrLf
                        End If
                    Else
                        css = css & Trim(lines(i)) & vbCrLf
                    End If
                End If
            Next
            ' False overwrites the buffer page, which holds the style block followed by one
            ' labelled span per selector.
            Dim writer As New StreamWriter(Application.StartupPath & "\temp\cssbuffer.htm", False)
            writer.WriteLine("<html><head><style>")
            writer.WriteLine(css)
            writer.WriteLine("</style></head>")
            writer.WriteLine("<body>")
            selectors = Split(selectors, ",")
            ' The loop stops at UBound-1 to skip the empty entry left by the final comma.
            For i2 = 0 To UBound(selectors) - 1
                ' The id drops "#", so for "#main" the span gets id main and an id rule still
                ' applies to it.
                writer.WriteLine("<span id='" & Replace(selectors(i2), "#", "") & "' class='" & selectors(i2) & "'>" & selectors(i2) & "</span><br />")
            Next
            writer.WriteLine("</body></html>")
            writer.Close()
            writer = Nothing
            CSSBrowser.Navigate2(Application.StartupPath & "\temp\cssbuffer.htm")
            CSSBrowser.Navigate2(Application.StartupPath & "\temp\cssbuffer.htm")
            Exit Sub
        End If
        ' Nodes other than the root or "<style>" that have an empty Tag have nothing to preview.
        If nodeTag = "" Then Exit Sub
        css = ""
        '******************STYLE SHEET BROWSING*******************
        If Not File.Exists(nodeTag) Then
            Dim writer As New StreamWriter(Application.StartupPath & "\temp\cssbuffer.htm", False)
            writer.WriteLine("<html><head>")
            writer.WriteLine("</head>")
            writer.WriteLine("<body><span style='font-family:verdana;font-size:9pt;'>")
            writer.WriteLine("Cannot locate Stylesheet file, this could be because of the usage of include files</span></body>")
            writer.Close()
            writer = Nothing
            CSSBrowser.Navigate2(Application.StartupPath & "\temp\cssbuffer.htm")
            CSSBrowser.Navigate2(Application.StartupPath & "\temp\cssbuffer.htm")
            Exit Sub
        End If

        'Load file contents into css variable
        Dim reader As New StreamReader(nodeTag.ToString)

        ' The file text goes into the page unchanged; only the selector list is derived from it.
        css = reader.ReadToEnd()
        reader.Close()
        reader = Nothing
        nodeTag = css
        ' Dots are removed from the whole text before splitting, so "a.link {" gives selector
        ' "alink" and ".box {" gives "box".
        lines = Split(Replace(nodeTag, ".", ""), vbCrLf)
        For i = 0 To UBound(lines) - 1
            line = Replace(Trim(lines(i)), vbTab, "")
            If Not line = "" Then
                If line Like "*{*" Then
                    line = Mid(line, 1, InStr(line, "{") - 1)
                    line = Trim(line)
                    selectors = selectors & Replace(line, ".", "") & ","
                End If
            End If
        Next

        Dim descriptor As New StreamWriter(Application.StartupPath & "\temp\cssbuffer.htm", False)
        descriptor.WriteLine("<html><head><style>")
        descriptor.WriteLine(css)
        descriptor.WriteLine("</style></head>")
        descriptor.WriteLine("<body>")
        selectors = Split(selectors, ",")
        ' Again, UBound-1 drops the empty entry left after the last comma.
        For i2 = 0 To UBound(selectors) - 1
            descriptor.WriteLine("<span id='" & Replace(selectors(i2), "#", "") & "' class='" & selectors(i2) & "'>" & selectors(i2) & "</span><br />")
        Next
        descriptor.WriteLine("</body></html>")
        descriptor.Close()
        descriptor = Nothing
        CSSBrowser.Navigate2(Application.StartupPath & "\temp\cssbuffer.htm")
        CSSBrowser.Navigate2(Application.StartupPath & "\temp\cssbuffer.htm")
    End Sub
    Private Sub btnReflowSource_Activate(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim doc As Object = getCurrentDocumentWindow()
        Try
            doc.reflowSource()
        Catch
        End Try
    End Sub
    Private Sub refreshCSS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles refreshCSS.Click
        Dim doc As Object = getCurrentDocumentWindow()
        Try
            ' Asks the active document to rescan its CSS; errors are ignored.
            doc.ScanCSS()
        Catch
        End Try
    End Sub
    'Set wordwrap On
    Private Sub mnuWordWrapSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWordWrapSet.Click
        Dim currDW As docWindow
        currDW = getCurrentDocumentWindow()
        ' The two wrap items work as a pair: checking one unchecks the other.
        sender.checked = True
        mnuWordWrapOff.Checked = False
        Try
            currDW.codeWindow2.WordWrap = WordWrapType.Word
        Catch
        End Try
    End Sub
    'Set wordwrap Off
    Private Sub mnuWordWrapOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWordWrapOff.Click
        ' An outer Try wraps the whole body, so unlike the On handler, a failure to get the
        ' document is also swallowed.
        Try
            Dim currDW As docWindow
            currDW = getCurrentDocumentWindow()
            sender.checked = True
            mnuWordWrapSet.Checked = False
            Try
                currDW.codeWindow2.WordWrap = WordWrapType.None
            Catch
            End Try
        Catch
        End Try
    End Sub
    Private Sub OpenRecentProjects(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecentProject5.Click, mnuRecentProject4.Click, mnuRecentProject3.Click, mnuRecentProject2.Click, mnuRecentProject1.Click
        ' One handler serves all five recent-project items, and the clicked item's text goes into
        ' projectSelect.
        projectSelect.Text = sender.Text
        ' The Projects pane is shown and raised only when hidden, and verifyMenuStrands runs only
        ' in that case.
        If Not DockingManagerExtender1.DockingManager.DockObjects.Item("Projects").Visible = True Then
            DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects.Item("Projects"))
            DockingManagerExtender1.DockingManager.DockObjects.Item("Projects").BringToFront()
            verifyMenuStrands()
        End If
    End Sub
    Private Sub CmdNewDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewDocument.Click
        CreateNewDocument()
    End Sub
    Private Sub CmdOpenDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenDocument.Click
        openDocumentPrompt()
    End Sub
    Private Sub CmdSaveDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveDocument.Click
        Dim doc As Object = getCurrentDocumentWindow()
        Try
            ' A plain "Save" is tried first; any exception falls back to "SaveAs", and if that
            ' fails too, nothing is reported.
            doc.saveDocument("Save")
        Catch
            Try
                doc.saveDocument("SaveAs")
            Catch
            End Try
        End Try
    End Sub
End Class
