' Wires the document window's UI events: it launches the current file in an external program,
' keeps the syntax editor repainted while scrolling, and drives the embedded web browser from a
' URL combo and buttons. It also routes context-menu clipboard commands to the editor and opens
' dropped files through MainWindow1. Most browser handlers call NavigateBrowsers or
' RefreshBrowsers inside an empty Try, so their exceptions are ignored. Drops on the editor and
' drops on the control itself take the same path. Losing focus sets the checkFileStatus flag.
Imports System.Drawing.Text
Imports NETXP.Controls.Bars
Imports Compona
Imports Compona.Components

Partial Public Class docWindow
    Inherits System.Windows.Forms.UserControl

    Public Function debugFile()
        ' When debugExecute is empty, nothing is started.
        If debugExecute = "" Then
        Else
            ' The doubled quotes put a literal quote on each side of thisFile, so a path with
            ' spaces reaches the program as one argument.
            Diagnostics.Process.Start(debugExecute, """" & thisFile & """")
        End If
    End Function

    Private Sub codeWindow2_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles codeWindow2.MouseWheel
        codeWindow2.Refresh()
    End Sub

    Private Sub codeWindow2_ViewVerticalScroll(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.EditorViewEventArgs) Handles codeWindow2.ViewVerticalScroll
        ' The layout is updated before the refresh so the repaint uses the new scroll position.
        ' The info tip is then closed on every vertical scroll.
        codeWindow2.UpdateLayout()
        codeWindow2.Refresh()
        codeWindow2.IntelliPrompt.InfoTip.Hide()
    End Sub

    Private Sub docWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The division is floating-point and the result is rounded when it is stored in the
        ' integer Width. For example, a width of 801 gives 380.5, which is stored as 380.
        newCombo.Width = (Me.Width / 2) - 20
    End Sub

    Private Sub btnBrowserGo_click(ByVal sender As System.Object, ByVal e As EventArgs) _
            Handles btnBrowserGo.Click
        Try
            NavigateBrowsers(webUrl.Text)
        Catch
        End Try
        ' The URL is added even if navigation failed, and it is added on every press, so the same
        ' address can appear in the list more than once.
        webUrl.Items.Add(webUrl.Text)
    End Sub

    Private Sub webUrl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles webUrl.SelectedIndexChanged
        Try
            ' The sender is the URL combo, so picking a history entry navigates to its text
            ' through late binding.
            NavigateBrowsers(sender.text)
        Catch
        End Try
    End Sub

    Private Sub WebAddressPress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles webUrl.KeyPress
        ' vbCr is Enter. Unlike the Go button, there is no Try here, so a navigation exception
        ' propagates.
        If e.KeyChar = vbCr Then
            NavigateBrowsers(webUrl.Text)
            webUrl.Items.Add(webUrl.Text)
        End If
    End Sub

    Private Sub btnBrowserHome_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
        Handles btnBrowserHome.Click
        Try
            ' The two panels are enabled only if performTempUpdate returns normally, because all
            ' three steps share one Try.
            performTempUpdate()
            BrowserMasterHost.Enabled = True
            webBrowserPanel.Enabled = True
        Catch
        End Try
    End Sub

    Private Sub btnBrowserRefresh_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
        Handles btnBrowserRefresh.Click
        Try
            RefreshBrowsers()
        Catch
        End Try
    End Sub

    Private Sub btnBrowserNext_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnBrowserNext.Click
        Try
            ' Only AxWebBrowser1 moves through its history here, unlike NavigateBrowsers.
            AxWebBrowser1.GoForward()
        Catch
        End Try
    End Sub

    Private Sub btnBrowserPrev_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnBrowserBack.Click
        Try
            AxWebBrowser1.GoBack()
        Catch
        End Try
    End Sub

    Private Sub ctxCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ctxCut.Click
        ' The editor takes focus first so the command acts on it when invoked from the context
        ' menu.
        Me.codeWindow2.Focus()
        Me.codeWindow2.Cut()
    End Sub

    Private Sub ctxPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ctxPaste.Click
        Me.codeWindow2.Focus()
        Me.codeWindow2.Paste()
    End Sub

    Private Sub ctxCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ctxCopy.Click
        Me.codeWindow2.Focus()
        Me.codeWindow2.Copy()
    End Sub

    Private Sub removeFromDictionary_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles removeFromDictionary.Click
        ' The handler acts only when the item's caption matches this exact text.
        If sender.Text = "Remove from Dictionary" Then
            ' The selection is widened to the whole word at the caret, and that word is removed.
            ' Spelling is then checked again so the marks reflect the change.
            codeWindow2.SelectedView.Selection.SelectWord()
            MainWindow1.WordDictionary1.Remove(codeWindow2.SelectedView.SelectedText)
            checkSpelling()

        End If
    End Sub

    Private Sub codeWindow2_PasteDragDrop(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.PasteDragDropEventArgs) Handles codeWindow2.PasteDragDrop
        If e.Source = ActiproSoftware.SyntaxEditor.PasteDragDropSource.DragDrop Then
            ' Only drag-drops record the dropped text's length; pastes leave selectLength
            ' unchanged.
            Me.selectLength = e.Text.Length
        End If
    End Sub

    Private Sub codeWindow2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles codeWindow2.DragDrop
        ' DragEnter admits only file-list drops, so data holds one path per dropped file. Each
        ' path is opened with "Temp" and an empty string.
        Dim data As String() = e.Data.GetData("FileDrop", False)
        For x = 0 To data.Length - 1
            MainWindow1.openDocument(data(x), "Temp", "")
        Next
    End Sub

    Private Sub codeWindow2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles codeWindow2.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub docWindow_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' This handles drops that land on the control outside the editor, using the same steps as
        ' the editor drop.
        Dim data As String() = e.Data.GetData("FileDrop", False)
        For x = 0 To data.Length - 1
            MainWindow1.openDocument(data(x), "Temp", "")
        Next
    End Sub

    Private Sub docWindow_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub fileFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fileFormat.Click
        ' The menu's comboText is read through late binding and passed to changeFormat.
        changeFormat(sender.comboText)
    End Sub

    Private Sub docWindow_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        checkFileStatus = True
    End Sub

    Private Sub codeWindow2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles codeWindow2.LostFocus
        codeWindow2.IntelliPrompt.InfoTip.Hide()
    End Sub

    Private Sub codeWindow2_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles codeWindow2.Layout

    End Sub
End Class
