''' <summary>
''' A dialog that lists files from the application's templates folder and either opens one as a
''' template through MainWindow1.openDocumentTemplate or opens a blank document. On load, the folder
''' tree is rooted at that folder and attached to the list view. A double-click or the Open Template
''' button passes the selected file's full path, "Temp" and the project name from
''' MainWindow1.projectSelect. When projectSelect still reads "Select Project...", an empty string
''' is passed as the project name. The form hides itself only after the open call returns, and any
''' exception is swallowed, which leaves the form showing.
''' </summary>
Public Class frmTemplates
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmNewDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        templatesFolder.RootFolder = Application.StartupPath & "\templates\"
        templatesFolder.TopNode.Text = "Templates"
        templatesView.FolderTree = templatesFolder
        templatesView.View = ZenvaRo.Win.FileSystemControls.View.SmallIcon
    End Sub

    Private Sub templatesView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles templatesView.DoubleClick

        Try
            'open it as a template
            MainWindow1.openDocumentTemplate(templatesView.SelectedItem.FullName, "Temp", If(MainWindow1.projectSelect.Text = "Select Project...", "", MainWindow1.projectSelect.Text))
            Me.Hide()
        Catch
        End Try

    End Sub

    Private Sub btnOpenTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenTemplate.Click
        Try
            'Get current project name if there is one
            Dim projectName = MainWindow1.projectSelect.Text
            If projectName = "Select Project..." Then projectName = ""

            'open the template form
            MainWindow1.openDocumentTemplate(templatesView.SelectedItem.FullName, "Temp", projectName)
            Me.Hide()
        Catch
        End Try
    End Sub

    Private Sub btnOpenBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenBlank.Click
        Try
            'Get current project name if there is one
            Dim projectName = MainWindow1.projectSelect.Text
            If projectName = "Select Project..." Then projectName = ""

            'open a blank document
            MainWindow1.openBlankDocument("Untitled." & preferences1.getPrefVal("defaultSaveFormat", "html"))
            Me.Hide()
        Catch
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Hide, unlike Close, keeps this form instance alive so that it can be shown again.
        Me.Hide()
    End Sub

    Private Sub templatesView_ItemActivate(ByVal sender As Object, ByVal e As ZenvaRo.Win.FileSystemControls.ItemActivateEventArgs) Handles templatesView.ItemActivate

    End Sub
End Class
