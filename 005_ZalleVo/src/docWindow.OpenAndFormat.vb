' Sets up a docWindow editor for one document using per-language .def files kept in the
' application's syntax folder. openFile takes the extension from the path and selects the matching
' entry in the format combo. It then reads the .def settings into the editor, the preview controls
' and the main window's run commands, builds a preview base URL, and finally loads the language
' definition and the text. changeFormat repeats the same .def reading for a format name the user
' picks, without reloading the text. Both read the .def lines in one fixed order and share
' SyntaxFile, fullExecute and debugExecute with the rest of the class.
Option Strict Off
Option Explicit On
Imports NETXP.Controls.Docking
Imports System.IO
Imports System.Web
Partial Public Class docWindow
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns Nothing on every path. A load failure is reported only by a message box, and the
    ''' window keeps the settings already read from the .def.
    ''' </summary>
    Public Function openFile(ByVal filename As String, ByVal url As String)

        thisFile = filename

        Dim fileExtension, showIndentGuides, f, fontName, fontSize, lineNumbers, currentLine, whiteSpace, browserFlag
        Dim fr, fg, fb As Integer

        thisDateStamp = File.GetLastWriteTime(filename)
        fullFileName = filename
        MainWindow1.stbStatusBar.Panels(2).Text = filename
        ' Forward slashes count as separators when finding the position, and the trailing
        ' separator is kept. For example "C:/a/b.htm" gives "C:/a/". A name with no separator
        ' gives an empty path.
        filePath = Mid(filename, 1, InStrRev(Replace(filename, "/", "\"), "\"))

        ' With no dot, InStrRev returns 0 and the whole lower-cased path becomes the extension.
        ' For example "C:\x\Makefile" gives "c:\x\makefile", which falls to the default format.
        fileExtension = LCase(Mid(filename, InStrRev(filename, ".") + 1))

        'Incase fileformat changed before aways back to standard
        Select Case fileExtension
            Case "asp"
                fileFormat.ComboText = "ASP"
            Case "htm", "html"
                fileFormat.ComboText = "HTML"
            Case "cs"
                fileFormat.ComboText = "C#"
            Case "php"
                fileFormat.ComboText = "PHP"
            Case "aspx"
                fileFormat.ComboText = "ASP.NET(VB)"
            Case "js"
                fileFormat.ComboText = "JavaScript"
            Case "css"
                fileFormat.ComboText = "CSS"
            Case "xml"
                fileFormat.ComboText = "XML"
            Case "bb"
                fileFormat.ComboText = "BlitzBasic"
            Case "wdl"
                fileFormat.ComboText = "GameStudio WDL"
            Case "cgi", "pl"
                fileFormat.ComboText = "CGI Perl"
            Case "sql"
                fileFormat.ComboText = "SQL"
            Case "py"
                fileFormat.ComboText = "Python"
            Case "vbs"
                fileFormat.ComboText = "VBScript"
            Case "vb"
                fileFormat.ComboText = "VB.NET"
            ' Any extension not listed above shows the user's default save format from
            ' preferences.
            Case Else
                fileFormat.ComboText = preferences1.defaultSaveFormat.Text

        End Select

        ' The .def is read strictly line by line in this order: language XML name, background R,
        ' G, B, browser flag, font name, font size, indent guides, line number colour R, G, B, run
        ' command, debug command, line numbers, whitespace, current line highlight, its border R,
        ' G, B, and divider R, G, B. When no .def exists, none of these settings change.
        If File.Exists(Application.StartupPath & "\syntax\" & fileExtension & ".def") Then
            Dim fs As New FileStream(Application.StartupPath & "\syntax\" & fileExtension & ".def", FileMode.Open)
            Dim r As New StreamReader(fs)
            Try

            'Syntax Highlighting File
            f = r.ReadLine
            ' A file name relative to the syntax folder. It is loaded only after the .def is
            ' closed.
            SyntaxFile = f

            fr = 255
            fg = 255
            fb = 255
            ' Any unreadable line resets the whole triple to white. FromArgb sits outside this
            ' Try, so each value must already be within 0–255.
            Try
                fr = CInt(r.ReadLine)
                fg = CInt(r.ReadLine)
                fb = CInt(r.ReadLine)
            Catch
                fr = 255
                fg = 255
                fb = 255
            End Try

            ' The text area and both margins share one background colour.
            codeWindow2.TextAreaBackgroundFill.color = Color.FromArgb(fr, fg, fb)
            codeWindow2.LineNumberMarginBackgroundFill.color = Color.FromArgb(fr, fg, fb)
            codeWindow2.SelectionMarginBackgroundFill.color = Color.FromArgb(fr, fg, fb)

            browserFlag = r.ReadLine()
            ' This is an exact, case-sensitive match. Any other text, including a missing line,
            ' enables the preview controls. Only the NoBrowser case collapses the splitter; the
            ' other branch leaves its position as it was.
            If browserFlag = "NoBrowser" Then
                btnAutoRefresh.Checked = False
                btnAutoRefresh.Enabled = False
                Splitter1.SplitPosition = 0
                Splitter1.Enabled = False
                btnCodeView.Enabled = False
                btnPreview.Enabled = False
                btnSplitView.Enabled = False
                btnBrowserBack.Visible = False
                btnBrowserGo.Visible = False
                btnBrowserHome.Visible = False
                btnBrowserRefresh.Visible = False
                btnBrowserNext.Visible = False
                webUrl.Visible = False
            Else
                ' Auto refresh starts unchecked in both branches, so a newly configured document
                ' never refreshes on its own until the user turns it on.
                btnAutoRefresh.Checked = False
                btnAutoRefresh.Enabled = True
                Splitter1.Enabled = True
                btnCodeView.Enabled = True
                btnPreview.Enabled = True
                btnSplitView.Enabled = True
                btnBrowserBack.Visible = True
                btnBrowserGo.Visible = True
                btnBrowserHome.Visible = True
                btnBrowserRefresh.Visible = True
                btnBrowserNext.Visible = True
                webUrl.Visible = True
            End If

            fontName = r.ReadLine
            fontSize = r.ReadLine
            ' The size line is parsed as an integer point size, so "10" gives a 10-point font.
            f = New Font(CType(fontName, String), CInt(fontSize))
            codeWindow2.Font = f
            showIndentGuides = r.ReadLine

            ' Under Option Strict Off, text such as "True" or "False" is converted to Boolean on
            ' assignment.
            codeWindow2.IndentationGuidesVisible = showIndentGuides


            fr = 255
            fg = 255
            fb = 255
            ' Unlike the background triple, FromArgb is inside this Try, so out-of-range values
            ' also fall back to teal.
            Try
                fr = CInt(r.ReadLine)
                fg = CInt(r.ReadLine)
                fb = CInt(r.ReadLine)

                codeWindow2.LineNumberMarginBorderColor = Color.FromArgb(fr, fg, fb)
                codeWindow2.LineNumberMarginForeColor = Color.FromArgb(fr, fg, fb)
            Catch
                codeWindow2.LineNumberMarginBorderColor = Color.Teal
                codeWindow2.LineNumberMarginForeColor = Color.Teal

            End Try

            ' ReadLine gives Nothing past the end of the stream, and Nothing compares equal to an
            ' empty string. A .def that stops before these lines therefore disables both commands
            ' below.
            Try
                fullExecute = r.ReadLine

            Catch
            End Try

            Try
                debugExecute = r.ReadLine

            Catch
            End Try


            ' Both commands are enabled first and then disabled per empty entry, so the state left
            ' by an earlier document does not carry over.
            MainWindow1.cmdExcuteFile.Enabled = True
            MainWindow1.cmdExecuteDebug.Enabled = True
            'Check to see if executable or compiler has been set
            If fullExecute = "" Then
                MainWindow1.cmdExcuteFile.Enabled = False
            End If

            If debugExecute = "" Then
                MainWindow1.cmdExecuteDebug.Enabled = False
            End If

            lineNumbers = r.ReadLine()
            codeWindow2.LineNumberMarginVisible = lineNumbers

            whiteSpace = r.ReadLine()

            ' One whitespace flag drives line ends, spaces and tabs together.
            codeWindow2.WhitespaceLineEndsVisible = whiteSpace
            codeWindow2.WhitespaceSpacesVisible = whiteSpace
            codeWindow2.WhitespaceTabsVisible = whiteSpace

            currentLine = r.ReadLine()
            codeWindow2.CurrentLineHighlightingVisible = currentLine
            Try
                fr = CInt(r.ReadLine)
                fg = CInt(r.ReadLine)
                fb = CInt(r.ReadLine)

                codeWindow2.CurrentLineHighlightBorderColor = Color.FromArgb(fr, fg, fb)
            Catch
                ' The fallback is a light grey border for the current line.
                codeWindow2.CurrentLineHighlightBorderColor = Color.FromArgb(240, 240, 240)


            End Try

            Try
                fr = CInt(r.ReadLine)
                fg = CInt(r.ReadLine)
                fb = CInt(r.ReadLine)

                codeWindow2.ContentDividerColor = Color.FromArgb(fr, fg, fb)
            Catch
                codeWindow2.ContentDividerColor = Color.Teal

            End Try

            Finally
            ' Reader and stream are closed even when a conversion above throws.
            r.Close()
            r = Nothing
            fs.Close()
            fs = Nothing
            End Try
        End If


        'Is the document Local or called from the server

        If browserFlag <> "NoBrowser" Then
            ' A non-server project, or one with no server setting, previews the file straight from
            ' disk.
            If projectServer = "False" Or projectServer = Nothing Then
                baseUrl.Text = "file://" & filename
            Else
                If projectPort <> "" Then
                    Dim modUrl
                    modUrl = Replace(filename, projectPath, projectUrl & ":" & projectPort)
                    baseUrl.Text = Replace(modUrl, "\", "/")
                Else
                    ' Without a port, the project path is swapped for projectUrl alone, and the
                    ' assignment on the next-but-one line decides baseUrl.
                    Dim modUrl
                    modUrl = Replace(filename, projectPath, projectUrl)
                    baseUrl.Text = modUrl & "/" & filename
                    baseUrl.Text = Replace(modUrl, "\", "/")
                End If
            End If
        End If


        ' SyntaxFile is not cleared when no .def exists, so the last language loaded in this
        ' window is applied again.
        If SyntaxFile <> "" Then
            codeWindow2.Document.LoadLanguageFromXml(Application.StartupPath & "\syntax\" + SyntaxFile, 0)
        End If

        'Open the File
        Try
            ' The flag is raised only for the span of LoadFile.
            thisFileLoading = True
            codeWindow2.Document.LoadFile(filename)
            thisFileLoading = False
            ' This runs after loading, so every bullet character is stored in the buffer as the
            ' "&bullet;" text.
            codeWindow2.Document.Text = Replace(codeWindow2.Document.Text, "•", "&bullet;")

        Catch
            ' Leaving here skips the refresh, spell check and documents list rebuild below.
            MsgBox("Error opening file" & vbCrLf & Err.Description, MsgBoxStyle.Critical, "ZenvaRo Pro")
            Exit Function
        End Try

        ' These steps run only after a successful load, so the spell check sees the final buffer
        ' text.
        Me.Refresh()
        checkSpelling()
        MainWindow1.RebuildDocumentsList()


    End Function

    ''' <summary>
    ''' Applies a format chosen by name, for example "JavaScript" → js.def, using the same .def
    ''' reading as openFile. It leaves the text, file paths, preview URL and format combo untouched,
    ''' and returns Nothing.
    ''' </summary>
    Public Function changeFormat(ByVal fileExtension)


        Dim f, showIndentGuides, fontName, fontSize, lineNumbers, currentLine, whiteSpace, browserFlag
        Dim fr, fg, fb As Integer

        ' Names not listed pass through lower-cased and are looked up as their own .def name. For
        ' example "CSS" finds css.def.
        Select Case fileExtension
            Case "ASP.NET(VB)"
                fileExtension = "aspx"
            Case "JavaScript"
                fileExtension = "js"
            Case "C#"
                fileExtension = "cs"
            Case "GameStudio WDL"
                fileExtension = "wdl"
            Case "BlitzBasic"
                fileExtension = "bb"
            Case "Python"
                fileExtension = "py"
            Case "CGI Perl"
                fileExtension = "cgi"
            Case "VB.NET"
                fileExtension = "vb"
            Case "VBScript"
                fileExtension = "vbs"
            Case Else
                fileExtension = LCase(fileExtension)
        End Select
        ' If the .def is missing, only the language reload below runs, using the previous
        ' SyntaxFile.
        If File.Exists(Application.StartupPath & "\syntax\" & fileExtension & ".def") Then
            Dim fs As New FileStream(Application.StartupPath & "\syntax\" & fileExtension & ".def", FileMode.Open)
            Dim r As New StreamReader(fs)
            Try

            'Syntax Highlighting File
            f = r.ReadLine
            SyntaxFile = f

            fr = 255
            fg = 255
            fb = 255
            ' An unreadable line resets the whole triple to white, and each value must already be
            ' within 0–255 for FromArgb.
            Try
                fr = CInt(r.ReadLine)
                fg = CInt(r.ReadLine)
                fb = CInt(r.ReadLine)
            Catch
                fr = 255
                fg = 255
                fb = 255
            End Try

            codeWindow2.TextAreaBackgroundFill.color = Color.FromArgb(fr, fg, fb)
            codeWindow2.LineNumberMarginBackgroundFill.color = Color.FromArgb(fr, fg, fb)
            codeWindow2.SelectionMarginBackgroundFill.color = Color.FromArgb(fr, fg, fb)


            browserFlag = r.ReadLine()

            If browserFlag = "NoBrowser" Then
                btnAutoRefresh.Checked = False
                btnAutoRefresh.Enabled = False
                Splitter1.SplitPosition = 0
                Splitter1.Enabled = False
                btnCodeView.Enabled = False
                btnPreview.Enabled = False
                btnSplitView.Enabled = False
                btnBrowserBack.Visible = False
                btnBrowserGo.Visible = False
                btnBrowserHome.Visible = False
                btnBrowserRefresh.Visible = False
                btnBrowserNext.Visible = False
                webUrl.Visible = False
            Else
                btnAutoRefresh.Checked = False
                btnAutoRefresh.Enabled = True
                Splitter1.Enabled = True
                btnCodeView.Enabled = True
                btnPreview.Enabled = True
                btnSplitView.Enabled = True
                btnBrowserBack.Visible = True
                btnBrowserGo.Visible = True
                btnBrowserHome.Visible = True
                btnBrowserRefresh.Visible = True
                btnBrowserNext.Visible = True
                webUrl.Visible = True
            End If
            fontName = r.ReadLine
            fontSize = r.ReadLine
            f = New Font(CType(fontName, String), CInt(fontSize))
            codeWindow2.Font = f

            showIndentGuides = r.ReadLine

            codeWindow2.IndentationGuidesVisible = showIndentGuides

            fr = 255
            fg = 255
            fb = 255
            Try
                fr = CInt(r.ReadLine)
                fg = CInt(r.ReadLine)
                fb = CInt(r.ReadLine)

                codeWindow2.LineNumberMarginBorderColor = Color.FromArgb(fr, fg, fb)
                codeWindow2.LineNumberMarginForeColor = Color.FromArgb(fr, fg, fb)
            Catch
                codeWindow2.LineNumberMarginBorderColor = Color.Teal
                codeWindow2.LineNumberMarginForeColor = Color.Teal

            End Try

            Try
                fullExecute = r.ReadLine

            Catch
            End Try

            Try
                debugExecute = r.ReadLine

            Catch
            End Try

            MainWindow1.cmdExcuteFile.Enabled = True
            MainWindow1.cmdExecuteDebug.Enabled = True
            'Check to see if executable or compiler has been set
            If fullExecute = "" Then
                MainWindow1.cmdExcuteFile.Enabled = False
            End If

            If debugExecute = "" Then
                MainWindow1.cmdExecuteDebug.Enabled = False
            End If

            lineNumbers = r.ReadLine()
            codeWindow2.LineNumberMarginVisible = lineNumbers

            whiteSpace = r.ReadLine()

            codeWindow2.WhitespaceLineEndsVisible = whiteSpace
            codeWindow2.WhitespaceSpacesVisible = whiteSpace
            codeWindow2.WhitespaceTabsVisible = whiteSpace

            currentLine = r.ReadLine()
            codeWindow2.CurrentLineHighlightingVisible = currentLine
            Try
                fr = CInt(r.ReadLine)
                fg = CInt(r.ReadLine)
                fb = CInt(r.ReadLine)

                codeWindow2.CurrentLineHighlightBorderColor = Color.FromArgb(fr, fg, fb)
            Catch
                codeWindow2.CurrentLineHighlightBorderColor = Color.FromArgb(240, 240, 240)


            End Try


            Try
                fr = CInt(r.ReadLine)
                fg = CInt(r.ReadLine)
                fb = CInt(r.ReadLine)

                codeWindow2.ContentDividerColor = Color.FromArgb(fr, fg, fb)
            Catch
                codeWindow2.ContentDividerColor = Color.Teal

            End Try


            Finally
            r.Close()
            r = Nothing
            fs.Close()
            fs = Nothing
            End Try
        End If

        ' The language XML is loaded only after the .def has been closed.
        If SyntaxFile <> "" Then
            codeWindow2.Document.LoadLanguageFromXml(Application.StartupPath & "\syntax\" + SyntaxFile, 0)
        End If

    End Function

    ''' <summary>
    ''' Wraps the current selection only when TagFunction is empty. For example TagStart
    ''' "&lt;b&gt;", TagEnd "&lt;/b&gt;" and selection "hi" give "&lt;b&gt;hi&lt;/b&gt;". Any error
    ''' from the selection is swallowed, and a non-empty TagFunction does nothing.
    ''' </summary>
    Public Function applyEditorStrand(ByVal TagStart, ByVal TagEnd, ByVal TagFunction)

        If TagFunction = "" Then
            Try
                codeWindow2.SelectedView.SelectedText = TagStart & codeWindow2.SelectedView.SelectedText & TagEnd
            Catch

            End Try
        End If

    End Function

    ''' <summary>
    ''' Printing and preview are both handed to the editor control, and both functions return
    ''' Nothing.
    ''' </summary>
    Public Function printDocument()
        codeWindow2.Print(True)


    End Function


    Public Function printPreviewDocument()
        codeWindow2.PrintPreview()

    End Function


End Class
