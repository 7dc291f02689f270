''' <summary>
''' Splits the text of MainWindow1.hcProClipboard into segments in sElements. Element 0 holds any
''' text before the first number, and each later element starts with one run of digits and then
''' collects the non-digit text that follows it.
''' </summary>
Public Class incrementalPaste

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Function convertClipboard()
        Dim sChar As Object
        Dim txtCopy As Object = MainWindow1.hcProClipboard.Text
        Dim sElements(1000) As Object
        Dim i As Object = 0
        Dim iChar As Integer = 1
        Dim digits As Object
        Dim x As Integer
        Dim c As Integer


        For c = iChar To Len(txtCopy)
            sChar = Mid(txtCopy, c, 1)

            ' Non-digits are appended to the current element, so for "ab12cd" the "a" and "b" go
            ' to element 0 and "cd" later joins "12".
            If InStr("0123456789", sChar) = 0 Then
                sElements(i) &= sChar
            Else
                digits = ""
                For x = c To Len(txtCopy)
                    If InStr("0123456789", Mid(txtCopy, x, 1)) <> 0 Then
                        digits &= Mid(txtCopy, x, 1)
                    Else
                        ' Setting c to the last digit makes the outer Next resume at the first
                        ' non-digit, so a number is not split. For "ab12cd", c becomes 4, giving
                        ' element 1 "12cd".
                        c = x - 1
                        Exit For
                    End If
                Next
                i = i + 1
                sElements(i) &= digits
            End If

        Next


    End Function


End Class
