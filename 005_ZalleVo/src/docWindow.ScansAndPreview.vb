' Keeps the editor's live preview, its outline lists and its tag insertion in step with the text
' in codeWindow2. Each scan copies the editor text into MainWindow1.buffer, splits it on line
' feeds and fills one list or tree in MainWindow1, storing line indexes for later lookup.
' performTempUpdate writes the text through saveTempFile to a temporary file beside thisFile, then
' shows it with NavigateBrowsers as a local path or under the baseUrl address. It does this only
' while the window has a real Tag and the splitter leaves room for the preview. Load-time
' preferences set the split, the autosave interval and whether KeyTimer drives automatic
' refreshes.
Imports System.Web

Partial Public Class docWindow
    Inherits System.Windows.Forms.UserControl

    Public Function saveTempFile(ByVal filename)
        filename = Trim(Replace(filename, "http://", ""))
        If Mid(filename, Len(filename)) = "*" Then
            filename = Mid(filename, 1, Len(filename) - 1)
        End If

        Dim savecontent, filetype
        savecontent = codeWindow2.Document.Text
        ' Takes the text after the last dot; with no dot InStrRev gives 0 and the whole name is
        ' compared, so only a name ending exactly in lowercase "htm" is treated as HTML.
        filetype = Mid(filename, InStrRev(filename, ".") + 1)
        If filetype = "htm" Then
            ' For an .htm preview, server-script delimiters become HTML comment markers so the
            ' script source is hidden instead of executed, e.g. "<?php echo 1 ?>" turns into "<!--
            ' PHP disabledphp echo 1 -->".
            savecontent = Replace(savecontent, "<%", "<!-- ASP disabled", , , CompareMethod.Binary)
            savecontent = Replace(savecontent, "%>", "-->", , , CompareMethod.Binary)
            savecontent = Replace(savecontent, "<?", "<!-- PHP disabled", , , CompareMethod.Binary)
            savecontent = Replace(savecontent, "?>", "-->", , , CompareMethod.Binary)
        End If
        Call FileFunctions.recordTempFiles(filename)
        Try
            ' False means overwrite, so each save replaces the previous temp content.
            Dim MyStream As New System.IO.StreamWriter(CType(filename, String), False)
            MyStream.Write(savecontent)
            MyStream.Close()
            MyStream = Nothing
        Catch
            ' When writing fails, the bundled error page is copied to the same name so the browser
            ' still has something to load.
            FileCopy(System.Windows.Forms.Application.StartupPath & "/resources/error.htm", filename)
        End Try
    End Function

    Sub FunctionsScan()
        MainWindow1.buffer.Text = codeWindow2.Document.Text
        Dim tmp As String
        Dim array() As String = Split(Replace(MainWindow1.buffer.Text, vbCr, ""), vbLf)
        MainWindow1.FunctionsList.Items.Clear()
        ' Each line is tested after trimming and tab removal; a match is any line whose lowercase
        ' text begins with "function " or "sub ".
        For a As Integer = 1 To UBound(array)
            tmp = Replace(Trim(array(a)), vbTab, "")
            If Trim(LCase(tmp)) Like "function *" Or Trim(LCase(tmp)) Like "sub *" Then
                Try
                    tmp = Replace(tmp, "Function ", "")
                    tmp = Replace(tmp, "function ", "")
                    tmp = Replace(tmp, "Sub ", "")
                    tmp = Replace(tmp, "sub ", "")
                    ' Lowercasing and removing "function " again also drops that keyword in
                    ' casings the earlier Replace calls miss, so "Function GetName(x)" is listed
                    ' as "getname(x)".
                    Dim functionItem = MainWindow1.FunctionsList.Items.Add(Replace(LCase(tmp), "function ", ""), 0)
                    Dim strToolTip As String = ""
                    ' The line after the declaration becomes the tooltip; on the last line,
                    ' array(a + 1) throws and the Catch leaves the item already added but with no
                    ' Tag and no line subitem.
                    strToolTip = fulltrim(strToolTip & HttpUtility.HtmlEncode(array(a + 1)))
                    ' A leading ' or ; comment marker is removed, and a leading "/" drops two
                    ' characters, so "// returns name" becomes " returns name".
                    If Mid(strToolTip, 1, 1) = "'" Or Mid(strToolTip, 1, 1) = ";" Then
                        strToolTip = Mid(strToolTip, 2)
                    End If
                    If Mid(strToolTip, 1, 1) = "/" Then
                        strToolTip = Mid(strToolTip, 3)
                    End If
                    functionItem.Tag = strToolTip
                    functionItem.SubItems.Add(a)
                Catch
                End Try
            End If
        Next
    End Sub
    Sub ScanCSS()
        MainWindow1.buffer.Text = codeWindow2.Document.Text
        MainWindow1.CSSTree.Nodes.Clear()
        Dim CSSFiles As TreeNode
        CSSFiles = MainWindow1.CSSTree.Nodes.Add("StyleSheets")
        Dim array() As String = Split(Replace(MainWindow1.buffer.Text, vbCr, ""), vbLf)
        For a As Integer = 1 To UBound(array)
            Dim tmp As String : tmp = Replace(Trim(array(a)), vbTab, "")
            If Trim(LCase(tmp)) Like "<link*href=*.css*>" Then
                Dim extensionPos = InStr(LCase(tmp), ".css")
                Dim nameStart = extensionPos
                ' This walks back from ".css" to the nearest =, " or '. For <link
                ' href="main.css">, extensionPos is 17 and nameStart is 13, so cssName is "main".
                For b As Integer = extensionPos To 0 Step -1
                    If Mid(tmp, b, 1) = "=" Or Mid(tmp, b, 1) = """" Or Mid(tmp, b, 1) = "'" Then
                        nameStart = b + 1
                        Exit For
                    End If
                Next
                ' An href with a folder keeps it, since the walk stops only at =, " or ', so
                ' href="css/site.css" yields cssName "css/site".
                Dim cssName = Mid(tmp, nameStart, (extensionPos - nameStart))
                CSSFiles.ExpandAll()
                Dim cssEntry = CSSFiles.Nodes.Add(cssName & ".css")
                ' The node Tag joins the filePath field with the linked name, giving the
                ' stylesheet's path relative to that prefix.
                cssEntry.Tag = filePath & cssName & ".css"
            End If
        Next
        Dim stylestart = -1
        Dim styletext
        For a As Integer = 1 To UBound(array)
            Dim tmp As String : tmp = Replace(Trim(array(a)), vbTab, "")
            If Trim(LCase(tmp)) Like "<style*>" Then
                stylestart = a
            End If
            ' Lines are collected from the first "<style" line onward, trimmed and tab-free, each
            ' followed by CRLF.
            If Not stylestart = -1 Then styletext = styletext & tmp & vbCrLf
            ' The loop stops at the first "</style" line even when no opening line has been seen,
            ' so only the first block is ever captured.
            If Trim(LCase(tmp)) Like "</style*>" Then
                Exit For
            End If
        Next
        ' An unset styletext compares equal to "", so the "<style>" node appears only when a block
        ' was collected.
        If Not styletext = "" Then
            Dim cssEntry = CSSFiles.Nodes.Add("<style>")
            cssEntry.Tag = styletext
        End If
        MainWindow1.CSSTree.ExpandAll()
        MainWindow1.CSSBrowser.Navigate2(System.Windows.Forms.Application.StartupPath & "\temp\blank.htm")
    End Sub
    Sub LabelsScan()
        MainWindow1.buffer.Text = codeWindow2.Document.Text
        Dim tmp As String
        Dim array() As String = Split(Replace(MainWindow1.buffer.Text, vbCr, ""), vbLf)
        MainWindow1.LabelsList.Items.Clear()
        For a As Integer = 1 To UBound(array)
            tmp = Replace(Trim(array(a)), vbTab, "")
            ' Matches lines that start with a dot, such as ".data", or end in a colon right after
            ' a non-space character, such as "loop:".
            If Trim(tmp) Like ".*" Or Trim(tmp) Like "*[! ]:" Then
                Try
                    Dim labelAdd = MainWindow1.LabelsList.Items.Add(tmp, 0)
                    ' The second column holds the line number that a double-click jumps to.
                    labelAdd.SubItems.Add(a)
                    ' The third column copies this window's Tag, the same value shown in the
                    ' status bar at load time.
                    labelAdd.SubItems.Add(Tag)
                Catch
                End Try
            End If
        Next
    End Sub
   
    Private Sub EditorWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommandBar1.Items.Add(newCombo)
        ' The combo hosts webUrl, which NavigateBrowsers later fills with the previewed address.
        newCombo.Control = webUrl

        newCombo.Width = Me.Width / 2 - 120
        MainWindow1.stbStatusBar.Panels.Item(2).Text = Tag
        Splitter1.SplitPosition = 0
        If Not preferences1.getPrefVal("splitViewType", "30% Preview") = "Code View Only" Then
            ' pos starts at one percent of the height and is scaled by the chosen percentage, e.g.
            ' a height of 600 with "30% Preview" gives 6 * 30 = 180; a value matching no case
            ' leaves it at one percent.
            Dim pos = Me.Height / 100
            Select Case preferences1.getPrefVal("splitViewType", "30% Preview")

                Case "10% Preview" : pos *= 10
                Case "20% Preview" : pos *= 20
                Case "30% Preview" : pos *= 30
                Case "40% Preview" : pos *= 40
                Case "50% Preview" : pos *= 50
                Case "60% Preview" : pos *= 60
                Case "70% Preview" : pos *= 70
                Case "80% Preview" : pos *= 80
                Case "90% Preview" : pos *= 90
            End Select
            Splitter1.SplitPosition = pos
        End If
        If Not preferences1.getPrefVal("autosavemin", "0") = 0 Then
            ' The preference is in minutes, so 5 gives an interval of 300000 ms.
            autoSaveTimer.Interval = 60000 * preferences1.getPrefVal("autosavemin", "1")
        End If
        If preferences1.getPrefVal("autosave", False) = True Then autoSaveTimer.Enabled = True
        If preferences1.getPrefVal("prefAutoRefresh", True) = True Then
            ' The button text doubles as the mode flag that KeyTimer_Tick checks before
            ' refreshing.
            btnAutoRefresh.Text = "AutoRefresh"
            autorefresh = False
            KeyTimer.Enabled = True
        Else
            btnAutoRefresh.Text = "Refresh"
            KeyTimer.Enabled = False
            autorefresh = False
        End If
        btnAutoRefresh.Checked = autorefresh


    End Sub

   
    Function performTempUpdate()
        Try
            ' Nothing is written for an empty or "Untitled" Tag or while the splitter hides the
            ' preview, and any error inside is swallowed.
            If (Not Me.Tag = "" And Not Me.Tag = "Untitled") AndAlso Not Splitter1.SplitPosition = 0 Then
                If Not Mid(baseUrl.Text, 1, 4) = "http" Then
                    ' The temp name is built from the folder of thisFile, found by the last
                    ' separator after "/" is turned into "\".
                    tmpFilename = ("" & Mid(thisFile, 1, InStrRev(Replace(thisFile, "/", "\"), "\")) & "~TMPFile.htm")
                    Try
                        ' Kill throws when no old temp file exists, which skips the wait;
                        ' otherwise the loop spins until the file system reports the file gone.
                        Kill(tmpFilename)
                        Dim finfo = New System.IO.FileInfo(tmpFilename)
                        Do
                            finfo.Refresh()
                        Loop While finfo.Exists
                    Catch
                    End Try
                    saveTempFile((tmpFilename))
                    Call NavigateBrowsers(tmpFilename)
                Else
                    tmpFilename = "~tmpFile"
                    Dim extension, tmpdir
                    tmpdir = Mid(thisFile, 1, InStrRev(Replace(thisFile, "/", "\"), "\"))
                    extension = Mid(thisFile, InStrRev(thisFile, "."))
                    tmpFilename = tmpFilename & extension
                    tmpFilename = tmpdir & tmpFilename
                    Try
                        Kill(tmpFilename)
                        Dim finfo = New System.IO.FileInfo(tmpFilename)
                        Do
                            finfo.Refresh()
                        Loop While finfo.Exists
                    Catch
                    End Try
                    saveTempFile(tmpFilename)
                    Dim previewUrl As Object = Replace(tmpFilename, tmpdir, Mid(baseUrl.Text, 1, InStrRev(baseUrl.Text, "/")))
                    Call NavigateBrowsers(previewUrl)
                End If
                

            End If
        Catch
        End Try
        ' Runs even when no update happened; the button handlers enable the panel again after
        ' calling this method.
        webBrowserPanel.Enabled = False
        codeWindow2.Focus()
    End Function
    Private Sub KeyTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyTimer.Tick
        If Me.Tag = "" Then Exit Sub
        If btnAutoRefresh.Text = "AutoRefresh" Then
            performTempUpdate()
            ' The timer disables itself, so one tick gives one refresh until something enables it
            ' again.
            KeyTimer.Enabled = False
        End If
    End Sub
    Function NavigateBrowsers(ByVal tmpFilename)
        Try
            webBrowserPanel.Enabled = True
            AxWebBrowser1.Navigate2(tmpFilename)
            webUrl.Text = tmpFilename

        Catch
        End Try
    End Function
    Function RefreshBrowsers()
        ' Level 3 is the WebBrowser control's complete refresh, which reloads without using the
        ' cache.
        AxWebBrowser1.Refresh2(3)
        codeWindow2.Focus()
    End Function
    Private Sub btnAutoRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoRefresh.Click
        performTempUpdate()
        BrowserMasterHost.Enabled = True
        webBrowserPanel.Enabled = True

    End Sub

    Private Sub btnSplitView_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplitView.Click
        Splitter1.SplitPosition = Me.Height / 2
        performTempUpdate()
        BrowserMasterHost.Enabled = True
        webBrowserPanel.Enabled = True

    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Splitter1.SplitPosition = Me.Height
        performTempUpdate()
        BrowserMasterHost.Enabled = True
        webBrowserPanel.Enabled = True
    End Sub
    Private Sub btnCodeView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCodeView.Click
        ' A zero split hides the preview, and performTempUpdate then skips all work.
        Splitter1.SplitPosition = 0

    End Sub
    Function checkTag(ByVal sender)
        ' sender.Tag names a definition file under EditorStrands; when none exists the call
        ' silently does nothing.
        If Not System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\EditorStrands\" & sender.Tag & ".btn") Then
            Exit Function
        End If

        Dim reader As System.IO.StreamReader
        Try
            Dim filename As String = System.Windows.Forms.Application.StartupPath & "\EditorStrands\" & sender.Tag & ".btn"
            reader = New System.IO.StreamReader(filename)
        Catch
            MsgBox("Error tag definition file not found", MsgBoxStyle.Critical, "ZenvaRo Pro")
            Exit Function
        End Try
        Dim tagStart, tagEnd, code
        ' The file's first three lines are read as the code, the start tag and the end tag; a
        ' missing line reads as Nothing.
        Try : code = reader.ReadLine() : Catch : End Try
        Try : tagStart = reader.ReadLine() : Catch : End Try
        Try : tagEnd = reader.ReadLine() : Catch : End Try
        applyEditorStrand(code, tagStart, tagEnd)
        reader.Close()
        reader = Nothing
        ' The caret moves back by the start tag's length, e.g. 3 for "<b>", and by 0 when that
        ' line was missing.
        codeWindow2.Caret.Offset = (codeWindow2.Caret.Offset - Len(tagStart))
        codeWindow2.Focus()
    End Function

End Class
