Imports System.IO
Imports System.ComponentModel
Imports ZenvaRo.Win.FileSystemControls.Win32API
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Text
Imports System.Reflection
Imports System.Configuration.Assemblies
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices

<ToolboxBitmap(GetType(FolderTree)), DefaultEvent("AfterSelect")> Public Class FolderTree
  Inherits TreeView
  ' Delegates for the FolderTree specific events
  Public Delegate Sub BeforeLabelEditEventHandler(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs)
  Public Delegate Sub AfterLabelEditEventHandler(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs)
  Public Delegate Sub ItemRenamedEventHandler(ByVal sender As Object, ByVal n As FolderTreeNode, ByVal OldFilePath As String)
  Public Delegate Sub AfterSelectEventHandler(ByVal sender As Object, ByVal e As AfterSelectEventArgs)

#Region "Events"
  Public Shadows Event BeforeLabelEdit As BeforeLabelEditEventHandler
  Public Shadows Event AfterLabelEdit As AfterLabelEditEventHandler
  Public Event ItemRenamed As ItemRenamedEventHandler
  Public Shadows Event AfterSelect As AfterSelectEventHandler
#End Region

#Region "NodeTypes Enumeration"
  ''' <summary>
  ''' Possible node types of the FolderTree control.
  ''' </summary>
  Public Enum NodeTypes As Integer
    ''' <summary>
    ''' The order of these values is relied on. Negative values are virtual shell nodes ("&lt;=
    ''' MyComputer" skips them), File is the boundary ("&gt; File" means a drive), and 2 to 6 come
    ''' from casting a drive type.
    ''' </summary>
    RecycleBin = -4
    NetWork = -3
    MyComputer = -2
    Desktop = -1
    Folder = 0
    File = 1
    DriveRemovable = 2
    DriveFixed = 3
    DriveRemote = 4
    DriveCDROM = 5
    DriveRamDisk = 6
  End Enum
#End Region

#Region "TVInsertStruct Structure"
  <StructLayout(LayoutKind.Sequential)> _
  Private Structure TVINSERTSTRUCT
    Friend hParent As Integer
    Friend hInsertAfter As Integer
    Friend item As TVITEM
  End Structure
#End Region

#Region "TVITEM Structure"
  <StructLayoutAttribute(LayoutKind.Sequential, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
   Private Structure TVITEM
    Friend mask As TVITEM_mask
    Friend hItem As Integer
    Friend state As TVITEM_state
    Friend stateMask As Integer
    Friend pszText As String
    Friend cchTextMax As Integer
    Friend iImage As Integer
    Friend iSelectedImage As Integer
    Friend cChildren As Integer
    Friend lParam As Integer
    Friend iIntegral As Integer
  End Structure
  ''' <summary>
  ''' TVITEM Mask
  ''' </summary>
  Private Enum TVITEM_mask As Integer
    TVIF_TEXT = &H1
    TVIF_IMAGE = &H2
    TVIF_PARAM = &H4
    TVIF_STATE = &H8
    TVIF_HANDLE = &H10
    TVIF_SELECTEDIMAGE = &H20
    TVIF_CHILDREN = &H40
    TVIF_DI_SETITEM = &H1000
  End Enum
  ''' <summary>
  ''' TVITEM State
  ''' </summary>
  Private Enum TVITEM_state As Integer
    TVIS_SELECTED = &H2
    TVIS_CUT = &H4
    TVIS_DROPHILITED = &H8
    TVIS_BOLD = &H10
    TVIS_EXPANDED = &H20
    TVIS_EXPANDEDONCE = &H40
    TVIS_OVERLAYMASK = &HF00
    TVIS_STATEIMAGEMASK = &HF000
    TVIS_USERMASK = &HF000
  End Enum

#End Region

#Region "IconSize2Display Enumeration"
  Public Enum IconSize2Display As Integer
    ''' <summary>
    ''' Sets the icon size to Large
    ''' </summary>
    [Large] = 0
    ''' <summary>
    ''' Sets the icon size to Small
    ''' </summary>
    [Small] = 1
  End Enum
#End Region

  Private _FolderIconIndex As Integer = 4
  Private _FolderIconSelectedIndex As Integer = 4
  Private _NoShellCheck As Boolean = False
  Private _MyDocumentsPath As String
  Friend Drives As DriveInfo
  Private m_bSuspendAfterSelect As Boolean = False
  Private m_RootFolder As String = "desktop"
  Private m_IconSize As SHGFI_FLAGS = SHGFI_FLAGS.SMALLICON
  Private _bShowFiles As Boolean = False
  Private m_bShowSystem As Boolean = True
  Private m_bShowHidden As Boolean = True
  Private m_bShowRBin As Boolean = True
  Private m_Filter As String = "*.*"
  Private _EnumFileAttr As FileAttributes = FileAttributes.Directory
  Private m_NodeFound As Boolean = False
  Private m_bAutoRename As Boolean = False


#Region "Win32 API Declarations"
  ' Important declaration constants
  Private Const TVSIL_NORMAL As Integer = 0
  ''' <summary>
  ''' All tree-view messages are offsets from this base value.
  ''' </summary>
  Private Const TV_FIRST As Integer = &H1100

  ' API declarations
  Private Const TVM_SETIMAGELIST As Integer = TV_FIRST + 9
  Private Const TVM_DELETEITEM As Integer = TV_FIRST + 1
  Private Const TVM_INSERTITEM As Integer = TV_FIRST + 50
  Private Const TVM_SETITEM As Integer = TV_FIRST + 63
  Private _ILHandle As IntPtr
#End Region

#Region "Constructor"
  ''' <summary>
  ''' Creates a new FolderTree Control and loads the initial folder structure.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    ' Get the icons used for folders that are created without shell access
    _FolderIconIndex = Win32API.GetFolderIconIndex(False)
    ' These indexes are used by CreateNodeI, which creates folder nodes without asking the shell
    ' for icons.
    _FolderIconSelectedIndex = Win32API.GetFolderIconIndex(True)
    _MyDocumentsPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

    ' Attach the system image list and build the tree
    TreeViewSetImageList()
    ' The image list is attached before any node is built, because the node icons are indexes into
    ' it.
    Me.SuspendLayout()
    UpdateFolderTree()
    Me.ResumeLayout(False)
  End Sub
#End Region


#Region "Custom FolderTree Properties"

#Region "AutoRename"
  ''' <summary>
  ''' Set to True to turn on auto-renaming of folders or files in the FolderTree Control
  ''' </summary>
  <Category("FolderTree"), DefaultValue(GetType(Boolean), "False")> Public Property AutoRename() As Boolean
    Get
      Return m_bAutoRename
    End Get
    Set(ByVal Value As Boolean)
      m_bAutoRename = Value

    End Set
  End Property
#End Region

  ' I have simply implemented these as Hidden since the base class
  ' provides it. Since I do not wish to override the normal
  ' behaviour of this treeview at the moment; I simply hide
  ' them.
#Region "ImageList"
  ''' <summary>
  ''' Gets the <see cref="ImageList">Imagelist</see> assigned to the FolderTree Control
  ''' </summary>
  ''' <remarks>The <see cref="TreeView.ImageList">ImageList</see> for the control is used 
  ''' to draw the icons in the labels of the node. This <see cref="ImageList">ImageList</see>
  ''' is maintained by the FolderTree </remarks>
  Public Shadows ReadOnly Property ImageList() As ImageList
    Get
      Return MyBase.ImageList
    End Get
  End Property
#End Region

#Region "Nodes"
  Public Shadows ReadOnly Property Nodes(ByVal Index As Integer) As FolderTreeNode
    Get
      Return DirectCast(MyBase.Nodes(Index), FolderTreeNode)
    End Get
  End Property

  <Browsable(False)> Public Shadows ReadOnly Property Nodes() As FolderTreeNodeCollection
    Get
      ' A new collection is built on every read, so a caller should read it once instead of inside
      ' a loop.
      Dim ftnc As New FolderTreeNodeCollection()
      Dim n As FolderTreeNode
      For Each n In MyBase.Nodes
        ftnc.Add(n)
      Next

      Return ftnc
    End Get
  End Property
#End Region

#Region "ShowSystemItems"
  ''' <summary>
  ''' Set to True to show System Folders and Files in the FolderTree Control
  ''' </summary>
  <Category("FolderTree"), _
  Description("Set this value to 'True' to include system folders and files."), _
  DefaultValue(GetType(Boolean), "True")> _
  Public Property ShowSystemItems() As Boolean
    Get
      Return m_bShowSystem
    End Get
    Set(ByVal Value As Boolean)
      If m_bShowSystem <> Value Then
        m_bShowSystem = Value
        UpdateFolderTree()
      End If
    End Set
  End Property
#End Region

#Region "SelectedNode"
  ''' <summary>
  ''' Gets the node that is currently selected in the FolderTree Control.
  ''' </summary>
  <Browsable(False)> Public Shadows ReadOnly Property SelectedNode() As FolderTreeNode
    Get
      Dim n As FolderTreeNode = DirectCast(MyBase.SelectedNode, FolderTreeNode)
      ' The following line ensures against A NULLREFERENCE EXCEPTION 
      ' when a right-mouse click is being handled on an empty node
      ' of the control
      If n Is Nothing Then n = Nodes(0)
      ' With no selection, the root node is returned. On an empty tree, Nodes(0) throws.
      Return n
    End Get
  End Property
#End Region

  
#Region "ShowRecycleBin"
  ''' <summary>
  ''' Set to True to show the Recycle Bin in the FolderTree Control
  ''' </summary>
  <Browsable(True), Category("FolderTree"), DefaultValue(GetType(Boolean), "True")> Public Property ShowRecycleBin() As Boolean
    Get
      Return m_bShowRBin
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_bShowRBin Then
        m_bShowRBin = Value
        UpdateFolderTree()
      End If
    End Set
  End Property
#End Region

#Region "ShowHiddenItems"
  ''' <summary>
  ''' Set to True to show Hidden Items in the FolderTree Control
  ''' </summary>
  <Category("FolderTree"), _
  DefaultValue(GetType(Boolean), "True"), _
  Description("Set this value to 'True' to include hidden folders and files.")> _
  Public Property ShowHiddenItems() As Boolean
    Get
      Return m_bShowHidden
    End Get
    Set(ByVal Value As Boolean)
      If m_bShowHidden <> Value Then
        m_bShowHidden = Value
        UpdateFolderTree()
      End If
    End Set
  End Property
#End Region

#Region "SelectedDrive"
  ''' <summary>
  ''' Gets the <see cref="DriveInfo.Drive">Drive</see> that contains the currently
  ''' selected file or folder.
  ''' </summary>
  <Category("FolderTree"), Browsable(False)> _
  Public ReadOnly Property SelectedDrive() As DriveInfo.Drive
    Get
      Dim n As FolderTreeNode = DirectCast(MyBase.SelectedNode, FolderTreeNode)

      ' This property only exists for folder nodes and drive nodes.
      If n.Type = FolderTree.NodeTypes.Folder _
      Or n.Type >= FolderTree.NodeTypes.DriveRemovable Then

        ' Get Drive Letter
        Dim DriveLetter As Char = n.FilePath.Chars(0)
        ' The drive is looked up by the first character of the path. For nodes of any other type,
        ' the getter ends without a value and returns Nothing.
        Return Drives.Item(DriveLetter)
      End If
    End Get
  End Property
#End Region


#Region "IncludeFiles"
  ''' <summary>
  ''' Set to True to show files as well as folders in the FolderTree Control.
  ''' </summary>
  ''' <remarks>This property is used when you want to show both folders and files
  ''' in the FolderTree Control, as in Windows Explorer.</remarks>
  <Category("FolderTree"), _
  DefaultValue(GetType(Boolean), "False"), _
  Description("When set to 'True', folders will have both subfolders and files listed under them.")> _
  Public Property IncludeFiles() As Boolean
    Get
      Return _bShowFiles
    End Get
    Set(ByVal Value As Boolean)
      If Value <> _bShowFiles Then
        _bShowFiles = Value
        If _bShowFiles Then
          _EnumFileAttr = 0
        Else
          _EnumFileAttr = FileAttributes.Directory
        End If
        UpdateFolderTree()
      End If
    End Set
  End Property
#End Region

#Region "RootFolder"
  ''' <summary>
  ''' Gets or sets the root folder of the FolderTree Control
  ''' </summary>
  ''' <remarks>The root folder can be either a system folder or a folder in the file system.
  ''' The root folder may be a system folder like 'desktop', 'My Computer' or a normal
  ''' file system folder in the format 'c:\newfolder'. In the first case, the folder tree
  ''' displays the complete hierarchy, which may though begin with 'desktop' or any other folder
  ''' in the file hierarchy. </remarks>
  <Category("FolderTree"), _
  DefaultValue(GetType(String), "desktop"), _
  Description("Use 'desktop','My Computer' or any other file system folder. i.e. 'c:\newfolder'.")> Public Property RootFolder() As String
    Get
      Return m_RootFolder
    End Get
    Set(ByVal myVal As String)
      Dim ValueSet As String = ""
      Select Case myVal.ToLower
        Case "desktop"
          ValueSet = myVal.ToLower
        Case "my computer"
          ValueSet = myVal.ToLower
        Case "my documents"
          ValueSet = myVal.ToLower
        Case Else
          ' A bare drive such as "d:" becomes "d:\". UpdateFolderTree recognizes a drive root by
          ' the ending ":\".
          If myVal.EndsWith(":") Then myVal += "\"
          ValueSet = myVal
      End Select
      ' An empty value leaves the root unchanged. The three named roots are stored in lower case;
      ' other paths are stored as given.
      If ValueSet <> "" Then
        m_RootFolder = ValueSet
        Me.UpdateFolderTree()
        If Not (MyBase.Nodes(0) Is Nothing) Then
          MyBase.SelectedNode = MyBase.Nodes(0)
        End If
      End If
    End Set
  End Property
#End Region


#Region "IconSize"
  ''' <summary>
  ''' Gets or sets the size of the icons in the FolderTree Control
  ''' </summary>
  ''' <remarks>Specify either Large(Shell size icons) or Small(Shell size icons)
  ''' to gt or set the size of the icons that are to be used for the nodes of the 
  ''' FolderTree Control</remarks>
  <Category("FolderTree"), _
  DefaultValue(GetType(IconSize2Display), "Small")> _
  Public Property IconSize() As IconSize2Display
    Get
      If m_IconSize = SHGFI_FLAGS.LARGEICON Then
        Return IconSize2Display.Large
      Else
        Return IconSize2Display.Small
      End If
    End Get
    Set(ByVal Value As IconSize2Display)
      ' Large = 0 and Small = 1 match the shell's large and small icon flag values, so the two can
      ' be compared as integers.
      If (Convert.ToInt32(Value) <> Convert.ToInt32(m_IconSize)) Then
        ' Set new size
        If Value = IconSize2Display.Large Then
          m_IconSize = SHGFI_FLAGS.LARGEICON
        Else
          m_IconSize = SHGFI_FLAGS.SMALLICON
        End If

        ' Reset ImageList
        TreeViewSetImageList()
        ' The system image list depends on the icon size, so it is fetched again above, and the
        ' row height is set to fit it.
        If Value = IconSize2Display.Small Then
          Me.ItemHeight = 18
          Me.Indent = 0
        Else
          Me.ItemHeight = 34
        End If
        Update()
        Refresh()
      End If
    End Set
  End Property
#End Region

#End Region

#Region "Private Methods"

#Region "RenameItem"
  ''' <summary>
  ''' Function used to rename an item in the Folder Tree
  ''' </summary>
  ''' <param name="n">The node to be renamed</param>
  ''' <param name="NewLabel">The new name to be given to the Node</param>
  ''' <returns>True on success; False otherwise.</returns>
  ''' <remarks>This method is called internally to rename Nodes if AutoRename is set to True </remarks>
  Private Function RenameItem(ByRef n As FolderTreeNode, ByVal NewLabel As String) As Boolean
    Dim CancelEdits As Boolean
    Dim OldLabel As String = n.Text
    Dim ParentPath As String
    ' This keeps the display path up to and including the last backslash. Example:
    ' "Desktop\Docs\Old" gives "Desktop\Docs\", and the new name is appended to it to reselect the
    ' node.
    Dim ParentFullPath As String = n.FullPath.Substring(0, n.FullPath.LastIndexOf("\") + 1)

    Select Case n.Type
      Case NodeTypes.Folder
        Try
          ParentPath = New DirectoryInfo(n.FilePath).Parent.FullName
          If Not ParentPath.EndsWith("\") Then ParentPath &= "\"
          
          ' Rename
          System.IO.Directory.Move(n.FilePath, ParentPath & NewLabel)

          ' Below a subfolder, the parent is reloaded and the renamed node is found again by its
          ' new path. Directly under the root node, only this node's text and path are updated
          ' before it is refreshed.
          If ParentPath <> Nodes(0).FilePath & "\" Then
            ' Update local infrastructure
            Refresh(n.Parent)
            SelectNodeFromFullPath(ParentFullPath & NewLabel)
          Else
            ' Update local infrastructure
            n.Text = NewLabel
            n.m_FilePath = ParentPath & NewLabel
            Refresh(n)
          End If
        Catch
          CancelEdits = True
        End Try

      Case NodeTypes.File
        Try
          ParentPath = New FileInfo(n.FilePath).DirectoryName
          If Not ParentPath.EndsWith("\") Then ParentPath &= "\"

          ' Rename
          System.IO.File.Move(n.FilePath, ParentPath & NewLabel)

          ' Update local infrastructure
          n.Text = NewLabel
          n.m_FilePath = ParentPath & NewLabel
          SelectNodeFromFullPath(ParentFullPath & NewLabel)
        Catch
          CancelEdits = True
        End Try

      Case NodeTypes.DriveRemovable, NodeTypes.DriveFixed
        Try
          ' Rename
          Drives.Item(n.FilePath.Chars(0)).VolumeLabel = NewLabel

          ' Update local infrastructure
          n.Text = NewLabel & " (" & n.FilePath.Chars(0) & ":)"
          Drives.Item(n.FilePath.Chars(0)).Update()
          ' The label is read back after Update. If the drive did not keep the new name, this
          ' counts as a failure and the old text is restored.
          If Drives.Item(n.FilePath.Chars(0)).VolumeLabel <> NewLabel Then
            CancelEdits = True
          End If
        Catch
          CancelEdits = True
        End Try

    End Select

    ' Any exception in the cases above ends up here. The node gets its old label back, and False
    ' keeps ItemRenamed from being raised.
    If CancelEdits Then
      n.Text = OldLabel
      Return False
    End If

    Return True
  End Function
#End Region

  ''' <summary>
  ''' This property is needed by the AfterSelectEventArgs eventarg
  ''' </summary>
  ''' <remarks>Rationale: Suppose that you write the class as stand
  ''' alone, i.e. not inheriting from anyting. The code should than read
  ''' o this.ImageList.Handle. The way it is written here also allows someone
  ''' to inherit from this class and consider overriding this property...</remarks>
  Friend ReadOnly Property HandleImageList() As IntPtr
    Get
      Return _ILHandle
    End Get
  End Property

  ''' <summary>
  ''' Sets the nodes to use the ImageList; retrieves and makes sure that _ILHandle is properly
  ''' filled.
  ''' </summary>
  ''' <remarks>When using the Win32 api you should work with Handles instead of classes.</remarks>
  Private Sub TreeViewSetImageList()
    _ILHandle = IntPtr.Zero
    Dim SHFI As New SHFILEINFO
    _ILHandle = SHGetFileInfoHandle("", 0, SHFI, 352, _
      SHGFI_FLAGS.SYSICONINDEX Or _
      m_IconSize)
    ' The shell's system image list is attached with a message instead of through an ImageList
    ' object. Node image indexes are therefore system icon indexes, and MyBase.ImageList does not
    ' describe them.
    Win32API.SendMessage(Me.Handle, TVM_SETIMAGELIST, TVSIL_NORMAL, _ILHandle)
  End Sub

  ''' <summary>
  ''' Marks all items below the current node with a placeholder if they 
  ''' have subfolders
  ''' </summary>
  ''' <param name="n">The node to be examined</param>
  ''' <remarks>This method is required to avoid overhead during the initial
  ''' enumeration of large folder structures</remarks>
  Private Sub MarkSubFolders(ByVal n As FolderTreeNode)
    ' Virtual shell nodes (Desktop, My Computer, network, Recycle Bin) have no folder to scan.
    If n.Type <= NodeTypes.MyComputer Then Exit Sub

    ' For drive nodes, nothing is scanned while the drive is not ready.
    If n.Type > NodeTypes.File AndAlso Not Drives.Item(n.FilePath.Chars(0)).DriveIsReady Then
      Exit Sub
    End If

    ' Get path of current node
    Dim BasePath As String = n.FilePath 
    If BasePath = "" Then Exit Sub
    If Not BasePath.EndsWith("\") Then BasePath += "\"

    Dim bSubFolder As Boolean

    ' Determine filters based on settings of user
    Dim SystemSkip As Integer = FileAttributes.System
    Dim HiddenSkip As Integer = FileAttributes.Hidden
    
    ' An entry is rejected when its Hidden bit equals HiddenSkip. Example: Hidden is 2, so a hidden
    ' entry yields 2, equals HiddenSkip and is skipped. With -1 the masked value, 0 or 2, never
    ' equals it, so nothing is rejected. SystemSkip works the same way for System.
    If m_bShowHidden Then HiddenSkip = -1
    If m_bShowSystem Then SystemSkip = -1

    ' Declare work variables
    Dim SearchPattern As New StringBuilder(BasePath + m_Filter)
    Dim hFind As Integer
    Dim wfd As New WIN32_FIND_DATA


    ' Enumerate directories
    hFind = FindFirstFile(SearchPattern, wfd)
    Dim sTmp As String

    ' FindFirstFile returns a non-positive value when nothing matches or the path cannot be read.
    ' The loop and FindClose then run only for a handle that was actually opened.
    If hFind > 0 Then
      Do
        sTmp = wfd.cFileName.ToString()
        ' _EnumFileAttr is Directory when files are hidden, so only entries with that bit pass.
        ' When it is 0, the masked value is always 0, so files pass too. Names starting with "."
        ' are always skipped, which drops "." and "..".
        If (wfd.dwFileAttributes And _EnumFileAttr) = _EnumFileAttr _
        AndAlso (wfd.dwFileAttributes And FileAttributes.Hidden) <> HiddenSkip _
        AndAlso (wfd.dwFileAttributes And FileAttributes.System) <> SystemSkip _
        AndAlso sTmp.StartsWith(".") = False Then
          ' Yes, it is a subfolder
          If (wfd.dwFileAttributes And FileAttributes.Directory) <> FileAttributes.Directory Then
            bSubFolder = True
            Exit Do
          Else
            bSubFolder = True
            Exit Do
          End If
        End If
      Loop While FindNextFile(hFind, wfd) <> 0
      ' The loop stops at the first matching entry, since one is enough to decide whether a
      ' placeholder is needed. The find handle is closed on every path that opened it.
      hFind = FindClose(hFind)
    End If

    ' Add dummy child to node in filesystem, if apropriate.
    ' However, the .Expand method of each node will load this
    ' dummy child if the end-user wishes to examine lower level
    ' folders.
    If bSubFolder AndAlso n.GetNodeCount(False) = 0 Then
      ' A single "?" child only marks that the node can be expanded. It is added only to an empty
      ' node, so repeated calls do not stack placeholders. OnBeforeExpand removes it before the
      ' real enumeration.
      n.Nodes.Add(New FolderTreeNode("?"))
    End If

  End Sub

  ''' <summary>
  ''' Enumerates the subfodlers below a node in the filesystem.
  ''' </summary>
  ''' <param name="n">The node to be examined for subfolders</param>
  ''' <remarks>This method enumerates the subfolders below the node
  ''' being handled. Enumeration will also mark subnodes with the
  ''' current node subject to constraints passed in using the various
  ''' properties. </remarks>
  Private Sub EnumFolders(ByVal n As FolderTreeNode)
    If n.Type <= NodeTypes.MyComputer Then Exit Sub

    ' Get path of current node
    Dim BasePath As String = n.FilePath
    If BasePath = "" Then Exit Sub
    If Not BasePath.EndsWith("\") Then BasePath &= "\"

    ' Declare and initialize work variables
    Dim SystemSkip As Integer = FileAttributes.System
    Dim HiddenSkip As Integer = FileAttributes.Hidden
    If m_bShowHidden Then HiddenSkip = -1
    If m_bShowSystem Then SystemSkip = -1

    Dim SearchPattern As New StringBuilder(BasePath + m_Filter)
    Dim hFind As Integer
    Dim wfd As New WIN32_FIND_DATA

    ' Enumerate directories
    hFind = FindFirstFile(SearchPattern, wfd)
    Dim Files(10) As String
    Dim ftn_Tmp As FolderTreeNode
    Dim s As String
    Dim FileCount As Integer = -1

    If hFind > 0 Then
      Do
        ' Fail-safe check for ini file
        If _NoShellCheck AndAlso wfd.cFileName.Trim.ToLower() = "desktop.ini" Then
          UpdateNode(n)
        End If

        If (wfd.dwFileAttributes And _EnumFileAttr) = _EnumFileAttr _
        AndAlso (wfd.dwFileAttributes And FileAttributes.Hidden) <> HiddenSkip _
        AndAlso (wfd.dwFileAttributes And FileAttributes.System) <> SystemSkip _
        AndAlso wfd.cFileName.StartsWith(".") = False Then

          s = wfd.cFileName.Trim()

          If (wfd.dwFileAttributes And FileAttributes.Directory) <> FileAttributes.Directory Then
            ' Yes, it is a file
            FileCount += 1
            ' The file list starts with 11 slots and grows by 10 when full. Example: the 12th file
            ' grows the upper bound from 10 to 20.
            If FileCount > Files.GetUpperBound(0) Then
              ReDim Preserve Files(Files.GetUpperBound(0) + 10)
            End If
            Files(FileCount) = BasePath + s
          Else
            ' Yes it is a directory
            ' In order not to access Shell resources
            ' the following methods can be used to
            ' Populate the Treeview and are identical
            ' in result. Don't know which one is faster
            If Not _NoShellCheck Then
              ftn_Tmp = CreateNode(BasePath + s)
            Else
              ' Instead of CreateNode(BasePath + s)
              If Not (BasePath + s).StartsWith(_MyDocumentsPath) Then
                ftn_Tmp = CreateNodeI(s, BasePath + s)
              Else
                ' Special handling for Documents and Settings
                ' until I find a way of doing this without
                ' CreateNode. See SHGetSpecialFolderPath in 
                ' Shell32
                ftn_Tmp = CreateNode(BasePath + s)
              End If
            End If
            ' Compressed folders are drawn in blue. Files instead take the parent's color below.
            If (wfd.dwFileAttributes And FileAttributes.Compressed) = FileAttributes.Compressed Then
              ftn_Tmp.ForeColor = System.Drawing.Color.Blue
            End If
            n.Nodes.Add(ftn_Tmp)
          End If
        End If

      Loop While FindNextFile(hFind, wfd) <> 0
      hFind = FindClose(hFind)

      ' Add files to the node in order to be displayed below the 
      ' directories, as one could expect
      For cnt As Integer = 0 To FileCount
        ftn_Tmp = CreateNode(Files(cnt))
        ' CreateNode always returns Folder, so file nodes are typed here.
        ftn_Tmp.m_NodeType = NodeTypes.File
        ftn_Tmp.ForeColor = n.ForeColor
        n.Nodes.Add(ftn_Tmp)
      Next
    End If
  End Sub

  ''' <summary>
  ''' Nodewalking method to refresh all the nodes
  ''' below a node.
  ''' </summary>
  ''' <param name="Papa">The parent node of the sub-nodes to refresh.</param>
  ''' <remarks>This method calls the Refresh method on all the 
  ''' Child nodes of the current node.</remarks>
  Private Sub RefreshInt(ByVal Papa As FolderTreeNode)
    For Each Child As FolderTreeNode In Papa.Nodes
      Refresh(Child)
    Next Child
  End Sub

  ''' <summary>
  ''' Private function to determine whether a node with a 
  ''' certain key exists.
  ''' </summary>
  ''' <param name="Papa">The parent node of the Child being searched for</param>
  ''' <param name="Key">The full path to be searched for amongs the child nodes of the Parent.</param>
  ''' <returns>True if found; False otherwise</returns>
  ''' <remarks>This method examines the nodes one level below the
  ''' parent node.</remarks>
  Private Function NodeExists(ByVal Papa As FolderTreeNode, ByVal Key As String) As Boolean
    For Each k As FolderTreeNode In Papa.Nodes
      If k.FilePath = Key Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Private function to split the parent path of a path from
  ''' its actual path name (not the full path; just the path name)
  ''' </summary>
  ''' <param name="s">The full path that is to be handled in this method.</param>
  ''' <returns>A string containing the parent path of the path passed in.</returns>
  Private Function ParentFromPath(ByVal s As String) As String
    ' Example: "c:\a\b" gives "c:\a". A path without a backslash is returned unchanged.
    Dim IX As Integer = s.LastIndexOf("\"c)
    If (IX > -1) Then
      Return s.Substring(0, IX)
    Else
      Return s
    End If
  End Function

  ''' <summary>
  ''' Private function to extract the directory name from a path.
  ''' </summary>
  ''' <param name="s">The path to be processed</param>
  ''' <returns>A string containing the directory name from this path.</returns>
  Private Function NameFromPath(ByVal s As String) As String
    ' Example: "c:\a\b" gives "b". A trailing backslash gives an empty string.
    Dim SArray() As String = s.Split("\")
    Return SArray(SArray.GetUpperBound(0))
  End Function

#Region "API Node Searching Functions and variables"

  ''' <summary>
  ''' This function locates a node given its FullPath
  ''' </summary>
  Private Function NodeFromFullPath(ByVal np As TreeNode, ByVal fullPath As String) As IntPtr
    m_NodeFound = False
    Return NodeFromFullPathInt(np, fullPath)
  End Function

  ''' <summary>
  ''' This function locates a node given its FullPath; recursively
  ''' </summary>
  Private Function NodeFromFullPathInt(ByVal np As TreeNode, ByVal fullPath As String) As IntPtr
    Dim n As TreeNode, i As IntPtr

    ' m_NodeFound is shared by all levels of the recursion, so the search stops once a match is
    ' found. Because it is a field, these searches must not nest or overlap.
    If Not m_NodeFound Then
      For Each n In np.Nodes

        ' First compare relevant paths
        If n.FullPath.ToLower = fullPath.ToLower Then
          ' node found!
          m_NodeFound = True
          Return n.Handle
        Else
          ' Only loaded children are searched. An unexpanded folder holds at most the "?"
          ' placeholder, so nodes below it are not found.
          If n.GetNodeCount(True) > 0 Then
            i = NodeFromFullPathInt(n, fullPath)
            If m_NodeFound Then
              Return i
            End If
          End If
        End If
      Next n
    End If
  End Function

  ''' <summary>
  ''' This function locates a node given its FilePath; iteratively
  ''' </summary>
  Private Function NodeFromFilePath(ByVal np As TreeNode, ByVal filePath As String) As IntPtr
    m_NodeFound = False
    Return NodeFromFilePathInt(np, filePath)
  End Function

  ''' <summary>
  ''' This function locates a node given its FilePath; recursively
  ''' </summary>
  Private Function NodeFromFilePathInt(ByVal np As TreeNode, ByVal filePath As String) As IntPtr
    Dim n As TreeNode, i As IntPtr

    If Not m_NodeFound Then
      ' First compare relevant paths
      If filePath.EndsWith(":") Then
        filePath += "\"
      End If

      filePath = filePath.ToLower

      For Each n In np.Nodes
        Dim ftn As FolderTreeNode = DirectCast(n, FolderTreeNode)

        If ftn.FilePath.ToLower = filePath Then
          ' node found!
          m_NodeFound = True
          Return n.Handle
        Else
          If n.GetNodeCount(True) > 0 Then
            i = NodeFromFilePathInt(n, filePath)
            If m_NodeFound Then
              Return i
            End If
          End If
        End If
      Next n
    End If
  End Function
#End Region

#End Region

#Region "Public Methods"

#Region "OnBeforeExpand"
  ''' <summary>
  ''' Overrides TreeView.OnBeforeExpand
  ''' </summary>
  ''' <param name="e">Contains information about the Event. <seealso cref="TreeViewCancelEventHandler">TreeViewCancelEventHandler</seealso> </param>
  ''' <remarks>This method overrides the TreeView.OnBeforeExpand method and 
  ''' is called when the node is expanded. The pupose of this method is to support
  ''' Drives like floppy, CD-ROM, ZIP, ........ when a user expands a
  ''' drive, the Folder Tree Control checks if the drive is available. If not, no node
  ''' expension occurs. If the drive is available, the root folder(s) of the drive is(are) 
  ''' enumerated and the event is finished. Doing this at the early stages of a drive
  ''' or folder expension decreases overhead to a large extend
  ''' </remarks>
  Protected Overrides Sub OnBeforeExpand(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
    Dim n As FolderTreeNode = DirectCast(e.Node, FolderTreeNode)
    Dim BasePath As String = n.FilePath

    ' The inherited BeforeExpand is raised first, so that a handler can cancel the expansion
    ' before anything is scanned.
    MyBase.OnBeforeExpand(e)
    If e.Cancel Then Exit Sub

    If n.Type = NodeTypes.NetWork Then Exit Sub

    ' Nodes whose FilePath is empty or a single character are not expanded, except the node whose
    ' text is "My Computer".
    If BasePath.Length <= 1 And n.Text <> "My Computer" Then Exit Sub

    
    Cursor = Cursors.WaitCursor

    ' Take care of all the Virtual Nodes to considerably reduce the amount
    ' of overhead when scanning large folder trees.

    ' If the node was not scanned before, the child folders are scanned and
    ' a placeholder is added (if they have subnodes). If the node was scanned
    ' already, but with only the root shown, the root is already scanned with
    ' les depth, and the structure detection placeholders are looked for. If the
    ' first item is such a placeholder, it is removed and the only level is enumerated
    If (n.GetNodeCount(False) > 0) AndAlso (n.Nodes(0).Text = "?") Then
      ' Remove the "?" placeholder first; otherwise it would stay as a child next to the
      ' enumerated folders.
      n.Nodes.RemoveAt(0)
    End If

    ' Scanned keeps a node from being enumerated twice. Refresh and UpdateFolderTree set it after
    ' loading children themselves, so expanding does not add duplicates.
    If Not n.Scanned Then
      If (n.Type > NodeTypes.File) Then
        ' Drive
        If n.Type <> NodeTypes.DriveFixed Then
          Dim d As DriveInfo.Drive = Drives.Item(n.FilePath.Chars(0))
          d.Refresh()
          If d.DriveIsReady Then
            EnumFolders(n)
          Else
            ' Not ready: the placeholder goes back and the expansion is cancelled, so the next
            ' expand scans the drive again.
            n.Nodes.Add(New FolderTreeNode("?"))
            e.Cancel = True
          End If
        Else
          EnumFolders(n)
        End If
      Else
        EnumFolders(n)
      End If

      ' Search for subfolders
      For Each Child As FolderTreeNode In n.Nodes
        If Child.Type > NodeTypes.File Then
          ' Drive
          If Drives.Item(Child.FilePath.Chars(0)).DriveIsReady Then
            MarkSubFolders(Child)
          End If
        Else
          MarkSubFolders(Child)
        End If
      Next
      n.Scanned = Not e.Cancel
    End If

    Cursor = Cursors.Default
  End Sub
#End Region

#Region "OnAfterSelect"
  ''' <summary>
  ''' Overrides the TreeView.OnAfterSelect event. 
  ''' </summary>
  ''' <param name="e">Contains information about the Event <seealso cref="AfterSelectEventArgs">AfterSelectEventArgs</seealso></param>
  ''' <remarks>The overridden method raises a new AfterSelect event with different
  ''' event arguments from the base class.</remarks>
  Protected Overrides Sub OnAfterSelect(ByVal e As System.Windows.Forms.TreeViewEventArgs)
    If m_bSuspendAfterSelect Then Exit Sub

    Dim n As FolderTreeNode = DirectCast(e.Node, FolderTreeNode)
    Dim args As AfterSelectEventArgs = New AfterSelectEventArgs
    args.m_node = n

    ' Check if this is a "Low energy virtual node" that
    ' represents a .ini file in a treenode that was previously not
    ' validated because it was never visible. If the node
    ' has no subnodes, ask the Treeview Control to update the node
    ' and its subnodes. 
    If _NoShellCheck Then
      If (n.GetNodeCount(True) = 0) And n.Type = NodeTypes.Folder Then
        UpdateNode(n)
      End If
    End If
    RaiseEvent AfterSelect(Me, args)
  End Sub
#End Region

#Region "OnBeforeLabelEdit"
  ''' <summary>
  ''' Overrides TreeView.OnBeforeLabelEdit
  ''' </summary>
  ''' <param name="e">Contains information about the Event <seealso cref="NodeLabelEditEventArgs">NodeLabelEditEventArgs</seealso></param>
  ''' <remarks>Since the base class TreeView.BeforeLabelEdit event
  ''' is not used in the FolderTree Control, this overriden method traps that
  ''' event and reports the new <see cref="FolderTree.BeforeLabelEdit">FolderTree.BeforeLabelEdit</see>
  ''' event.</remarks>
  Protected Overrides Sub OnBeforeLabelEdit(ByVal e As System.Windows.Forms.NodeLabelEditEventArgs)
    ' Disable Label Editing if the current node is of a disallowed type
    ' during Auto Renaming
    If m_bAutoRename Then
      Dim n As FolderTreeNode = DirectCast(e.Node, FolderTreeNode)
      ' The allowed types are exactly the ones RenameItem handles. Any other node, such as a
      ' virtual shell node or a remote drive, cannot be edited while AutoRename is on.
      If Not (n.Type = NodeTypes.Folder _
      Or n.Type = NodeTypes.File Or n.Type = FolderTree.NodeTypes.DriveRemovable _
      Or n.Type = FolderTree.NodeTypes.DriveFixed) Then
        e.CancelEdit = True
      End If
    End If

    ' If not canceled, pass the event
    If Not e.CancelEdit Then
      RaiseEvent BeforeLabelEdit(Me, e)
    End If

  End Sub
#End Region

#Region "OnAfterLabelEdit"
  ''' <summary>
  ''' Overrides TreeView.OnAfterLabelEdit
  ''' </summary>
  ''' <param name="e">Contains information to the Event</param>
  ''' <remarks>Since the base class <seealso cref="TreeView.AfterLabelEdit">TreeView.AfterLabelEdit</seealso> event
  ''' is not used in the FolderTree Control, this overriden method traps that
  ''' event and reports the new <seealso cref="FolderTree.AfterLabelEdit">FolderTree.AfterLabelEdit</seealso> and
  ''' <seealso cref="FolderTree.ItemRenamed">FolderTree.ItemRenamed</seealso> events.</remarks>
  Protected Overrides Sub OnAfterLabelEdit(ByVal e As System.Windows.Forms.NodeLabelEditEventArgs)
    If m_bAutoRename Then
      ' A null label means the user left the edit unchanged or cancelled it. In that case neither
      ' ItemRenamed nor AfterLabelEdit is raised.
      If e.Label Is Nothing Then
        Exit Sub
      End If

      Dim n As FolderTreeNode = DirectCast(e.Node, FolderTreeNode)
      Dim OldFilePath As String = n.FilePath

      ' Let the editing taken care of by the Folder Tree. This is the way to
      ' go in case we work with files/folders in stead of just treeview nodes.
      ' Otherwise, set e.CancelEdit to False, and let the user
      ' take care of the actual renaming of files and folders
      e.CancelEdit = True

      ' CancelEdit was set above so the TreeView does not apply the typed label itself. RenameItem
      ' sets Text only after the rename succeeds, and restores the old text when it fails.
      If RenameItem(n, e.Label) Then
        RaiseEvent ItemRenamed(Me, n, OldFilePath)
      End If

      RaiseEvent AfterLabelEdit(Me, e)

    Else
      RaiseEvent AfterLabelEdit(Me, e)
    End If
  End Sub
#End Region

#Region "CreateNode Function"
  ''' <summary>
  ''' Function to create a node given a system CSIDL code.
  ''' </summary>
  ''' <param name="CSIDL">The CSIDL code</param>
  ''' <param name="FolderType">The type if folder handled. <see cref="FolderTree.NodeTypes">FolderTree.NodeTypes</see></param>
  ''' <returns>A new Node created. <see cref="FolderTreeNode">FolderTreeNode</see></returns>
  ''' <remarks>This function is mainly used to create Nodes subject to System CSIDLs like
  ''' Desktop, My Computer and Recycle Bin</remarks>
  Public Overloads Function CreateNode(ByVal CSIDL As CSIDLs, ByVal FolderType As NodeTypes) _
  As FolderTreeNode

    ' ********** TREE VIEW SHELL ICON CODE ************
    ' Don't need unless you want a large icon or an open
    ' icon.
    ' declare some vars
    Dim FileFlags As SHGFI_FLAGS = SHGFI_FLAGS.PIDL + SHGFI_FLAGS.SYSICONINDEX + SHGFI_FLAGS.DISPLAYNAME
    FileFlags = FileFlags Or m_IconSize
    Dim IconIndex, IconOpen As Integer
    Dim PathName As String
    Dim pidl As IntPtr
    Dim SHFI As New SHFILEINFO
    Dim PathBuffer As New StringBuilder(260)

    ' The first thing is to get our pidl
    ' the returned pidl needs to be freed using the
    ' Task Allocator
    SHGetSpecialFolderLocation(0, CSIDL, pidl)

    ' Get full pathname.
    SHGetPathFromIDList( _
    pidl, _
    PathBuffer)

    ' OK we have what we need to get some icons & names now.
    SHGetFileInfo( _
      pidl, _
    0, _
    SHFI, _
    352, _
    FileFlags)

    IconIndex = SHFI.iIcon

    ' ---- ICON OPEN Type ----
    FileFlags = FileFlags Or SHGFI_FLAGS.OPENICON
    SHGetFileInfo( _
    pidl, _
    0, _
    SHFI, _
    352, _
    FileFlags)

    ' The second call adds OPENICON to get the icon shown for the selected node. pidl is freed
    ' right after this, so every call that needs it must stay above the free.
    IconOpen = SHFI.iIcon

    ' Free the PIDL
    CoTaskMemFree(pidl)

    ' Build the string
    PathName = PathBuffer.ToString()

    ' Use the display name as path if no file system path is returned
    If PathName = "" Then PathName = SHFI.szDisplayName
    ' Virtual folders have no file system path; their display name then serves as FilePath.
    Return New FolderTreeNode(SHFI.szDisplayName, PathName, IconIndex, IconOpen, FolderType)
  End Function

  ''' <summary>
  ''' OverLoaded function that avoids accessing Shell resources
  ''' </summary>
  ''' <param name="FileName">The filename to be used.</param>
  ''' <param name="FullPath">The fullpath.</param>
  ''' <returns>A CLR FolderTreeNode</returns>
  ''' <remarks>This overloaded method avoids expensive access to 
  ''' the native unmanaged Shell resources. Windows caches directory
  ''' structures in files called desktop.ini in each directory if needed;
  ''' The Shell window object sense changes in folder structures and
  ''' populates the .ini files if required. This process is expensive
  ''' and this overloaded method tries to avoid too much calls on the
  ''' Shell resources.</remarks>
  Private Function CreateNodeI( _
  ByVal FileName As String, _
  ByVal FullPath As String) As FolderTreeNode

    ' Returns a CLR node

    Return New FolderTreeNode(FileName, FullPath, _FolderIconIndex, _FolderIconSelectedIndex, NodeTypes.Folder)
  End Function


  ''' <summary>
  ''' Can be used to update a folder node.
  ''' </summary>
  ''' <param name="n">The node to be updated</param>
  ''' <remarks>This method can be called to update a node
  ''' given that it was displayed without a shell access to the
  ''' unmanaged Shell resources. After updating the GetNode 
  ''' has enough info to update the icons to the correct ones
  ''' obtained from the unmanaged Shell code.
  ''' 
  ''' The UpdateNode and CreateINodeI are in cohesion, 
  ''' although I would hesitate to make this public since the 
  ''' updating of nodes is context related and it might lead to 
  ''' unexpected behaviour when the code is carelessly used.
  ''' </remarks>
  Public Sub UpdateNode(ByVal n As FolderTreeNode)
    Dim FileFlags As SHGFI_FLAGS = SHGFI_FLAGS.SYSICONINDEX Or m_IconSize Or SHGFI_FLAGS.DISPLAYNAME
    Dim IconIndex, IconOpen As Integer
    Dim SHFI As New SHFILEINFO
    Dim sUpdate As String = n.FilePath

    SHGetFileInfo( _
    sUpdate, _
    0, _
    SHFI, _
    352, _
    FileFlags)

    IconIndex = SHFI.iIcon
    FileFlags = FileFlags Or SHGFI_FLAGS.OPENICON
    SHGetFileInfo( _
    sUpdate, _
    0, _
    SHFI, _
    352, _
    FileFlags)

    IconOpen = SHFI.iIcon

    ' Only values that differ are assigned, and an empty display name never replaces the current
    ' text.
    If n.Text <> SHFI.szDisplayName AndAlso SHFI.szDisplayName <> "" Then
      n.Text = SHFI.szDisplayName
    End If
    If n.ImageIndex <> IconIndex Then
      n.ImageIndex = IconIndex
    End If
    If n.SelectedImageIndex <> IconOpen Then
      n.SelectedImageIndex = IconOpen
    End If
  End Sub

  ''' <summary>
  ''' Function to create new FolderTreeNode given its FilePath.
  ''' </summary>
  ''' <param name="FilePath">The filpath.</param>
  ''' <returns>A <see cref="FolderTreeNode">FolderTreeNode</see></returns>
  ''' <remarks>This function creates a FolderTreeNode with the display name and
  ''' the icons obtained from the Shell.</remarks>
  Public Overloads Function CreateNode( _
  ByVal FilePath As String _
  ) As FolderTreeNode

    ' ********** TREE VIEW SHELL ICON CODE ************
    ' Don't need unless you want a large icon or an open
    ' icon.
    ' declare some vars
    Dim FileFlags As SHGFI_FLAGS = SHGFI_FLAGS.SYSICONINDEX + SHGFI_FLAGS.DISPLAYNAME
    FileFlags = FileFlags Or m_IconSize
    Dim IconIndex, IconOpen As Integer
    Dim SHFI As New SHFILEINFO

    ' get Icon
    SHGetFileInfo( _
      FilePath, _
      0, _
      SHFI, _
      352, _
      FileFlags)
    IconIndex = SHFI.iIcon

    ' get IconOpen , if necessary
    FileFlags = FileFlags Or SHGFI_FLAGS.OPENICON
    SHGetFileInfo( _
      FilePath, _
      0, _
      SHFI, _
      352, _
      FileFlags)
    IconOpen = SHFI.iIcon

    ' Every node built from a path gets type Folder, files included. Callers that need another
    ' type overwrite m_NodeType afterwards.
    Return New FolderTreeNode(SHFI.szDisplayName, FilePath, IconIndex, IconOpen, NodeTypes.Folder)
  End Function

#End Region

#Region "Refresh"
  ''' <summary>
  ''' Called to refresh a Node (and its sub-nodes) in order to reflect 
  ''' changes to the file system
  ''' </summary>
  ''' <param name="thisNode">The node to be refreshed.</param>
  ''' <remarks>This method is designed to avoid reloading of 
  ''' of unchaged parts of the tree and to encapsulate the use 
  ''' of methods for each <see cref="FolderTree.NodeTypes">node type</see> 
  ''' as well as implicit <see cref="Win32API.SHGetFileInfo">shell icon
  ''' caching</see></remarks>
  Public Overloads Sub Refresh(ByVal thisNode As FolderTreeNode)
    ' The desktop and My Computer nodes hold drives and shell items that EnumFolders cannot
    ' rebuild, so the whole tree is reloaded instead.
    If thisNode.Type = NodeTypes.Desktop _
    Or thisNode.Type = NodeTypes.MyComputer _
    Or (m_RootFolder.ToLower = "desktop" AndAlso thisNode Is MyBase.Nodes(0)) Then
      ' Rebuild the whole tree
      UpdateFolderTree()
    ElseIf Not Directory.Exists(thisNode.FilePath) AndAlso thisNode.Type < NodeTypes.DriveRemovable Then
      ' A folder or file node whose directory no longer exists is removed instead of reloaded.
      ' Drive nodes are excluded by the type check.
      MyBase.Nodes.Remove(thisNode)
      Exit Sub
    Else
      ' Determine current expanded state of folder and remove all children
      Dim DirWasExpanded As Boolean = thisNode.IsExpanded
      ' Collapse and clear before re-enumerating; EnumFolders only appends, so old children would
      ' otherwise remain.
      thisNode.Collapse()
      thisNode.Nodes.Clear() ' Remove all subnodes of thisNode

      ' Reload nodes, without shell object access to increase node load speed
      EnumFolders(thisNode)
      ' Mark the node as scanned so the Expand below does not enumerate it a second time.
      thisNode.Scanned = True ' Prevent bad node expand during normal event processing
      ' and conserve bandwith
      For Each Child As FolderTreeNode In thisNode.Nodes
        MarkSubFolders(Child)
      Next

      ' Restore expanded state
      If DirWasExpanded Then thisNode.Expand()
    End If
  End Sub
#End Region

#Region "SelectNodeFromIndex"
  ''' <summary>
  ''' Selects a Node in the FolderTree Control given its index
  ''' </summary>
  ''' <param name="Index">The index of the node</param>
  ''' <returns>True on success, False otherwise</returns>
  ''' <remarks>This method if used to select a node programmatically.
  ''' This method shows the selected node</remarks>
  Public Function SelectNodeFromIndex(ByVal Index As Integer) As Boolean
    Try
      MyBase.SelectedNode = MyBase.Nodes(Index)
      MyBase.Nodes(Index).EnsureVisible()
      Return True
    Catch
      Return False
    End Try
    
  End Function
#End Region

#Region "SelectNodeFromFullpath"

  ''' <summary>
  ''' Selects a Node in the FolderTree Control given its FullPath
  ''' </summary>
  ''' <param name="fullPath">The full path of the node.</param>
  ''' <returns>True on success; False otherwise</returns>
  ''' <remarks>This method is called programmaticallyto select a node given
  ''' its full path. If the node is found the node is made visible and the path
  ''' is enumerated.</remarks>
  Public Function SelectNodeFromFullPath(ByVal fullPath As String) As Boolean
    Dim n As TreeNode = Nothing

    Cursor = Cursors.WaitCursor
    ' While this flag is set, OnAfterSelect returns at once, so the selections made while walking
    ' the path raise no AfterSelect. Every exit from this method must reset it, or the control
    ' stops reporting selections.
    m_bSuspendAfterSelect = True
    BeginUpdate()

    fullPath = fullPath.ToLower()
    If fullPath.EndsWith("\") Then fullPath = fullPath.Substring(0, fullPath.Length - 1)
    Dim FullArr() As String = fullPath.Split("\")

    Dim parentNode As TreeNode = MyBase.Nodes(0)
    Dim nodeFullPath As String = (parentNode.FullPath & "\").ToLower
    If Not fullPath.StartsWith(nodeFullPath) Then
      Cursor = Cursors.Default
      m_bSuspendAfterSelect = False
      EndUpdate()
      Return False
    End If

    ' The first parts of the path duplicate the root node's own text, so the walk starts after
    ' them. Example: root "c:\newfolder" has one backslash, so StartIX is 2. Then
    ' "c:\newfolder\sub" splits into "c:", "newfolder" and "sub", and only "sub" is searched for.
    Dim StartIX As Integer = GetSlashCountFromRoot() + 1

    For Ix As Integer = StartIX To FullArr.GetUpperBound(0)
      nodeFullPath &= FullArr(Ix)

      ' nodeFullPath is rebuilt part by part and already lower-cased, and NodeFromFullPath
      ' lower-cases both sides. A failed lookup ends the walk with the deepest found node
      ' selected.
      n = TreeNode.FromHandle(Me, NodeFromFullPath(parentNode, nodeFullPath))
      If n Is Nothing Then
        Cursor = Cursors.Default

        MyBase.SelectedNode = Nothing
        m_bSuspendAfterSelect = False
        MyBase.SelectedNode = parentNode
        EndUpdate()
        Return False
      End If


      ' Since we have not yet update the full node path, it is still relevant
      ' to the parent node that we are examining now.
      MyBase.SelectedNode = n
      ' Expanding runs OnBeforeExpand, which loads the children of n; without it the next part of
      ' the path would not be found below n.
      n.Expand()
      parentNode = n
      nodeFullPath &= "\"
    Next

    ' Finish up
    Cursor = Cursors.Default

    If Not parentNode Is Nothing Then
      ' Clearing the selection before AfterSelect is re-enabled makes the next assignment a real
      ' change of selection. AfterSelect is then raised once, for the last node reached, and not
      ' for each step of the walk.
      MyBase.SelectedNode = Nothing
      m_bSuspendAfterSelect = False
      MyBase.SelectedNode = parentNode
      parentNode.Expand()
      parentNode.EnsureVisible()
      EndUpdate()
      Return True
    End If

  End Function
#End Region

#Region "GetNodeFromNodeType"
  ''' <summary>
  ''' This method locates a node of a certain type
  ''' </summary>
  ''' <param name="searchIn">The node to search in</param>
  ''' <param name="nodeType">The type to search for</param>
  ''' <returns>A <seealso cref="FolderTreeNode">FolderTreeNode</seealso></returns>
  ''' <remarks>This method locates a node of certain type (and searchIn
  ''' must (sub)node of a Folder Tree Control).</remarks>
  Public Function GetNodeFromNodeType(ByVal searchIn As FolderTreeNode, ByVal nodeType As NodeTypes) As FolderTreeNode
    Return FolderTreeNode.FromHandle(Me, NodeFromNodeType(searchIn, nodeType))
  End Function
#End Region

#Region "GetNodeFromFilepath"
  Public Function GetNodeFromFilePath(ByVal searchIn As FolderTreeNode, ByVal filePath As String) As FolderTreeNode
    ' The trailing backslash is trimmed here and restored for bare drives. Example: "C:\" becomes
    ' "C:" and then "c:\", while "C:\Data\" becomes "C:\Data".
    Return FolderTreeNode.FromHandle(Me, NodeFromFilePath(searchIn, filePath.TrimEnd("\"c)))
  End Function
#End Region

#Region "GetNodeFromFullPath"
  Public Function GetNodeFromFullPath(ByVal searchIn As FolderTreeNode, ByVal fullPath As String) As FolderTreeNode
    Return FolderTreeNode.FromHandle(Me, NodeFromFullPath(searchIn, fullPath))
  End Function
#End Region

#Region "UpdateFolderTree"
  ''' <summary>
  ''' The method encapsulates the required actions to initialize the FolderTree
  ''' </summary>
  ''' <remarks>This method generates either a node for the desktop folder in which the 
  ''' Documents&amp;Settings and My Computer is generated, or the RootFolder itself.
  ''' If the RootFolder is either the My Computer or the Deskktop folder, all the available
  ''' drives in the computer are enumerated below the My Computer node.</remarks>
  Public Sub UpdateFolderTree()
    MyBase.Nodes.Clear()

    Dim RootNode, DriveNode, MyComputer As FolderTreeNode
    Dim ix As Integer
    Dim MyDrive As DriveInfo.Drive
    
    Dim DriveRoot As System.IO.DirectoryInfo

    ' Add a special root
    Select Case m_RootFolder.ToLower
      Case "desktop"
        RootNode = CreateNode(CSIDLs.CSIDL_DESKTOP, NodeTypes.Folder)
        RootNode.m_NodeType = NodeTypes.Folder

        RootNode.Nodes.Add(CreateNode(CSIDLs.CSIDL_PERSONAL, NodeTypes.Folder))
        MyComputer = CreateNode(CSIDLs.CSIDL_DRIVES, NodeTypes.MyComputer)
        RootNode.Nodes.Add(MyComputer)
      Case "my computer"
        MyComputer = CreateNode(CSIDLs.CSIDL_DRIVES, NodeTypes.MyComputer)
        RootNode = MyComputer
      Case "my documents"
        MyComputer = CreateNode(CSIDLs.CSIDL_PERSONAL, NodeTypes.Folder)
        RootNode = MyComputer
      Case Else
        RootNode = CreateNode(m_RootFolder)
        ' For a file system root, the node text is the RootFolder string itself. The full-path
        ' selection relies on this, because it matches node text against the leading parts of a
        ' path.
        RootNode.Text = m_RootFolder
    End Select

    ' Add Devices, only if the Root is the Desktop or the My Computer
    If (m_RootFolder = "desktop") Or (m_RootFolder = "my computer") Then
      ' Drives is assigned only for these two roots. Code that looks up drive nodes through Drives
      ' relies on this assignment.
      Drives = New DriveInfo

      With Drives
        For ix = 0 To .Count - 1
          MyDrive = .Item(ix)
          DriveNode = CreateNode(MyDrive.DriveLetter & ":\")

          ' The NodeTypes drive values 2 to 6 line up with the drive type values, so a plain cast
          ' gives the node type. CreateNode always returns Folder, so this must follow it.
          DriveNode.m_NodeType = CType(MyDrive.DriveType, NodeTypes)

          ' The drive is checked for readiness before its attributes are read, since reading the
          ' root of a drive that is not ready fails.
          If (MyDrive.DriveIsReady) Then
            DriveRoot = New System.IO.DirectoryInfo(MyDrive.DriveLetter & ":\")

            If (DriveRoot.Attributes And System.IO.FileAttributes.Compressed) = System.IO.FileAttributes.Compressed Then
              DriveNode.ForeColor = System.Drawing.Color.Blue
            End If
          End If
          ' Add a "?" to the ftn to make structure paths clean
          ' Not adequate for floppy or CD-ROMs, but only for Fixed Drives.
          ' A clean folder structure is achieved by expanding the node
          ' When the user expands the node, the OnBeforeExpand method detects
          ' if drive is fixed and if so, enumerates it. If not ready, the
          ' expending node is cancelled.
          If MyDrive.DriveType <> DriveInfo.DriveTypes.DRIVE_FIXED Then
            ' Only non-fixed drives get a placeholder and stay unscanned. Their readiness is then
            ' checked when the user expands them.
            DriveNode.Nodes.Add(New FolderTreeNode("?"))
            DriveNode.Scanned = False
          End If
          MyComputer.Nodes.Add(DriveNode)
        Next
      End With
    End If

    ' Add RecycleBin, only if the Root is the Desktop and
    ' if the ShowRecycleBin flag is set to True in the designer.
    If (m_RootFolder = "desktop") And (m_bShowRBin) Then
      RootNode.Nodes.Add(CreateNode(CSIDLs.CSIDL_BITBUCKET, NodeTypes.RecycleBin))
    End If

    ' Enumerate the folders (and files) directly below the RootNode.
    EnumFolders(RootNode)

    ' Scan the child nodes of the RootNode for more subfolders; the MarkSubFolders 
    ' method adds a placeholder to each child node that has subfolders.
    For Each ftn As FolderTreeNode In RootNode.Nodes
      ' Do not scan files
      If ftn.Type <> NodeTypes.File Then
        MarkSubFolders(ftn)
      End If
    Next

    ' Show the volume label if the root is a drive
    If m_RootFolder.EndsWith(":\") Then
      ' The root text becomes "Label (C)" when the root is a drive. Unlike drive nodes, the root
      ' text has no colon.
      RootNode.Text = Drives.Item(m_RootFolder.Chars(0)).VolumeLabel & " (" _
      & m_RootFolder.ToUpper.Chars(0) & ")"
    End If

    MyBase.Nodes.Add(RootNode)
    ' Scanned is set before Expand so OnBeforeExpand does not enumerate the root again on top of
    ' the children loaded above.
    RootNode.Scanned = True
    RootNode.Expand()
  End Sub
#End Region

#End Region

#Region "Private Functions"

#Region "Node Type searching functions"
  ''' <summary>
  ''' This private function searches iteratively for nodes of a certain type
  ''' given a searchNode for a FolderTreeControl
  ''' </summary>
  ''' <param name="np">The searchNode</param>
  ''' <param name="nodeType">The type to be searched for</param>
  ''' <returns>An integer/Pointer/Handle pointing to a node</returns>
  Private Function NodeFromNodeType(ByVal np As TreeNode, ByVal nodeType As NodeTypes) As IntPtr
    m_NodeFound = False
    Return NodeFromNodeTypeInt(np, nodeType)
  End Function

  ''' <summary>
  ''' This private function searches recursively for nodes of a certain type
  ''' given a searchNode for a FolderTreeControl
  ''' </summary>
  ''' <param name="np">The searchNode</param>
  ''' <param name="nodeType">The type to be searched for</param>
  ''' <returns>An integer/Pointer/Handle pointing to a node</returns>
  Private Function NodeFromNodeTypeInt(ByVal np As TreeNode, ByVal nodeType As NodeTypes) As IntPtr
    Dim n As TreeNode, i As IntPtr

    If Not m_NodeFound Then
      For Each n In np.Nodes
        ' First compare relevant paths
        Dim Ftn As FolderTreeNode = DirectCast(n, FolderTreeNode)
        If Ftn.Type = nodeType Then
          ' node found!
          m_NodeFound = True
          Return n.Handle
        Else
          If n.GetNodeCount(True) > 0 Then
            i = NodeFromNodeTypeInt(n, nodeType)
            If m_NodeFound Then
              Return i
            End If
          End If
        End If
      Next n
    End If
  End Function

#End Region

#Region "SelectNodeFromFilePath"
  ''' <summary>
  ''' When overriding this method; one prehaps also wants to override ...fromFullPath method
  ''' </summary>
  ''' <param name="FilePath">The file system path of the node to select.</param>
  ''' <returns>True on success; False otherwise</returns>
  ''' <remarks>In order to avoid unnecessary shell access in the FolderTree control;
  ''' the files are starting points for navigation. (See also the public ...fromFullPath method.</remarks>
  Public Function SelectNodeFromFilePath(ByVal FilePath As String) As Boolean
    Dim n As FolderTreeNode = Me.Nodes(0)
    Dim nMyComputer As FolderTreeNode
    Dim nDestination As FolderTreeNode = Nothing
    Dim fn As FolderTreeNode = Nothing

    FilePath = FilePath.ToLower

    If FilePath = n.FilePath.ToLower Then
      MyBase.SelectedNode = n

      Return True
    End If

    ' Show Waitcursor... this can take a while
    Cursor = Cursors.WaitCursor

    ' AfterSelect is suppressed during the walk and re-enabled before the final assignment.
    m_bSuspendAfterSelect = True
    BeginUpdate()

    ' Lookup proper root... Treat first level node (the scanned node)
    ' different; if the root is the Desktop, or MyComputer; the root is different
    ' and the first real node to be checked starts one level below MyComputer.

    Select Case n.Type
      Case NodeTypes.MyComputer
        MyBase.SelectedNode = Me.Nodes(0)

        ' Node is under a type of root type tree
        For Each fn In Me.Nodes(0).Nodes
          If FilePath.StartsWith(fn.FilePath) Then
            nDestination = fn
            Exit For
          End If
        Next

      Case Else

        If m_RootFolder.ToLower = "desktop" Then
          ' Under a desktop root, drives sit below the My Computer node, so the matching drive is
          ' found there by path prefix.
          nMyComputer = FolderTreeNode.FromHandle(Me, NodeFromNodeType(n, NodeTypes.MyComputer))
          MyBase.SelectedNode = nMyComputer

          ' Node is under a type of root type tree
          For Each fn In nMyComputer.Nodes
            If FilePath.StartsWith(fn.FilePath.ToLower) Then
              nDestination = fn
              Exit For
            End If
          Next
        Else
          fn = Me.Nodes(0)
          If FilePath.StartsWith(fn.FilePath.ToLower) Then
            nDestination = fn
          End If
        End If
    End Select

    ' Not found? Exit
    If nDestination Is Nothing Then
      m_bSuspendAfterSelect = False
      Cursor = Cursors.Default
      EndUpdate()
      Return False
    End If

    ' Split full path
    Dim aPathParts() As String = FilePath.Split("\"c)

    ' Start from there
    MyBase.SelectedNode = nDestination
    nDestination.Expand()
    Dim ix As Integer
    Dim StartIX As Integer = GetSlashCountFromRoot() + 1

    ' The parts after the root are appended one at a time to the path of the last node found.
    ' Example: with root "desktop", "c:\data\x" gives StartIX 1, so "data" and then "x" are looked
    ' up.
    For ix = StartIX To aPathParts.GetUpperBound(0)
      ' Get node, start from the nDestination (the last found node), helps the navigation
      ' a bit
      If aPathParts(ix) <> "" Then
        ' Empty parts, such as the one after a trailing backslash, are skipped. In that case fn
        ' keeps the node found in the previous step.
        fn = FolderTreeNode.FromHandle(Me, _
        NodeFromFilePath(nDestination, QualifyPath(nDestination.FilePath.ToLower) & aPathParts(ix)))
      End If

      If Not fn Is Nothing Then
        MyBase.SelectedNode = fn
        nDestination = fn
      Else
        MyBase.SelectedNode = nDestination
        m_bSuspendAfterSelect = False
        Cursor = Cursors.Default
        EndUpdate()
        Return False
      End If

      nDestination.Expand()
    Next

    MyBase.SelectedNode = Nothing
    m_bSuspendAfterSelect = False
    MyBase.SelectedNode = nDestination

    Cursor = Cursors.Default
    EndUpdate()
    Return True
  End Function
#End Region

#Region "QualifyPath Function"
  ''' <summary>
  ''' This function was implemented in order to check
  ''' whether add a "\" to any path name passed in to the function
  ''' </summary>
  ''' <param name="folderPath">The folder path to be checked and possibly populated</param>
  ''' <returns>The folder path to be checked and with the trailing backslash</returns>
  Private Function QualifyPath(ByVal folderPath As String) As String
    If Not folderPath.EndsWith("\") Then
      folderPath &= "\"
    End If
    Return folderPath
  End Function
#End Region

#Region "Get SlashCount From Root Function"
  ''' <summary>
  ''' This private function is used to determine the number of backslashes 
  ''' before the first part of the node that is to be shown
  ''' </summary>
  ''' <returns>The number of backslashes in the rootfolder of the root Node</returns>
  ''' <remarks>This function is used in the implementation of the SelectNodeFromFullPath method.
  ''' <seealso cref="FolderTree.SelectNodeFromFullPath">FolderTree.SelectNodeFromFullPath()</seealso></remarks>
  Private Function GetSlashCountFromRoot() As Integer
    Dim root As String = m_RootFolder
    If root.EndsWith("\") Then root = root.Substring(0, root.Length - 1)
    For ix As Integer = 0 To root.Length - 1
      If root.Chars(ix) = "\" Then GetSlashCountFromRoot += 1
    Next
  End Function

#End Region

#End Region

#Region "disposal"
  ''' <summary>
  ''' Releases the resources used by the FolderTree Control.
  ''' </summary>
  ''' <param name="disposing">A boolean indicating whether the method was called from
  ''' programmatic or contemporary code.</param>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Resources are not hosted by managed classes but by unmanaged
    ' structures. 
    If disposing AndAlso _ILHandle.ToInt32 <> 0 Then
      _ILHandle = IntPtr.Zero
    End If


    MyBase.Dispose(disposing)
  End Sub

#End Region

End Class
