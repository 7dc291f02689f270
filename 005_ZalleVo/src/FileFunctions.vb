' Fills the main window and preferences controls from files under the application's startup
' folder: symbol sets, syntax definitions that become file-type filters, project files, help
' language folders, config, version and indent lists. FileTypes is shared state.
' genSupportingFiles fills its rows from the syntax folder, and buildFilterListing and
' supportingFiles turn those rows into filter strings, so it has to run first. Closing every
' document runs CloseAll over each tab group node, with DoMultiClose prompting for modified
' documents and reporting a cancel through the shared CloseAllCancel flag and tabListCounter.
' Temporary file names build up in one newline-joined string that killTemporaryFiles later splits
' and deletes.
Imports System.IO
Imports System.Array
Imports System.Char
Imports System.Resources
Imports NETXP.Controls.Docking

Module FileFunctions
    ''' <summary>
    ''' Points the preferences file list at the symbols folder with a *.sym filter. Each listed name
    ''' goes into the symbol combo box without its last four characters, so 'greek.sym' shows as
    ''' 'greek'. It ends by calling updateSymbols to load the selected set.
    ''' </summary>
    Public Function getSymbols()
        With preferences1.fileStream
            .Filter = "*.sym"
            .Folder = Application.StartupPath & "\symbols\"
            .Refresh()
        End With

        ' Cleared first so that repeated calls don't duplicate entries.
        MainWindow1.cboSymbols.Items.Clear()

        Dim x As Integer, smb As String
        For x = 0 To preferences1.fileStream.Items.Count - 1
            smb = preferences1.fileStream.Items(x).Name
            MainWindow1.cboSymbols.Items.Add(Mid(smb, 1, Len(smb) - 4))
        Next
        updateSymbols()
    End Function

    ''' <summary>
    ''' When nothing is selected and the first item is non-empty, this only selects that first item
    ''' and returns without loading anything. Otherwise, if the matching .sym file exists, it reads
    ''' the whole file and rebuilds the symbol list view, one row per line.
    ''' </summary>
    Public Function updateSymbols()
        Dim symb = MainWindow1.cboSymbols.SelectedItem

        If symb = "" And MainWindow1.cboSymbols.Items(0) = "" = False Then
            MainWindow1.cboSymbols.Text = MainWindow1.cboSymbols.Items(0)
            symb = MainWindow1.cboSymbols.Text
        ElseIf IO.File.Exists(Application.StartupPath & "\symbols\" & symb & ".sym") = True Then

            Dim objSym As FileStream
            Dim objSR As StreamReader
            Dim buffer
            Dim symRow
            Dim x1 As Integer, symItem
            objSym = New FileStream(Application.StartupPath & "\symbols\" & symb & ".sym", FileMode.Open)
            objSR = New StreamReader(objSym)
            MainWindow1.lstSymbols.Items.Clear()
            buffer = objSR.ReadToEnd
            ' Each line is split on a tab. Column one becomes the item text and column two its
            ' first subitem. The loop stops at UBound - 1, so the piece after the last line break
            ' is skipped: three lines plus a final break split into four pieces, and rows 0 to 2
            ' are read.
            symRow = Split(buffer, vbNewLine)
            For x1 = 0 To UBound(symRow) - 1
                symItem = Split(symRow(x1), vbTab)
                MainWindow1.lstSymbols.Items.Add(symItem(0))
                MainWindow1.lstSymbols.Items(x1).SubItems(1).Text = symItem(1)
            Next
            objSR.Close()
            objSym.Close()
        End If
    End Function

    ''' <summary>
    ''' Walks FileTypes rows from 1 upward and stops at the first row with an empty name. It joins
    ''' '*' plus each extension with commas, and the final Mid drops the trailing comma, so rows
    ''' '.htm' and '.css' give '*.htm,*.css'.
    ''' </summary>
    Public Function buildFilterListing()
        Dim filterHold As String, y1 As Integer
        For y1 = 1 To 100
            If FileTypes(y1, 1) = "" Then
                Exit For
            End If
            filterHold = filterHold & "*" & FileTypes(y1, 2) & ","
        Next
        filterHold = Mid(filterHold, 1, Len(filterHold) - 1)

        Return filterHold
    End Function

    ''' <summary>
    ''' Sets the text, then drops one character from the end for as long as txtObj.width exceeds
    ''' hostObj minus 35. If anything was cut, an ellipsis is appended. The loop only ends if
    ''' txtObj.width shrinks as its text gets shorter.
    ''' </summary>
    Public Function specialTruncate(ByRef txtObj, ByVal txt, ByRef hostObj)
        If txt = "" = False Then
            Dim tooWide = 1
            Dim flag = 0
            While tooWide = 1
                txtObj.text = txt
                If txtObj.width > hostObj - 35 Then
                    txt = Mid(txt, 1, Len(txt) - 1)
                    flag = 1
                Else
                    tooWide = 0
                End If
            End While
            If flag = 1 Then
                txt = txt & "..."
                txtObj.text = txt
            End If
        End If
    End Function

    ''' <summary>
    ''' Trims from the front instead, so the end of the text stays visible, and prefixes an ellipsis
    ''' if anything was cut. dir is never read; it only selects this overload.
    ''' </summary>
    Public Function specialTruncate(ByRef txtObj, ByVal txt, ByRef hostObj, ByVal dir)
        If txt = "" = False Then
            Dim tooWide = 1
            Dim flag = 0
            Dim z = 1

            ' Everything from the last '|' onward is dropped before measuring.
            txt = Mid(txt, 1, InStrRev(txt, "|") - 1)

            While tooWide = 1
                txtObj.text = txt
                If txtObj.width > hostObj - 35 Then
                    ' Because txt is reassigned and z keeps growing, each pass removes one more
                    ' character than the one before: 1, then 2, then 3, for 1, 3 and 6 removed in
                    ' total.
                    z = z + 1
                    txt = Mid(txt, z)
                    flag = 1
                Else
                    tooWide = 0
                End If
            End While
            If flag = 1 Then
                txt = "..." & txt
                txtObj.text = txt
            End If
        End If
    End Function

    ''' <summary>
    ''' Cuts the text at its first '|'. Under 46 characters, that part is returned as it is.
    ''' Otherwise the result is everything up to the first '\' at or after position 5, an ellipsis,
    ''' then the last '\' onward. For 'C:\Users\name\documents\projects\website\index.htm|x' this
    ''' gives 'C:\Users\...\index.htm'. Empty input returns Nothing.
    ''' </summary>
    Public Function truncate(ByVal txt)

        If txt = "" = False Then
            Dim fn, pt

            txt = Mid(txt, 1, InStr(txt, "|") - 1)
            If Len(txt) < 46 Then
                Return txt
            Else
                fn = Mid(txt, InStrRev(txt, "\"))
                pt = Mid(txt, 1, InStr(5, txt, "\"))
                Return pt & "..." & fn
            End If

        End If
    End Function

    ''' <summary>
    ''' Writes one FileTypes row per .def file in the syntax folder, starting at row 1. Column 1
    ''' gets '&lt;name&gt; Files' and column 2 gets the name with a leading dot. The name is the
    ''' text after the last '/' in the returned path, with '.def' removed.
    ''' </summary>
    Public Function genSupportingFiles()
        Dim dr() As String
        dr = Directory.GetFiles(Application.StartupPath & "\syntax\")
        Dim fi As IEnumerator = dr.GetEnumerator

        Dim idx As Object = 1
        While fi.MoveNext
            ' The last four characters are compared with the default binary comparison, so '.DEF'
            ' in upper case does not match.
            If Mid(fi.Current, Len(CStr(fi.Current)) - 3) = ".def" Then
                Dim ext As Object = Replace(Mid(fi.Current, InStrRev(fi.Current, "/") + 1), ".def", "")
                FileTypes(idx, 1) = ext & " Files"
                FileTypes(idx, 2) = "." & ext
                idx = idx + 1
            End If
        End While
    End Function

    ''' <summary>
    ''' Builds a dialog filter string. It starts with the default save format from preferences
    ''' ('html' if unset), giving 'html Document (*.html)|*.html'. Then it adds one
    ''' 'name(*.ext)|*ext' pair per FileTypes row that has a name, and finally removes the trailing
    ''' '|'.
    ''' </summary>
    Public Function supportingFiles()
        Dim temp As Object = ""
        temp = temp & preferences1.getPrefVal("defaultSaveFormat", "html") & " Document (*." & preferences1.getPrefVal("defaultSaveFormat", "html") & ")|*." & preferences1.getPrefVal("defaultSaveFormat", "html") & "|"
        ' Scans every row, including row 0. Rows whose name is empty or unset add nothing.
        For y As Integer = 0 To UBound(FileTypes)
            If FileTypes(y, 1) <> "" = True Then
                temp = temp & FileTypes(y, 1) & "(" & Replace(FileTypes(y, 2), ".", "*.") & ")|*" & FileTypes(y, 2) & "|"

            End If
        Next
        temp = Mid(temp, 1, Len(temp) - 1)
        Return temp
    End Function

    ''' <summary>
    ''' Returns the index of the selected page in the active tab group node. If no page is marked
    ''' selected it returns 0, and if several are, the last one wins.
    ''' </summary>
    Public Function GetActiveTab() As Integer
        Dim ind As Integer
        Dim tg As TabGroupNode = MainWindow1.TabbedGroups1.ActiveNode
        Dim intTab As Integer
        For intTab = 0 To tg.TabPages.Count - 1
            If tg.TabPages(intTab).Selected Then
                ind = intTab
            End If
        Next
        Return ind
    End Function

    ''' <summary>
    ''' Loads startup state in a fixed order: config lines into the preferences list, the version
    ''' fields, the indent and outdent lists, the help languages, then the project lists. Each line
    ''' reader stops at the first empty line or at end of file, because ReadLine then returns
    ''' Nothing, which compares equal to "".
    ''' </summary>
    Public Function GetPreferences()
        Dim thisLine As String
        Dim helpFolder
        Dim it As ListViewItem = New ListViewItem

        If IO.File.Exists(Application.StartupPath & "\zenvaro.config") Then

            Dim ConfigCheck As New FileStream(Application.StartupPath & "\zenvaro.config", FileMode.Open)
            Dim rdr1 As StreamReader = New StreamReader(ConfigCheck)

            Do
                thisLine = rdr1.ReadLine
                If thisLine = "" Then
                    Exit Do
                End If
                Dim parts As Array = Nothing
                ' Splits on every '=' but keeps only the first two parts, so 'a=b=c' stores key
                ' 'a' with value 'b'. A line without '=' becomes a key with no value subitem.
                parts = Split(thisLine, "=")

                it = preferences1.prefsList.Items.Add(parts(0))
                If UBound(parts) > 0 Then
                    it.SubItems.Add(parts(1))
                End If
            Loop

            rdr1.Close()
            rdr1 = Nothing
            ConfigCheck.Close()
            ConfigCheck = Nothing
        End If

        ' Get Version
        If IO.File.Exists(Application.StartupPath & "\application.ver") Then
            Dim ConfigCheck As New FileStream(Application.StartupPath & "\application.ver", FileMode.Open)
            Dim rdr1 As StreamReader = New StreamReader(ConfigCheck)
            ' Reads three lines in order: version, minor, build. A missing line leaves Nothing.
            ZenvaRoVersion = rdr1.ReadLine
            ZenvaRoMinor = rdr1.ReadLine
            ZenvaRoBuild = rdr1.ReadLine
            rdr1.Close()
            rdr1 = Nothing
            ConfigCheck.Close()
            ConfigCheck = Nothing
        End If

        ' Setup Indent Listing
        If IO.File.Exists(Application.StartupPath & "\tools\indents.lst") Then
            Dim ConfigCheck As New FileStream(Application.StartupPath & "\tools\indents.lst", FileMode.Open)
            Dim rdr1 As StreamReader = New StreamReader(ConfigCheck)
            Do
                thisLine = rdr1.ReadLine
                If thisLine = "" Then
                    Exit Do
                End If
                preferences1.sourceFlow_indentList.Items.Add(thisLine)
            Loop
            rdr1.Close()
        End If

        ' Setup Outdent Listing
        If IO.File.Exists(Application.StartupPath & "\tools\outdents.lst") Then
            Dim ConfigCheck As New FileStream(Application.StartupPath & "\tools\outdents.lst", FileMode.Open)
            Dim rdr1 As StreamReader = New StreamReader(ConfigCheck)
            Do
                thisLine = rdr1.ReadLine
                If thisLine = "" Then
                    Exit Do
                End If
                preferences1.sourceFlow_outdentList.Items.Add(thisLine)
            Loop
            rdr1.Close()
        End If

        ' Locate Help Languages...
        Dim f As IEnumerator
        Dim helpFolders() As String
        ' Every subfolder of help becomes a language choice except 'infotips' and 'infolists'. The
        ' name kept is the text after the last '/'.
        helpFolders = Directory.GetDirectories(Application.StartupPath & "\help\")
        MainWindow1.hlpLanguage.Items.Clear()
        MainWindow1.hlpLanguage.Text = "Language..."

        f = helpFolders.GetEnumerator
        Dim cnt = 0

        While f.MoveNext
            helpFolder = f.Current
            helpFolder = Mid(helpFolder, InStrRev(helpFolder, "/") + 1)
            If helpFolder = "infotips" = False And helpFolder = "infolists" = False Then
                MainWindow1.hlpLanguage.Items.Add(helpFolder)
            End If
        End While

        ' build project listings...
        getProjectLists()

    End Function

    ''' <summary>
    ''' Fills both the main window project selector and the project editor list from files ending in
    ''' '.HCP' (exact case) in the projects folder. Each name has its extension stripped and the
    ''' folder prefix text removed by Replace.
    ''' </summary>
    Public Function getProjectLists()
        Dim dr() As String
        dr = Directory.GetFiles(Application.StartupPath & "\projects\")
        MainWindow1.projectSelect.Items.Clear()
        MainWindow1.projectSelect.Text = "Select Project..."
        projectEditor1.projectList.Items.Clear()
        Dim fi As IEnumerator = dr.GetEnumerator

        Dim idx As Object = 0
        While fi.MoveNext
            If Mid(fi.Current, Len(CStr(fi.Current)) - 3) = ".HCP" Then
                Dim prj As Object = Mid(fi.Current, 1, Len(CStr(fi.Current)) - 4)
                prj = Replace(prj, Application.StartupPath & "\projects\/", "")
                MainWindow1.projectSelect.Items.Add(prj)
                projectEditor1.projectList.Items.Add(prj)
            End If
        End While
    End Function

    Public Function closeAllDocuments()
        CloseAll(MainWindow1.TabbedGroups1)
    End Function

    ''' <summary>
    ''' Walks one group's pages, skipping the start page by its tag. A document whose title ends in
    ''' '*' counts as modified and gets a Yes/No/Cancel prompt. Unmodified documents go into tabList
    ''' at the current tabListCounter slot. The counter rises once per group, after the loop, not
    ''' once per page.
    ''' </summary>
    Private Sub DoMultiClose(ByVal n As TabGroupNode)
        Dim d As NETXP.Controls.Docking.TabPage
        Dim doc As docWindow
        Dim m

        For Each d In n.TabPages

            If d.Tag = "StartPage-Welcome" = False Then
                doc = d.Control
                d.BringToFront()
                If Mid(doc.Text, Len(doc.Text), 1) = "*" Then
                    m = MsgBox(doc.Text & " has been modified, do you want to save this file before closing it?", MsgBoxStyle.YesNoCancel, "ZenvaRo Pro")

                    ' Yes saves but does not record the page in tabList. The page is still removed
                    ' when CloseAll clears the group.
                    If m = vbYes = True Then
                        doc.saveDocument("Save")
                    End If

                    ' User Selects No....
                    If m = vbNo Then
                        tabList(tabListCounter) = d.Name
                    End If

                    ' User Clicks Cancel..
                    If m = vbCancel Then
                        CloseAllCancel = True
                        ' Leaves at once, without advancing tabListCounter; CloseAll then stops
                        ' before clearing this group, and the flag stays set for the caller.
                        Exit Sub
                    End If

                Else
                    tabList(tabListCounter) = d
                End If
            End If
        Next

        tabListCounter = tabListCounter + 1

    End Sub

    ''' <summary>
    ''' Finds doc's index among the active group's pages, falling back to the selected tab index if
    ''' doc is not there. It then resets doc's fields, stops its autosave timer, removes the page at
    ''' that index and rebuilds the documents menu. The g parameter is not read.
    ''' </summary>
    Public Sub CloseDocument(ByVal g As TabbedGroups, ByVal doc As docWindow)
        Dim nd As TabPageCollection = MainWindow1.TabbedGroups1.ActiveNode.TabPages
        Dim x = GetActiveTab()
        For i = 0 To nd.Count - 1
            If nd(i).Control Is doc Then x = i
        Next
        doc.Tag = ""
        doc.Text = ""
        doc.thisFile = ""
        doc.assignedProject = ""
        doc.thisFileLoading = True
        doc.codeWindow2.Text = ""
        ' Stopped before removal so the timer doesn't keep firing for the closed document.
        doc.autoSaveTimer.Enabled = False
        ' Clears only this local reference.
        doc = Nothing

        ' Removes doc's tab of the active group by index.
        nd.RemoveAt(x)

        MainWindow1.RebuildDocumentsList()
    End Sub

    ''' <summary>
    ''' Brings the first page whose document title equals docName to the front and returns True. If
    ''' none matches, it advances tabListCounter and returns Nothing. Every page's Control is
    ''' converted to docWindow, so a page holding some other control type throws.
    ''' </summary>
    Public Function DoSingleClose(ByVal n As TabGroupNode, ByVal docName As String)
        Dim d As NETXP.Controls.Docking.TabPage
        Dim doc As docWindow

        For Each d In n.TabPages
            doc = d.Control

            If doc.Text = docName Then
                d.BringToFront()
                Return True
            End If
        Next
        tabListCounter = tabListCounter + 1
    End Function

    ''' <summary>
    ''' Visits each node from FirstNode through NextNode, resetting tabListCounter to 0 for each
    ''' one. Any exception from DoMultiClose is swallowed, and that group is cleared anyway. On
    ''' cancel it returns before clearing the current group or the documents menu, so groups already
    ''' visited stay emptied.
    ''' </summary>
    Private Sub CloseAll(ByVal g As TabbedGroups)
        Dim n As TabGroupNode

        CloseAllCancel = False
        n = g.FirstNode()
        While Not n Is Nothing
            tabListCounter = 0

            Try
                DoMultiClose(n)

            Catch
            End Try

            If CloseAllCancel = True Then
                Exit Sub

            End If

            n.TabPages.Clear()
            n = g.NextNode(n)
        End While

        MainWindow1.mnuDocuments.Items.Clear()
    End Sub

    ''' <summary>
    ''' Treats the project file's ninth line as a flag. Unless that line reads exactly 'False', the
    ''' tenth line is returned as the URL; otherwise the result is an empty string. A missing file
    ''' returns Nothing.
    ''' </summary>
    Public Function getProjectUrl(ByVal proj)
        If IO.File.Exists(Application.StartupPath & "\projects\" & proj & ".HCP") Then
            Dim objProj As New FileStream(Application.StartupPath & "\projects\" & proj & ".HCP", FileMode.Open)
            Dim objPrjR As StreamReader = New StreamReader(objProj)
            Dim line, url
            line = objPrjR.ReadLine
            line = objPrjR.ReadLine
            line = objPrjR.ReadLine
            line = objPrjR.ReadLine
            line = objPrjR.ReadLine
            line = objPrjR.ReadLine
            line = objPrjR.ReadLine
            line = objPrjR.ReadLine
            line = objPrjR.ReadLine

            If line = "False" = False Then
                url = objPrjR.ReadLine
            Else
                url = ""
            End If

            objPrjR.Close()
            objPrjR = Nothing

            objProj = Nothing

            Return url

        End If
    End Function

    ''' <summary>
    ''' Renames five fixed capitalisations of 'javascript' to 'jscript-disabled'. Replace is
    ''' case-sensitive here, so any other mix of cases passes through unchanged.
    ''' </summary>
    Public Function disableJavascript(ByVal buffer)
        buffer = Replace(buffer, "javascript", "jscript-disabled")
        buffer = Replace(buffer, "Javascript", "jscript-disabled")
        buffer = Replace(buffer, "JavaScript", "jscript-disabled")
        buffer = Replace(buffer, "javaScript", "jscript-disabled")
        buffer = Replace(buffer, "JAVASCRIPT", "jscript-disabled")

        Return buffer
    End Function

    ''' <summary>
    ''' Appends the name plus a line break. The split in killTemporaryFiles therefore leaves one
    ''' empty last piece, which its loop bound skips.
    ''' </summary>
    Public Function recordTempFiles(ByVal nm)
        tempFilenames = tempFilenames & nm & vbNewLine
    End Function

    ''' <summary>
    ''' Deletes each recorded name, ignoring any deletion that fails. tempFilenames is not cleared,
    ''' so a later call tries the same names again.
    ''' </summary>
    Public Function killTemporaryFiles()
        Dim x As Integer
        Dim filenms = Split(tempFilenames, vbNewLine)
        For x = 0 To UBound(filenms) - 1
            Try
                Kill(filenms(x))
            Catch
                ' Skip
            End Try
        Next
    End Function

    ''' <summary>
    ''' DirectoryInfo.Exists returns False for a missing folder, and for a path that names a file,
    ''' rather than throwing.
    ''' </summary>
    Public Function FolderExists(ByVal FolderPath As String) As Boolean
        Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(FolderPath)
        Return di.Exists
    End Function

End Module
