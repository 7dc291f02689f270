Imports ZenvaRo.Win.FileSystemControls

Public Class FileSystemControlsTests
    Implements IDisposable

    ' A folder of the test's own, lower case because the controls compare lower-cased paths:
    ' alpha\inner, beta, b.sym (3000 bytes), a.txt (10 bytes), c.sym (20000 bytes), .hidden
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "zfs" & Guid.NewGuid().ToString("N").Substring(0, 8))

    ''' <summary>
    ''' The sizes and write times are set explicitly so the size column and the date sort come out
    ''' the same on every run.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Path.Combine(root, "alpha", "inner"))
        Directory.CreateDirectory(Path.Combine(root, "beta"))
        Directory.CreateDirectory(Path.Combine(root, ".hidden"))
        MakeFile("b.sym", 3000, New Date(2026, 3, 2, 10, 0, 0))
        MakeFile("a.txt", 10, New Date(2025, 11, 20, 8, 30, 0))
        MakeFile("c.sym", 20000, New Date(2026, 1, 15, 12, 0, 0))
    End Sub

    Private Sub MakeFile(ByVal name As String, ByVal size As Integer, ByVal modified As Date)
        Dim p As String = Path.Combine(root, name)
        ' New Byte(size - 1) {} gives exactly size zero bytes.
        File.WriteAllBytes(p, New Byte(size - 1) {})
        File.SetLastWriteTime(p, modified)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(root, True)
    End Sub

    ''' <summary>
    ''' Names are joined with commas, with empty texts kept, so an empty cell shows as ",,".
    ''' </summary>
    Private Shared Function Texts(ByVal nodes As TreeNodeCollection) As String
        Dim l As New List(Of String)
        For Each n As TreeNode In nodes
            l.Add(n.Text)
        Next
        Return String.Join(",", l)
    End Function

    Private Shared Function Column(ByVal list As ListView, ByVal col As Integer) As String
        Dim l As New List(Of String)
        For Each i As ListViewItem In list.Items
            l.Add(i.SubItems(col).Text)
        Next
        Return String.Join(",", l)
    End Function

    ''' <summary>Reaches FileList's protected handlers the way the ListView calls them.</summary>
    Private Class TestFileList
        Inherits FileList
        ''' <summary>
        ''' These wrappers raise the protected handlers directly, so the tests need neither a shown
        ''' window nor real mouse input.
        ''' </summary>
        Public Sub ClickColumn(ByVal col As Integer)
            OnColumnClick(New ColumnClickEventArgs(col))
        End Sub
        ''' <summary>
        ''' Only the named item is left selected before ItemActivate is raised, as a double-click on
        ''' it would do.
        ''' </summary>
        Public Sub Activate(ByVal name As String)
            For Each i As ListViewItem In CType(Me, ListView).Items
                i.Selected = (i.Text = name)
            Next
            OnItemActivate(EventArgs.Empty)
        End Sub
        ''' <summary>
        ''' Raises AfterLabelEdit for the named item with the new label, as if the user had finished
        ''' typing it.
        ''' </summary>
        Public Sub EditLabel(ByVal name As String, ByVal label As String)
            For Each i As ListViewItem In CType(Me, ListView).Items
                If i.Text = name Then OnAfterLabelEdit(New LabelEditEventArgs(i.Index, label))
            Next
        End Sub
    End Class

    <Fact>
    Public Sub FolderTreeListsExpandsSelectsAndFindsFolders()
        Using tree As New FolderTree()
            Dim selected As String = Nothing
            AddHandler tree.AfterSelect, Sub(s, e) selected = e.Node.FilePath
            ' Setting RootFolder fills the tree with one top node; its folder children come
            ' alphabetically and .hidden is left out.
            tree.RootFolder = root
            Dim top As FolderTreeNode = tree.Nodes(0)
            Assert.Equal("alpha,beta", Texts(top.Nodes))
            Dim alpha As TreeNode = top.Nodes(0)
            ' An unexpanded folder holds a single "?" child, so it shows an expand mark before its
            ' contents are read.
            Assert.Equal("?", Texts(alpha.Nodes))
            ' A handler of the inherited BeforeExpand cancels the first expansion.
            Dim cancel As Boolean = True
            ' The handler goes on the TreeView base event. While cancel is True the expansion is
            ' refused and the "?" child stays.
            AddHandler CType(tree, TreeView).BeforeExpand, Sub(s, e) e.Cancel = cancel
            alpha.Expand()
            Assert.False(alpha.IsExpanded)
            Assert.Equal("?", Texts(alpha.Nodes))
            cancel = False
            alpha.Expand()
            Assert.Equal("inner", Texts(alpha.Nodes))

            CType(tree, TreeView).SelectedNode = top.Nodes(1)
            ' FilePath is the root joined to the folder name with a backslash.
            Assert.Equal(root & "\beta", selected)

            Assert.True(tree.SelectNodeFromFullPath(root & "\alpha\inner"))
            Assert.Equal("inner", tree.SelectedNode.Text)
            Assert.Equal(root & "\alpha\inner", selected)
            ' A path with no matching folder returns False.
            Assert.False(tree.SelectNodeFromFullPath(root & "\alpha\none"))
        End Using
    End Sub

    <Fact>
    Public Sub FolderTreeIncludeFilesAndShowHiddenItemsChangeTheListing()
        Using tree As New FolderTree()
            tree.RootFolder = root
            tree.IncludeFiles = True
            ' With files included, folders come first and files follow, each group alphabetical.
            Assert.Equal("alpha,beta,a.txt,b.sym,c.sym", Texts(tree.Nodes(0).Nodes))
            ' Here a hidden item is a dot name, which both controls always leave out.
            tree.ShowHiddenItems = False
            tree.IncludeFiles = False
            Assert.Equal("alpha,beta", Texts(tree.Nodes(0).Nodes))
        End Using
    End Sub

    <Fact>
    Public Sub FolderTreeRefreshOfTheDesktopRootKeepsItsShellNodes()
        Using tree As New FolderTree()
            ' "desktop" is a special root; a refresh must rebuild exactly the same children.
            tree.RootFolder = "desktop"
            Dim shown As String = Texts(tree.Nodes(0).Nodes)
            tree.Refresh(tree.Nodes(0))
            Assert.Equal(shown, Texts(tree.Nodes(0).Nodes))
        End Using
    End Sub

    <Fact>
    Public Sub FileListShowsDetailsAndFilters()
        Using list As New FileList()
            list.View = ZenvaRo.Win.FileSystemControls.View.Details
            list.ShowFolders = True
            list.Folder = root
            Dim lv As ListView = list
            Assert.Equal(System.Windows.Forms.View.Details, lv.View)
            ' ".." comes first, then folders and files mixed in one alphabetical order.
            Assert.Equal("..,a.txt,alpha,b.sym,beta,c.sym", Column(lv, 0))
            ' Folders have no size. 10 bytes shows as 1 KB, 3000 (about 2.93 KB) as 3 KB and 20000
            ' (about 19.5 KB) as 20 KB.
            Assert.Equal(",1 KB,,3 KB,,20 KB", Column(lv, 1))
            Assert.Equal("Parent Folder,TXT File,File Folder,SYM File,File Folder,SYM File", Column(lv, 2))
            Dim d As Date = File.GetLastWriteTime(Path.Combine(root, "b.sym"))
            Assert.Equal(d.ToShortDateString() & " " & d.ToShortTimeString(), lv.Items(3).SubItems(3).Text)
            ' CreateItem must format the date the same way the listing does.
            Assert.Equal(lv.Items(3).SubItems(3).Text, list.CreateItem(Path.Combine(root, "b.sym")).SubItems(3).Text)
            Assert.Equal(root & "\a.txt", list.Items(1).FullName)
            Assert.Equal("a.txt", list.Items(1).Name)

            list.ShowFolders = False
            ' A bare extension and a wildcard pattern are both accepted as filters.
            list.Filter = ".sym"
            Assert.Equal("b.sym,c.sym", Column(lv, 0))
            list.Filter = "*.txt"
            Assert.Equal("a.txt", Column(lv, 0))
        End Using
    End Sub

    <Fact>
    Public Sub FileListColumnClickSortsByTheColumnsType()
        Using list As New TestFileList()
            list.View = ZenvaRo.Win.FileSystemControls.View.Details
            list.Folder = root
            Dim lv As ListView = list
            ' The first click on the size column sorts ascending and the second click reverses it.
            list.ClickColumn(1)
            Assert.Equal("a.txt,b.sym,c.sym", Column(lv, 0))
            list.ClickColumn(1)
            Assert.Equal("c.sym,b.sym,a.txt", Column(lv, 0))
            ' a.txt and c.sym a minute apart, on either side of bit 31 of the FILETIME's low half
            Dim t As Long = (New Date(2026, 1, 15).ToFileTimeUtc() And &H7FFFFFFF00000000L) Or (&H80000000L - 300000000L)
            File.SetLastWriteTimeUtc(Path.Combine(root, "a.txt"), Date.FromFileTimeUtc(t))
            File.SetLastWriteTimeUtc(Path.Combine(root, "c.sym"), Date.FromFileTimeUtc(t + 600000000L))
            list.Refresh()
            list.ClickColumn(3)
            ' Ascending by date: a.txt, then c.sym a minute later, then b.sym, which the
            ' constructor dated later.
            Assert.Equal("a.txt,c.sym,b.sym", Column(lv, 0))
            list.ClickColumn(2)
            Assert.Equal("SYM File,SYM File,TXT File", Column(lv, 2))
        End Using
    End Sub

    <Fact>
    Public Sub FileListFollowsItsFolderTreeAndOpensItems()
        Using tree As New FolderTree(), list As New TestFileList()
            tree.RootFolder = root
            list.ShowFolders = True
            ' Once linked, the list shows the folder selected in the tree, which starts at the
            ' root.
            list.FolderTree = tree
            Dim lv As ListView = list
            Assert.Equal("..,a.txt,alpha,b.sym,beta,c.sym", Column(lv, 0))

            CType(tree, TreeView).SelectedNode = tree.Nodes(0).Nodes(0)
            Assert.Equal(root & "\alpha", list.Folder)
            ' Activating a folder item moves the tree's selection into it, and ".." moves the list
            ' back up one level.
            list.Activate("inner")
            Assert.Equal("inner", tree.SelectedNode.Text)
            Assert.Equal(root & "\alpha\inner", list.Folder)
            list.Activate("..")
            Assert.Equal(root & "\alpha", list.Folder)

            list.Folder = root
            Dim activated As String = Nothing
            ' Activating a file raises ItemActivate with the file's full path.
            AddHandler list.ItemActivate, Sub(s, e) activated = e.SelectedItem.FullName
            list.Activate("b.sym")
            Assert.Equal(root & "\b.sym", activated)
        End Using
    End Sub

    <Fact>
    Public Sub FileListAutoRenameRenamesTheFile()
        Using list As New TestFileList()
            ' With AutoRename on, a finished label edit renames the file on disk and raises
            ' ItemRenamed with the new item and the old path.
            list.AutoRename = True
            list.Folder = root
            Dim renamed As String = Nothing, oldPath As String = Nothing
            AddHandler list.ItemRenamed, Sub(s, fli, old)
                                             renamed = fli.FullName
                                             oldPath = old
                                         End Sub
            list.EditLabel("a.txt", "z.txt")
            Assert.True(File.Exists(Path.Combine(root, "z.txt")))
            Assert.False(File.Exists(Path.Combine(root, "a.txt")))
            Assert.Equal(root & "\a.txt", oldPath)
            Assert.Equal(root & "\z.txt", renamed)
        End Using
    End Sub
End Class
