''' <summary>
''' An item of the FileList: a file, folder, drive or the ".." shortcut, with its full path and
''' the size and modified values that the sorter compares.
''' </summary>
Public Class FileListItem
    Inherits ListViewItem

    Public Enum ItemTypes
        File
        Folder
        Drive
        FolderUp
    End Enum

    Friend m_FullName As String
    Private m_Type As ItemTypes
    Friend ModifiedValue As Double
    Friend SizeValue As Double

    ''' <summary>
    ''' ModifiedValue is the FILETIME of the last write and SizeValue the size in KB; 0 means
    ''' unknown, and the sorter then reads the column text.
    ''' </summary>
    Public Sub New(ByVal Text As String, ByVal FullName As String, ByVal ModifiedDate As String, ByVal Type As ItemTypes, ByVal ImageIndex As Integer, ByVal ModifiedValue As Double, ByVal SizeValue As Double)
        MyBase.New(Text, ImageIndex)
        m_FullName = FullName
        m_Type = Type
        Me.ModifiedValue = ModifiedValue
        Me.SizeValue = SizeValue
    End Sub

    Public ReadOnly Property Type() As ItemTypes
        Get
            Return m_Type
        End Get
    End Property

    Public ReadOnly Property FullName() As String
        Get
            Return m_FullName
        End Get
    End Property

    ''' <summary>
    ''' The file or folder name with its extension, e.g. "greek.sym".
    ''' </summary>
    Public Shadows ReadOnly Property Name() As String
        Get
            Dim s As String = m_FullName.TrimEnd("\"c, "/"c)
            Return s.Substring(s.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
        End Get
    End Property

    ''' <summary>
    ''' The folder that holds the item; for ".." (FullName "folder\") the folder above, and ""
    ''' above a drive root.
    ''' </summary>
    Public ReadOnly Property ParentDir() As String
        Get
            Dim s As String = m_FullName.TrimEnd("\"c, "/"c)
            Dim ix As Integer = s.LastIndexOfAny(New Char() {"\"c, "/"c})
            If ix < 0 Then Return ""
            If ix = 0 Then Return s.Substring(0, 1)
            Return s.Substring(0, ix)
        End Get
    End Property
End Class

''' <summary>
''' The FileList's items, kept in the ListView's own item list.
''' </summary>
Public Class FileListItems
    Implements IEnumerable

    Private m_Owner As ListView

    Public Sub New(ByVal Owner As FileList)
        m_Owner = Owner
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return m_Owner.Items.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As FileListItem
        Get
            Return CType(m_Owner.Items(Index), FileListItem)
        End Get
    End Property

    Public Sub Add(ByVal Item As FileListItem)
        m_Owner.Items.Add(Item)
    End Sub

    ''' <summary>
    ''' Walks a copy, so the list may be reloaded while a pass over it is still running.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Dim a(m_Owner.Items.Count - 1) As FileListItem
        m_Owner.Items.CopyTo(a, 0)
        Return a.GetEnumerator()
    End Function
End Class

''' <summary>
''' The FileList's selected items.
''' </summary>
Public Class FileListSelectedItems
    Implements IEnumerable

    Private m_Owner As ListView

    Public Sub New(ByVal Owner As FileList)
        m_Owner = Owner
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return m_Owner.SelectedItems.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As FileListItem
        Get
            Return CType(m_Owner.SelectedItems(Index), FileListItem)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_Owner.SelectedItems.GetEnumerator()
    End Function
End Class
