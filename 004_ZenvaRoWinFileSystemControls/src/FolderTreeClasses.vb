''' <summary>
''' Defines a tree node that carries a file path, a node type and a scan flag, a read-only list of
''' such nodes, view and icon-size enums, and shell and kernel interop helpers. A node finds its
''' owning FolderTree to get its icon: it reads the tree's size setting and image list handle, takes
''' the icon at the node's ImageIndex, copies it and frees the native handle. Win32API turns a file
''' time into a local short date and time text. It also asks the shell for the system image list
''' index of an ordinary or open folder, using the temp folder as the sample.
''' </summary>
Public Class FolderTreeNode
    Inherits TreeNode

    ''' <summary>
    ''' Starts as Folder, and the text-only constructor leaves it so; only the full constructor sets
    ''' another type.
    ''' </summary>
    Friend m_NodeType As FolderTree.NodeTypes = FolderTree.NodeTypes.Folder

    ''' <summary>
    ''' Starts False for every new node; nothing in this class changes it.
    ''' </summary>
    Friend Scanned As Boolean = False
    ''' <summary>
    ''' Stays empty for nodes made with the text-only constructor; the full constructor stores the
    ''' trimmed path.
    ''' </summary>
    Friend m_FilePath As String = ""

    Public ReadOnly Property Type() As FolderTree.NodeTypes
        Get
            Return m_NodeType
        End Get
    End Property


    Public ReadOnly Property FilePath() As String
        Get
            Return m_FilePath
        End Get
    End Property

    Friend WriteOnly Property SelectedImage() As Integer
        Set(ByVal value As Integer)
            SelectedImageIndex = value
        End Set
    End Property


    ''' <summary>
    ''' Hides the base Parent so callers get the typed node. TryCast gives Nothing for a top-level
    ''' node or when the parent is a plain TreeNode.
    ''' </summary>
    Public Shadows ReadOnly Property Parent() As FolderTreeNode
        Get
            Return TryCast(MyBase.Parent, FolderTreeNode)
        End Get
    End Property

    ''' <summary>
    ''' Sets only the label, so the path stays empty, the type stays Folder and the image indices
    ''' keep their defaults.
    ''' </summary>
    Friend Sub New(ByVal Text As String)

        Me.Text = Text

    End Sub
    Friend Sub New(ByVal Text As String, ByVal sFilePath As String, ByVal iIcon As Integer, ByVal iIconSelected As Integer, Optional ByVal nType As FolderTree.NodeTypes = FolderTree.NodeTypes.Folder)

        Me.Text = Text
        ' Trim removes stray spaces around the path; a Nothing path throws here.
        m_FilePath = sFilePath.Trim
        ImageIndex = iIcon
        SelectedImageIndex = iIconSelected
        m_NodeType = nType

    End Sub
    Public Shared Shadows Function FromHandle(ByVal tree As FolderTree, ByVal handle As IntPtr) As FolderTreeNode
        ' CType throws if the handle belongs to a node that is not a FolderTreeNode.
        Return CType(System.Windows.Forms.TreeNode.FromHandle(tree, handle), FolderTreeNode)
    End Function
    ''' <summary>
    ''' Returns the Node's Icon.
    ''' </summary>
    Public ReadOnly Property Icon() As Icon
        Get
            Return GetIcon()
        End Get
    End Property
    Private Function GetIcon() As Icon
        ' Precondition: the node must already be added to a tree, because the image list comes
        ' from that tree.
        If TreeView Is Nothing Then
            Throw New Exception("I don't have an icon yet.")
        End If

        Dim hIcon As IntPtr, hImgList As IntPtr, SystemIcon As Icon, GC_Icon As Icon
        Dim iconHeight As Integer = 32
        Dim iconWidth As Integer = 32
        Dim IconFlags As Win32API.SHGFI_FLAGS = Win32API.SHGFI_FLAGS.SYSICONINDEX Or Win32API.SHGFI_FLAGS.LARGEICON
        ' The node's tree must be a FolderTree; the conversion fails for any other TreeView.
        Dim MyFolderTree As FolderTree = TreeView
        If MyFolderTree.IconSize = FolderTree.IconSize2Display.Small Then
            IconFlags = Win32API.SHGFI_FLAGS.SYSICONINDEX Or Win32API.SHGFI_FLAGS.SMALLICON
            iconHeight = 16
            iconWidth = 16
        End If

        hImgList = MyFolderTree.HandleImageList
        ' Flags 0 asks for the normal image at the node's ImageIndex. The call returns a new
        ' native icon handle that this method owns.
        hIcon = Win32API.ImageList_GetIcon(hImgList, ImageIndex, 0)
        SystemIcon = Icon.FromHandle(hIcon)

        ' Copy the icon so that the original
        ' icon can be destroyed without affecting the returned icon.
        GC_Icon = New Icon(SystemIcon, SystemIcon.Size)

        ' The managed copy was made first, so freeing the native handle here does not affect the
        ' returned icon.
        Win32API.DestroyIcon(hIcon)
        Return GC_Icon

    End Function


End Class
Public Class FolderTreeNodeCollection
    Inherits System.Collections.ReadOnlyCollectionBase

#Region " Public Constructors "

    Public Sub New()
    End Sub

#End Region
    ''' <summary>
    ''' Default indexer casts each stored item back to FolderTreeNode; an index outside the list
    ''' throws from the inner list.
    ''' </summary>
    Default ReadOnly Property Nodes(ByVal Index As Integer) As FolderTreeNode
        Get
            Return CType(MyBase.InnerList.Item(Index), FolderTreeNode)

        End Get

    End Property
    ''' <summary>
    ''' Friend, so code outside the assembly can read the collection but not add to it.
    ''' </summary>
    Friend Sub Add(ByVal N As FolderTreeNode)
        MyBase.InnerList.Add(N)
    End Sub


End Class

Public Enum IconSizes
    Small
    Large
End Enum
Public Enum View
    LargeIcon
    Details
    SmallIcon
    List
    Thumbnails
End Enum


Friend Class Win32API

    ''' <summary>
    ''' Equals 2^32 − 1, the largest unsigned 32-bit value.
    ''' </summary>
    Friend Const MAXDWORD As Double = 4294967295.0#

    Private Const TIME_NOSECONDS As Integer = &H2
    Private Const LOCALE_NOUSEROVERRIDE As Integer = &H80000000
    Private Const DATE_SHORTDATE As Integer = &H1
    Private Const LOCALE_USER_DEFAULT As Integer = (&H400)


    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Friend Structure SHFILEINFO
        Friend hIcon As IntPtr                        ' : icon
        Friend iIcon As Integer                       ' : icoIndex
        Friend dwAttributes As Integer                ' SFGAO_ flags
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=260)> Friend szDisplayName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Friend szTypeName As String
    End Structure

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Friend Structure WIN32_FIND_DATA
        Public dwFileAttributes As Integer
        Public ftCreationTime As System.Runtime.InteropServices.FILETIME
        Public ftLastAccessTime As System.Runtime.InteropServices.FILETIME
        Public ftLastWriteTime As System.Runtime.InteropServices.FILETIME
        Public nFileSizeHigh As Integer
        Public nFileSizeLow As Integer
        Public dwReserved0 As Integer
        Public dwReserved1 As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=260)> Public cFileName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=14)> Public cAlternate As String
    End Structure
    Friend Enum SHGFI_FLAGS As Integer
        LARGEICON = &H0                               ' : get large icon
        SMALLICON = &H1                               ' : get small icon
        OPENICON = &H2                                ' : get open icon
        PIDL = 8                                        ' : pszPath is a pidl
        USEFILEATTRIBUTES = &H10                      ' : use passed dwFileAttribute
        DISPLAYNAME = 512                               ' get display name for a file.
        TYPENAME = 1024                               ' get the type name for a file
        SYSICONINDEX = &H4000                         ' : get system icon index
    End Enum
#Region "Data Strctures"

#End Region
#Region "Shell Functions"


    ''' <summary>
    ''' Wraps the path in a StringBuilder and passes the flags as a plain Integer to the other
    ''' SHGetFileInfo overload.
    ''' </summary>
    Friend Shared Function SHGetFileInfo(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef spi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As SHGFI_FLAGS) As Integer
        Dim Path As New System.Text.StringBuilder(pszPath)
        Return SHGetFileInfo(Path, dwFileAttributes, spi, cbFileInfo, CInt(uFlags))
    End Function

#End Region
#Region "Shell Constants"

#End Region
#Region "Kernel"
#End Region
#Region "Shell Classes"
    Private Structure SYSTEMTIME
        Public wYear As Short
        Public wMonth As Short
        Public wDayOfWeek As Short
        Public wDay As Short
        Public wHour As Short
        Public wMinute As Short
        Public wSecond As Short
        Public wMilliseconds As Short
    End Structure
#End Region


    Private Shared Function GetFileDateStr(ByVal st As SYSTEMTIME) As String
        Dim dest As String = New String(" "c, 64)
        ' The buffer holds 64 characters. On success the count includes the ending null, so a
        ' 10-character date returns 11 and Substring keeps 10. On failure the count is 0 and the
        ' function returns Nothing.
        Dim sz As Integer = GetDateFormat(LOCALE_USER_DEFAULT, LOCALE_NOUSEROVERRIDE Or DATE_SHORTDATE, st, Nothing, dest, 64)
        If sz Then
            Return dest.Substring(0, sz - 1)
        End If
    End Function

    Private Shared Function GetFileTimeStr(ByVal st As SYSTEMTIME) As String
        Dim dest As String = New String(" "c, 64)
        ' Same buffer rule as the date, with seconds left out of the time; a failed call likewise
        ' returns Nothing.
        Dim sz As Integer = GetTimeFormat(LOCALE_USER_DEFAULT, LOCALE_NOUSEROVERRIDE Or TIME_NOSECONDS, st, Nothing, dest, 64)
        If sz Then
            Return dest.Substring(0, sz - 1)
        End If
    End Function

    Friend Shared Function GetFileDateTimeStr(ByVal ftFile As System.Runtime.InteropServices.FILETIME) As String
        Dim ftLocal As New System.Runtime.InteropServices.FILETIME()
        Dim stLocal As New SYSTEMTIME()
        ' The file time is moved to local time before splitting into fields, so stLocal holds
        ' local time.
        FileTimeToLocalFileTime(ftFile, ftLocal)
        FileTimeToSystemTime(ftLocal, stLocal)
        ' A Nothing part joins as empty text, so a failed date or time still gives a string.
        Return GetFileDateStr(stLocal) & " " & GetFileTimeStr(stLocal)
    End Function




    Friend Shared Function GetFolderIconIndex(Optional ByVal Selected As Boolean = False) As Integer
        ' The temp folder is used as a sample folder that always exists, so the shell returns
        ' its ordinary folder icon.
        Dim sFolderPath As String = IO.Path.GetTempPath()
        Dim fi As SHFILEINFO
        Dim Flags As SHGFI_FLAGS = SHGFI_FLAGS.SYSICONINDEX
        ' The open-folder image is used for the selected look.
        If Selected Then
            Flags = Flags Or SHGFI_FLAGS.OPENICON
        End If
        ' 352 is the structure's byte size with a 4-byte handle and one-byte characters:
        ' 4+4+4+260+80.
        SHGetFileInfo(sFolderPath, 0, fi, 352, Flags)
        ' With SYSICONINDEX the result is an index into the system image list, not an icon handle.
        GetFolderIconIndex = fi.iIcon
    End Function

End Class
