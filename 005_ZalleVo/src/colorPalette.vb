' Manages a grid of 257 colour swatches that can be loaded from and saved to palette files, picked
' into a shared colour picker, and inserted into the current document. rebuildPalettes must run
' first, because it fills the Colors array that every other method indexes. A click records the
' selected swatch in selectedColor and selectedColorIndex, which the add, delete and scan handlers
' then write into. Palette files hold one HTML colour string per line, in swatch index order 0 to
' PaletteSize, and loading stops after that many lines.
Imports Pelvatra.PowerTouch
Imports System.IO

Public Class ColorPalette

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Upper bound 256 gives slots 0 to 256, matching the inclusive loops that run 0 To
    ''' PaletteSize.
    ''' </summary>
    Dim Colors(256) As System.Windows.Forms.PictureBox
    Public PaletteSize = 256
    Public SwatchCols = 8
    Public SwatchHeight = 16
    Public spaceBetweenCells = 1
    Public CurrentPaletteFile = ""

    ''' <summary>
    ''' Holds the clicked swatch PictureBox, late-bound; it stays Nothing until the first swatch
    ''' click, so member access on it throws before then.
    ''' </summary>
    Dim selectedColor
    Dim selectedColorIndex

    Function rebuildPalettes()

        ' Takes 45 pixels plus one gap per column from the panel width, then divides by the
        ' columns. For example, a width of 365 gives (320 - 8) / 8 = 39; the Double result is
        ' rounded into the Integer.
        Dim SwatchWidth As Integer = ((Me.ColorSwatches.Width - 45) - (spaceBetweenCells * SwatchCols)) / SwatchCols

        Dim thisColor As Color
        thisColor = New Color

        Dim x = 0
        Dim y = 0
        Dim cellCount = 0

        For a As Integer = 0 To PaletteSize
            Colors(a) = New PictureBox
            Colors(a).Parent = Me.ColorSwatches
            Colors(a).Top = y
            Colors(a).Left = x
            Colors(a).Width = SwatchWidth
            Colors(a).Height = SwatchHeight
            Colors(a).Visible = True
            ' The Tag stores the slot index, which colorSquare_Click reads back into
            ' selectedColorIndex.
            Colors(a).Tag = a
            ' Swatches start as fully transparent white until a palette file assigns real colours.
            thisColor = Color.FromArgb(0, 255, 255, 255)
            Colors(a).backColor = thisColor
            Colors(a).borderStyle = BorderStyle.FixedSingle
            ' Advances x across the row; the reset below starts a new row at x = 0, one swatch
            ' height plus gap lower.
            x = x + SwatchWidth + spaceBetweenCells
            cellCount += 1
            If cellCount > SwatchCols Then
                x = 0
                y = y + SwatchHeight + spaceBetweenCells
                cellCount = 0
            End If
            AddHandler Colors(a).Click, AddressOf colorSquare_Click
            AddHandler Colors(a).DoubleClick, AddressOf colorSquare_DblClick
        Next

    End Function

    Private Sub colorSquare_DblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim thisdoc As docWindow
            thisdoc = getCurrentDocumentWindow()
            ' Inserts the picker's HTML string over the editor selection; the picker holds
            ' whatever colour the last swatch Click set. Failures such as having no open document
            ' are silently ignored.
            thisdoc.codeWindow2.selectedView.selectedText = ColorPicker1.PickedColorHTML()
        Catch
        End Try
    End Sub

    Private Sub colorSquare_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears every border first, so only the clicked swatch shows the raised 3D border.
        For a As Integer = 0 To PaletteSize
            Colors(a).borderStyle = Windows.Forms.BorderStyle.FixedSingle
        Next
        sender.borderStyle = BorderStyle.Fixed3D
        selectedColor = sender
        selectedColorIndex = sender.tag
        ' Copies the swatch colour into the picker, which double-click insertion and the add
        ' button read from.
        ColorPicker1.PickedColor = selectedColor.backColor
    End Sub

    Function newPalette()
        If CurrentPaletteFile = "" Then
            CurrentPaletteFile = "default.clr"
        End If
        SaveFileDialog1.Title = "Create New Palette..."
        SaveFileDialog1.Filter = "ZenvaRo Palette (*.clr)|*.clr"
        ' Cancelling leaves CurrentPaletteFile at its existing or defaulted value and writes
        ' nothing.
        If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Function
        Try
            If SaveFileDialog1.FileName <> "" Then
                CurrentPaletteFile = SaveFileDialog1.FileName
                Dim writer As System.IO.StreamWriter
                writer = New System.IO.StreamWriter(SaveFileDialog1.FileName, False)
                ' Writes PaletteSize + 1 white entries, one per slot, so the following load fills
                ' every swatch.
                For i As Integer = 0 To PaletteSize
                    writer.WriteLine("#FFFFFF")
                Next
                writer.Close()
                writer = Nothing
            End If
            ' Reloads from CurrentPaletteFile so the swatches show the new all-white file; load
            ' errors are swallowed by the Catch.
            loadColorPalette(CurrentPaletteFile)
        Catch
        End Try
    End Function

    Function saveColorPalette()
        If CurrentPaletteFile = "" Then
            CurrentPaletteFile = Application.StartupPath & "\colors\default.clr"
        End If
        Dim writer As System.IO.StreamWriter
        writer = New System.IO.StreamWriter(CurrentPaletteFile, False)
        ' Each swatch colour goes through the picker to get its HTML string, so the picker ends up
        ' holding the last swatch's colour.
        For i As Integer = 0 To PaletteSize
            ColorPicker1.PickedColor = Colors(i).backColor
            writer.WriteLine(ColorPicker1.PickedColorHTML)
        Next
        writer.Close()
        writer = Nothing
    End Function

    Function saveAsColorPalette()
        If CurrentPaletteFile = "" Then
            CurrentPaletteFile = Application.StartupPath & "\colors\default.clr"
        End If
        SaveFileDialog1.Title = "Save Palette As..."
        SaveFileDialog1.Filter = "ZenvaRo Palette (*.clr)|*.clr"
        If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Function
        Try
            If SaveFileDialog1.FileName <> "" Then
                CurrentPaletteFile = SaveFileDialog1.FileName
                Dim writer As System.IO.StreamWriter
                writer = New System.IO.StreamWriter(SaveFileDialog1.FileName, False)
                For i As Integer = 0 To PaletteSize
                    ColorPicker1.PickedColor = Colors(i).backColor
                    writer.WriteLine(ColorPicker1.PickedColorHTML)
                Next
                writer.Close()
                writer = Nothing
            End If
        Catch
        End Try
    End Function

    ''' <summary>
    ''' With an empty filename, falls back to colors\default.clr under the startup path; a missing
    ''' file leaves the swatches unchanged.
    ''' </summary>
    Function loadColorPalette(ByVal filename)

        If filename = "" Then
            filename = Application.StartupPath & "\colors\default.clr"
        End If

        If System.IO.File.Exists(filename) Then
            CurrentPaletteFile = filename
            Dim fs As New FileStream(filename, FileMode.Open)
            Dim sr As New StreamReader(fs)
            Dim colorIndex
            Dim thisColor
            Dim text
            colorIndex = 0
            Do
                text = sr.ReadLine
                ' Once the file runs out, ReadLine returns Nothing, and the remaining slots are
                ' set to white rather than keeping old colours.
                If text = Nothing Then
                    Colors(colorIndex).backColor = Color.White
                Else
                    ' FromHtml has no surrounding Try here, so a line it cannot parse ends the
                    ' load with an exception.
                    thisColor = System.Drawing.ColorTranslator.FromHtml(text)
                    Colors(colorIndex).backColor = thisColor
                End If
                colorIndex += 1
                ' Stops after slot PaletteSize is filled, so lines beyond 257 are never read.
                If colorIndex > PaletteSize Then
                    Exit Do
                End If
            Loop
            sr.Close()
            sr = Nothing
        End If

    End Function

    Private Sub PowerButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton2.Click

        OpenFileDialog1.InitialDirectory = Application.StartupPath & "\colors"
        If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        Dim filename = OpenFileDialog1.FileName
        loadColorPalette(filename)

    End Sub

    Private Sub ColorPalette_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' Any resize resets the splitter to the full panel height and hides the add-colour
            ' row, leaving add mode.
            Splitter1.SplitPosition = Panel1.Height
            btnAddColor.Visible = False
            btnCancelAdd.Visible = False
            PictureBox2.Visible = False

        Catch
        End Try
    End Sub

    Private Sub clrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clrNew.Click
        ' Pulls the splitter up 40 pixels to make room for the add row, and sets its three
        ' controls 5 pixels below the splitter's top.
        Splitter1.SplitPosition = Panel1.Height - 40
        btnAddColor.Visible = True
        PictureBox2.Visible = True
        btnCancelAdd.Visible = True
        btnAddColor.Top = Splitter1.Location.Y + 5
        btnCancelAdd.Top = Splitter1.Location.Y + 5
        PictureBox2.Top = Splitter1.Location.Y + 5

        Splitter1.Enabled = False
    End Sub

    Private Sub btnCancelAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelAdd.Click
        btnAddColor.Visible = False
        btnCancelAdd.Visible = False
        PictureBox2.Visible = False
        Splitter1.SplitPosition = Panel1.Height

    End Sub

    Private Sub btnAddColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddColor.Click
        Try
            ' Replaces the selected swatch's colour with the picker's; with no swatch clicked yet,
            ' selectedColor is Nothing and the late-bound call lands in the Catch.
            selectedColor.backColor = ColorPicker1.PickedColor
        Catch
            MsgBox("Select a color slot to replace before clicking 'Add Color'", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ZenvaRo Pro - Add Color")
        End Try
    End Sub

    Private Sub PowerButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton1.Click
        Try
            ' Clears the selected slot to white; like the add button, it depends on a swatch
            ' having been clicked.
            selectedColor.backColor = Color.White
        Catch
            MsgBox("Select a color slot to replace before clicking 'Delete Color'", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ZenvaRo Pro - Add Color")
        End Try
    End Sub

    Private Sub PowerButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PowerButton3.Click

        Dim doc As docWindow
        Try
            doc = getCurrentDocumentWindow()
        Catch
            MsgBox("You must have a document open before you can scan for colors!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ZenvaRo Pro - Error")
            Exit Sub
        End Try
        Dim doccontents = doc.codeWindow2.Document.Text
        Dim results
        Dim contents
        Dim resultpart
        Dim notHex As Boolean

        ' Looks for "#" followed by six hex digits. In "#abc;" the ";" fails the check, so
        ' three-digit shorthand is skipped unless three more hex characters follow.
        For I As Integer = 1 To Len(doccontents)
            If Mid(doccontents, I, 1) = "#" Then
                resultpart = Mid(doccontents, I, 7)
                notHex = False
                ' notHex becomes True when a character is not hex, so only "#" followed by six hex
                ' digits is kept. "#1234567" yields "#123456".
                For J As Integer = 2 To 7
                    If InStr("0123456789ABCDEFabcdef", Mid(resultpart, J, 1)) = 0 Then
                        notHex = True
                    End If
                Next
                If notHex = False Then
                    ' Matches are joined with a trailing comma, so Split yields one empty last
                    ' element, which the fill loop skips by stopping at UBound - 1.
                    results = results & resultpart & ","
                End If
            End If
        Next
        contents = Split(results, ",")

        Dim slot
        ' Scanned colours overwrite consecutive slots starting at the selected one.
        slot = selectedColorIndex

        Try
            For I As Integer = 0 To UBound(contents) - 1
                If contents(I) <> "" Then
                    Colors(slot).BackColor = System.Drawing.ColorTranslator.FromHtml(contents(I))
                    slot = slot + 1
                    ' Stops once slot 255 is filled, so the scan never writes slot 256; matches
                    ' beyond that are dropped.
                    If slot >= 256 Then
                        Exit Sub
                    End If
                End If
            Next
        Catch
            MsgBox("Select a color slot to replace before clicking 'Add Color'", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "ZenvaRo Pro - Add Color")
        End Try

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' The dialog result is not checked, so on cancel the dialog's current colour is still
        ' applied to both the preview box and the picker.
        ColorDialog1.ShowDialog()
        PictureBox2.BackColor = ColorDialog1.Color
        ColorPicker1.PickedColor = ColorDialog1.Color
    End Sub

End Class
