' Shows popups in the current document window's editor: an info tip from a given string, an info
' tip built from a four-line file, and a member list built from a comma-separated file. Each
' routine gets the active docWindow through getCurrentDocumentWindow, clears the popup's earlier
' content, fills it and then shows it, so a popup holds only the latest call's content. Files are
' read whole and split on CRLF. If a file cannot be opened or read, the routine returns before it
' touches the editor.
Imports ActiproSoftware.SyntaxEditor
Imports System.IO

Module ActiproFunctions
    Public Function ShowInfoTip(ByVal tipDetails)
        Dim ws As docWindow = getCurrentDocumentWindow()
        Dim startPos As Integer = ws.codeWindow2.SelectedView.Selection.EndOffset

        ws.codeWindow2.IntelliPrompt.InfoTip.Info.Clear()
        Try
            ' A failure in Add is swallowed, and the tip is still shown, possibly empty.
            ws.codeWindow2.IntelliPrompt.InfoTip.Info.Add(tipDetails)
        Catch
        End Try

        ' Show gets EndOffset minus 10, so a selection that ends at offset 120 places the tip at
        ' 110.
        ws.codeWindow2.IntelliPrompt.InfoTip.Show(startPos - 10)

    End Function

    Public Function ShowInfoTipFile(ByVal tipFile)
        'open the file
        Dim sr As StreamReader
        Try
            sr = New StreamReader(CStr(tipFile))
        Catch
            Exit Function
        End Try
        Dim fd
        Try
            fd = sr.ReadToEnd()
            sr.Close()
            sr = Nothing
        Catch
            sr.Close()
            Exit Function
        End Try
        'split into lines
        Dim lines() = Split(fd, vbCrLf)
        'First line is always method and parameters
        Dim sig = lines(0)
        Dim param = lines(1)
        Dim ret = lines(2)
        Dim descr = lines(3)
        Dim str
        ' The signature goes in bold, then the parameter line, " : " and the return line at 10pt,
        ' with the description below. For example, "Foo", "(a)", "String" and "Joins" give "Foo(a)
        ' : String" over "Joins".
        str = "<span style='font-size:10pt;'><b>" & sig & "</b>" & param & " : " & ret & "</span><br/>" & descr
        Dim ws As docWindow = getCurrentDocumentWindow()
        Dim startPos As Integer = ws.codeWindow2.SelectedView.Selection.EndOffset

        ws.codeWindow2.IntelliPrompt.InfoTip.Info.Clear()
        Try
            ws.codeWindow2.IntelliPrompt.InfoTip.Info.Add(str)
        Catch
        End Try

        ws.codeWindow2.IntelliPrompt.InfoTip.Show(startPos - 10)
    End Function


    Public Function ShowInfoListFile(ByVal tipFile)
        'open the file
        Dim sr As StreamReader
        Try
            sr = New StreamReader(CStr(tipFile))
        Catch
            Exit Function
        End Try
        Dim fd
        Try
            fd = sr.ReadToEnd()
            sr.Close()
            sr = Nothing
        Catch
            sr.Close()
            Exit Function
        End Try
        'split into lines
        Dim lines() = Split(fd, vbCrLf)
        Dim ws As docWindow = getCurrentDocumentWindow()
        Dim startPos As Integer = ws.codeWindow2.SelectedView.Selection.EndOffset

        Dim iconNames(10)
        iconNames(0) = ActiproSoftware.Products.SyntaxEditor.IconResource.Patterns_Class
        iconNames(1) = ActiproSoftware.Products.SyntaxEditor.IconResource.Patterns_CrystalTree
        iconNames(2) = ActiproSoftware.Products.SyntaxEditor.IconResource.Math
        Dim name, kind, descr
        ws.codeWindow2.IntelliPrompt.MemberList.ImageList = SyntaxEditor.ReflectionImageList
        ws.codeWindow2.IntelliPrompt.MemberList.Clear()
        Dim x As Integer
        For x = 0 To UBound(lines)
            ' Each line is "name,kind,description", and a literal comma in the name is written as
            ' &comma; and restored after the split. A line with fewer than three fields throws on
            ' indexing and is skipped by the empty Catch, so blank lines add no item.
            Dim line = Split(lines(x), ",")
            Try
                name = Replace(line(0), "&comma;", ",")
                kind = line(1)
                descr = line(2)
                ws.codeWindow2.IntelliPrompt.MemberList.Add(New IntelliPromptMemberListItem(name, kind, descr))
            Catch
            End Try
        Next
        ws.codeWindow2.IntelliPrompt.MemberList.Show()
    End Function

End Module
