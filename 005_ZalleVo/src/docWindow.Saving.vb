' Saves the editor text of a document window and keeps the window, its tab, the status bar and the
' recent and project lists in step with the saved path. saveDocument picks one of three routes: a
' Save As dialog when the window has no path in Tag or the mode is "SaveAs", an autosave, or a
' plain save. Each route ends in saveFile, which writes codeWindow2's text and, for project files,
' may upload the file over FTP. Me.Tag holds the full path, and a trailing "*" on Me.Text marks
' unsaved changes. The tab is always looked up by its current title, so it must be renamed before
' Me.Text changes.
Imports config = System.Configuration.ConfigurationSettings
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports System.Web.HttpUtility
Imports System.Windows.Forms

Imports ActiproSoftware.SyntaxEditor

Imports ZalleVo.staticMain.lc


Partial Public Class docWindow : Inherits System.Windows.Forms.UserControl

#Region " Window Functions "
    '*** Local Variables ***'
    Public WithEvents codeWindow2 As ActiproSoftware.SyntaxEditor.SyntaxEditor
    Public WithEvents autoSaveTimer As System.Windows.Forms.Timer


    ' saves the file
    Public Function saveDocument(ByVal md)
        ' An empty Tag means the document has never been saved, so it takes the dialog route just
        ' as an explicit "SaveAs" does.
        If Me.Tag = "" Or md = "SaveAs" Then
            ' saveAs section (file change only)
            If Not assignedProject = "" Then
                SaveFileDialog.InitialDirectory = ProjectPath
            End If
            Try
                ' If the caption has no dot, InStrRev returns 0 and Mid with start 0 raises an
                ' error, so the Catch falls back to the supporting-files filter alone; with
                ' "page.css" this gives "*.css" as the first filter entry.
                Dim thisFileType = Mid(Me.Text, InStrRev(Me.Text, "."))
                Dim fileTypes = fileType & "(" & Replace(thisFileType, ".", "*.") & ")|" & Replace(thisFileType, ".", "*.") & "|"
                SaveFileDialog.Filter = fileTypes & supportingFiles()
            Catch
                SaveFileDialog.Filter = supportingFiles()
            End Try

            Me.Focus()

            ' The trailing "*" is the unsaved marker and must not end up in the proposed file
            ' name.
            Dim cmpText As String = Me.Text
            If Mid(cmpText, Len(cmpText)) = "*" Then
                cmpText = Mid(cmpText, 1, Len(cmpText) - 1)
            End If
            SaveFileDialog.FileName = cmpText
            ' Cancel leaves Tag, caption and files untouched.
            If SaveFileDialog.ShowDialog = DialogResult.Cancel Then
                                                   ' return as cancelled
            Else
                Dim savedFileName As String = SaveFileDialog.FileName
                Me.Tag = savedFileName            ' the new filename is considered the document tag and we give it this tag
                ' Slashes are turned into backslashes only to find the last separator, and the
                ' positions do not shift; "C:\site/a.htm" yields "a.htm", and a path with no
                ' separator is kept whole.
                Dim thisFileName = Mid(savedFileName, InStrRev(Replace(savedFileName, "/", "\"), "\") + 1)
                ' The tab is found by the old caption, so it is renamed before Me.Text changes.
                MainWindow1.TabbedGroups1.ActiveNode.TabPages.Item(Me.Text).Title = thisFileName
                Me.Text = thisFileName       ' change the window title
                If savedFileName <> "" Then
                    saveFile(savedFileName, md)
                End If
                ' saveFile has already set thisFile; it is set again here even when no write
                ' happened.
                thisFile = savedFileName

                ' finally we need to redo the syntax
                If md = "SaveAs" Then
                    reDoSyntax(savedFileName)
                End If

                MainWindow1.RebuildDocumentsList()       ' update the files list
            End If
        Else
            ' Autosave skips windows still called "Untitled", which have no path to write to.
            If LCase(md) = "autosave" Then
                ' attempt an autoSave

                If Not (Me.Text = "Untitled") Then

                    If Mid(Me.Text, Len(Me.Text)) = "*" Then
                        Me.Text = Mid(Me.Text, 1, Len(Me.Text) - 1)
                        ' Me.Text has just lost its "*", so the tab is looked up under the old
                        ' starred title.
                        MainWindow1.TabbedGroups1.ActiveNode.TabPages.Item(Me.Text & "*").Title = Me.Text
                    End If

                    Dim savedFileName As String

                    If Not (Me.Text = "Untitled") Then
                        savedFileName = Me.Tag
                    End If

                    If savedFileName <> "" Then
                        saveFile(savedFileName, md)
                    End If

                    thisFile = savedFileName

                    ' finally we need to redo the syntax
                    If md = "SaveAs" Then
                        reDoSyntax(savedFileName)
                    End If

                    MainWindow1.RebuildDocumentsList()       ' update the files list
                End If
            Else
                ' normal save

                If Mid(Me.Text, Len(Me.Text)) = "*" Then
                    Me.Text = Mid(Me.Text, 1, Len(Me.Text) - 1)
                    ' As with autosave, the tab still carries the starred title at this point.
                    MainWindow1.TabbedGroups1.ActiveNode.TabPages.Item(Me.Text & "*").Title = Me.Text
                End If

                Dim savedFileName As String = Me.Tag

                If savedFileName <> "" Then
                    saveFile(savedFileName, md)
                End If

                thisFile = savedFileName

                ' finally we need to redo the syntax on saveas
                If md = "SaveAs" Then
                    reDoSyntax(savedFileName)
                End If

                MainWindow1.RebuildDocumentsList()       ' update the files list
            End If
        End If
    End Function

    ' saves the file
    Public Function saveDocument(ByVal md, ByVal ftpOptions)
        ' Mirrors the single-argument overload step for step, with the same three routes and the
        ' same order of caption, file and list updates.
        If Me.Tag = "" Or md = "SaveAs" Then
            ' saveAs section (file change only)
            If Not assignedProject = "" Then
                SaveFileDialog.InitialDirectory = ProjectPath
            End If
            Try
                Dim thisFileType = Mid(Me.Text, InStrRev(Me.Text, "."))
                Dim fileTypes = fileType & "(" & Replace(thisFileType, ".", "*.") & ")|" & Replace(thisFileType, ".", "*.") & "|"
                SaveFileDialog.Filter = fileTypes & supportingFiles()
            Catch
                SaveFileDialog.Filter = supportingFiles()
            End Try

            Me.Focus()
            Dim cmpText As String = Me.Text
            If Mid(cmpText, Len(cmpText)) = "*" Then
                cmpText = Mid(cmpText, 1, Len(cmpText) - 1)
            End If
            SaveFileDialog.FileName = cmpText
            If SaveFileDialog.ShowDialog = DialogResult.Cancel Then
                                                   ' return as cancelled
            Else
                Dim savedFileName As String = SaveFileDialog.FileName
                Me.Tag = savedFileName            ' the new filename is considered the document tag and we give it this tag
                Dim thisFileName = Mid(savedFileName, InStrRev(Replace(savedFileName, "/", "\"), "\") + 1)
                MainWindow1.TabbedGroups1.ActiveNode.TabPages.Item(Me.Text).Title = thisFileName
                Me.Text = thisFileName       ' change the window title
                If savedFileName <> "" Then
                    saveFile(savedFileName, md)
                End If
                thisFile = savedFileName

                ' finally we need to redo the syntax
                If md = "SaveAs" Then
                    reDoSyntax(savedFileName)
                End If

                MainWindow1.RebuildDocumentsList()       ' update the files list
            End If
        Else
            If LCase(md) = "autosave" Then
                ' attempt an autoSave

                If Not (Me.Text = "Untitled") Then

                    If Mid(Me.Text, Len(Me.Text)) = "*" Then
                        Me.Text = Mid(Me.Text, 1, Len(Me.Text) - 1)
                        MainWindow1.TabbedGroups1.ActiveNode.TabPages.Item(Me.Text & "*").Title = Me.Text
                    End If

                    Dim savedFileName As String

                    If Not (Me.Text = "Untitled") Then
                        savedFileName = Me.Tag
                    End If

                    If savedFileName <> "" Then
                        saveFile(savedFileName, md)
                    End If

                    thisFile = savedFileName

                    ' finally we need to redo the syntax
                    If md = "SaveAs" Then
                        reDoSyntax(savedFileName)
                    End If

                    MainWindow1.RebuildDocumentsList()       ' update the files list
                End If
            Else
                ' normal save

                If Mid(Me.Text, Len(Me.Text)) = "*" Then
                    Me.Text = Mid(Me.Text, 1, Len(Me.Text) - 1)
                    MainWindow1.TabbedGroups1.ActiveNode.TabPages.Item(Me.Text & "*").Title = Me.Text
                End If

                Dim savedFileName As String = Me.Tag

                If savedFileName <> "" Then
                    saveFile(savedFileName, md)
                End If

                thisFile = savedFileName

                ' finally we need to redo the syntax on saveas
                If md = "SaveAs" Then
                    reDoSyntax(savedFileName)
                End If

                MainWindow1.RebuildDocumentsList()       ' update the files list
            End If
        End If
    End Function


    ' redo the syntax stuff
    Public Function reDoSyntax(ByVal filename As String)
        ' The "--get--" argument reuses the current file path instead of a new one.
        If filename = "--get--" Then
            filename = thisFile
        End If
        ' Without a dot there is no extension, so the previous settings stay. The extension is
        ' lowercased and keeps its dot, e.g. ".css".
        If InStrRev(filename, ".") = 0 Then Exit Function
        Dim thisType As String = LCase(Mid(filename, InStrRev(filename, ".")))
        Dim i As Integer
        ' Scans at most 100 rows of FileTypes and stops at the first row whose name column is
        ' empty; column 1 is the type name, column 2 its extension list and column 3 the syntax
        ' file.
        For i = 1 To 100
            If FileTypes(i, 1) = "" Then Exit For
            ' This is a substring match, so ".htm" also matches a row listing ".html"; the first
            ' matching row wins.
            If FileTypes(i, 2) Like "*" & thisType & "*" Then

                SyntaxFile = FileTypes(i, 3)
                ' fileType and supportFiles feed the filter text that the Save As dialog builds.
                fileType = FileTypes(i, 1)
                supportFiles = FileTypes(i, 2)
                Exit For
            End If
        Next i
        If SyntaxFile <> "" Then
                                                ' we leave the syntax definition alone as otherwise 'change' events trigger the program to detect a file change
        End If
    End Function

    ' save a file
    Public Function saveFile(ByVal filename, ByVal autosave)
        ' Callers can read saveCancel afterwards to learn whether the write failed.
        saveCancel = False
        filename = Trim(filename)

        ' reset the autosave timer
        If autoSaveTimer.Enabled Then
            autoSaveTimer.Enabled = False
            autoSaveTimer.Enabled = True
        End If

        thisFile = filename
        fullFileName = filename

        ' A trailing "*" is stripped so the marker never becomes part of the file name on disk.
        If Mid(filename, Len(filename)) = "*" Then
            filename = Mid(filename, 1, Len(filename) - 1)
        End If


        ' otherwise continue with the save document
        Try
            ' Passing False truncates any existing file instead of appending; StreamWriter writes
            ' UTF-8 by default.
            Dim writer As New StreamWriter(filename, False)
            writer.Write(codeWindow2.Document.Text)       ' write the document
            writer.Close()
            writer = Nothing

            ' alter the caption
            Me.Text = Mid(filename, InStrRev(Replace(filename, "/", "\"), "\") + 1)
            ' After a successful write, Tag holds the path without the marker, and the status bar
            ' shows it.
            Me.Tag = filename
            MainWindow1.stbStatusBar.Panels(2).Text = Me.Tag


            ' The path is added to the recent list only when it is not already the first recent
            ' entry.
            If MainWindow1.mnuRecentDocument1.Text <> filename Then
                preferences1.addRecent(filename, assignedProject)
            End If

            thisLastsave = TimeOfDay          ' save the time of the last saved session
            ' Autosaves leave the project views alone; manual saves refresh them so a new file
            ' shows up.
            If Not LCase(autosave) = "autosave" Then
                MainWindow1.projectFiles.Update()
                MainWindow1.ProjectFolder.Update()
                MainWindow1.projectFiles.Refresh()
                MainWindow1.ProjectFolder.Refresh()
            End If
        Catch
            ' On failure the method returns at once, so no project check, upload or date stamp
            ' update happens.
            MessageBox.Show("Error: Unable to save file", "ZenvaRo Pro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            saveCancel = True
            Exit Function
        End Try

        If assignedProject <> "" Then
            ' A file saved outside ProjectPath detaches the window from its project, which also
            ' rules out the upload below.
            If InStr(filename, ProjectPath) = 0 Then assignedProject = ""
        End If


        If Not (assignedProject = "") Then
            If Not LCase(autosave) = "autosave" Then

                ' ftp file
                If projectFTPOnSave = True And projectFTPServer <> "" And projectFTPServer <> "ftp." Then
                    Dim remoteFolder As String = Replace(Mid(filename, 1, InStrRev(Replace(filename, "/", "\"), "\")), ProjectPath, projectFTPRemotePath)
                    Dim locFN As String
                    ' Long paths are shortened for display to "..." followed by the last 41
                    ' characters.
                    If Len(filename) > 40 Then
                        locFN = "..." & Mid(thisFile, Len(filename) - 40)
                    Else
                        locFN = thisFile
                    End If
                    FTPUploader.localFilename.Text = locFN
                    FTPUploader.remoteFilename.Text = Replace(remoteFolder, "\", "/")
                    FTPUploader.ProgressBar1.Value = 0
                    FTPUploader.transfered.Text = "connecting..."
                    ' The document tabs stay disabled while the uploader is shown and are enabled
                    ' again after it hides.
                    MainWindow1.TabbedGroups1.Enabled = False
                    FTPUploader.Show()
                    FTPUploader.Refresh()
                    With FTPUploader

                        .Ftp1.AlwaysIncludeFolders = True ' ( boolean )
                        .Ftp1.Passive = projectFTPpasv ' ( boolean )
                        .Ftp1.Server = projectFTPServer
                        .Ftp1.Username = projectFTPusername
                        .Ftp1.Password = projectFTPpassword
                        ' An empty port falls back to 21, the standard FTP port, and an empty mode
                        ' falls back to "Binary"; both defaults are written back to the project
                        ' settings.
                        If projectFTPport = "" Then projectFTPport = 21
                        .Ftp1.Port = projectFTPport
                        If projectFTPTransferMode = "" Then projectFTPTransferMode = "Binary"
                        If projectFTPTransferMode = "Binary" Then
                            .Ftp1.TransferMode = DevPower.Net.Ftp.TransferType.Binary
                        Else
                            .Ftp1.TransferMode = DevPower.Net.Ftp.TransferType.ASCII
                        End If
                        ' The connection gives up after 10000 ms, which is 10 seconds.
                        .Ftp1.ConnectTimeOutMS = 10000 ' in milliseconds ( int )
                        FTPUploader.transfered.Text = "Connecting"
                        .Refresh()
                        .Ftp1.BackgroundTransfer = True
                        ' The countdown starts at 10 and is read by the wait loop after an error.
                        .timer = 10
                        .btnCancel.Text = "Cancel"


                        Try
                            .Ftp1.Connect()
                            FTPUploader.transfered.Text = "Uploading"
                            .Refresh()
                            ' The file is sent to the remote folder built above.
                            .Ftp1.PutFile(thisFile, Replace(remoteFolder, "\", "/"))
                        Catch ex As Exception
                            ' After an error the uploader keeps the message on screen, pumping
                            ' messages with DoEvents until .timer drops to zero or the form is no
                            ' longer visible; nothing inside the loop changes either value.
                            .transfered.Text = "Error : " & ex.Message
                            .selfClose.Enabled = True
                            While .timer > 0 And .Visible
                                Application.DoEvents()
                            End While
                        End Try
                        Try
                            ' Any error from hiding the uploader is swallowed, so the tabs below
                            ' are always enabled again.
                            .Hide()
                        Catch
                        End Try
                    End With
                    MainWindow1.TabbedGroups1.Enabled = True
                    ' The cancel flag is cleared so the next upload starts fresh.
                    FTPUploader.cancelDown = False
                End If
            End If
        End If
        ' finally update the datestamp for the file
        thisDateStamp = IO.File.GetLastWriteTime(filename)
    End Function

    ' save a file
    Public Function saveFile(ByVal filename, ByVal autosave, ByVal ftpOptions)
        ' Unlike the two-argument saveFile, this one strips the "*" before setting fullFileName.
        ' It does not restart the autosave timer, leaves thisFile unchanged and always refreshes
        ' the project views. On failure it still goes on to read the date stamp.
        saveCancel = False
        filename = Trim(filename)

        If Mid(filename, Len(filename)) = "*" Then
            filename = Mid(filename, 1, Len(filename) - 1)
        End If

        ' The value stored here is the path without the marker, because stripping happened first.
        fullFileName = filename


        ' otherwise continue with the save document
        Try
            Dim writer As New StreamWriter(filename, False)
            writer.Write(codeWindow2.Document.Text)       ' write the document
            writer.Close()
            writer = Nothing

            ' alter the caption
            Me.Text = Mid(filename, InStrRev(filename, "\") + 1)
            Me.Tag = filename
            MainWindow1.stbStatusBar.Panels(2).Text = Me.Tag


            ' Same rule as above: a path is added to the recent list only if it is not already the
            ' first entry.
            If MainWindow1.mnuRecentDocument1.Text <> filename Then
                preferences1.addRecent(filename, assignedProject)
            End If

            thisLastsave = TimeOfDay          ' save the time of the last saved session
            MainWindow1.projectFiles.Update()
            MainWindow1.ProjectFolder.Update()
            MainWindow1.projectFiles.Refresh()
            MainWindow1.ProjectFolder.Refresh()
        Catch
            ' saveCancel tells the caller that the local write failed.
            MessageBox.Show("Error: Unable to save file locally, file cannot be uploaded", "ZenvaRo Pro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            saveCancel = True
        End Try

        ' finally update the datestamp for the file
        thisDateStamp = IO.File.GetLastWriteTime(filename)
    End Function
#End Region

End Class
