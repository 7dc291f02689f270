' MainWindow
Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region " Components and Controls "

#End Region '/ Components and Controls

End Class
