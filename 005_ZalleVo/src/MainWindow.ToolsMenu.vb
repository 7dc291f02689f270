' Handles the main window's tool, palette, help and "send to" commands, and lets files into the
' editor in two ways: by dragging them onto the tabbed document area, or as command-line arguments
' once the command bar layout has loaded. Most toolbar menu items simply re-show their bar.
' Incremental paste shows the clipboard dock panel and then re-syncs menu state through
' verifyMenuStrands. The send-to commands launch the program stored in the "sendTo" preference and
' pass it the current document's path.
Imports ActiproSoftware.SyntaxEditor
Imports System.IO

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

    Private Sub incPasteOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The sender is late-bound as Object, so this relies on it exposing a Checked property.
        ' The status bar panel reads "incPaste" while the option is on and is blanked when it is
        ' off.
        If sender.checked = True Then
            stbIncrementalPaste.Text = "incPaste"
        Else
            stbIncrementalPaste.Text = ""
        End If

    End Sub

    Private Sub mnuIncrementalPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The panel is shown and then raised, so it ends up both visible and in front of other
        ' dock objects. verifyMenuStrands runs after the dock state has changed.
        DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects.Item("hostClipboard"))

        DockingManagerExtender1.DockingManager.DockObjects.Item("hostClipboard").BringToFront()

        verifyMenuStrands()

    End Sub

    Private Sub mnuStandardTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStandardTools.Click
        btnStandardTools.ShowBar()
    End Sub

    Private Sub mnuTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTables.Click
        btnTablesTools.ShowBar()
    End Sub

    Private Sub mnuForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuForms.Click
        btnFormsTools.ShowBar()
    End Sub

    Private Sub mnuExecuteTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExecuteTools.Click
        tblExecute.ShowBar()
    End Sub

    Private Sub mnuClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClipboard.Click

    End Sub

    Private Sub buffer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buffer.TextChanged

    End Sub

    Private Sub mnuOpenColorPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenColorPalette.Click
        ' The dialog starts in the "colors" folder beside the executable. Cancel leaves the
        ' current palette as it was.
        ColorPalette1.OpenFileDialog1.InitialDirectory = Application.StartupPath & "\colors"
        If ColorPalette1.OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        Dim filename As Object = ColorPalette1.OpenFileDialog1.FileName
        ColorPalette1.loadColorPalette(filename)
    End Sub

    Private Sub mnuSaveColorPalettes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveColorPalettes.Click
        ColorPalette1.saveAsColorPalette()
    End Sub

    Private Sub mnuCreateNewPalette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateNewPalette.Click
        ColorPalette1.newPalette()
    End Sub

    Private Sub mnuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContents.Click
        ' Passing a file path to Process.Start opens it with whatever program the shell associates
        ' with that file type.
        System.Diagnostics.Process.Start(Application.StartupPath & "\userguide\HCPro.chm") ' Load the file with the default application.
    End Sub

    Private Sub DockingManagerExtender1_Loading(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DockingManagerExtender1.Loading

    End Sub


    Private Sub TabbedGroups1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabbedGroups1.DragEnter

        ' Only file-list drops get an effect; anything else gets None, so the DragDrop handler
        ' below only receives file lists.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub


    Private Sub TabbedGroups1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabbedGroups1.DragDrop
        ' The FileDrop format yields an array of full paths, which are opened in the order given.
        ' Opening goes through staticMain.MainWindow1 rather than Me.
        Dim files As String() = e.Data.GetData("FileDrop", False)



        Dim x As Integer

        For x = 0 To files.Length - 1
            staticMain.MainWindow1.openDocument(files(x), "Temp", "")
        Next


    End Sub

    Private Sub CommandBarManager1_LoadedLayout(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommandBarManager1.LoadedLayout
        Dim fileNames As Object = System.Environment.GetCommandLineArgs()

        ' UBound greater than 0 means at least one argument follows the program path. For example,
        ' launching with two files gives indexes 1 and 2.
        If UBound(fileNames) > 0 Then
            ' The first argument is the program's own path; each one after it names a file.
            Dim i As Integer

            For i = 1 To UBound(fileNames)
                If fileNames(i) <> "" Then
                    ' One leading and one trailing quote are stripped, so "C:\a b.txt" becomes
                    ' C:\a b.txt. A path that does not exist after stripping is skipped without a
                    ' message.
                    If Mid(fileNames(i), 1, 1) = """" Then
                        fileNames(i) = Mid(fileNames(i), 2)
                    End If
                    If Mid(fileNames(i), Len(fileNames(i)), 1) = """" Then
                        fileNames(i) = Mid(fileNames(i), 1, Len(fileNames(i)) - 1)
                    End If
                    If File.Exists(fileNames(i)) Then
                        Me.openDocument(fileNames(i), "Temp", "")
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub CmdSendTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSendTo.Click

        ' An empty preference value means no send-to program has been configured.
        If staticMain.preferences1.getPrefVal("sendTo", "") = "" Then
            MsgBox("Please specify an application in the ZenvaRo Pro preferences dialog", MsgBoxStyle.OkOnly, "ZenvaRo Pro")

        Else

            Try
                ' The path is wrapped in quotes so that a path with spaces reaches the program as
                ' a single argument. Any launch failure is swallowed.
                Process.Start(staticMain.preferences1.getPrefVal("sendTo", ""), """" & staticMain.getCurrentDocumentWindow.thisFile & """")
            Catch
            End Try
        End If
    End Sub

    Private Sub btnSendTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendTo.Click
        ' Same behaviour as CmdSendTo_Click, triggered from the toolbar button instead of the
        ' menu.
        If staticMain.preferences1.getPrefVal("sendTo", "") = "" Then
            MsgBox("Please specify an application in the ZenvaRo Pro preferences dialog", MsgBoxStyle.OkOnly, "ZenvaRo Pro")

        Else

            Try
                Process.Start(staticMain.preferences1.getPrefVal("sendTo", ""), """" & staticMain.getCurrentDocumentWindow.thisFile & """")
            Catch
            End Try
        End If
    End Sub


End Class
