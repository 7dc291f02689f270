' Construction runs the base constructor first, then InitializeComponent to set up the component.
Partial Public Class ColorPicker

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
