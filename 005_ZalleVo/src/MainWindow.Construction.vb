Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Forms Designer generated code "

    Public Sub New()
        MyBase.New()

        ' These flags are set before InitializeComponent so that any event handler fired while the
        ' designer code builds the controls already sees them.
        myPageAlreadySetUp = False
        loading = True

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call; when run from the
        ' finalizer they may already be collected.
        If disposing Then
            ' Guards the case where the components container was never created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is true, so the form's own handle and child controls are
        ' always released.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
