''' <summary>
''' Fills a property grid with the attributes of the HTML tag at the cursor so they can be viewed
''' and edited. processKeyword is the entry point: it saves the keyword and its row and column span
''' in module fields, clears the grid, and splits the tag text into name/value pairs. It then reads
''' a per-tag definition file, where each line builds an item through addItem under the current
''' category from addCategory, and each default comes from getDefaultValue and locateDelimiter.
''' Attributes the file does not cover are listed under "Unknown Properties". The caret column is
''' saved in originalPos for later use.
''' </summary>
Module TagInspector
    ''' <summary>
    ''' Caret character position saved at the end of processKeyword; left unchanged if reading it
    ''' throws.
    ''' </summary>
    Friend originalPos As Integer
    ''' <summary>
    ''' These four fields are overwritten on every processKeyword call, before any parsing, so they
    ''' hold the last inspected tag even when parsing exits early.
    ''' </summary>
    Friend masterkeyword As String
    Friend masterRow As Integer
    Friend masterStart As Integer
    Friend masterEnd As Integer
    ''' <summary>
    ''' Type "string#a#b" makes an editable combo item whose drop-down choices are every
    ''' "#"-separated part after the first, here "a" and "b"; the plain names "string", "boolean"
    ''' and "number" pick the matching grid item type.
    ''' </summary>
    Function addItem(ByVal itemName, ByVal itemType, ByVal itemDefault, ByVal itemDelimit, ByVal itemHeading, ByRef category)
        Dim props As XtremePropertyGrid.PropertyGridItem
        If itemType = "string" Then props = category.AddChildItem(XtremePropertyGrid.PropertyItemType.PropertyItemString, itemName)
        If itemType = "boolean" Then props = category.AddChildItem(XtremePropertyGrid.PropertyItemType.PropertyItemBool, itemName)
        If itemType = "number" Then props = category.AddChildItem(XtremePropertyGrid.PropertyItemType.PropertyItemNumber, itemName)
        ' Compares only the first seven characters, so any option list after "string#" still
        ' matches.
        If Mid(itemType, 1, 7) = "string#" Then
            'code here to create string with a number of delimited options to populate an item constraints collection
            props = category.AddChildItem(XtremePropertyGrid.PropertyItemType.PropertyItemString, itemName)
            props.Flags = XtremePropertyGrid.PropertyItemFlags.ItemHasEdit Or XtremePropertyGrid.PropertyItemFlags.ItemHasComboButton
            Dim tmpArray
            tmpArray = Split(itemType, "#", -1)
            For i = 1 To UBound(tmpArray)
                props.Constraints.Add((tmpArray(i)))
            Next
        End If
        props.Value = itemDefault
        props.Description = itemHeading
        category.Expanded = True
    End Function
    ''' <summary>
    ''' Replaces the caller's category reference, so items added afterwards land under this new
    ''' category.
    ''' </summary>
    Function addCategory(ByVal catName, ByRef category)
        category = MainWindow1.wndPropertyGrid.AddCategory(catName)
    End Function
    ''' <summary>
    ''' Returns the attribute's delimiter as the first character, followed by the value. For
    ''' example, parse "&lt;a href='x.htm'&gt;" with detail "href" returns "'x.htm". If no match is
    ''' found, nothing is assigned.
    ''' </summary>
    Function getDefaultValue(ByVal parse, ByVal detail)
        Dim startPos, tmp, delimi, quoteChar
        ' The name must follow a space and come before "=", so "href" skips "hreflang". The match
        ' ignores case.
        startPos = InStr(parse, " " & detail, CompareMethod.Text)
        ' Skips matches whose name is not followed, after optional spaces, by "=". This makes
        ' "href" pass over " hreflang=" and keep searching from the next character.
        Do While startPos <> 0 AndAlso Mid(LTrim(Mid(parse, startPos + Len(detail) + 1)), 1, 1) <> "="
            startPos = InStr(startPos + 1, parse, " " & detail, CompareMethod.Text)
        Loop
        If startPos <> 0 Then
            tmp = Mid(parse, startPos + Len(detail) + 1)
            tmp = Trim(tmp)
            If Mid(tmp, 1, 1) = "=" Then tmp = Mid(tmp, 2)
            tmp = Trim(tmp)
            If Mid(tmp, 1, 1) = "'" Or Mid(tmp, 1, 1) = Chr(34) Then
                delimi = Mid(tmp, 1, 1)
                quoteChar = Mid(tmp, 1, 1)
                tmp = Mid(tmp, 2)
                ' Cuts after the first closing quote of the same kind. With "x.htm'>" it keeps
                ' "x.htm'", and the next step drops the quote. If there is no closing quote, that
                ' step removes the last character instead.
                For i = 1 To Len(tmp)
                    If Mid(tmp, i, 1) = quoteChar Then
                        tmp = Mid(tmp, 1, i)
                        Exit For
                    End If
                Next
                tmp = Mid(tmp, 1, Len(tmp) - 1)
            Else
                ' An unquoted value ends at the first space or ">". A quote is then chosen for it,
                ' because the value came with none.
                For i = 1 To Len(tmp)
                    If Mid(tmp, i, 1) = " " Or Mid(tmp, i, 1) = ">" Then
                        tmp = Mid(tmp, 1, i - 1)
                        delimi = locateDelimiter(tmp)
                        Exit For
                    End If
                Next

            End If
            getDefaultValue = delimi & tmp
        End If
    End Function
    ''' <summary>
    ''' Returns the preferred quote when the value does not contain it, otherwise the other quote,
    ''' and "" when the value contains both. Any stored preference other than "'" is treated as a
    ''' preference for double quotes.
    ''' </summary>
    Function locateDelimiter(ByVal parseval)
        If preferences1.getPrefVal("PreferedDelimiter", "'") = "'" Then
            If InStr(parseval, "'") <> 0 Then
                If InStr(parseval, Chr(34)) <> 0 Then
                    locateDelimiter = ""
                Else
                    locateDelimiter = Chr(34)
                End If
            Else
                locateDelimiter = "'"
            End If
        Else 'prefer double quotes
            If InStr(parseval, Chr(34)) <> 0 Then
                If InStr(parseval, "'") <> 0 Then
                    locateDelimiter = ""
                Else
                    locateDelimiter = "'"
                End If
            Else
                locateDelimiter = Chr(34)
            End If

        End If
    End Function
    Function processKeyword(ByVal keyword, ByVal parse, ByVal cRow, ByVal cStart, ByVal cEnd, ByVal language)
        masterkeyword = keyword
        masterStart = cStart
        masterRow = cRow
        masterEnd = cEnd
        Try
            ' Clearing fails when the grid has no categories yet, so exceptions are ignored.
            MainWindow1.wndPropertyGrid.Categories.Item(1).Childs.Clear()

            MainWindow1.wndPropertyGrid.Categories.Clear()
        Catch

        End Try
        If language = "HTML" Then
            '####################################
            '#  START PROCESSING HTML KEYWORD   #
            '####################################
            Dim attributes(,), defFields, defLines
            Dim selectedTag
            selectedTag = parse


            ' Tags that open a server block with "<%" or "<?" are not inspected.
            If Not (Mid(selectedTag, 1, 2) = "<%" Or Mid(selectedTag, 1, 2) = "<?") Then

                ' "%>" and "?>" are swapped for placeholders so the cut at the first ">" does not
                ' stop inside embedded server code.
                selectedTag = Replace(selectedTag, "%>", "#ASP#")
                selectedTag = Replace(selectedTag, "?>", "#PHP#")
                selectedTag = Mid(selectedTag, 1, InStr(selectedTag, ">"))
                selectedTag = Replace(selectedTag, "#ASP#", "%>")
                selectedTag = Replace(selectedTag, "#PHP#", "?>")
                ' Only the first occurrence is removed, and the match is case-sensitive. "<a
                ' href='x'>" becomes "< href='x'>", and the next step strips the outer characters
                ' to leave " href='x'".
                selectedTag = Replace(selectedTag, masterkeyword, "", 1, 1)

                Try
                    ' Mid throws on a negative length when the tag text is shorter than two
                    ' characters, which ends the inspection.
                    selectedTag = Mid(selectedTag, 2, Len(selectedTag) - 2)
                Catch
                    Exit Function
                End Try

                Dim tokens
                tokens = Split(selectedTag, " ")
                ' Each row holds a name in column 0 and a value in column 1, with one row per
                ' token plus one spare. Rows for tokens without "=" stay unset.
                ReDim attributes(UBound(tokens) + 1, 1)
                'populate property inspector
                Dim firstValueChar
                Dim attrParts

                For i = 0 To UBound(tokens)
                    If InStr(tokens(i), "=") <> 0 Then
                        attrParts = Split(tokens(i), "=")
                        ' Rejoins everything after the first "=" so values containing "=" survive.
                        ' "href='a?b=c'" gives "'a?b=c'=", and the trailing "=" is trimmed next.
                        For j = 1 To UBound(attrParts)
                            attributes(i, 1) = attributes(i, 1) & attrParts(j) & "="

                        Next
                        If Microsoft.VisualBasic.Right(attributes(i, 1), 1) = "=" Then attributes(i, 1) = Mid(attributes(i, 1), 1, Len(attributes(i, 1)) - 1)
                        attributes(i, 0) = attrParts(0)
                        firstValueChar = Mid(attrParts(1), 1, 1)
                        If firstValueChar = Chr(34) Or firstValueChar = "'" Then
                            Try
                                ' A value of a single quote character makes the length negative,
                                ' and the exception leaves it unstripped.
                                attributes(i, 1) = Mid(attributes(i, 1), 2, Len(attributes(i, 1)) - 2)
                            Catch
                            End Try
                        End If
                    End If
                Next


                Dim tmpCategory As XtremePropertyGrid.PropertyGridItem
                tmpCategory = MainWindow1.wndPropertyGrid.AddCategory("Keyword Properties")
                Dim myreader As System.IO.StreamReader
                Dim tmptagfile As String
                Dim filedata
                Dim tagDefault
                If System.IO.File.Exists(Application.StartupPath & "\tagdefinitions\" & keyword & ".tag") Then
                    Try
                        tmptagfile = Application.StartupPath & "\tagdefinitions\" & keyword & ".tag"
                        myreader = New System.IO.StreamReader(tmptagfile)
                    Catch
                        MsgBox("Error tag definition file inaccessible", MsgBoxStyle.Critical, "ZenvaRo Pro")
                        Exit Function
                    End Try
                    Try
                        filedata = myreader.ReadToEnd
                    Catch

                    End Try
                    myreader.Close()
                    ' "#Name" lines start a new category. Every other non-empty line reads
                    ' "name,type,description", and the description may itself contain commas.
                    defLines = Split(filedata, vbCrLf)
                    Dim tmplinedata, tempStr
                    For i = 0 To UBound(defLines)
                        tmplinedata = defLines(i)
                        If Mid(tmplinedata, 1, 1) = "#" Then
                            addCategory(Mid(tmplinedata, 2), tmpCategory)
                        ElseIf tmplinedata <> "" Then
                            defFields = Split(tmplinedata, ",")
                            For z = 0 To UBound(attributes)
                                ' Clears the name of an attribute the definition file covers,
                                ' matching case-insensitively, so it is not listed again as
                                ' unknown.
                                If LCase(attributes(z, 0)) = LCase(defFields(0)) Then
                                    attributes(z, 0) = ""
                                End If
                            Next
                            tempStr = ""
                            For j = 2 To UBound(defFields)
                                tempStr = tempStr & defFields(j) & ","
                            Next
                            Try
                                tempStr = Mid(tempStr, 1, Len(tempStr) - 1)
                            Catch
                                tempStr = defFields(2)
                            End Try
                            ' Reads the default from the original, unstripped tag text, so its
                            ' delimiter is kept as the first character and split off in the call
                            ' below.
                            tagDefault = getDefaultValue(parse, defFields(0))
                            addItem(defFields(0), defFields(1), Mid(tagDefault, 2), Mid(tagDefault, 1, 1), tempStr, tmpCategory)
                        End If
                        tmplinedata = ""
                    Next 'this wraps up the reading in of the tag file
                End If
                ' Leftover attributes go in this final category as plain strings holding their raw
                ' values.
                addCategory("Unknown Properties", tmpCategory)

                For i = 0 To UBound(attributes)
                    If attributes(i, 0) <> "" Then
                        addItem(attributes(i, 0), "string", attributes(i, 1), "", "Unsupported Tag", tmpCategory)
                    End If
                Next

                Dim mydoc = getCurrentDocumentWindow()
                Try
                    ' Any failure, such as having no current document, leaves originalPos at its
                    ' previous value.
                    originalPos = mydoc.codeWindow2.Caret.Position.Character
                Catch
                End Try
            End If
        End If
    End Function
End Module
