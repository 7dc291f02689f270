' Keeps the application's settings in two list views on the preferences form, one of name/value
' preferences and one of projects, and writes them to files beside the executable. setPref and
' getPrefVal are the only way the other methods read and write preference rows; the recent-file
' and recent-project helpers build their lists from MainWindow1 menu items, store them as numbered
' preferences, then refresh the menus and call savePrefs. On load the form fills its controls from
' stored values through prefsLoad, and OK copies the controls back and saves. Choosing a format in
' ComboBox1 fills the syntax panel from a .def file read in a fixed line order.
Imports System.DirectoryServices
Imports System.Data.SqlClient
Imports BrataRex.ColorPicker
Imports System.Web.Mail

Partial Public Class preferences
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Updates the second column of the first row whose text equals pref, or appends a new row. A
    ''' Nothing pid becomes "" only on the append path.
    ''' </summary>
    Public Function setPref(ByVal pref, ByVal pid)


        For i = 0 To preferences1.prefsList.Items.Count - 1
            If prefsList.Items(i).Text = pref Then
                prefsList.Items(i).SubItems(1).Text = pid
                Exit Function
            End If
        Next
        Dim preference As ListViewItem
        preference = prefsList.Items.Add(pref)

        If pid Is Nothing Then pid = ""
        preference.SubItems.Add(pid)

    End Function

    ''' <summary>
    ''' Returns the second column of the first row matching pId. Any exception during the scan makes
    ''' the result defaultVal.
    ''' </summary>
    Public Function getPrefVal(ByVal pId, ByVal defaultVal)

        Try
            For i = 0 To preferences1.prefsList.Items.Count
                If prefsList.Items(i).Text = pId Then
                    getPrefVal = prefsList.Items(i).SubItems(1).Text
                    Exit For
                End If
            Next
        Catch
            getPrefVal = defaultVal
        End Try
    End Function

    ''' <summary>
    ''' Slot 1 takes the new entry and slots 2 to 10 take menu entries 1 to 9, so the ninth menu
    ''' entry falls off the end. There is no check for a duplicate, so re-adding a file already
    ''' listed gives it two slots.
    ''' </summary>
    Public Function addRecent(ByVal recentFile, ByVal projectAssigned)

        Dim recentItem(10, 1)

        recentItem(2, 0) = MainWindow1.mnuRecentDocument1.Text
        recentItem(2, 1) = MainWindow1.mnuRecentDocument1.Tag
        recentItem(3, 0) = MainWindow1.mnuRecentDocument2.Text
        recentItem(3, 1) = MainWindow1.mnuRecentDocument2.Tag
        recentItem(4, 0) = MainWindow1.mnuRecentDocument3.Text
        recentItem(4, 1) = MainWindow1.mnuRecentDocument3.Tag
        recentItem(5, 0) = MainWindow1.mnuRecentDocument4.Text
        recentItem(5, 1) = MainWindow1.mnuRecentDocument4.Tag
        recentItem(6, 0) = MainWindow1.mnuRecentDocument5.Text
        recentItem(6, 1) = MainWindow1.mnuRecentDocument5.Tag
        recentItem(7, 0) = MainWindow1.mnuRecentDocument6.Text
        recentItem(7, 1) = MainWindow1.mnuRecentDocument6.Tag
        recentItem(8, 0) = MainWindow1.mnuRecentDocument7.Text
        recentItem(8, 1) = MainWindow1.mnuRecentDocument7.Tag
        recentItem(9, 0) = MainWindow1.mnuRecentDocument8.Text
        recentItem(9, 1) = MainWindow1.mnuRecentDocument8.Tag
        recentItem(10, 0) = MainWindow1.mnuRecentDocument9.Text
        recentItem(10, 1) = MainWindow1.mnuRecentDocument9.Tag

        recentItem(1, 0) = recentFile
        recentItem(1, 1) = projectAssigned

        ' Stores each slot as "text|tag" under recent1 to recent10. For example, adding "a.htm"
        ' with project "site" writes recent1 = "a.htm|site", and the old first menu entry moves to
        ' recent2.
        For s = 1 To 10
            preferences1.setPref("recent" & s, Trim(recentItem(s, 0)) & "|" & recentItem(s, 1))

        Next
        ' Rebuilds the menu from the new preferences before writing them to disk.
        MainWindow1.recentFiles()
        savePrefs()


    End Function

    ''' <summary>
    ''' id is a column index in the order addProject writes them: 1 path, 2 server, 3 base URL, 4
    ''' port. Column 0 is the name itself. Returns "" when no project has that name.
    ''' </summary>
    Public Function getProjectDetails(ByVal projName, ByVal id)
        For i = 0 To preferences1.projectsList.Items.Count - 1
            If projectsList.Items(i).Text = projName Then
                Return projectsList.Items(i).SubItems(CInt(id)).Text

            End If
        Next
        Return ""

    End Function

    ''' <summary>
    ''' Overwrites one column of the named project in memory only; savePrefs does not write
    ''' projectsList. An unknown name returns "", while a match leaves the function through Exit
    ''' Function with a result of Nothing.
    ''' </summary>
    Public Function putProjectDetails(ByVal ProjName, ByVal id, ByVal Detail)

        For i = 0 To preferences1.projectsList.Items.Count - 1
            If projectsList.Items(i).Text = ProjName Then
                projectsList.Items(i).SubItems(CInt(id)).Text = Detail
                Exit Function
            End If
        Next
        Return ""

    End Function

    Public Function addProject(ByVal projName, ByVal projPath, ByVal Server, ByVal BaseUrl, ByVal BasePort)
        Dim tmpProject As ListViewItem
        tmpProject = projectsList.Items.Add(projName)
        tmpProject.SubItems.Add(projPath)
        tmpProject.SubItems.Add(Server)
        tmpProject.SubItems.Add(BaseUrl)
        tmpProject.SubItems.Add(BasePort)

    End Function

    ''' <summary>
    ''' Runs only under a debugger. It bumps ZenvaRoBuild and rewrites application.ver as three
    ''' lines: version, a literal 0, then the build number.
    ''' </summary>
    Public Function updateBuildNum()

        If System.Diagnostics.Debugger.IsAttached Then
            ZenvaRoBuild = ZenvaRoBuild + 1
            Dim appverTW As New IO.StreamWriter(Application.StartupPath & "\application.ver", False)
            appverTW.WriteLine(ZenvaRoVersion)
            appverTW.WriteLine("0")
            appverTW.WriteLine(ZenvaRoBuild)
            appverTW.Close()
            appverTW = Nothing
        End If

    End Function

    ''' <summary>
    ''' Does nothing when recentFile is already the first entry. Otherwise the new file takes slot 1
    ''' and the five current menu tags shift down, so the fifth is dropped.
    ''' </summary>
    Public Function addRecentProject(ByVal recentFile)

        If recentFile <> MainWindow1.exRecentProject1.Tag Then

            Dim recentProject(6)

            recentProject(2) = MainWindow1.exRecentProject1.Tag
            recentProject(3) = MainWindow1.exRecentProject2.Tag
            recentProject(4) = MainWindow1.exRecentProject3.Tag
            recentProject(5) = MainWindow1.exRecentProject4.Tag
            recentProject(6) = MainWindow1.exRecentProject5.Tag

            recentProject(1) = recentFile

            For s = 1 To 5
                preferences1.setPref("recentProject" & s, CStr(recentProject(s)))

            Next
            MainWindow1.recentProjects()
            savePrefs()

        End If


    End Function

    ''' <summary>
    ''' Each stream is opened with append set to False, so every call replaces the three files
    ''' completely. Preferences are written as one "name=value" line per row, in list order.
    ''' </summary>
    Public Function savePrefs()

        Dim preferencesTW As New IO.StreamWriter(Application.StartupPath & "\zenvaro.config", False)

        For pref = 0 To preferences1.prefsList.Items.Count - 1
            preferencesTW.WriteLine(prefsList.Items(pref).Text & "=" & prefsList.Items(pref).SubItems(1).Text)

        Next


        preferencesTW.Close()
        preferencesTW = Nothing

        ' The indent and outdent lists go to separate files in the tools folder, one entry per
        ' line.
        Dim indentsFile As New IO.StreamWriter(Application.StartupPath & "\tools\indents.lst", False)

        For indents = 0 To preferences1.sourceFlow_indentList.Items.Count - 1
            indentsFile.WriteLine(preferences1.sourceFlow_indentList.Items(indents))

        Next

        indentsFile.Close()
        indentsFile = Nothing

        Dim outdentsFile As New IO.StreamWriter(Application.StartupPath & "\tools\outdents.lst", False)

        For indents = 0 To preferences1.sourceFlow_outdentList.Items.Count - 1
            outdentsFile.WriteLine(preferences1.sourceFlow_outdentList.Items(indents))

        Next

        outdentsFile.Close()
        outdentsFile = Nothing

    End Function

    Private Sub AddIndent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddIndent.Click

        sourceFlow_indentList.Items.Add(newIndent.Text)

    End Sub

    Private Sub addOutdent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addOutdent.Click

        sourceFlow_outdentList.Items.Add(newOutdent.Text)

    End Sub

    ''' <summary>
    ''' Any exception from the removal is ignored, leaving the list unchanged.
    ''' </summary>
    Private Sub delIndent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delIndent.Click

        Try

            sourceFlow_indentList.Items.Remove(sourceFlow_indentList.SelectedItem)

        Catch

        End Try

    End Sub

    Private Sub delOutdent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delOutdent.Click

        Try

            sourceFlow_outdentList.Items.Remove(sourceFlow_outdentList.SelectedItem)

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Boolean and numeric control values are stored as their text form, and prefsLoad converts
    ''' them back when assigning to Checked or Value. A key that is set twice reuses the row created
    ''' by the first call.
    ''' </summary>
    Private Sub PrefsOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrefsOk.Click

        'end preferences

        setPref("sourceFlow_useSpace", sourceFlow_useSpace.Checked)
        setPref("sourceFlow_numSpaces", sourceFlow_numSpaces.Text)
        setPref("autosave", autoSave.Checked)
        setPref("autosavemin", autoSaveMin.Value)
        setPref("spellingDictionary", spellingdictionary.Text)
        setPref("SpellAsUType", SpellAsUType.Checked)
        setPref("defaultSaveFormat", defaultSaveFormat.Text)
        setPref("prefAutoRefresh", prefAutoRefresh.Checked)
        setPref("splitViewType", splitViewType.Text)
        setPref("defaultSaveFormat", defaultSaveFormat.Text)
        setPref("spellingdictionary", spellingdictionary.Text)
        setPref("fileDetectDrift", fileDetectDrift.Value)


        ' Hide rather than close keeps the form instance and its lists for the next time the form
        ' is shown.
        savePrefs()
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Stored values are applied before the dictionary and format lists are rebuilt.
    ''' </summary>
    Private Sub preferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'display preferences
        prefsLoad()
        Dim foundFiles() As String = System.IO.Directory.GetFiles(Application.StartupPath & "\dictionaries\")
        Dim s As Object

        spellingdictionary.Items.Clear()

        For Each s In foundFiles
            ' Takes the last four characters, e.g. "en-GB.dic" gives ".dic"; only the file name
            ' after the last slash is listed.
            If Mid(s, (Len(s) - 3)) = ".dic" Then
                spellingdictionary.Items.Add(Mid(s, InStrRev(s, "/") + 1))
            End If
        Next

        ' Only files ending in ".def" are listed, with that extension removed by Replace.
        foundFiles = System.IO.Directory.GetFiles(Application.StartupPath & "\syntax\")
        s = 0

        defaultSaveFormat.Items.Clear()

        For Each s In foundFiles
            If Mid(s, (Len(s) - 3)) = ".def" Then
                defaultSaveFormat.Items.Add(Replace(Mid(s, InStrRev(s, "/") + 1), ".def", ""))
            End If
        Next

        ' Opens the dialog on the general options panel, whichever panel was showing last.
        generalOpts.BringToFront()

    End Sub

    ''' <summary>
    ''' Each control falls back to the given default when its key is absent. fileDetectDrift goes
    ''' through CInt because the stored value is text.
    ''' </summary>
    Public Function prefsLoad()

        sourceFlow_useSpace.Checked = getPrefVal("sourceFlow_useSpace", False)
        sourceFlow_numSpaces.Text = getPrefVal("sourceFlow_numSpaces", "5")
        autoSave.Checked = getPrefVal("autosave", False)
        autoSaveMin.Value = getPrefVal("autosavemin", "1")
        spellingdictionary.Text = getPrefVal("spellingDictionary", "en-GB.dic")
        SpellAsUType.Checked = getPrefVal("SpellAsUType", False)
        defaultSaveFormat.Text = getPrefVal("defaultSaveFormat", "html")
        splitViewType.Text = getPrefVal("splitViewType", "30% Preview")
        prefAutoRefresh.Checked = getPrefVal("prefAutoRefresh", True)
        sendToPath.Text = getPrefVal("sendTo", "")
        fileDetectDrift.Value = CInt(getPrefVal("fileDetectDrift", "5"))


    End Function

    ''' <summary>
    ''' Shows the panel whose key matches the clicked item. Any other key leaves the current panel
    ''' in front.
    ''' </summary>
    Private Sub ListBar1_Click(ByVal sender As Object, ByVal e As NETXP.Controls.Bars.ItemClickedEventArgs) Handles ListBar1.ItemClicked

        Dim optName As String = e.Item.Key

        Select Case optName
            Case "sourceReflowingOpt"

                SourceFlow.BringToFront()

            Case "generalOptions"

                generalOpts.BringToFront()

            Case "WebSupport"

                webSupportOptions.BringToFront()

            Case "syntax"

                syntaxDef.BringToFront()

            Case Else

        End Select

    End Sub

    Private Sub ColorPicker1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Maps the display text to a file extension. Unrecognised text resets the combo to its prompt
    ''' and loads nothing.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim selectFormat As String
        Select Case ComboBox1.Text
            Case "HTML (.htm)"

                selectFormat = "htm"
            Case "HTML (.html)"

                selectFormat = "html"
            Case "Active Server Pages (.asp)"

                selectFormat = "asp"
            Case "Active Server Pages (.asa)"

                selectFormat = "asa"

            Case "PHP (.php)"

                selectFormat = "php"
            Case "Cascading Style Sheets (.css)"

                selectFormat = "css"
            Case "JavaScript (.js)"

                selectFormat = "js"
            Case "VBScript (.vbs)"

                selectFormat = "vbs"
            Case "XML (.xml)"

                selectFormat = "xml"
            Case "SQL (.sql)"

                selectFormat = "sql"
            Case "Perl (.pl)"

                selectFormat = "pl"
            Case "CGI (.cgi)"

                selectFormat = "cgi"
            Case "ASP.NET VB.NET (.aspx)"

                selectFormat = "aspx"
            Case "BlitzBasic (.bb)"


                selectFormat = "bb"
            Case "C Sharp (.cs)"


                selectFormat = "cs"
            Case "VB.NET (.vb)"


                selectFormat = "vb"
            Case "3D Game Studio - A6 (.wdl)"

                selectFormat = "wdl"
            Case Else
                ComboBox1.Text = "Select Format"
                Exit Sub
        End Select
        If IO.File.Exists(Application.StartupPath & "\syntax\" & selectFormat & ".def") Then
            Dim syntaxColours As New IO.FileStream(Application.StartupPath & "\syntax\" & selectFormat & ".def", IO.FileMode.Open)
            Dim syntaxColoursTR As New IO.StreamReader(syntaxColours)
            Dim browserFlag As Object
            ' Errors on any of the following assignments are skipped, so a malformed line leaves
            ' that control unchanged and the rest still load.
            On Error Resume Next


            XMLDef.Text = syntaxColoursTR.ReadLine()
            docBackColour.Text = syntaxColoursTR.ReadLine & ", " & syntaxColoursTR.ReadLine & ", " & syntaxColoursTR.ReadLine

            browserFlag = syntaxColoursTR.ReadLine
            ' An empty fifth line means the format can be previewed in a browser. Any other text
            ' marks it as not web capable.
            If browserFlag = "" Then
                webBrowserSupport.Text = "Browser Previews Enabled"
            Else
                webBrowserSupport.Text = "Format is not web capable"
            End If


            docFont.Text = syntaxColoursTR.ReadLine
            docFont.Text = docFont.Text & ", " & syntaxColoursTR.ReadLine
            showIndent.Checked = CBool(syntaxColoursTR.ReadLine)
            lineNumberBorderColour.Text = syntaxColoursTR.ReadLine & ", " & syntaxColoursTR.ReadLine & ", " & syntaxColoursTR.ReadLine
            executeApp.Text = syntaxColoursTR.ReadLine
            debugApp.Text = syntaxColoursTR.ReadLine
            showLineNumbers.Checked = CBool(syntaxColoursTR.ReadLine)
            showGlyphs.Checked = CBool(syntaxColoursTR.ReadLine)
            dochighlightOn.Checked = CBool(syntaxColoursTR.ReadLine)
            highlightLineColour.Text = syntaxColoursTR.ReadLine & ", " & syntaxColoursTR.ReadLine & ", " & syntaxColoursTR.ReadLine
            docDefaultTextColour.Text = syntaxColoursTR.ReadLine & ", " & syntaxColoursTR.ReadLine & ", " & syntaxColoursTR.ReadLine

            On Error GoTo 0
            syntaxColoursTR.Close()
            syntaxColoursTR = Nothing
            syntaxColours = Nothing
            ' The format options become editable only after a .def file has been read.
            Me.prefFormat.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Cancel leaves the colour unchanged. Otherwise the text uses the same "R, G, B" form as the
    ''' triples read from a .def file.
    ''' </summary>
    Private Sub PowerButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton1.Click

        If ColorDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        docBackColour.Text = ColorDialog1.Color.R & ", " & ColorDialog1.Color.G & ", " & ColorDialog1.Color.B

    End Sub

    Private Sub PowerButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton2.Click
        If ColorDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        docDefaultTextColour.Text = ColorDialog1.Color.R & ", " & ColorDialog1.Color.G & ", " & ColorDialog1.Color.B

    End Sub

End Class
