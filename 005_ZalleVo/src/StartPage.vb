' A start-page control that passes clicks on its labels and links to the shared MainWindow1 object
' and starts outside processes for the web, update and help links. Task labels show the task host,
' and project labels copy their caption into the project selector. Files dropped onto the control
' are opened one at a time through MainWindow1.openDocument, but only after DragEnter has accepted
' the file-drop data. Resizing keeps the banner centred.
Option Strict Off
Option Explicit On 
Public Class StartPage
    Inherits System.Windows.Forms.UserControl
#Region "Window Management Code"

    Private Sub StartPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' One handler serves all four task labels, so whichever is clicked, the same task host is
    ''' shown.
    ''' </summary>
    Private Sub welTask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles welTask1.Click, welTask2.Click, welTask3.Click, welTask4.Click
        MainWindow1.hostTasks.Show()
    End Sub

    Private Sub welcomeProject1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles welcomeProject1.Click
        ' The label's caption becomes the selector's text, which picks that project; the next two
        ' handlers do the same for their own labels.
        MainWindow1.projectSelect.Text = welcomeProject1.Text
    End Sub

    Private Sub welcomeProject2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles welcomeProject2.Click
        MainWindow1.projectSelect.Text = welcomeProject2.Text
    End Sub

    Private Sub welcomeProject3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles welcomeProject3.Click
        MainWindow1.projectSelect.Text = welcomeProject3.Text
    End Sub

#End Region

#Region "Soft-key Handlers"

    Private Sub newDoc_LinkClicked(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles newDoc.LinkClicked
        MainWindow1.CreateNewDocument()
    End Sub

    Private Sub StartProject_LinkClicked(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles StartProject.LinkClicked
        projectEditor1.Show()
    End Sub

    Private Sub openExisting_LinkClicked(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles openExisting.LinkClicked
        MainWindow1.openDocumentPrompt()
    End Sub

    Private Sub purchase_LinkClicked(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles purchase.LinkClicked
        ' Process.Start hands the address to the shell, which opens it in the default browser; the
        ' website link below opens the same address.
        System.Diagnostics.Process.Start("http://www.vendor.example/productDisplay.asp?id=95")
    End Sub

    Private Sub website_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles website.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor.example/productDisplay.asp?id=95")
    End Sub

#End Region

    Private Sub StartPage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' 496 is taken as the banner's width, so a host width of 800 gives Left = (800 - 496) / 2
        ' = 152; Option Strict Off lets the Double result convert to Integer implicitly.
        banner.Left = (bannerHost.Width - 496) / 2

    End Sub

    Private Sub checkUpdate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles checkUpdate.LinkClicked
        ' The path is built from the running executable's folder, so the updater must sit beside
        ' it; the help file below depends on the same folder.
        System.Diagnostics.Process.Start(System.Windows.Forms.Application.StartupPath + "\webUpdater.exe")
    End Sub

    Private Sub openHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles openHelp.LinkClicked
        System.Diagnostics.Process.Start(System.Windows.Forms.Application.StartupPath + "\userguide\HCPro.chm")
    End Sub

    Private Sub StartPage_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop

        Dim i As Integer
        Dim arr() As String
        ' FileDrop data is an array of full paths, and Option Strict Off allows assigning the
        ' Object to it without a cast.
        arr = e.Data.GetData("FileDrop", False)
        For i = 0 To arr.Length - 1
            MainWindow1.openDocument(arr(i), "Temp", "")
        Next

    End Sub

    Private Sub StartPage_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter

        ' Setting the effect to None for other data stops the drop, so DragDrop only runs when
        ' file paths are present.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
End Class
