' Keeps the recent-documents display in step with the stored preferences, and opens documents into
' tabbed docWindow instances. recentFiles reads the slots "recent1" onward from preferences1, each
' holding a path and a project joined by "|". It fills both the explorer-bar entries and the
' recent-documents menu from them. openBlankDocument and openDocument first pick a tab title that
' is not yet in use, reading the shared cancelLoad flag after each LocateTab or LocateAndSelectTab
' call. They then host the window in the active tab group or a new one, and openDocument also
' records the file through preferences1.addRecent.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO
Imports Interop.MOZILLACONTROLLib
Imports NETXP.Controls.Bars
Imports NETXP.Controls.Docking
Imports NETXP.Controls.TaskPane
'Main Window
Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the recent-file display from scratch on each call. The five explorer-bar entries
    ''' are cleared first, so a slot emptied since the last call keeps no old path, tag or icon;
    ''' then every slot is read again.
    ''' </summary>
    Function recentFiles()
        Dim recentFilesHeight As Object
        Dim recentName, recentFullName As String

        ' This stays True only while every slot is empty, and then the noRecent menu item is
        ' shown further down.
        Dim allSlotsEmpty As Boolean = True
        ' Base height of the explorer-bar group before any entry. Each filled slot among the first
        ' five adds 28, so three filled slots give 24 + 3 × 28 = 108.
        recentFilesHeight = 24
        exRecentFile1.Text = Nothing
        exRecentFile1.Tag = Nothing
        exRecentFile2.Tag = Nothing
        exRecentFile3.Tag = Nothing
        exRecentFile4.Tag = Nothing
        exRecentFile5.Tag = Nothing
        exRecentFile1.Image = Nothing
        exRecentFile2.Text = Nothing
        exRecentFile2.Image = Nothing
        exRecentFile3.Text = Nothing
        exRecentFile3.Image = Nothing
        exRecentFile4.Text = Nothing
        exRecentFile4.Image = Nothing
        exRecentFile5.Text = Nothing
        exRecentFile5.Image = Nothing

        Dim a As Integer
        a = 1
        Do While a <= RECENT_DOCUMENT_SLOTS
            recentName = "recent" & a
            ' A stored value looks like "C:\site\index.html|MySite". A lone "|" is a slot with
            ' neither path nor project, and it counts as empty below.
            recentFullName = Trim(preferences1.getPrefVal(recentName, ""))
            If recentFullName = "|" Then
                recentFullName = ""
            End If
            If Not recentFullName = "" Then
                allSlotsEmpty = False
            End If

            ' Slots 1 to 5 feed both an explorer-bar entry and a menu item; later slots feed only
            ' the menu.
            If a = 1 Then
                If Not recentFullName = "" And Not recentFullName = Nothing Then

                    ' The menu shows the text before the first "|", so the example gives
                    ' "C:\site\index.html".
                    mnuRecentDocument1.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                    ' The explorer-bar entry gets a shortened form of the whole stored string,
                    ' fitted to the group's width. Its Tag keeps the full path|project string
                    ' unchanged.
                    specialTruncate(exRecentFile1, recentFullName, exRecentFiles.Width, "rev")
                    exRecentFile1.Tag = recentFullName
                    recentFilesHeight = recentFilesHeight + 28
                End If

                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument1.Visible = False
                Else
                    mnuRecentDocument1.Visible = True
                    mnuRecentDocument1.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If
            If a = 2 Then
                If Not recentFullName = "" And Not recentFullName = Nothing Then

                    mnuRecentDocument2.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                    specialTruncate(exRecentFile2, recentFullName, exRecentFiles.Width, "rev")
                    exRecentFile2.Tag = recentFullName
                    recentFilesHeight = recentFilesHeight + 28
                End If

                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument2.Visible = False
                Else
                    mnuRecentDocument2.Visible = True
                    mnuRecentDocument2.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If

            If a = 3 Then
                If Not recentFullName = "" And Not recentFullName = Nothing Then

                    mnuRecentDocument3.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                    specialTruncate(exRecentFile3, recentFullName, exRecentFiles.Width, "rev")
                    exRecentFile3.Tag = recentFullName
                    recentFilesHeight = recentFilesHeight + 28
                End If


                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument3.Visible = False
                Else
                    mnuRecentDocument3.Visible = True
                    mnuRecentDocument3.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If

            If a = 4 Then
                If Not recentFullName = "" And Not recentFullName = Nothing Then

                    mnuRecentDocument4.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                    specialTruncate(exRecentFile4, recentFullName, exRecentFiles.Width, "rev")
                    exRecentFile4.Tag = recentFullName
                    recentFilesHeight = recentFilesHeight + 28
                End If

                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument4.Visible = False
                Else
                    mnuRecentDocument4.Visible = True
                    mnuRecentDocument4.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If

            If a = 5 Then
                If Not recentFullName = "" And Not recentFullName = Nothing Then


                    mnuRecentDocument5.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                    specialTruncate(exRecentFile5, recentFullName, exRecentFiles.Width, "rev")
                    exRecentFile5.Tag = recentFullName
                    recentFilesHeight = recentFilesHeight + 28
                End If

                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument5.Visible = False
                Else
                    mnuRecentDocument5.Visible = True
                    mnuRecentDocument5.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If

            ' Slots from 6 on have no explorer-bar entry, so they neither change the height nor
            ' set a Tag.
            If a = 6 Then
                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument6.Visible = False
                Else
                    mnuRecentDocument6.Visible = True
                    mnuRecentDocument6.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If

            End If
            If a = 7 Then
                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument7.Visible = False
                Else
                    mnuRecentDocument7.Visible = True
                    mnuRecentDocument7.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If

            If a = 8 Then
                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument8.Visible = False
                Else
                    mnuRecentDocument8.Visible = True
                    mnuRecentDocument8.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If

            If a = 9 Then
                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument9.Visible = False
                Else
                    mnuRecentDocument9.Visible = True
                    mnuRecentDocument9.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If

            ' The last slot is matched by the constant rather than by a literal, and it drives
            ' mnuRecentDocument10.
            If a = RECENT_DOCUMENT_SLOTS Then
                If recentFullName = "" Or recentFullName = Nothing Then
                    mnuRecentDocument10.Visible = False
                Else
                    mnuRecentDocument10.Visible = True
                    mnuRecentDocument10.Text = Mid(recentFullName, 1, InStr(recentFullName, "|") - 1)
                End If
            End If

            ' Each menu entry keeps its document's project, which addRecent and OpenRecentFiles read.
            mnuOpenRecentDocument.Items(a - 1).Tag = Mid(recentFullName, InStr(recentFullName, "|") + 1)
            a = a + 1
        Loop
        ' noRecent is the placeholder menu item, shown only when no slot holds anything.
        If allSlotsEmpty = True Then
            noRecent.Visible = True
        Else
            noRecent.Visible = False
        End If


        ' Set after the loop, so the group is sized to the number of filled entries among the
        ' first five.
        exRecentFiles.Height = recentFilesHeight
        ' exRecentFile1.Text was cleared at the start and is touched again only by specialTruncate
        ' when slot 1 holds a value. An empty first slot therefore hides the whole group, even
        ' when later slots are filled.
        If Not exRecentFile1.Text = "" Then
            exRecentFiles.Visible = True
        Else
            exRecentFiles.Visible = False
        End If

        ' Repaints the explorer bar so the new height and entries show at once.
        frmExplorerBar.Update()
    End Function

    ''' <summary>
    ''' Creates an unsaved document whose format comes from the extension of filename, so
    ''' "page.html" gives "html". With no "." in the name, the whole name is used as the format.
    ''' </summary>
    Public Function openBlankDocument(ByVal filename As String)
        'Opens an empty document
        Dim c As docWindow
        Dim format As String = Mid(filename, InStrRev(filename, ".") + 1)
        Dim baseTitle As Object
        Dim fullTitle As Object
        baseTitle = "Untitled"
        Dim i As Integer
        ' Tries "Untitled[1]" up to "Untitled[100]". LocateTab reports through cancelLoad, and the
        ' first number that leaves it False becomes the title.
        For i = 1 To 100
            LocateTab(baseTitle & "[" & i & "]", False)
            If cancelLoad = False Then
                fullTitle = baseTitle & "[" & i & "]"
                Exit For
            End If

        Next i

        c = New docWindow
        c.Text = fullTitle
        ' An empty Tag marks a document with no path on disk, so the status bar panel below shows
        ' nothing for it. openDocument stores the file path here instead.
        c.Tag = ""
        c.changeFormat(format)
        c.thisFileLoading = False

        ' Adding the tab to the active group can throw, for instance when no group is active. The
        ' fallback then creates a new group under the root sequence and places the tab there
        ' without selecting it.
        Try
            TabbedGroups1.ActiveNode.TabPages.Add(New NETXP.Controls.Docking.TabPage(c.Text, c))

            TabbedGroups1.ActiveNode.TabControl.SelectedTab = _
               TabbedGroups1.ActiveNode.TabPages(c.Text)
        Catch
            Dim ndNode As TabGroupNode = TabbedGroups1.RootSequence.AddNewNode()
            ndNode.TabPages.Add(New NETXP.Controls.Docking.TabPage(c.Text, c))
        End Try
        ' Set once the window is hosted, in upper case, so "html" shows as "HTML".
        c.fileFormat.ComboText = UCase(format)


        MainWindow1.stbStatusBar.Panels(2).Text = c.Tag
        ' Refreshes the documents list after the new tab is added; openDocument reads the item
        ' titles of mnuDocuments when it checks for duplicates.
        RebuildDocumentsList()
    End Function


    ''' <summary>
    ''' Opens a file from disk into a new tab. filename may carry a "|project" suffix, as
    ''' recent-file entries do, and assignedProject may be bare or in path|project form. An empty
    ''' filename does nothing.
    ''' </summary>
    Public Function openDocument(ByVal filename As String, ByVal baseurl As String, ByVal assignedProject As String)
        Dim baseTitle, fullTitle As Object
        If Not filename = "" Then
            Dim format As Object = Mid(filename, InStrRev(filename, ".") + 1)
            'Here the function makes a series of tests to see if the file should even
            'be attempted to be open. If the file unrecognized, a prompt window pops up
            'asking wheter or not to open the file in an external app, open it as plain text, or
            'just cancel the entire operation
            If InStr(format, "|") Then
                ' A "|project" suffix is stripped, so "C:\site\index.html|MySite" gives the format
                ' "html".
                format = Mid(format, 1, InStr(format, "|") - 1)
            End If
            ' A format counts as known only when a matching .def file exists in the syntax folder
            ' beside the executable, for example syntax\html.def.
            If Not IO.File.Exists(Application.StartupPath & "\syntax\" & format & ".def") Then
                openAnyway1.ShowDialog()
                Do While openAnyway1.Visible = True
                Loop

                ' Any choice other than "Cancel" and "OpenIn" falls through, and the file is
                ' opened in the editor as usual.
                If openAnyway1.optionSelected = "Cancel" Then
                    'If the user selects cancel on the "openAnyway" form, then exit this opendocument function.
                    Exit Function
                End If
                If openAnyway1.optionSelected = "OpenIn" Then
                    Try
                        ' filename still carries its project suffix at this point, so only the
                        ' part before "|" goes to the shell, which starts the program associated
                        ' with the file.
                        System.Diagnostics.Process.Start(Split(filename, "|")(0))
                    Catch
                        MsgBox("Cannot find application associated with selected file", MsgBoxStyle.Critical, "ZenvaRo Pro")
                    End Try
                    Exit Function
                End If
            End If
            'This function scraps a "|"-seperated string of text with its file name and
            'its project name for that file. Otherwise, if the string was originated from the
            'recent files list, it would include the document's assigned project at the 
            'end of file's path in the string.-
            If InStr(filename, "|") Then
                filename = Mid(filename, 1, InStr(filename, "|") - 1)
            End If
            'This little six line function does is get a number document.
            'Is prevents the newly-created document from overwriting one or
            'more documents with the same filename.
            LocateAndSelectTab(filename, True)
            ' When LocateAndSelectTab leaves cancelLoad True, nothing else runs and no new tab is
            ' made.
            If cancelLoad = False Then
                Dim openTitle As Object
                Dim alreadyOpen As Object = 0
                Dim i, j As Integer
                ' Looks for an open tab whose title contains the file's base name and does not end
                ' in "]", after any trailing "*" is removed. A title containing the name anywhere
                ' counts, and the last match becomes baseTitle.
                For i = 0 To MainWindow1.mnuDocuments.Items.Count - 1
                    openTitle = MainWindow1.mnuDocuments.Items(i).Text
                    If Not openTitle = "" Then
                        If Mid(openTitle, Len(openTitle), 1) = "*" Then
                            openTitle = Mid(openTitle, 1, Len(openTitle) - 1)
                        End If
                        If Not InStr(CType(openTitle, String), Mid(filename, InStrRev(filename, "\") + 1)) = 0 And Not Mid(openTitle, Len(openTitle)) = "]" Then
                            alreadyOpen = 1
                            baseTitle = openTitle
                        End If
                    End If
                Next i
                If alreadyOpen = 1 Then
                    ' Numbers the new title after the existing one. An open "index.html*" makes
                    ' the new tab "index.html[1]", or "index.html[2]" when LocateTab finds "[1]"
                    ' taken.
                    For j = 1 To 100
                        LocateTab(baseTitle & "[" & j & "]", False)
                        If cancelLoad = False Then
                            fullTitle = baseTitle & "[" & j & "]"
                            Exit For
                        End If

                    Next j
                Else
                    ' Replace serves only to find the last separator of either kind. The length
                    ' does not change, so the position also fits the original string;
                    ' "C:/web/a.css" gives "a.css".
                    fullTitle = Mid(filename, InStrRev(Replace(filename, "/", "\"), "\") + 1)
                End If
                If Not IO.File.Exists(filename) Then
                    MsgBox("File doesn't exist", MsgBoxStyle.Critical, "Open File")
                Else
                    Dim NewWindow As docWindow
                    NewWindow = New docWindow
                    With NewWindow
                        .Text = fullTitle
                        .Tag = filename
                        ' Keeps the text after the first "|", so "C:\x.html|MySite" becomes
                        ' "MySite", and a bare project name passes through unchanged.
                        If InStr(assignedProject, "|") Then
                            assignedProject = Mid(assignedProject, InStr(assignedProject, "|") + 1)
                        End If

                        .assignedProject = assignedProject


                        openProject(.assignedProject, filename)

                    End With

                    Try
                        TabbedGroups1.ActiveNode.TabPages.Add(New NETXP.Controls.Docking.TabPage(NewWindow.Text, NewWindow))

                        TabbedGroups1.ActiveNode.TabControl.SelectedTab = _
                            TabbedGroups1.ActiveNode.TabPages(NewWindow.Text)
                    Catch
                        Dim ndNode As TabGroupNode = TabbedGroups1.RootSequence.AddNewNode()
                        ndNode.TabPages.Add(New NETXP.Controls.Docking.TabPage(NewWindow.Text, NewWindow))
                    End Try

                    ' The file is loaded only after the window sits in a tab, and baseurl is
                    ' passed through unchanged.
                    NewWindow.openFile(filename, baseurl)

                    Try
                        ' Everything in this Try stops at the first exception, and the error is
                        ' dropped. A failing addRecent therefore also skips the three scans.
                        MainWindow1.stbStatusBar.Panels(2).Text = NewWindow.Tag

                        ' mnuRecentDocument1.Text holds the path part of recent slot 1 as
                        ' recentFiles set it. The comparison is therefore on the path alone,
                        ' without its project.
                        If Not mnuRecentDocument1.Text = filename Then
                            preferences1.addRecent(filename, NewWindow.assignedProject)
                        End If
                        'This bit of code checks whether the document opened is already open in the app.
                        'If it is a new document, this function adds the document into the recent files
                        'list, unless the document just opened is already on the top of the recent files
                        'list. This, prevents the recent files list filling with three or four entries
                        'of the same file. The second part of the function moves the recently opened
                        'document's entry to the top of the recent file's list.

                        NewWindow.FunctionsScan()
                        NewWindow.LabelsScan()
                        NewWindow.ScanCSS()

                    Catch
                    End Try

                    ' Restores the default cursor, then rebuilds the documents list to include the
                    ' new tab.
                    Cursor.Current = Cursors.Default
                    RebuildDocumentsList()
                End If

            End If
        End If


    End Function


End Class
