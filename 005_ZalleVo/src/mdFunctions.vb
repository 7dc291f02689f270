''' <summary>
''' Looks up user-defined functions shown in the main window's FunctionsList by the name before each
''' item's opening parenthesis. It either tests whether a name is listed or builds an HTML tooltip
''' from the item's full text and its Tag.
''' </summary>
Module mdFunctions
    Public Function isFunction(ByVal functionName) As Object
        Dim eFound

        Try
            For loopCounter As Integer = 0 To MainWindow1.FunctionsList.Items.Count - 1

                eFound = MainWindow1.FunctionsList.Items.Item(loopCounter).Text
                Dim startChr = InStr(eFound, "(")
                ' Keeps only the text before "(": an item "foo (a, b)" yields "foo". An item with
                ' no "(" makes the length -1, which Mid rejects with an exception.
                eFound = Trim(Mid(eFound, 1, startChr - 1))
                ' Only the argument is lowercased, so a listed name matches only if it is stored
                ' in lowercase.
                If eFound = LCase(functionName) Then
                    isFunction = True
                    Exit Function
                End If
            Next loopCounter
        Catch
            ' Any exception, such as an item without "(", ends the whole search with False, even
            ' if a later item would match.
            isFunction = False
            Exit Function
        End Try

        ' Return false
        Return False
    End Function

    Public Function getFunctionDetails(ByVal functionName)
        Dim eTip
        For loopCounter As Integer = 0 To MainWindow1.FunctionsList.Items.Count - 1
            eTip = ""
            Dim eFound = MainWindow1.FunctionsList.Items.Item(loopCounter).Text
            eTip = MainWindow1.FunctionsList.Items.Item(loopCounter).Tag
            Dim keepFound = eFound
            Dim startChr = InStr(eFound, "(")
            eFound = Trim(Mid(eFound, 1, startChr - 1))
            If eFound = LCase(functionName) Then
                If eTip = "" Then
                    ' With no match the loop ends and the function returns Nothing.
                    Return "<span style='font-size:10pt;'><b>" & keepFound & "</b> : User Function</span>"
                Else
                    Return "<span style='font-size:10pt;'><b>" & keepFound & "</b> : User Function</span><br/>" & Trim(eTip)
                End If
            End If
        Next loopCounter
    End Function
End Module
