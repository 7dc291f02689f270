Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Windows.Forms

Public Class projectEditor
    Inherits System.Windows.Forms.Form
    Dim currentProject
    ''' <summary>
    ''' Fills the form from the named project's file and switches the editor into Apply mode. The
    ''' lines are read in the same fixed order that AddProject_ClickEvent writes them, so the two
    ''' methods must change together. Because Option Strict is Off, the check boxes accept the
    ''' "True"/"False" text that was written from Boolean values.
    ''' </summary>
    Public Function showProjectEdit(ByVal selectedProject) As Object

        ' An empty name leaves the form unchanged. A cleared list selection also leads here, since
        ' Nothing compares equal to an empty string.
        If selectedProject = "" Then
            Exit Function
        End If

        If File.Exists(Application.StartupPath + "\projects\" + selectedProject + ".HCP") = True Then
            Dim fsPath As New FileStream(Application.StartupPath + "\projects\" + selectedProject + ".HCP", FileMode.Open)
            Dim srPath As New StreamReader(fsPath)
            Dim line
            ProjectName.Text = selectedProject
            ' The file order is: path, type, server, user name, password, port, passive flag,
            ' remote path, server mapping flag, base URL, transfer mode and save-upload flag.
            line = srPath.ReadLine()
            ProjectPath.Text = line
            line = srPath.ReadLine()
            projectType.Text = line
            line = srPath.ReadLine
            ftpServer.Text = line
            line = srPath.ReadLine
            ftpUsername.Text = line
            line = srPath.ReadLine
            ftpPassword.Text = line
            line = srPath.ReadLine
            ftpPort.Text = line
            line = srPath.ReadLine
            ' This is a late-bound conversion, so a line such as "True" becomes True; text that is
            ' not a Boolean would throw here.
            ftpPASVOn.Checked = line
            line = srPath.ReadLine
            ftpRemotePath.Text = line
            line = srPath.ReadLine
            ServerMappingChk.Checked = line
            line = srPath.ReadLine
            baseUrl.Text = line
            line = srPath.ReadLine
            ftpTransferMode.Text = line
            line = srPath.ReadLine
            ftpOnSave.Checked = line
            srPath.Close()
            fsPath.Close()
            'disable name and change text to apply
            ProjectName.Enabled = False
            AddProject.Text = "Apply"
            ' This repeats the rule in projectType_SelectedIndexChanged: only the web type keeps
            ' FTP settings, and every other type resets them to placeholders and disables both
            ' panels.
            If projectType.Text = "Web Site / Web Application" Then
                ftpPanel.Enabled = True
                serverPanel.Enabled = True

            Else
                ftpServer.Text = "ftp."
                ftpUsername.Text = ""
                ftpPassword.Text = ""
                ftpPort.Text = "21"
                ftpPASVOn.Checked = True
                ftpRemotePath.Text = "/"
                ftpPanel.Enabled = False
                serverPanel.Enabled = False
            End If
        Else
            MsgBox("Error: Cannot find project file", MsgBoxStyle.Critical, "ZenvaRo Pro")
        End If
    End Function
    Private Sub projectList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectList.Click

    End Sub

    ''' <summary>
    ''' The button caption acts as the mode flag. showProjectEdit sets "Apply" and
    ''' btnNewProject_Click sets "Add"; both branches write the same twelve lines.
    ''' </summary>
    Private Sub AddProject_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddProject.Click
        If AddProject.Text = "Apply" Then
            Try
                'open file - No reserve name check performed
                Dim writer As New StreamWriter(Application.StartupPath + "\projects\" + ProjectName.Text + ".HCP", False)
                writer.WriteLine(ProjectPath.Text)
                writer.WriteLine(projectType.Text)
                writer.WriteLine(ftpServer.Text)
                writer.WriteLine(ftpUsername.Text)
                writer.WriteLine(ftpPassword.Text)
                writer.WriteLine(ftpPort.Text)
                ' A Boolean is written as "True" or "False", which showProjectEdit converts back
                ' when loading.
                writer.WriteLine(ftpPASVOn.Checked)
                writer.WriteLine(ftpRemotePath.Text)
                writer.WriteLine(ServerMappingChk.Checked)
                writer.WriteLine(baseUrl.Text)
                writer.WriteLine(ftpTransferMode.Text)
                writer.WriteLine(ftpOnSave.Checked)
                writer.Close()
                writer = Nothing
                'popup complete
                MsgBox("Project successfully updated", MsgBoxStyle.OKOnly, "ZenvaRo Pro")
            Catch
                MsgBox("Project could not be updated", MsgBoxStyle.OKOnly, "ZenvaRo Pro")
            End Try
        Else
            Try
                'open file - No reserve name check performed
                Dim writer As New StreamWriter(Application.StartupPath + "\projects\" + ProjectName.Text + ".HCP", False)
                writer.WriteLine(ProjectPath.Text)
                writer.WriteLine(projectType.Text)
                writer.WriteLine(ftpServer.Text)
                writer.WriteLine(ftpUsername.Text)
                writer.WriteLine(ftpPassword.Text)
                writer.WriteLine(ftpPort.Text)
                writer.WriteLine(ftpPASVOn.Checked)
                writer.WriteLine(ftpRemotePath.Text)
                writer.WriteLine(ServerMappingChk.Checked)
                writer.WriteLine(baseUrl.Text)
                writer.WriteLine(ftpTransferMode.Text)
                writer.WriteLine(ftpOnSave.Checked)
                writer.Close()
                writer = Nothing
                'popup complete
                getProjectLists()
                MsgBox("Project successfully added", MsgBoxStyle.OKOnly, "ZenvaRo Pro")
            Catch
                MsgBox("Project could not be added", MsgBoxStyle.OKOnly, "ZenvaRo Pro")
            End Try
            End If
    End Sub

    Private Sub btnBrowseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFolder.Click
        ' Cancelling the dialog keeps the current path.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        Try
            ProjectPath.Text = FolderBrowserDialog1.SelectedPath
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form for a new record. It unlocks the name and sets the caption to "Add" so the
    ''' next save goes through the add branch.
    ''' </summary>
    Private Sub btnNewProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewProject.Click
        Try
            'clear form
            ProjectName.Text = "New Project"
            projectType.Text = "Web Site / Web Application"
            ProjectName.Enabled = True
            ProjectPath.Text = ""
            ServerMappingChk.Checked = False
            baseUrl.Text = "http://"
            ' This later assignment wins, so the type box ends up empty after a reset.
            projectType.Text = ""
            ftpPassword.Text = ""
            ftpPASVOn.Checked = True
            ftpPort.Text = "21"
            ftpRemotePath.Text = "\"
            ftpServer.Text = "ftp."
            ftpUsername.Text = ""
            AddProject.Text = "Add"
        Catch
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The form is hidden rather than closed, so the same instance can be shown again with its
    ''' fields intact.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        preferences1.savePrefs()
        Me.Hide()

    End Sub

    Private Sub btnDeleteProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteProject.Click
        Dim retVal
        Try
            ' The project name comes from the list selection, and the same text builds the file
            ' path that gets deleted.
            retVal = MsgBox("Are you sure you wish to delete the project '" & projectList.SelectedItem & "'", MsgBoxStyle.YesNo, "ZenvaRo Pro")
            If retVal = vbYes Then
                File.Delete(Application.StartupPath + "\projects\" + projectList.SelectedItem + ".HCP")
                getProjectLists()
                ' The main window's label is reset because the deleted project may have been the
                ' one it showed.
                MainWindow1.projectSelect.Text = "No Project Selected"
                MsgBox("Project successfully deleted", MsgBoxStyle.OKOnly, "ZenvaRo Pro")
            End If
        Catch
            MsgBox("Project could not be deleted", MsgBoxStyle.OKOnly, "ZenvaRo Pro")
        End Try
    End Sub

    ''' <summary>
    ''' Choosing a list entry loads that project and puts the form in Apply mode.
    ''' </summary>
    Private Sub projectList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectList.SelectedIndexChanged
        'Get Details Of Project To Edit
        showProjectEdit(projectList.SelectedItem)
    End Sub
    ''' <summary>
    ''' Typed characters are discarded so the transfer mode can only be picked from the list.
    ''' </summary>
    Private Sub ftpTransferMode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ftpTransferMode.KeyPress
        e.Handled = True
    End Sub

    Private Sub ftpBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ftpBrowse.Click
        ' "ftp." is the placeholder that the reset code writes, so it counts as no server entered.
        If ftpServer.Text = "" Or ftpServer.Text = "ftp." Then
            MsgBox("Please enter the login details for your FTP Server", MsgBoxStyle.Critical, "ZenvaRo Pro")
        Else
            ' The browser is shown modally, so this handler waits until it closes.
            Dim form As New ftpBrowser()
            form.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' A non-web type clears the server details back to defaults and disables the FTP and server
    ''' panels. A web type only re-enables the panels and keeps the fields.
    ''' </summary>
    Private Sub projectType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles projectType.SelectedIndexChanged
        If projectType.Text = "Web Site / Web Application" Then
            ftpPanel.Enabled = True
            serverPanel.Enabled = True

        Else
            ftpServer.Text = "ftp."
            ftpUsername.Text = ""
            ftpPassword.Text = ""
            ftpPort.Text = "21"
            ftpPASVOn.Checked = True
            ftpRemotePath.Text = "/"
            ftpPanel.Enabled = False
            serverPanel.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Unchecking server mapping clears the base URL, while checking it leaves the field as it is.
    ''' </summary>
    Private Sub ServerMappingChk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ServerMappingChk.CheckedChanged
        If ServerMappingChk.Checked = False Then
            baseUrl.Text = ""
        End If
    End Sub

End Class
