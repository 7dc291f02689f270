' An about dialog that fills its labels on load with the version, licence holder, company and
' product text, opens the product or order address when a link is clicked, and closes from its
' button.
#Region " Option Statements "

Option Explicit On 

#End Region

Public Class about

    Private Sub PowerButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PowerButton1.Click
        Me.Close()
    End Sub

    Private Sub label10_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles label10.LinkClicked
        ' Process.Start passes the address to the shell, which opens a web link in the default
        ' browser.
        Process.Start(productOrderURL)
    End Sub

    Private Sub about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Joins the three parts with dots, so 2, 1 and 7 give "2.1.7".
        Me.version.Text = VersionMajor & "." & VersionMinor & "." & VersionBuild
        Me.licencedTo.Text = secureMe1.getUsername()
        Me.company.Text = secureMe1.getCompany()

        AboutTitle.Text = UpdateID
        aboutHead.Text = "About " & UpdateID
        brief.Text = productBrief

    End Sub

    Private Sub label6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles label6.LinkClicked
        Process.Start(productURL)
    End Sub
End Class
