' Builds an HTML help page for a keyword from a plain-text .ahlp file in the application's help
' folder for the given file type. It then writes the page into the main window's help browser. A
' line that starts with # becomes a blue bold heading and sets the current category. Every other
' line goes through clearHTML with that category. If no file exists for the keyword, only a
' closing body tag is written.
Imports System.IO

Module ActiveHelpFunctions
    Public Function findActiveHelp(ByVal keyword, ByVal filetype)
        Dim body As String
        If File.Exists(Application.StartupPath & "\help\" & filetype & "\" & keyword & ".ahlp") Then
            Dim fileName, fileData, lines, line
            Dim sr As System.IO.StreamReader
            Try
                fileName = Application.StartupPath & "\help\" & filetype & "\" & keyword & ".ahlp"
                sr = New System.IO.StreamReader(CStr(fileName))
            Catch
                MsgBox("Error tag definition file not found", MsgBoxStyle.Critical, "ZenvaRo Pro")
                Exit Function
            End Try
            Try
                fileData = sr.ReadToEnd()
            Catch
                sr.Close()
                MsgBox("Error reading help file", MsgBoxStyle.Critical, "ZenvaRo Pro")
                Exit Function
            End Try
            body = "<body topmargin=2 leftmargin=2 style='font-family:Arial;font-size:9pt;'>"
            'split into lines
            lines = Split(fileData, ChrW(13) & ChrW(10))
            Dim cat
            cat = ""
            Dim x As Integer
            For x = 0 To UBound(lines)
                line = lines(x)
                If Mid(line, 1, 1) = "#" Then
                    'we have a category title
                    cat = Mid(line, 2)
                    body = body & "<span style='font-family:Arial;font-size:11pt;color:#3333ff'><b>" & Mid(line, 2) & "</b></span><br />"
                Else
                    ' The category of the nearest # heading above decides whether the line's
                    ' markup is escaped, and each entry is followed by a blank line.
                    body = body & clearHTML(line, (cat)) & "<br /><br />"
                End If
                line = ""
            Next
            sr.Close()
        End If
        body = body & "</body>"
        'send the page to the help browser
        Dim dom As Object
        ' The document is reached late-bound, and open, write and close replace its whole contents
        ' on every call.
        dom = MainWindow1.ActiveHelpBrowser.Document
        dom.open()
        dom.write(body)
        dom.close()
        dom = Nothing
    End Function

    Public Function clearHTML(ByVal str, ByVal cat)
        ' Only these two categories show markup literally, so "<b>" becomes "&lt;b&gt;". Text in
        ' other categories goes in as HTML.
        If cat = "Tag Name" Or cat = "Example" Then
            Try
                str = Replace(str, "<", "&lt;")
                str = Replace(str, ">", "&gt;")
            Catch
            End Try
        End If
        clearHTML = str
    End Function
End Module
