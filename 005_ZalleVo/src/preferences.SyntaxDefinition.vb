Imports System.IO

Partial Public Class preferences
    Inherits System.Windows.Forms.Form

    Private Sub PowerButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton3.Click
        FontDialog1.ShowDialog()
        ' The size is SizeInPoints, so it can be fractional.
        docFont.Text = FontDialog1.Font.FontFamily.Name & ", " & FontDialog1.Font.SizeInPoints

    End Sub

    Private Sub docLineHighlight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles docLineHighlight.Click
        ColorDialog1.ShowDialog()
        ' Only R, G and B are kept, as decimals; alpha is dropped.
        highlightLineColour.Text = ColorDialog1.Color.R & ", " & ColorDialog1.Color.G & ", " & ColorDialog1.Color.B
    End Sub


    Private Sub PowerButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton7.Click
        ColorDialog1.ShowDialog()
        lineNumberBorderColour.Text = ColorDialog1.Color.R & ", " & ColorDialog1.Color.G & ", " & ColorDialog1.Color.B
    End Sub

    Private Sub PowerButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton4.Click
        OpenFileDialog1.Filter = "Executable (.exe)|*.exe"
        OpenFileDialog1.ShowDialog()
        executeApp.Text = OpenFileDialog1.FileName
        ' The shared dialog goes back to all files so later users of it are not limited to .exe.
        OpenFileDialog1.Filter = "All Files (*.*)|*.*"
    End Sub

    Private Sub PowerButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton6.Click
        OpenFileDialog1.Filter = "Executable (.exe)|*.exe"
        OpenFileDialog1.ShowDialog()
        debugApp.Text = OpenFileDialog1.FileName
        OpenFileDialog1.Filter = "All Files (*.*)|*.*"
    End Sub



    Private Sub PowerButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton5.Click
        Dim tempText, tempFrame, Theme1, Theme
        Select Case ComboBox1.Text
            Case "HTML (.htm)"
                Theme1 = "htm"
            Case "HTML (.html)"
                Theme1 = "html"
            Case "Active Server Pages (.asp)"
                Theme1 = "asp"
            Case "Active Server Pages (.asa)"
                Theme1 = "asa"
            Case "PHP (.php)"
                Theme1 = "php"
            Case "Cascading Style Sheets (.css)"
                Theme1 = "css"
            Case "JavaScript (.js)"
                Theme1 = "js"
            Case "VBScript (.vbs)"
                Theme1 = "vbs"
            Case "XML (.xml)"
                Theme1 = "xml"
            Case "SQL (.sql)"
                Theme1 = "sql"
            Case "Perl (.pl)"
                Theme1 = "pl"
            Case "CGI (.cgi)"
                Theme1 = "cgi"
            Case "ASP.NET VB.NET (.aspx)"
                Theme1 = "aspx"
            Case "BlitzBasic (.bb)"
                Theme1 = "bb"
            Case "C Sharp (.cs)"
                Theme1 = "cs"
            Case "VB.NET (.vb)"
                Theme1 = "vb"
            Case "3D Game Studio - A6 (.wdl)"
                Theme1 = "wdl"
            ' An unlisted type resets the prompt and returns before any file is opened, so nothing
            ' is written.
            Case Else
                ComboBox1.Text = "Select Format"
                Return
        End Select
        ' For example, "Cascading Style Sheets (.css)" saves to syntax\css.def under the startup
        ' folder.
        Theme = Application.StartupPath & "\syntax\" & Theme1 & ".def"
        ' Opening with append set to False replaces the whole definition file for this type each
        ' time.
        Dim sw As New StreamWriter(CStr(Theme), False)

        ' Each value goes on its own line with no key, so line order is the file's layout. Adding
        ' or moving a line shifts every value after it.
        sw.WriteLine(XMLDef.Text)
        ' The text must have three parts separated by ", ", as the colour buttons write it. For
        ' example, "255, 0, 0" becomes three lines: 255, 0 and 0.
        tempFrame = Split(docBackColour.Text, ", ")
        sw.WriteLine(tempFrame(0))
        sw.WriteLine(tempFrame(1))
        sw.WriteLine(tempFrame(2))
        If webBrowserSupport.Text = "Browser Previews Enabled" Then
            ' An empty line means previews are on. Any other combo text writes "NoBrowser".
            sw.WriteLine("")
        Else
            sw.WriteLine("NoBrowser")
        End If
        ' The font text is expected as "family, size" from the font button. For example,
        ' "Consolas, 9.75" writes "Consolas" and then "9.75".
        tempText = Split(docFont.Text, ", ")
        sw.WriteLine(tempText(0))
        sw.WriteLine(tempText(1))
        ' Check states are written as the text True or False.
        sw.WriteLine(showIndent.Checked)
        Dim lineNumberBorderColourTemp As Object = Split(lineNumberBorderColour.Text, ", ")
        sw.WriteLine(lineNumberBorderColourTemp(0))
        sw.WriteLine(lineNumberBorderColourTemp(1))
        sw.WriteLine(lineNumberBorderColourTemp(2))
        sw.WriteLine(executeApp.Text)
        sw.WriteLine(debugApp.Text)
        sw.WriteLine(showLineNumbers.Checked)
        sw.WriteLine(showGlyphs.Checked)
        sw.WriteLine(dochighlightOn.Checked)
        Dim highlightLineTemp As Object = Split(highlightLineColour.Text, ", ")
        sw.WriteLine(highlightLineTemp(0))
        sw.WriteLine(highlightLineTemp(1))
        sw.WriteLine(highlightLineTemp(2))
        tempFrame = Split(docDefaultTextColour.Text, ", ")
        sw.WriteLine(tempFrame(0))
        sw.WriteLine(tempFrame(1))
        sw.WriteLine(tempFrame(2))
        sw.Close()
        sw = Nothing
    End Sub


    Private Sub spellingdictionary_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spellingdictionary.TextChanged
        ' This is skipped while the main window is loading, so filling the box at startup does not
        ' reassign the dictionary file.
        If staticMain.MainWindow1.loading = False Then

            Try
                staticMain.MainWindow1.WordDictionary1.DictionaryFile = spellingdictionary.Text
            Catch
            End Try
        End If
    End Sub

    Private Sub PowerButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton8.Click
        OpenFileDialog1.Filter = "Executable (.exe)|*.exe"
        OpenFileDialog1.ShowDialog()
        sendToPath.Text = OpenFileDialog1.FileName
        OpenFileDialog1.Filter = "All Files (*.*)|*.*"
        ' This path is stored as a preference at once, not in the type's definition file.
        staticMain.preferences1.setPref("sendTo", sendToPath.Text)
    End Sub
End Class
