' Shows the progress of an FTP transfer and lets the user stop it. Progress events update the bar
' and the kilobyte label. The cancel button sets a flag that the next progress event acts on. A
' countdown timer disconnects when it reaches zero.
Imports DevPower.Net


Partial Public Class ftpTransfer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


    ''' <summary>
    ''' Set to 1 by the cancel button; each progress event checks it to cancel, disconnect and hide.
    ''' </summary>
    Public cancelDown = 0
    ''' <summary>
    ''' Seconds left on the selfClose countdown shown on the button; it disconnects at zero.
    ''' </summary>
    Public timer = 10

    Private Sub Ftp1_TransferCancelling(ByVal sender As Object, ByVal e As DevPower.Net.Ftp.TransferEventArgs) Handles Ftp1.TransferCancelling


    End Sub

    Private Sub Ftp1_TransferProgress(ByVal sender As Object, ByVal e As DevPower.Net.Ftp.TransferProgressEventArgs) Handles Ftp1.TransferProgress
        ProgressBar1.Maximum = e.TotalBytes
        Dim temp
        temp = e.TransferredBytes
        Try
            ProgressBar1.Value = temp
        Catch
            'exception probably occured here due to variant type being too big, but increment bar.
        End Try

        ' CInt rounds, so 1536 of 4096 bytes shows "2/4Kb".
        transfered.Text = CInt(temp / 1024) & "/" & CInt(e.TotalBytes / 1024) & "Kb"
        If cancelDown = 1 Then
            e.Cancel = True
            cancelDown = 1
            Ftp1.Disconnect()
            Me.Hide()
        End If
        ' Lets the cancel click be processed during the transfer.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        cancelDown = 1
        staticMain.MainWindow1.TabbedGroups1.Enabled = True
        Me.Hide()
    End Sub

    Private Sub selfClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selfClose.Tick
        timer -= 1
        btnCancel.Text = "Close (" & timer & ")"
        If timer = 0 Then
            selfClose.Enabled = False
            Ftp1.Disconnect()
        End If
    End Sub

End Class
