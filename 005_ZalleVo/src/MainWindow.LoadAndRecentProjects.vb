Imports System.IO
Imports ZenvaRo.Win.FileSystemControls

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SystemUsername = System.Environment.UserName 'Get username

        Call genSupportingFiles() 'Generate supporting files

        GetPreferences()
        preferences1.updateBuildNum()

        ' The status bar text below reads VersionBuild, so this assignment must stay ahead of it.
        VersionBuild = ZenvaRoBuild

        MainWindow1.recentFiles()
        MainWindow1.recentProjects()

        ' Any failure while setting up the dictionary is swallowed and startup continues; the
        ' defaults are the dictionaries folder under the startup path and en-GB.dic.
        Try
            'Specify path of WordDictionary instance
            WordDictionary1.DictionaryFolder = CType(preferences1.getPrefVal("spellingDirectory", Application.StartupPath & "\dictionaries\"), String)
            WordDictionary1.DictionaryFile = CType(preferences1.getPrefVal("spellingDictionary", "en-GB.dic"), String)
            WordDictionary1.UserFile = "user.dic"
            WordDictionary1.EnableUserFile = True
        Catch
        End Try

        tasksEditor1.loadTasks()
        Call getSymbols()

        If FolderExists(Application.StartupPath & "\snippets") Then
            With MainWindow1
                .snippetsTree.RootFolder = Application.StartupPath & "\snippets"
                .snippetsTree.TopNode.Text = "Snippets Library"

                Dim node As FolderTreeNode
                ' Only direct children of the first root node are read, so categories nested
                ' deeper are not offered in btnCategory.
                For Each node In .snippetsTree.Nodes(0).Nodes
                    If node.Type = FolderTree.NodeTypes.Folder Then
                        snippetsEditor1.btnCategory.Items.Add(node.Text)
                    End If
                Next

            End With
        Else
            ' On this path the snippet tree is not given a root, so the category list stays empty
            ' until a later load finds the folder.
            MkDir(Application.StartupPath & "\snippets")
        End If

        ' Panels(7) is the eighth panel, so the status bar needs at least eight; the text reads
        ' major.minor.build.
        MainWindow1.stbStatusBar.Panels(7).Text = "ZenvaRo Pro " & VersionMajor & "." & VersionMinor & "." & VersionBuild

        ' Clear the property grid categories
        Try
            ' If Item(1) throws, Categories.Clear below is skipped as well, and loading goes on
            ' without an error.
            With wndPropertyGrid.Categories.Item(1)
                .Childs.Clear()
            End With
            wndPropertyGrid.Categories.Clear()
        Catch
        End Try

        MainWindow1.wndPropertyGrid.AddCategory("Keyword Properties")

        MainWindow1.ActiveHelpBrowser.Navigate2("about:blank")

        Call verifyMenuStrands()

        mnuDocuments.Visible = False

        ProjectFolder.RootFolder = Application.StartupPath & "\projects\buffer\"
        ProjectFolder.TopNode.Text = "Select A Project"

        ColorPalette1.rebuildPalettes()
        ColorPalette1.loadColorPalette(Application.StartupPath & "\colors\default.clr")

    End Sub

    ''' <summary>
    ''' Fills up to five recent-project entries in the menu and task pane, and up to three on the
    ''' start page, then sizes the task pane group to fit them.
    ''' </summary>
    Function recentProjects()
        Dim allSlotsEmpty As Boolean = True
        Dim pHeight = 54
        Dim recentProject As String
        Dim prefvar As String
        Dim result

        ' Every task pane and start page slot is reset first so entries from an earlier call don't
        ' remain when the list gets shorter; menu items keep their old text but are hidden below
        ' when their slot is empty.
        exRecentProject1.Text = ""
        exRecentProject1.Tag = ""
        exRecentProject2.Tag = ""
        exRecentProject3.Tag = ""
        exRecentProject4.Tag = ""
        exRecentProject5.Tag = ""

        exRecentProject1.Visible = False
        exRecentProject2.Visible = False
        exRecentProject3.Visible = False
        exRecentProject4.Visible = False
        exRecentProject5.Visible = False

        exRecentProject1.Image = Nothing
        exRecentProject2.Text = ""
        exRecentProject2.Image = Nothing
        exRecentProject3.Text = ""
        exRecentProject3.Image = Nothing
        exRecentProject4.Text = ""
        exRecentProject4.Image = Nothing
        exRecentProject5.Text = ""
        exRecentProject5.Image = Nothing

        ' Clear The Welcome Page Recent Projects
        startPage1.welcomeProject1.Text = ""
        startPage1.welcomeProject1.Image = Nothing
        startPage1.welcomeProject2.Text = ""
        startPage1.welcomeProject2.Image = Nothing
        startPage1.welcomeProject3.Text = ""
        startPage1.welcomeProject3.Image = Nothing

        ' The start page has only three slots, so projects 4 and 5 appear only in the menu and the
        ' task pane.
        Dim i As Integer
        For i = 1 To 5

            ' Keys run from recentProject1 to recentProject5, and "" is the default, so a missing
            ' key counts as an empty slot.
            prefvar = "recentProject" & i
            recentProject = preferences1.getPrefVal(prefvar, "")

            ' allSlotsEmpty starts True and turns False once any slot holds text, so it is still
            ' True at the end only when all five preferences were empty.
            If recentProject <> "" Then allSlotsEmpty = False

            If i = 1 Then

                If recentProject <> "" Then

                    ' Set The Text In The Menus
                    mnuRecentProject1.Text = recentProject

                    ' Specify function to set max width of each of the menu strip entries.
                    ' Set The Text In The Taskpane & Start Page
                    specialTruncate(exRecentProject1, recentProject, exRecentProjects.Width)

                    ' Make Visible
                    exRecentProject1.Tag = recentProject
                    ' Tag holds the value as read from preferences, whatever text specialTruncate
                    ' puts on the label.
                    exRecentProject1.Visible = True

                    ' Calculate height of tasks pane
                    pHeight = pHeight + 24

                    ' Set The Text In The Start Page
                    startPage1.welcomeProject1.Text = recentProject
                    startPage1.welcomeProject1.Image = EditorIcons.Images.Item(3)

                End If

                ' Make Visible If right
                If Trim(recentProject) = "" Or recentProject = Nothing Then
                    ' A value of only spaces passes the check above, so it still fills the task
                    ' pane, adds height and counts as a project, yet its menu item is hidden here.
                    mnuRecentProject1.Visible = False
                Else
                    mnuRecentProject1.Visible = True
                End If

            End If

            If i = 2 Then

                If recentProject <> "" Then

                    ' Set The Text In The Menus
                    mnuRecentProject2.Text = recentProject

                    ' Specify function to set max width of each of the menu strip entries.
                    ' Set The Text In The Taskpane & Start Page
                    specialTruncate(exRecentProject2, recentProject, exRecentProjects.Width)

                    ' Make Visible
                    exRecentProject2.Tag = recentProject
                    exRecentProject2.Visible = True

                    ' Calculate height of tasks pane
                    pHeight = pHeight + 24

                    ' Set The Text In The Start Page
                    startPage1.welcomeProject2.Text = recentProject
                    startPage1.welcomeProject2.Image = EditorIcons.Images.Item(3)

                End If

                ' Make Visible If right
                If Trim(recentProject) = "" Or recentProject = Nothing Then
                    mnuRecentProject2.Visible = False
                Else
                    mnuRecentProject2.Visible = True
                End If

            End If

            If i = 3 Then

                If recentProject <> "" Then

                    ' Set The Text In The Menus
                    mnuRecentProject3.Text = recentProject

                    ' Specify function to set max width of each of the menu strip entries.
                    ' Set The Text In The Taskpane & Start Page
                    specialTruncate(exRecentProject3, recentProject, exRecentProjects.Width)

                    ' Make Visible
                    exRecentProject3.Tag = recentProject
                    exRecentProject3.Visible = True

                    ' Calculate height of tasks pane
                    pHeight = pHeight + 24

                    ' Set The Text In The Start Page
                    startPage1.welcomeProject3.Text = recentProject
                    startPage1.welcomeProject3.Image = EditorIcons.Images.Item(3)

                End If

                ' Make Visible If right
                If Trim(recentProject) = "" Or recentProject = Nothing Then
                    mnuRecentProject3.Visible = False
                Else
                    mnuRecentProject3.Visible = True
                End If

            End If

            If i = 4 Then

                If recentProject <> "" Then

                    ' Set The Text In The Menus
                    mnuRecentProject4.Text = recentProject

                    ' Specify function to set max width of each of the menu strip entries.
                    ' Set The Text In The Taskpane & Start Page
                    specialTruncate(exRecentProject4, recentProject, exRecentProjects.Width)

                    ' Make Visible
                    exRecentProject4.Tag = recentProject
                    exRecentProject4.Visible = True

                    ' Calculate height of tasks pane
                    pHeight = pHeight + 24

                End If

                ' Make Visible If right
                If Trim(recentProject) = "" Or recentProject = Nothing Then
                    mnuRecentProject4.Visible = False
                Else
                    mnuRecentProject4.Visible = True
                End If

            End If

            If i = 5 Then

                If recentProject <> "" Then

                    ' Set The Text In The Menus
                    mnuRecentProject5.Text = recentProject

                    ' Specify function to set max width of each of the menu strip entries.
                    ' Set The Text In The Taskpane & Start Page
                    specialTruncate(exRecentProject5, recentProject, exRecentProjects.Width)

                    ' Make Visible
                    exRecentProject5.Tag = recentProject
                    exRecentProject5.Visible = True

                    ' Calculate height of tasks pane
                    pHeight = pHeight + 24

                End If

                ' Make Visible If right
                If Trim(recentProject) = "" Or recentProject = Nothing Then
                    mnuRecentProject5.Visible = False
                Else
                    mnuRecentProject5.Visible = True
                End If

            End If

        Next

        ' The no-recent-project item shows only when all five slots were empty.
        If allSlotsEmpty = True Then
            noRecentProject.Visible = True
        Else
            noRecentProject.Visible = False
        End If

        ' Height starts at 54 and grows by 24 for each filled slot; three projects give 54 + 3 ×
        ' 24 = 126, and none leaves it at 54.
        exRecentProjects.Height = pHeight

        Return result

    End Function

End Class
