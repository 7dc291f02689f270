' Keeps a per-user task list in a list view on the main window and saves it to a pipe-delimited
' file named after the system user, one task per line. Each row holds priority, name, completion
' and details, in that order. saveTasks and loadTasks move rows between that list view and the
' file, and both end by calling rebuildTaskDisplay. rebuildTaskDisplay copies the first few rows
' into summary slots on the main window and the start page. The editor's Save button either adds a
' new task or updates the row whose name matches, then saves and hides the form.
Imports System.IO
Public Class TasksEditor

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' Rewrites the whole file on each call, since the writer opens with append off. Only the name
    ''' and details fields pass through cleanField, because those are free text. An embedded pipe or
    ''' line break there would split a row when it is read back. The display is rebuilt even when
    ''' the write fails.
    ''' </summary>
    Public Function saveTasks()
        Dim taskFile As String = Application.StartupPath & "\tasks\" & SystemUsername & ".tsk"
        Try
            Dim objWriter As New System.IO.StreamWriter(taskFile, False)
            For x = 0 To MainWindow1.TasksList.Items.Count - 1
                objWriter.Write(MainWindow1.TasksList.Items.Item(x).Text & "|")
                objWriter.Write(cleanField(MainWindow1.TasksList.Items.Item(x).SubItems(1).Text) & "|")
                objWriter.Write(MainWindow1.TasksList.Items.Item(x).SubItems(2).Text & "|")
                objWriter.Write((cleanField(MainWindow1.TasksList.Items.Item(x).SubItems(3).Text) & vbNewLine))
            Next
            objWriter.Close()
            objWriter = Nothing
        Catch
            MessageBox.Show("Error: Unable to save tasks", "ZenvaRo Pro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
        rebuildTaskDisplay()
    End Function

    Public Function loadTasks()
        Dim taskFile As String = Application.StartupPath & "\tasks\" & SystemUsername & ".tsk"
        Try
            ' The list is cleared only after the reader opens, so a missing or unreadable file
            ' leaves the current rows in place. The Catch below discards the error without any
            ' message.
            Dim objReader As New System.IO.StreamReader(taskFile, False)
            MainWindow1.TasksList.Items.Clear()
            Dim taskString As String = objReader.ReadToEnd
            objReader.Close()
            Dim taskData = Split(taskString, vbNewLine)
            ' Stopping at UBound - 1 drops the last piece of the split. That piece is the empty
            ' text after the final newline that saveTasks writes. For example, "Low|A|0|x"
            ' followed by a newline splits into two pieces with UBound 1, so only I = 0 is read.
            For I = 0 To UBound(taskData) - 1
                ' A line with fewer than four fields is skipped, so the tasks after it still load.
                Dim taskInfo = Split(taskData(I), "|")
                If UBound(taskInfo) < 3 Then Continue For
                Dim objItem As ListViewItem = MainWindow1.TasksList.Items.Add(taskInfo(0))
                ' Image indexes follow the same scheme as in the Save button. Index 0 marks a
                ' completed task, 1 to 4 go from Low to Critical, and -1 means no image. An
                ' unknown priority leaves the index unchanged.
                Select Case taskInfo(0)
                    Case "None" : objItem.ImageIndex = -1
                    Case "Low" : objItem.ImageIndex = 1
                    Case "Medium" : objItem.ImageIndex = 2
                    Case "High" : objItem.ImageIndex = 3
                    Case "Critical" : objItem.ImageIndex = 4
                End Select
                objItem.SubItems.Add(taskInfo(1))
                objItem.SubItems.Add(taskInfo(2))
                objItem.SubItems.Add(taskInfo(3))
                ' A completion of exactly "100" replaces the priority image with the completed
                ' image. Any other value, such as "99" or "100%", keeps the priority image.
                If taskInfo(2) = "100" Then
                    objItem.ImageIndex = 0
                End If
            Next
            objReader = Nothing
        Catch
        End Try
        rebuildTaskDisplay()
    End Function

    ''' <summary>
    ''' The pane's height starts at 24 and grows by 28 for each filled slot. For example, three
    ''' tasks give 24 + 3 × 28 = 108. Every slot is cleared first, so slots left over from a longer
    ''' list do not keep stale text when the list shrinks.
    ''' </summary>
    Public Function rebuildTaskDisplay()
        Dim itemStart As Int32 = 24
        staticMain.MainWindow1.exTask1.Text = ""
        staticMain.MainWindow1.exTask2.Text = ""
        staticMain.MainWindow1.exTask3.Text = ""
        staticMain.MainWindow1.exTask4.Text = ""
        staticMain.MainWindow1.exTask5.Text = ""
        staticMain.MainWindow1.exTask1.Image = Nothing
        staticMain.MainWindow1.exTask2.Image = Nothing
        staticMain.MainWindow1.exTask3.Image = Nothing
        staticMain.MainWindow1.exTask4.Image = Nothing
        staticMain.MainWindow1.exTask5.Image = Nothing
        staticMain.startPage1.welTask1.Text = ""
        staticMain.startPage1.welTask1.Image = Nothing
        staticMain.startPage1.welTask2.Text = ""
        staticMain.startPage1.welTask2.Image = Nothing
        staticMain.startPage1.welTask3.Text = ""
        staticMain.startPage1.welTask3.Image = Nothing
        staticMain.startPage1.welTask4.Text = ""
        staticMain.startPage1.welTask4.Image = Nothing
        If MainWindow1.TasksList.Items.Count < 1 Then
            MainWindow1.XpTaskPaneGroup1.Visible = False
        Else
            MainWindow1.XpTaskPaneGroup1.Visible = True
        End If
        If MainWindow1.TasksList.Items.Count >= 1 Then
            ' Each slot shows the task name from sub-item 1. Its image comes from the priority in
            ' the item text, not from the completion, so a finished task still shows its priority
            ' icon here.
            staticMain.MainWindow1.exTask1.Text = staticMain.MainWindow1.TasksList.Items(0).SubItems(1).Text
            staticMain.MainWindow1.exTask1.Image = getImage(staticMain.MainWindow1.TasksList.Items(0).Text)
            staticMain.startPage1.welTask1.Text = staticMain.MainWindow1.TasksList.Items(0).SubItems(1).Text
            staticMain.startPage1.welTask1.Image = getImage(staticMain.MainWindow1.TasksList.Items(0).Text)
            itemStart += 28
        End If
        If MainWindow1.TasksList.Items.Count >= 2 Then
            staticMain.MainWindow1.exTask2.Text = staticMain.MainWindow1.TasksList.Items(1).SubItems(1).Text
            staticMain.MainWindow1.exTask2.Image = getImage(staticMain.MainWindow1.TasksList.Items(1).Text)
            staticMain.startPage1.welTask2.Text = staticMain.MainWindow1.TasksList.Items(1).SubItems(1).Text
            staticMain.startPage1.welTask2.Image = getImage(staticMain.MainWindow1.TasksList.Items(1).Text)
            itemStart += 28
        End If
        If MainWindow1.TasksList.Items.Count >= 3 Then
            staticMain.MainWindow1.exTask3.Text = staticMain.MainWindow1.TasksList.Items(2).SubItems(1).Text
            staticMain.MainWindow1.exTask3.Image = getImage(staticMain.MainWindow1.TasksList.Items(2).Text)
            staticMain.startPage1.welTask3.Text = staticMain.MainWindow1.TasksList.Items(2).SubItems(1).Text
            staticMain.startPage1.welTask3.Image = getImage(staticMain.MainWindow1.TasksList.Items(2).Text)
            itemStart += 28
        End If
        If MainWindow1.TasksList.Items.Count >= 4 Then
            staticMain.MainWindow1.exTask4.Text = staticMain.MainWindow1.TasksList.Items(3).SubItems(1).Text
            staticMain.MainWindow1.exTask4.Image = getImage(staticMain.MainWindow1.TasksList.Items(3).Text)
            staticMain.startPage1.welTask4.Text = staticMain.MainWindow1.TasksList.Items(3).SubItems(1).Text
            staticMain.startPage1.welTask4.Image = getImage(staticMain.MainWindow1.TasksList.Items(3).Text)
            itemStart += 28
        End If
        ' The start page has only four slots, so the fifth task appears only on the main window.
        If MainWindow1.TasksList.Items.Count >= 5 Then
            staticMain.MainWindow1.exTask5.Text = staticMain.MainWindow1.TasksList.Items(4).SubItems(1).Text
            staticMain.MainWindow1.exTask5.Image = getImage(staticMain.MainWindow1.TasksList.Items(4).Text)
            itemStart += 28
        End If
        MainWindow1.XpTaskPaneGroup1.Height = itemStart
    End Function

    ''' <summary>
    ''' An id that matches none of the cases reaches End Function and returns Nothing, the same
    ''' result as "None".
    ''' </summary>
    Public Function getImage(ByVal id)
        Select Case id
            Case "None" : Return Nothing
            Case "Low" : Return MainWindow1.tasksImages.Images(1)
            Case "Medium" : Return MainWindow1.tasksImages.Images(2)
            Case "High" : Return MainWindow1.tasksImages.Images(3)
            Case "Critical" : Return MainWindow1.tasksImages.Images(4)
            Case "Completed" : Return MainWindow1.tasksImages.Images(0)
        End Select
    End Function

    Private Sub btnSaveTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTask.Click
        ' The button's caption chooses the mode. "Save" adds a new row, and any other caption
        ' edits an existing row.
        If btnSaveTask.Text = "Save" Then
            For x = 0 To MainWindow1.TasksList.Items.Count - 1
                ' Names must be unique because edit mode finds its row by name. The comparison is
                ' exact, so "Task" and "task" count as different names.
                If (MainWindow1.TasksList.Items.Item(x).SubItems(1).Text = TaskName.Text) Then
                    MsgBox("A task already exists with this name", MsgBoxStyle.Critical, "ZenvaRo Pro")
                    Exit Sub
                End If
            Next
            Dim objItem As ListViewItem = MainWindow1.TasksList.Items.Add(TaskPriority.Text)
            Select Case TaskPriority.Text
                Case "None" : objItem.ImageIndex = -1
                Case "Low" : objItem.ImageIndex = 1
                Case "Medium" : objItem.ImageIndex = 2
                Case "High" : objItem.ImageIndex = 3
                Case "Critical" : objItem.ImageIndex = 4
            End Select
            If TaskCompletion.Text = "100" Then
                objItem.ImageIndex = 0
            End If
            objItem.SubItems.Add(TaskName.Text)
            objItem.SubItems.Add(TaskCompletion.Text)
            objItem.SubItems.Add(TaskDetails.Text)
            ' saveTasks already rebuilds the display itself, so this second call does the same
            ' work again.
            tasksEditor1.saveTasks()
            rebuildTaskDisplay()
            Me.Hide()
        Else
            ' The row to edit is found by its name, so a task cannot be renamed here. If no row
            ' matches, nothing is saved and the form stays open.
            Dim checkFor = TaskName.Text
            For x = 0 To MainWindow1.TasksList.Items.Count - 1
                If (MainWindow1.TasksList.Items.Item(x).SubItems(1).Text = checkFor) Then
                    With MainWindow1.TasksList.Items.Item(x)
                        .SubItems.Item(2).Text = TaskCompletion.Text
                        .SubItems.Item(3).Text = TaskDetails.Text
                    End With
                    ' Only the completion, details and priority are updated. The name in sub-item
                    ' 1 stays as it is.
                    MainWindow1.TasksList.Items.Item(x).Text = TaskPriority.Text
                    Select Case TaskPriority.Text
                        Case "None" : MainWindow1.TasksList.Items.Item(x).ImageIndex = -1
                        Case "Low" : MainWindow1.TasksList.Items.Item(x).ImageIndex = 1
                        Case "Medium" : MainWindow1.TasksList.Items.Item(x).ImageIndex = 2
                        Case "High" : MainWindow1.TasksList.Items.Item(x).ImageIndex = 3
                        Case "Critical" : MainWindow1.TasksList.Items.Item(x).ImageIndex = 4
                    End Select
                    If TaskCompletion.Text = "100" Then
                        MainWindow1.TasksList.Items.Item(x).ImageIndex = 0
                    End If
                    tasksEditor1.saveTasks()
                    Me.Hide()
                    rebuildTaskDisplay()
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Hide()
    End Sub

    Private Function cleanField(ByVal value As String) As String
        ' Each pipe, carriage return and line feed becomes a single space. For example, "a|b"
        ' becomes "a b", so the field count per line stays at four.
        Return value.Replace("|", " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function
End Class
