' Opens files into tabbed editor windows, switches the active project, and handles the main
' window's property grid, drag-and-drop and task list. openDocumentPrompt builds a file filter and
' hands the chosen path to openDocument. openDocument and openDocumentTemplate both stop early
' when LocateAndSelectTab leaves the shared cancelLoad flag True. Otherwise they create a
' docWindow, call openProject, add a tab, load the file, run the function/label/CSS scans and
' rebuild the documents list. Selecting a project reads its settings file into shared project
' fields and sets CurrentProject, which openDocument falls back to when no project is passed.
Imports System.IO
Imports CodeHighlighter

Imports ActiproSoftware.Shared
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.Products.SyntaxEditor
Imports Imagepro

Imports NetSpell.SpellChecker
Imports Compona.Win32

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


    ' These methods open files, handling all details


    ' Open template in template manager
    Public Function openDocumentTemplate(ByVal filename As String, ByVal baseurl As String, ByVal assignedProject As String)

        If filename = "" Then
            Exit Function
        End If

        ' Everything up to and including the first bar is dropped, so "x|Site" becomes "Site".
        If InStr(assignedProject, "|") <> 0 Then
            assignedProject = Mid(assignedProject, InStr(assignedProject, "|") + 1)
        End If

        ' Only the part before the first bar is kept, so "C:\web\page.html|extra" becomes
        ' "C:\web\page.html".
        If InStr(filename, "|") <> 0 Then
            filename = Mid(filename, 1, InStr(filename, "|") - 1)
        End If

        ' See if the file is already open, if so, don't reopen it
        LocateAndSelectTab(filename, True)
        ' cancelLoad is the shared flag LocateAndSelectTab leaves behind; True ends the load here.
        If cancelLoad = True Then
            Exit Function
        End If


        If File.Exists(filename) = False Then
            MsgBox("File doesn't exist", MsgBoxStyle.Critical, "Open File")
            Exit Function
        End If


        ' Set the filename as Untitled_x+1 into the next untitled_x value
        Dim baseFilename, untitledTitle
        baseFilename = "Untitled"

        Dim i As Integer
        ' The first free name from Untitled[1] to Untitled[100] is used. If all are taken,
        ' untitledTitle is never assigned.
        For i = 1 To 100
            ' LocateTab reports through the same cancelLoad flag, and here True means the name is
            ' taken. If Untitled[1] and Untitled[2] are open, the loop settles on Untitled[3].
            LocateTab(baseFilename & "[" & i & "]", False)
            If cancelLoad = True Then
            Else
                untitledTitle = baseFilename & "[" & i & "]"
                Exit For
            End If
        Next


        'Create a window
        Dim d As New docWindow
        d.Text = untitledTitle
        d.Tag = ""

        ' A second strip runs on the already stripped name, so "a|b|c" becomes "b|c" above and
        ' then "c" here.
        If InStr(assignedProject, "|") <> 0 Then
            assignedProject = Mid(assignedProject, InStr(assignedProject, "|") + 1)
        End If
        d.assignedProject = assignedProject
        ' openProject removes bars itself and does nothing for an empty name.
        Me.openProject(assignedProject, filename)


        Cursor.Current = Cursors.WaitCursor

        Try

            ' The tab goes into the active group and is selected by its title. Any exception, such
            ' as one from a missing active group, falls to the catch, which adds a fresh group at
            ' the root.
            Me.TabbedGroups1.ActiveNode.TabPages.Add(New NETXP.Controls.Docking.TabPage(d.Text, d))
            Me.TabbedGroups1.ActiveNode.TabControl.SelectedTab = Me.TabbedGroups1.ActiveNode.TabPages(d.Text)

        Catch E As Exception

            Dim myNewNode As NETXP.Controls.Docking.TabGroupNode = TabbedGroups1.RootSequence.AddNewNode()
            myNewNode.TabPages.Add(New NETXP.Controls.Docking.TabPage(d.Text, d))
        End Try


        d.Show()
        Cursor.Show()

        ' Here the file is loaded after the window is shown; openDocument loads it before the tab
        ' is created.
        d.openFile(filename, baseurl)


        Try
            ' Tag was reset to "" above, so the status panel shows whatever openFile left there.
            MainWindow1.stbStatusBar.Panels(2).Text = d.Tag

            ' The recent list is skipped only when the path equals the text of mnuRecentDocument1.
            If mnuRecentDocument1.Text = filename Then
            Else
                preferences1.addRecent(filename, d.assignedProject)
            End If


            ' All of this shares one empty Catch. A failure in the status bar, the recent list or
            ' any scan silently skips the later steps, while the load itself still completes.
            d.FunctionsScan()
            d.LabelsScan()
            d.ScanCSS()

        Catch

        End Try

        Cursor.Current = Cursors.Default


        RebuildDocumentsList()

    End Function

    Public Function openDocument(ByVal filename As String, ByVal baseurl As String, ByVal newName As String, ByVal projectAssigned As String)


        ' see if there is an associated syntax definition
        Dim hasSyntaxDefinition, fileExt
        ' The extension is the text after the last dot, so "C:\site\index.php" looks for
        ' syntax\php.def. With no dot, InStrRev returns 0 and Mid yields the whole path.
        fileExt = Mid(filename, InStrRev(filename, ".") + 1)
        hasSyntaxDefinition = File.Exists(Application.StartupPath & "\syntax\" & fileExt & ".def")

        If hasSyntaxDefinition = False Then
            openAnyway1.ShowDialog()

            Do While openAnyway1.Visible = True
            Loop

            ' The dialog gives three outcomes: "Cancel" stops, "OpenIn" passes the file to the
            ' shell, and anything else falls through to open the file without a syntax definition.
            If openAnyway1.optionSelected = "Cancel" Then
                Exit Function
            End If

            If openAnyway1.optionSelected = "OpenIn" Then
                Try
                    ' Process.Start on a file path opens it in the program registered for that
                    ' file type. Any exception becomes a message box.
                    Process.Start(filename)
                Catch
                    MsgBox("Cannot find application associated with selected file", MsgBoxStyle.Critical, "ZenvaRo Pro")
                End Try
                Exit Function
            End If

        End If


        ' See if the file is already open, if so, don't reopen it
        LocateAndSelectTab(filename, True)
        If cancelLoad = True Then
            Exit Function
        End If


        ' see if its a valid file
        If File.Exists(filename) = False Then
            MsgBox("File doesn't exist", MsgBoxStyle.Critical, "Open File")
            Exit Function
        End If


        'Create a window
        Dim d As New docWindow
        d.Text = newName
        d.Tag = ""
        ' This takes projectAssigned, or CurrentProject when no project is passed.
        If projectAssigned = "" Then
            d.assignedProject = CurrentProject
        Else
            ' Every bar is removed here, unlike the template path, so "a|Site" becomes "aSite".
            d.assignedProject = Replace(projectAssigned, "|", "")
        End If


        ' The raw argument is passed on. When it is empty, openProject does nothing, so falling
        ' back to CurrentProject leaves the project selection as it is.
        Me.openProject(projectAssigned, "")
        Cursor.Current = Cursors.WaitCursor
        Cursor.Show()
        d.openFile(filename, baseurl)

        Try

            Me.TabbedGroups1.ActiveNode.TabPages.Add(New NETXP.Controls.Docking.TabPage(d.Text, d))
            Me.TabbedGroups1.ActiveNode.TabControl.SelectedTab = Me.TabbedGroups1.ActiveNode.TabPages(d.Text)

        Catch E As Exception
            Dim myNewNode As NETXP.Controls.Docking.TabGroupNode = TabbedGroups1.RootSequence.AddNewNode()
            myNewNode.TabPages.Add(New NETXP.Controls.Docking.TabPage(d.Text, d))
        End Try


        Try
            MainWindow1.stbStatusBar.Panels(2).Text = d.Tag
            d.FunctionsScan()
            d.LabelsScan()
            d.ScanCSS()

        Catch

        End Try

        Cursor.Current = Cursors.Default
        RebuildDocumentsList()

    End Function


    Public Function openDocumentPrompt()
        Dim filename As String, perTypeFilters As String, allPatterns

        OpenFileDialog1.Filter = ""
        Dim i As Integer
        Dim fileTypePrompt

        fileTypePrompt = "All editable files ("

        ' Each filled row of FileTypes holds a description in column 1 and an extension in column
        ' 2. A row ("PHP", ".php") adds "*.php," to the prompt, "*.php;" to allPatterns and
        ' "PHP(*.php)|*.php|" to the per-type filters. Rows with an empty description are skipped.
        For i = 1 To 100
            If FileTypes(i, 1) = "" Then
            Else
                fileTypePrompt = fileTypePrompt & Replace(FileTypes(i, 2), ".", "*.") & ","
                allPatterns = allPatterns & Replace(FileTypes(i, 2), ".", "*.") & ";"
                perTypeFilters = perTypeFilters & FileTypes(i, 1) & "(" & Replace(FileTypes(i, 2), ".", "*.") & ")|" & Replace(FileTypes(i, 2), ".", "*.") & "|"
            End If
        Next

        ' This drops the trailing "," and ";". At least one row must be filled; with none, Mid
        ' gets a length of -1 for allPatterns and throws.
        fileTypePrompt = Mid(CStr(fileTypePrompt), 1, (Len(fileTypePrompt) - 1)) & ")|"
        allPatterns = Mid(CStr(allPatterns), 1, (Len(allPatterns) - 1)) & "|"


        ' With rows for .php and .css this yields "All editable files
        ' (*.php,*.css)|*.php;*.css|PHP(*.php)|*.php|CSS(*.css)|*.css|All Files (*.*)|*.*". These
        ' are display|pattern pairs, and the first pair is the default.
        Me.OpenFileDialog1.Filter = fileTypePrompt & allPatterns & perTypeFilters & "All Files (*.*)|*.*"

        If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Function
        filename = OpenFileDialog1.FileName

        ' The file name is empty when no file was chosen.
        If filename = "" Then
            Exit Function
        End If

        If File.Exists(filename) = False Then
            MsgBox("File doesn't exist", MsgBoxStyle.Critical, "Open File")
            Exit Function
        End If


        ' See if the file is already open, if so, don't reopen it
        LocateAndSelectTab(filename, True)
        If cancelLoad = True Then
            Exit Function
        End If


        If filename = "" Then
        Else
            ' openDocument runs its own syntax-definition, duplicate and existence checks again.
            ' It gets "Temp" as baseurl and an empty window title.
            openDocument(filename, "Temp", "")
        End If
        RebuildDocumentsList()

    End Function


    Public Sub CreateNewDocument()

        Dim defaultFormat, templateFolder

        ' Without a stored preference the format is "html", which maps to the HTML template
        ' folder.
        defaultFormat = preferences1.getPrefVal("defaultSaveFormat", "html")

        ' A format with no Case leaves templateFolder Empty, which concatenates as "", so the view
        ' opens the templates root. "aspx" gives "...\templates\ASP.NET (VB)".
        Select Case defaultFormat

            Case "asp", "asa", "inc"
                templateFolder = "ASP"
            Case "aspx"
                templateFolder = "ASP.NET (VB)"
            Case "bb"
                templateFolder = "BlitzBasic"
            Case "cgi", "pl"
                templateFolder = "CGI Perl"
            Case "cs"
                templateFolder = "C#"
            Case "css"
                templateFolder = "CSS"
            Case "htm", "html"
                templateFolder = "HTML"
            Case "js"
                templateFolder = "JavaScript"
            Case "php"
                templateFolder = "PHP"
            Case "py"
                templateFolder = "Python"
            Case "sql"
                templateFolder = "SQL"
            Case "vb"
                templateFolder = "VB.NET"
            Case "vbs"
                templateFolder = "VBScript"
            Case "wdl"
                templateFolder = "3D GameStudio"
            Case "xml"
                templateFolder = "XML"
        End Select


        templates1.Show()
        templates1.templatesView.Folder = Application.StartupPath & "\templates\" & templateFolder

    End Sub


    Public Function saveUI()
        Try
            ' The docking layout is written to UI.xml beside the executable. Any error is
            ' swallowed, so a failed save raises nothing.
            staticMain.MainWindow1.DockingManagerExtender1.DockingManager.SaveConfigToFile(Application.StartupPath & "\UI.xml")
        Catch

        End Try
    End Function


    Public Function projectClose()
        ' Only the server settings are reset. The path, FTP values and CurrentProject are left as
        ' they are.
        ProjectServer = False
        ProjectUrl = ""
        ProjectPort = ""
    End Function

    Public Function verifyMenuStrands()

    End Function

    ''' <summary>
    ''' One handler serves the DockChanged events of all eleven dock hosts listed.
    ''' </summary>
    Private Sub docksClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles hostMyWork.DockChanged, hostFileExplorer.DockChanged, hostProjects.DockChanged, hostTagInspector.DockChanged, hostFunctions.DockChanged, hostLabels.DockChanged, hostSymbols.DockChanged, hostTasks.DockChanged, hostSnippets.DockChanged, hostSwatches.DockChanged, hostActiveHelp.DockChanged
        verifyMenuStrands()
    End Sub

    Private Sub projectSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles projectSelect.SelectedIndexChanged

        Dim projectSelectVal As String
        Dim ffile As FileStream
        Dim projectReader As StreamReader
        Dim projectLine

        projectSelectVal = projectSelect.Text

        ' The project is added to the recent list unless it already matches mnuRecentProject1's
        ' text.
        If MainWindow1.mnuRecentProject1.Text = projectSelectVal Then
        Else
            preferences1.addRecentProject(projectSelectVal)
        End If

        ' After this branch, the file read below still runs for this same name.
        If projectSelectVal = "No Project Selected" Then
            ProjectFolder.RootFolder = Application.StartupPath & "\projects\buffer\"
            ProjectFolder.TopNode.Text = "Select A Project"
        End If

        ' The .HCP file holds one setting per line in a fixed order: path, type, FTP server, user
        ' name, password, port, passive flag, remote path, server flag, URL, transfer mode and
        ' upload-on-save. Changing the order shifts every value. Past the end of the file,
        ' ReadLine returns Nothing.
        ffile = New FileStream(Application.StartupPath & "\projects\" & projectSelectVal & ".HCP", FileMode.Open)
        projectReader = New StreamReader(ffile)

        projectLine = projectReader.ReadLine
        ProjectPath = projectLine
        projectLine = projectReader.ReadLine
        projectType = projectLine
        projectLine = projectReader.ReadLine
        projectFTPServer = projectLine
        projectLine = projectReader.ReadLine
        projectFTPusername = projectLine
        projectLine = projectReader.ReadLine
        projectFTPpassword = projectLine
        projectLine = projectReader.ReadLine
        projectFTPport = projectLine
        projectLine = projectReader.ReadLine
        projectFTPpasv = projectLine
        projectLine = projectReader.ReadLine
        projectFTPRemotePath = projectLine


        projectLine = projectReader.ReadLine
        ProjectServer = projectLine
        projectLine = projectReader.ReadLine
        ProjectUrl = projectLine
        projectLine = projectReader.ReadLine
        projectFTPTransferMode = projectLine
        projectLine = projectReader.ReadLine
        projectFTPOnSave = projectLine


        projectReader.Close()
        ffile.Close()

        ' The tree root comes from the file's first line. CurrentProject is set last, so it
        ' changes only after the whole read succeeds.
        ProjectFolder.RootFolder = ProjectPath
        CurrentProject = projectSelectVal
    End Sub

    Private Sub btnNewProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewProject.Click
        projectEditor1.Show()
    End Sub

    Private Sub projectSelect_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles projectSelect.KeyPress
        ' Marking every keypress handled blocks typing, so the project changes only through list
        ' selection or code.
        e.Handled = True
    End Sub


    ' Property grid operations

    Private Sub wndPropertyGrid_ValueChanged(ByVal sender As Object, ByVal e As AxXtremePropertyGrid._DPropertyGridEvents_ValueChangedEvent) Handles wndPropertyGrid.ValueChanged

        ' Rebuild the tag, update the codewindow
        Dim sourceData As String
        Dim catItem As XtremePropertyGrid.PropertyGridItem
        Dim item As XtremePropertyGrid.PropertyGridItem
        Dim k As Integer
        Dim j As Integer


        sourceData = ""
        ' The tag is rebuilt from scratch: "<", masterkeyword and a space, then each non-empty
        ' property as Caption=dValued, where d is whatever locateDelimiter returns for that value.
        ' A closing ">" follows. Categories and Childs are indexed from 1 here.
        sourceData = "<" & TagInspector.masterkeyword & " "

        For k = 1 To Me.wndPropertyGrid.Categories.Count
            catItem = wndPropertyGrid.Categories(k)
            For j = 1 To catItem.Childs.Count
                item = catItem.Childs(j)
                If item.Value = "" Then
                Else
                    sourceData = sourceData & item.Caption & "=" & TagInspector.locateDelimiter(item.Value) & item.Value & TagInspector.locateDelimiter(item.Value) & " "
                End If
            Next
        Next


        sourceData = sourceData & ">"

        Dim document As docWindow
        document = staticMain.getCurrentDocumentWindow()
        ' The selection starts at masterStart - 1, treating masterStart as 1-based, and is
        ' replaced with the new tag. masterEnd is then set to the new tag's length, so the next
        ' value change covers exactly the text just inserted.
        document.codeWindow2.SelectedView.Selection.SelectRange(TagInspector.masterStart - 1, TagInspector.masterEnd)
        document.codeWindow2.SelectedView.SelectedText = sourceData
        TagInspector.masterEnd = Len(sourceData)

    End Sub

    Private Sub wndPropertyGrid_PropertySortChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles wndPropertyGrid.PropertySortChanged

        ' This keeps the two sort radio buttons in step with the grid's current sort mode.
        If wndPropertyGrid.PropertySort = XtremePropertyGrid.PropertySort.Alphabetical Then
            optAlphabetical.Checked = True
        End If

        If wndPropertyGrid.PropertySort = XtremePropertyGrid.PropertySort.Categorized Then
            optCategorized.Checked = True
        End If

    End Sub

    Private Sub exRecentProject1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' sender is late-bound. Its Text becomes the combo text, and the Projects dock is then
        ' shown and brought to the front.
        projectSelect.Text = sender.Text
        DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects("Projects"))
        DockingManagerExtender1.DockingManager.DockObjects("Projects").BringToFront()
        verifyMenuStrands()
    End Sub


    Public Function openProject(ByVal name As String, ByVal fname As String)

        ' All bars are removed before use, and an empty result does nothing at all.
        name = Replace(name, "|", "")


        If name = "" Then
        Else

            projectSelect.Tag = name

            ' The dock is shown here only when hidden. It is shown again and raised below, so it
            ' always ends in front.
            If DockingManagerExtender1.DockingManager.DockObjects("Projects").Visible = False Then
                DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects("Projects"))
            End If

            projectSelect.Text() = name


            DockingManagerExtender1.DockingManager.ShowDockObject(DockingManagerExtender1.DockingManager.DockObjects("Projects"))
            DockingManagerExtender1.DockingManager.DockObjects("Projects").BringToFront()

            ' Unlike the selection handler, this adds the project to the recent list on every
            ' call.
            preferences1.addRecentProject(name)
            verifyMenuStrands()
        End If

    End Function


    Private Sub MainWindow_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Only file drops are accepted; any other data gets no drop effect.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub MainWindow_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim files As String() = e.Data.GetData("FileDrop", False)
        Dim j As Integer

        ' Each path goes through openDocument separately, so each one gets its own
        ' syntax-definition prompt and open-tab check.
        For j = 0 To files.Length - 1

            openDocument(files(j), "Temp", "")
        Next
    End Sub


    Private Sub FunctionRescan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FunctionRescan.Click
        ' The window is held as Object, so FunctionsScan is resolved at run time.
        Dim doc As Object = staticMain.getCurrentDocumentWindow()
        doc.FunctionsScan()
    End Sub


    Private Sub LabelsRescan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelsRescan.Click
        Dim doc As Object = staticMain.getCurrentDocumentWindow()
        doc.LabelsScan()
    End Sub


    Private Sub btnNewTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewTask.Click
        ' The editor is reset to a new task with an editable name and a "Save" button. The edit
        ' handler reuses the same form with the name locked and an "Update" button.
        tasksEditor1.TaskName.Text = "New Task"
        tasksEditor1.TaskPriority.Text = "None"
        tasksEditor1.TaskDetails.Text = ""
        tasksEditor1.btnSaveTask.Text = "Save"
        tasksEditor1.TaskName.Enabled = True
        tasksEditor1.Show()
    End Sub
    Private Sub btnEditTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTask.Click
        Try
            Dim selectedName, selectedCompletion, selectedPriority, selectedDetails

            ' Column layout: item text is priority, then sub-items 1 to 3 are name, completion and
            ' details. With nothing selected, SelectedItems(0) throws and the empty Catch makes
            ' the click do nothing.
            selectedPriority = TasksList.SelectedItems(0).Text()
            selectedName = TasksList.SelectedItems(0).SubItems(1).Text
            selectedCompletion = TasksList.SelectedItems(0).SubItems(2).Text
            selectedDetails = TasksList.SelectedItems(0).SubItems(3).Text

            If selectedPriority = "" Then
                selectedPriority = "None"
            End If

            tasksEditor1.TaskName.Text = selectedName
            tasksEditor1.TaskName.Enabled = False
            tasksEditor1.TaskPriority.Text = selectedPriority
            ' The completion text is converted implicitly to the numeric Value, so non-numeric
            ' text throws and is swallowed by the Catch.
            tasksEditor1.TaskCompletion.Value = selectedCompletion
            tasksEditor1.TaskDetails.Text = selectedDetails
            tasksEditor1.btnSaveTask.Text = "Update"
            tasksEditor1.Show()
        Catch
        End Try
    End Sub

    Private Sub btnDeleteTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTask.Click
        Try
            ' The row is removed before saveTasks runs, so the saved list no longer contains it.
            ' With no selection, nothing happens.
            TasksList.SelectedItems(0).Remove()
            tasksEditor1.saveTasks()
        Catch
        End Try
    End Sub

End Class
