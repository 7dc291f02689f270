Imports System.Reflection
Imports ZalleVo
Imports ZalleVo.Tests.Program

Public Class TagInspectorTests
    ''' <summary>Opens an HTML file of that name holding html and clicks in it at the first place of at.</summary>
    Private Function ClickIn(ByVal name As String, ByVal html As String, ByVal at As String) As docWindow
        ' The file goes in the temp folder under the given name. It is opened without a project
        ' and clicked at once, so each test starts with the inspector showing that tag.
        Start()
        Dim file = Path.Combine(Path.GetTempPath(), name & ".htm")
        IO.File.WriteAllText(file, html)
        UI(Sub() Window.openDocument(file, "", ""))
        Dim doc = UI(Function() CType(staticMain.getCurrentDocumentWindow(), docWindow))
        ClickAt(doc, at)
        Return doc
    End Function

    Private Sub ClickAt(ByVal doc As docWindow, ByVal at As String)
        UI(Sub()
               ' The caret goes to the first match of at, so at must occur in the text. OnMouseUp
               ' is protected, so reflection raises a single left-button release just as a click
               ' would.
               doc.codeWindow2.Caret.Offset = doc.codeWindow2.Document.Text.IndexOf(at)
               GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(doc.codeWindow2, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
           End Sub)
    End Sub

    <Fact>
    Public Sub Clicking_in_a_tag_shows_its_attributes_from_the_tag_definition()
        ClickIn("tagshown", "<html><body><a hreflang=""en"" href=""x.htm"" title=""t"" rel=""r"">link</a></body></html>", "title")
        Dim shown = UI(Function() Window.wndPropertyGrid.tree.Nodes.Cast(Of TreeNode).Select(Function(c) c.Text & ":" & String.Join(";", c.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))).ToArray())
        ' Attributes known to the Link definition follow the definition's order, and unset ones
        ' (target, name) show with no value. Attributes it does not know go under Unknown in
        ' document order.
        Assert.Equal({"Keyword Properties:", "Link:href = x.htm;title = t;target;name", "Unknown Properties:hreflang = en;rel = r"}, shown)
    End Sub

    <Fact>
    Public Sub Editing_a_value_rewrites_the_tag_in_the_document()
        Dim doc = ClickIn("tagedited", "<p><a href=""x.htm"" title=""t"">link</a></p>", "href")
        UI(Sub()
               Dim grid = Window.wndPropertyGrid
               ' Nodes(1) is the Link group and its first child is href.
               grid.tree.SelectedNode = grid.tree.Nodes(1).Nodes(0)
               grid.editor.Text = "y.htm"
               grid.CommitEdit(grid.editor.Text)
           End Sub)
        ' The rewritten tag uses single quotes and keeps a space before ">".
        Assert.Equal("<p><a href='y.htm' title='t' >link</a></p>", UI(Function() doc.codeWindow2.Document.Text))
        ' A click in the text between the tags picks no tag, so the next edit still rewrites the tag alone.
        ClickAt(doc, "ink")
        UI(Sub()
               Dim grid = Window.wndPropertyGrid
               ' Nodes(1).Nodes(1) is title in the same group, so the grid still shows the a tag
               ' after the click in its text.
               grid.tree.SelectedNode = grid.tree.Nodes(1).Nodes(1)
               grid.CommitEdit("u")
           End Sub)
        Assert.Equal("<p><a href='y.htm' title='u' >link</a></p>", UI(Function() doc.codeWindow2.Document.Text))
    End Sub
End Class
