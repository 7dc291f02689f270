' Handlers for a preferences form that collect settings through the shared font, colour and file
' dialogs and save or apply them. Picked values go into text boxes as comma-and-space text, such
' as "R, G, B" or "family, size". The save handler later splits that text on ", ", so the formats
' have to match. The save handler turns the chosen format into a file extension and writes the
' settings as a fixed sequence of lines to a definition file. The dictionary and send-to handlers
' pass their values straight to the main window or to stored preferences.
Imports System.IO

Partial Public Class preferences
    Inherits System.Windows.Forms.Form

    Private Sub PowerButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton3.Click
        If FontDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        ' Produces "family, size", for example "Arial, 10", which the save handler splits into two
        ' lines; a fractional size such as 9.75 keeps its decimal part.
        docFont.Text = FontDialog1.Font.FontFamily.Name & ", " & FontDialog1.Font.SizeInPoints

    End Sub

    Private Sub docLineHighlight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles docLineHighlight.Click
        If ColorDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        ' Stores the colour as "R, G, B", for example "255, 255, 200", so the save handler can
        ' split it into three lines.
        highlightLineColour.Text = ColorDialog1.Color.R & ", " & ColorDialog1.Color.G & ", " & ColorDialog1.Color.B
    End Sub


    Private Sub PowerButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton7.Click
        If ColorDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        lineNumberBorderColour.Text = ColorDialog1.Color.R & ", " & ColorDialog1.Color.G & ", " & ColorDialog1.Color.B
    End Sub

    Private Sub PowerButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton4.Click
        ' OpenFileDialog1 is shared by several handlers, so the filter is narrowed to .exe only
        ' for this pick and then reset to all files.
        OpenFileDialog1.Filter = "Executable (.exe)|*.exe"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then executeApp.Text = OpenFileDialog1.FileName
        OpenFileDialog1.Filter = "All Files (*.*)|*.*"
    End Sub

    Private Sub PowerButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton6.Click
        OpenFileDialog1.Filter = "Executable (.exe)|*.exe"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then debugApp.Text = OpenFileDialog1.FileName
        OpenFileDialog1.Filter = "All Files (*.*)|*.*"
    End Sub



    Private Sub PowerButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton5.Click
        Dim fontParts, colourParts, formatExtension, definitionPath
        ' The labels must match the combo text exactly; any other text resets the combo to a
        ' prompt and returns before a file is opened.
        Select Case ComboBox1.Text
            Case "HTML (.htm)"
                formatExtension = "htm"
            Case "HTML (.html)"
                formatExtension = "html"
            Case "Active Server Pages (.asp)"
                formatExtension = "asp"
            Case "Active Server Pages (.asa)"
                formatExtension = "asa"
            Case "PHP (.php)"
                formatExtension = "php"
            Case "Cascading Style Sheets (.css)"
                formatExtension = "css"
            Case "JavaScript (.js)"
                formatExtension = "js"
            Case "VBScript (.vbs)"
                formatExtension = "vbs"
            Case "XML (.xml)"
                formatExtension = "xml"
            Case "SQL (.sql)"
                formatExtension = "sql"
            Case "Perl (.pl)"
                formatExtension = "pl"
            Case "CGI (.cgi)"
                formatExtension = "cgi"
            Case "ASP.NET VB.NET (.aspx)"
                formatExtension = "aspx"
            Case "BlitzBasic (.bb)"
                formatExtension = "bb"
            Case "C Sharp (.cs)"
                formatExtension = "cs"
            Case "VB.NET (.vb)"
                formatExtension = "vb"
            Case "3D Game Studio - A6 (.wdl)"
                formatExtension = "wdl"
            Case Else
                ComboBox1.Text = "Select Format"
                Return
        End Select
        ' For the "PHP (.php)" label this gives the startup folder plus \syntax\php.def.
        definitionPath = Application.StartupPath & "\syntax\" & formatExtension & ".def"
        ' The False argument overwrites any existing definition file instead of appending to it.
        Dim sw As New StreamWriter(CStr(definitionPath), False)

        ' The file's line layout is set only by the order of these WriteLine calls, so adding,
        ' removing or reordering a line shifts every line after it.
        sw.WriteLine(XMLDef.Text)
        colourParts = Split(docBackColour.Text, ", ")
        ' If the text holds fewer than three ", "-separated parts, indexing here throws before the
        ' file is closed.
        sw.WriteLine(colourParts(0))
        sw.WriteLine(colourParts(1))
        sw.WriteLine(colourParts(2))
        ' An empty line marks browser previews as enabled, and "NoBrowser" marks them as disabled.
        If webBrowserSupport.Text = "Browser Previews Enabled" Then
            sw.WriteLine("")
        Else
            sw.WriteLine("NoBrowser")
        End If
        fontParts = Split(docFont.Text, ", ")
        sw.WriteLine(fontParts(0))
        sw.WriteLine(fontParts(1))
        ' Boolean settings are written as their string form, "True" or "False".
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
        colourParts = Split(docDefaultTextColour.Text, ", ")
        sw.WriteLine(colourParts(0))
        sw.WriteLine(colourParts(1))
        sw.WriteLine(colourParts(2))
        ' Closing flushes the buffered lines and releases the file handle.
        sw.Close()
        sw = Nothing
    End Sub


    Private Sub spellingdictionary_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spellingdictionary.TextChanged
        ' The loading flag stops the dictionary from being reassigned while the form fields are
        ' being filled in.
        If staticMain.MainWindow1.loading = False Then

            ' Any exception from setting the dictionary file is discarded, so an invalid path
            ' leaves the previous dictionary in place.
            Try
                staticMain.MainWindow1.WordDictionary1.DictionaryFile = spellingdictionary.Text
            Catch
            End Try
        End If
    End Sub

    Private Sub PowerButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton8.Click
        OpenFileDialog1.Filter = "Executable (.exe)|*.exe"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then sendToPath.Text = OpenFileDialog1.FileName
        OpenFileDialog1.Filter = "All Files (*.*)|*.*"
        ' This runs even when the dialog is cancelled, so it stores whatever path is already in
        ' the box.
        staticMain.preferences1.setPref("sendTo", sendToPath.Text)
    End Sub
End Class
