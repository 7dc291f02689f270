Imports System.Reflection
Imports ZalleVo
Imports ZalleVo.Tests.Program

''' <summary>Panes, projects, file explorers, preferences, about and licence check.</summary>
Public Class ProjectAndPreferencesTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "projectandpreferencestests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly saved As New Dictionary(Of String, Byte())

    ''' <summary>Keeps the settings files the tests rewrite, so Dispose can put them back.</summary>
    Public Sub New()
        Start()
        Directory.CreateDirectory(folder)
        For Each f In {"zenvaro.config", "tools\indents.lst", "tools\outdents.lst"}.Concat(Directory.GetFiles(Path.Combine(StartupPath, "syntax"), "*.def"))
            Dim full = Path.Combine(StartupPath, f.Replace("\", "/"))
            saved(full) = File.ReadAllBytes(full)
        Next
    End Sub

    ''' <summary>Puts the settings files back and reads them again, as the program does at start.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In saved
            File.WriteAllBytes(f.Key, f.Value)
        Next
        Restart()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>What the next start reads: the settings, the indent lists and the recent lists.</summary>
    Private Shared Sub Restart()
        UI(Sub()
               staticMain.preferences1.prefsList.Items.Clear()
               staticMain.preferences1.sourceFlow_indentList.Items.Clear()
               staticMain.preferences1.sourceFlow_outdentList.Items.Clear()
               FileFunctions.GetPreferences()
               Window.recentFiles()
               Window.recentProjects()
               staticMain.preferences1.prefsLoad()
           End Sub)
    End Sub

    ''' <summary>Raises a control's event the way the user's mouse does (On... is protected).</summary>
    Private Shared Sub Raise(ByVal c As Object, ByVal name As String, ByVal e As EventArgs)
        UI(Sub() c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e}))
    End Sub

    Private Shared Sub ClickLink(ByVal l As LinkLabel)
        Raise(l, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(l.Links(0)))
    End Sub

    Private Shared Function Shown(ByVal title As String) As Boolean
        Return UI(Function() Window.DockingManagerExtender1.DockingManager.DockObjects(title).Visible)
    End Function

    Private Shared Sub HidePane(ByVal title As String)
        UI(Sub() Window.DockingManagerExtender1.DockingManager.HideDockObject(Window.DockingManagerExtender1.DockingManager.DockObjects(title)))
    End Sub

    <Fact>
    Public Sub View_menu_toolbar_and_task_pane_links_hide_and_show_panes_by_title()
        For Each item In {Window.mnuMyWork, Window.mnuFileExplorer1, Window.mnuFileExplorer2, Window.mnuViewProjects, Window.mnuTagInspector, Window.mnuFunctions, Window.mnuLabels, Window.mnuStyles, Window.mnuTasks, Window.mnuSnippets, Window.mnuSwatches, Window.mnuSymbols, Window.mnuActiveHelp, Window.mnuClipboard}
            Dim title = UI(Function() CStr(item.Tag))
            UI(Sub() item.PerformClick())
            Assert.False(Shown(title), title)
            UI(Sub() item.PerformClick())
            Assert.True(Shown(title), title)
        Next
        For Each button In {Window.cmdShowMyWork, Window.cmdShowFileExplorer1, Window.cmdShowFileExplorer2, Window.cmdShowProjects, Window.cmdShowTagInspector, Window.cmdShowFunctions, Window.cmdShowLabels, Window.cmdShowStyles, Window.cmdShowTasks, Window.cmdShowSnippets, Window.cmdShowSwatches, Window.cmdShowSymbols, Window.cmdShowActiveHelp, Window.cmdShowDebug}
            Dim title = UI(Function() button.Text)
            HidePane(title)
            UI(Sub() button.PerformClick())
            Assert.True(Shown(title), title)
        Next
        For Each link In {Window.exTask1, Window.exTask2, Window.exTask3, Window.exTask4, Window.exTask5}
            HidePane("Tasks")
            ClickLink(link)
            Assert.True(Shown("Tasks"), link.Name)
        Next
        HidePane("Tasks")
        Raise(staticMain.startPage1.welTask1, "OnClick", EventArgs.Empty)
        Assert.True(Shown("Tasks"))
    End Sub

    ''' <summary>Fills the project editor's fields as a user types them and presses Add or Apply (which reports in a message box).</summary>
    Private Shared Sub AddInEditor(ByVal fields As Action(Of projectEditor))
        Dim ed = staticMain.projectEditor1
        Answer("OK")
        UI(Sub()
               fields(ed)
               ed.AddProject.PerformClick()
           End Sub)
        WaitFor(Function() UI(Function() Application.OpenForms.Cast(Of Form).All(Function(f) Not f.Modal)))
    End Sub

    <Fact>
    Public Sub Projects_are_added_listed_opened_into_the_settings_recent_refreshed_closed_and_deleted()
        Dim site = Path.Combine(folder, "site")
        Directory.CreateDirectory(site)
        File.WriteAllText(Path.Combine(site, "index.html"), "<p>x</p>")
        Dim hcp = Function(name As String) Path.Combine(StartupPath, "projects", name & ".HCP")
        Dim ed = staticMain.projectEditor1

        Raise(Window.openNewProject, "OnClick", EventArgs.Empty)
        Assert.True(UI(Function() ed.Visible))
        UI(Sub() ed.Hide())
        UI(Sub() Window.cmdShowProjects.PerformClick())
        UI(Sub() Window.btnNewProject.PerformClick())
        Assert.True(UI(Function() ed.Visible))

        UI(Sub() ed.btnNewProject.PerformClick())
        AddInEditor(Sub(e)
                        e.ProjectName.Text = "ppLocal"
                        e.ProjectPath.Text = site
                        e.projectType.Text = "Application Development"
                    End Sub)
        Assert.Equal({site, "Application Development", "ftp.", "21", "/", "False"}, File.ReadAllLines(hcp("ppLocal")).Where(Function(l, i) {0, 1, 2, 5, 7, 8}.Contains(i)))
        ' New blanks the project type; Web Site chosen from its list (a click on the first row) shows it and opens the FTP settings.
        UI(Sub() ed.btnNewProject.PerformClick())
        UI(Sub() ed.projectType.DroppedDown = True)
        Raise(UI(Function() GetType(ComboBox).GetField("listbox_ctrl", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ed.projectType)), "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal({"Web Site / Web Application", "True"}, UI(Function() {ed.projectType.Text, CStr(ed.ftpPanel.Enabled)}))
        AddInEditor(Sub(e)
                        e.ProjectName.Text = "ppSite"
                        e.ProjectPath.Text = site
                        e.ftpServer.Text = "127.0.0.1"
                        e.ftpUsername.Text = "tester"
                        e.ftpPassword.Text = "secret"
                        e.ftpPort.Text = "2121"
                        e.ftpPASVOn.Checked = False
                        e.ftpRemotePath.Text = "/www/"
                        e.ServerMappingChk.Checked = True
                        e.baseUrl.Text = "http://127.0.0.1/site/"
                        e.ftpTransferMode.Text = "Ascii"
                        e.ftpOnSave.Checked = True
                    End Sub)
        Assert.Equal({site, "Web Site / Web Application", "127.0.0.1", "tester", "secret", "2121", "False", "/www/", "True", "http://127.0.0.1/site/", "Ascii", "True"}, File.ReadAllLines(hcp("ppSite")))
        Assert.Contains("ppSite", UI(Function() Window.projectSelect.Items.Cast(Of String).ToList()))
        Assert.Contains("ppLocal", UI(Function() ed.projectList.Items.Cast(Of String).ToList()))
        UI(Sub() ed.btnClose.PerformClick())

        ' Choosing the project reads it into the settings the preview and FTP use.
        UI(Sub() Window.projectSelect.SelectedItem = "ppSite")
        Assert.Equal({site, "Web Site / Web Application", "127.0.0.1", "tester", "secret", "2121", "False", "/www/", "True", "http://127.0.0.1/site/", "Ascii", "True", "ppSite"},
                     UI(Function() New Object() {staticMain.ProjectPath, staticMain.projectType, staticMain.projectFTPServer, staticMain.projectFTPusername, staticMain.projectFTPpassword, staticMain.projectFTPport, staticMain.projectFTPpasv, staticMain.projectFTPRemotePath, staticMain.ProjectServer, staticMain.ProjectUrl, staticMain.projectFTPTransferMode, staticMain.projectFTPOnSave, staticMain.CurrentProject}.Select(Function(o) CStr(o)).ToArray()))
        Assert.Equal(site, UI(Function() Window.ProjectFolder.RootFolder))
        Assert.Contains("index.html", UI(Function() Window.projectFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()))
        Assert.Equal({"ppSite", "ppSite", "ppSite"}, UI(Function() {Window.mnuRecentProject1.Text, CStr(Window.exRecentProject1.Tag), staticMain.startPage1.welcomeProject1.Text}))
        Assert.Contains("recentProject1=ppSite", File.ReadAllLines(Path.Combine(StartupPath, "zenvaro.config")))

        ' Refresh shows a file made since.
        File.WriteAllText(Path.Combine(site, "new.css"), "p{}")
        UI(Sub() Window.ctxProjRefresh.PerformClick())
        Assert.Contains("new.css", UI(Function() Window.projectFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()))

        ' Properties opens the chosen project for editing; Apply rewrites it.
        UI(Sub() Window.mnuProjProperties.PerformClick())
        Assert.Equal({"ppSite", "Apply", "127.0.0.1", "http://127.0.0.1/site/"}, UI(Function() {ed.ProjectName.Text, ed.AddProject.Text, ed.ftpServer.Text, ed.baseUrl.Text}))
        AddInEditor(Sub(e) e.baseUrl.Text = "http://127.0.0.1/other/")
        Assert.Equal("http://127.0.0.1/other/", File.ReadAllLines(hcp("ppSite"))(9))
        UI(Sub() ed.btnClose.PerformClick())

        ' A recent project's link opens it again.
        UI(Sub() Window.projectSelect.SelectedItem = "ppLocal")
        Assert.Equal({"ppLocal", "ppSite"}, UI(Function() {CStr(Window.exRecentProject1.Tag), CStr(Window.exRecentProject2.Tag)}))
        ClickLink(Window.exRecentProject2)
        Assert.Equal({"ppSite", "http://127.0.0.1/other/"}, UI(Function() {staticMain.CurrentProject, staticMain.ProjectUrl}))

        UI(Sub() Window.mnuCloseProjects.PerformClick())
        Assert.Equal({"False", ""}, UI(Function() {CStr(staticMain.ProjectServer), staticMain.ProjectUrl}))
        Assert.Equal(Path.Combine(StartupPath, "projects", "buffer") & "/", UI(Function() Window.ProjectFolder.RootFolder).Replace("\"c, "/"c))

        UI(Sub() Window.projectSelect.SelectedItem = "ppSite")
        Answer("Yes")
        UI(Sub() Window.mnuDeleteProjects.PerformClick())
        Assert.False(File.Exists(hcp("ppSite")))
        Assert.DoesNotContain("ppSite", UI(Function() Window.projectSelect.Items.Cast(Of String).ToList()))
        Answer("Yes")
        Answer("OK")
        UI(Sub()
               ed.Show()
               ed.projectList.SelectedItem = "ppLocal"
               ed.btnDeleteProject.PerformClick()
               ed.Hide()
           End Sub)
        Assert.False(File.Exists(hcp("ppLocal")))
        Assert.DoesNotContain("ppLocal", UI(Function() ed.projectList.Items.Cast(Of String).ToList()))
    End Sub
    <Fact>
    Public Sub File_explorers_browse_folders_and_refresh()
        ' Under the desktop root the panes reach this machine's files through My Documents.
        Dim home = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        For Each pane In {(Window.FEFolder1, Window.FEFileList1, Window.ctxFE1Refresh), (Window.FEFolder2, Window.FEFileList2, Window.ctxFE2Refresh)}
            Dim tree = pane.Item1, list = pane.Item2
            Dim names = Function() UI(Function() list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList())
            Dim made = Path.Combine(home, "zallevo-" & list.Name & ".txt")
            UI(Sub() CType(tree, TreeView).SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "My Documents"))
            Assert.Equal(home, UI(Function() list.Folder).TrimEnd("/"c, "\"c))
            Try
                File.WriteAllText(made, "b")
                Assert.DoesNotContain(Path.GetFileName(made), names())
                UI(Sub() pane.Item3.PerformClick())
                Assert.Contains(Path.GetFileName(made), names())
            Finally
                File.Delete(made)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub Preferences_show_the_saved_settings_switch_pages_and_Done_saves_what_the_next_start_reads()
        Dim config = Path.Combine(StartupPath, "zenvaro.config")
        File.AppendAllLines(config, {"sourceFlow_numSpaces=3", "autosavemin=4", "splitViewType=20% Preview", "fileDetectDrift=6"})
        Restart()
        Dim p = staticMain.preferences1
        UI(Sub() Window.mnuPreferences.PerformClick())
        Assert.True(UI(Function() p.Visible))
        Assert.Equal({"3", "4", "20% Preview", "6", "html"}, UI(Function() {p.sourceFlow_numSpaces.Text, CStr(p.autoSaveMin.Value), p.splitViewType.Text, CStr(p.fileDetectDrift.Value), p.defaultSaveFormat.Text}))

        Dim front = Function() UI(Function() p.Controls.Cast(Of Control).First(Function(c) TypeOf c Is Panel AndAlso Not TypeOf c Is NETXP.Controls.Bars.ListBar).Name)
        Dim click = Sub(caption As String) UI(Sub() p.ListBar1.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of Button).First(Function(b) b.Text = caption).PerformClick())
        click("Web Format Support")
        Assert.Equal("webSupportOptions", front())
        click("FileTypes")
        click("Syntax Definitions")
        Assert.Equal("syntaxDef", front())
        click("General")
        click("General Settings")
        Assert.Equal("generalOpts", front())

        UI(Sub()
               p.sourceFlow_useSpace.Checked = True
               p.sourceFlow_numSpaces.Text = "2"
               p.autoSave.Checked = True
               p.autoSaveMin.Value = 9
               p.SpellAsUType.Checked = True
               p.defaultSaveFormat.Text = "php"
               p.prefAutoRefresh.Checked = False
               p.splitViewType.Text = "70% Preview"
               p.fileDetectDrift.Value = 8
               p.newIndent.Text = "<section"
               p.AddIndent.PerformClick()
               p.newOutdent.Text = "</section>"
               p.addOutdent.PerformClick()
               p.sourceFlow_indentList.SelectedItem = "<form"
               p.delIndent.PerformClick()
               p.PrefsOk.PerformClick()
           End Sub)
        Assert.False(UI(Function() p.Visible))
        Dim expected = {"sourceFlow_useSpace=True", "sourceFlow_numSpaces=2", "autosave=True", "autosavemin=9", "SpellAsUType=True", "defaultSaveFormat=php", "prefAutoRefresh=False", "splitViewType=70% Preview", "fileDetectDrift=8"}
        Assert.Empty(expected.Except(File.ReadAllLines(config)))
        Assert.Equal({"<table", "<tr", "<td", "<ul", "<ol", "<div", "<section"}, File.ReadAllLines(Path.Combine(StartupPath, "tools", "indents.lst")))
        Assert.Equal("</section>", File.ReadAllLines(Path.Combine(StartupPath, "tools", "outdents.lst")).Last())

        UI(Sub()
               p.sourceFlow_numSpaces.Text = ""
               p.defaultSaveFormat.Text = ""
           End Sub)
        Restart()
        Assert.Equal(expected, expected.Select(Function(kv) kv.Split("="c)(0) & "=" & UI(Function() CStr(p.getPrefVal(kv.Split("="c)(0), "")))))
        Assert.Equal({"2", "php"}, UI(Function() {p.sourceFlow_numSpaces.Text, p.defaultSaveFormat.Text}))
        Assert.Contains("<section", UI(Function() p.sourceFlow_indentList.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToList()))
    End Sub

    <Fact>
    Public Sub Syntax_page_loads_and_saves_the_def_of_every_format_in_its_combo()
        Dim p = staticMain.preferences1
        UI(Sub() Window.mnuPreferences.PerformClick())
        Dim formats = UI(Function() p.ComboBox1.Items.Cast(Of String).ToList())
        Assert.Equal(17, formats.Count)
        For Each fmt In formats
            Dim def = Path.Combine(StartupPath, "syntax", fmt.Substring(fmt.LastIndexOf("(.") + 2).TrimEnd(")"c) & ".def")
            Dim lines = File.ReadAllLines(def)
            UI(Sub() p.ComboBox1.SelectedItem = fmt)
            Assert.Equal({lines(0), lines(5) & ", " & lines(6), lines(11)}, UI(Function() {p.XMLDef.Text, p.docFont.Text, p.executeApp.Text}))
            UI(Sub()
                   p.docBackColour.Text = "1, 2, 3"
                   p.PowerButton5.PerformClick()
               End Sub)
            lines(1) = "1" : lines(2) = "2" : lines(3) = "3"
            Assert.Equal(lines, File.ReadAllLines(def))
        Next
        ' A cancelled program picker leaves the path as it was.
        UI(Sub() p.executeApp.Text = "/usr/bin/env")
        PaneJobTests.AnswerFile("", "Cancel")
        UI(Sub() p.PowerButton4.PerformClick())
        Assert.Equal("/usr/bin/env", UI(Function() p.executeApp.Text))
        UI(Sub() p.PrefsOk.PerformClick())
    End Sub

    <Fact>
    Public Sub About_shows_version_and_licensee_and_Activate_runs_the_licence_check_again()
        UI(Sub() Window.mnuAbout.PerformClick())
        Dim box = UI(Function() Application.OpenForms.OfType(Of about).Single())
        Assert.Equal({"1.1.1", "", "", "ZenvaRo Pro"}, UI(Function() {box.version.Text, box.licencedTo.Text, box.company.Text, box.AboutTitle.Text}))
        UI(Sub() box.PowerButton1.PerformClick())
        Assert.Empty(UI(Function() Application.OpenForms.OfType(Of about).ToList()))

        UI(Sub() Window.mnuRegister.PerformClick())
        Assert.Equal("ZenvaRo Pro - Evaluation", UI(Function() Window.Text))
        Assert.True(UI(Function() Window.mnuRegister.Visible))
    End Sub
End Class
