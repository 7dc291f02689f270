' Lets the user browse folders on an FTP server and pick one as the project's remote path. On load
' it copies connection settings from projectEditor1 into Ftp1, connects, and lists only the
' folders of the current directory. Selecting an item builds a full path from its owner folder and
' name. Double-clicking an item changes into that folder and relists it through refreshList.
' remotePath keeps the path last shown in the transfered label, and PowerButton1 writes it back to
' projectEditor1 before closing.
Partial Public Class ftpBrowser

    Private remotePath As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub ftpBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Showing the form and pumping messages lets it paint before the connection attempt
        ' starts.
        Application.DoEvents()
        Me.Show()
        Application.DoEvents()
        With Me
            Try
                .Ftp1.AlwaysIncludeFolders = True
                .Ftp1.Passive = projectEditor1.ftpPASVOn.Checked
                .Ftp1.Server = projectEditor1.ftpServer.Text
                .Ftp1.Username = projectEditor1.ftpUsername.Text
                .Ftp1.Password = projectEditor1.ftpPassword.Text
                ' An empty port box becomes 21 so the Integer conversion below succeeds;
                ' non-numeric text still throws and its message ends up in the label.
                If projectEditor1.ftpPort.Text = "" Then projectEditor1.ftpPort.Text = 21
                .Ftp1.Port = CType(projectEditor1.ftpPort.Text, Integer)
                If projectEditor1.ftpTransferMode.Text = "Binary" Then
                    .Ftp1.TransferMode = DevPower.Net.Ftp.TransferType.Binary
                Else
                    .Ftp1.TransferMode = DevPower.Net.Ftp.TransferType.Ascii
                End If
                .Ftp1.ConnectTimeOutMS = 10000
                .transfered.Text = "Connecting"
                Application.DoEvents()
                .Ftp1.BackgroundTransfer = True
                .Ftp1.Connect()
                .transfered.text = ftp1.CD
                ' Until the user picks a folder, remotePath is the server's directory after
                ' connecting.
                remotePath = .transfered.Text
            Catch ex As Exception
                .transfered.Text = ex.Message
            End Try
            ' This runs even if connecting failed; any listing error is swallowed and the list is
            ' left untouched.
            Try
                Dim objList = ftp1.SortList(ftp1.List)
                .filelist.Items.Clear()
                ' The parent entry "../" has no owner subitem, so selecting it fails the path
                ' lookup below.
                If .ftp1.CD <> "/" Then .filelist.Items.Add("../")
                Dim lvi As ListViewItem
                For Each objItem As DevPower.Net.Ftp.ListItem In objList
                    If objItem.ItemType = DevPower.Net.Ftp.ListItemType.Folder Then
                        lvi = .filelist.Items.Add(objItem.Name)
                        lvi.SubItems.Add(objItem.OwnerFolder)
                    End If
                Next
            Catch

            End Try
        End With
    End Sub

    Private Sub filelist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles filelist.SelectedIndexChanged
        Try
            Dim sText = Me.filelist.SelectedItems(0).SubItems.Item(1).Text
            ' Owner "/pub" with name "docs" gives "/pub/docs", while owner "/" gives "/docs"
            ' without a doubled slash.
            If Mid(sText, Len(sText)) <> "/" Then sText &= "/"
            sText &= Me.filelist.SelectedItems(0).Text
            Me.transfered.Text = sText
            remotePath = sText
        Catch
            'nothing was selected.
        End Try
    End Sub

    Private Sub filelist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles filelist.DoubleClick
        transfered.Text = "Retrieving Folder List..." : Application.DoEvents()
        Try
            ' Subitem 0 is the item's own text, so this changes into a folder relative to the
            ' current one, and "../" moves up a level.
            Me.ftp1.CD = Me.filelist.SelectedItems(0).SubItems.Item(0).Text
            Me.transfered.Text = Ftp1.CD
            remotePath = Me.transfered.Text
        Catch ex As Exception
            Me.transfered.Text = ex.Message
            Exit Sub
        End Try
        Me.refreshList()
    End Sub

    Function refreshList()
        Dim list = ftp1.SortList(ftp1.List)
        ' Unlike the load handler, this adds "../" even at the root.
        filelist.Items.Clear() : filelist.Items.Add("../")
        Dim lvi As ListViewItem
        For Each objItem As DevPower.Net.Ftp.ListItem In list
            If objItem.ItemType = DevPower.Net.Ftp.ListItemType.Folder Then
                lvi = Me.filelist.Items.Add(objItem.Name)
                lvi.SubItems.Add(objItem.OwnerFolder)
            End If
        Next
    End Function

    Private Sub PowerButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton1.Click
        ' The last folder path shown in the label becomes the project's remote path.
        If remotePath IsNot Nothing Then projectEditor1.ftpRemotePath.Text = remotePath
        Me.Close()
    End Sub
End Class
