Public Class openAnyway

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Holds "Open", "OpenIn" or "Cancel" from the last button clicked, and stays Nothing until one
    ''' is.
    ''' </summary>
    Friend optionSelected As Object

    Private Sub btnOpenHC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenHC.Click
        optionSelected = "Open"
        ' Closing a form shown with ShowDialog hides it and keeps it, so the caller can still read optionSelected.
        Me.Close()
    End Sub

    Private Sub btnOpenAssociated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenAssociated.Click
        optionSelected = "OpenIn"
        Me.Close()
    End Sub

    Private Sub btnCancelOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelOpen.Click
        optionSelected = "Cancel"
        Me.Close()
    End Sub
End Class
