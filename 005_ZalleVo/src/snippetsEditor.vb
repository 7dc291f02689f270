' Lets the user save code as a snippet: text can be pulled from the current document's selection,
' then written to a .snp file in a category folder under the application's snippets directory.
' After a successful write, the main window's snippets tree is refreshed and the category list is
' rebuilt from its folder nodes.
Imports ZenvaRo.Win.FileSystemControls

Public Class snippetsEditor

    Private Sub GrabSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles btngrabSelection.Click
        Try
            ' If there is no current document or reading its selection fails, the error is
            ' swallowed and the snippet text stays unchanged.
            Dim tempdoc As docWindow = getcurrentdocumentwindow()
            snippetCode.Document.Text = tempdoc.codeWindow2.SelectedView.SelectedText
        Catch
        End Try
    End Sub

    Private Sub CloseWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Hide()
    End Sub

    Private Sub SaveSnippet(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSnippet.Click
        Dim strDir As String = Application.StartupPath + "\snippets\" + btnCategory.ComboText
        If btnCategory.ComboText = "" Then
            MsgBox("Please select or enter the name of a category before attempting to save the snippet", MsgBoxStyle.Critical, "ZenvaRo Pro")
            Exit Sub
        End If
        If btnSnippetName.ComboText = "" Then
            MsgBox("Please enter a name for the snippet", MsgBoxStyle.Critical, "ZenvaRo Pro")
            Exit Sub
        End If
        Try
            If IO.Directory.Exists(strDir) = False Then
                MkDir(strDir)
            End If
        Catch
            MsgBox("Error: Cannot create folder, check folder permissions", MsgBoxStyle.Critical, "ZenvaRo Pro")
            Exit Sub
        End Try
        ' For example, category "VB" and name "Loop" give StartupPath\snippets\VB\Loop.snp.
        Dim SnippetFile As String = Application.StartupPath + "\snippets\" + btnCategory.ComboText + "\" + btnSnippetName.ComboText + ".snp"
        If IO.File.Exists(SnippetFile) = True Then
            Dim res = MsgBox("This snippet already exists, overwrite?", MsgBoxStyle.YesNo, "ZenvaRo Pro")
            If res = vbNo Then
                Exit Sub
            End If
        End If
        Try
            Dim sr As IO.StreamWriter
            ' Passing False truncates an existing file, so an accepted overwrite replaces the
            ' whole snippet.
            sr = New IO.StreamWriter(SnippetFile, False)
            Try
                sr.Write(snippetCode.Document.Text)
            Finally
                sr.Close()
            End Try
            sr = Nothing
            MainWindow1.snippetsTree.UpdateFolderTree()
            btnCategory.Items.Clear()
            ' Only the folder-type children of the tree's first node are offered as categories.
            For Each fNode As FolderTreeNode In MainWindow1.snippetsTree.Nodes(0).Nodes
                If fNode.Type = FolderTree.NodeTypes.Folder Then
                    snippetsEditor1.btnCategory.Items.Add(fNode.Text)
                End If
            Next
            Me.Hide()
        Catch
            MsgBox("Error: Cannot save the snippet, check the snippet name and folder permissions", MsgBoxStyle.Critical, "ZenvaRo Pro")
        End Try
        ' This refresh also runs when the write failed, but the early exits above skip it.
        MainWindow1.snippetsTree.UpdateFolderTree()
    End Sub
End Class
