''' <summary>
''' Arguments of FolderTree.AfterSelect: the node that was selected.
''' </summary>
Public Class AfterSelectEventArgs
    Inherits EventArgs

    Friend m_node As FolderTreeNode

    Public ReadOnly Property Node() As FolderTreeNode
        Get
            Return m_node
        End Get
    End Property
End Class

''' <summary>
''' Arguments of FileList.ItemActivate: the file item that was activated.
''' </summary>
Public Class ItemActivateEventArgs
    Inherits EventArgs

    Private m_Item As FileListItem

    Public Sub New(ByVal Item As FileListItem)
        m_Item = Item
    End Sub

    Public ReadOnly Property SelectedItem() As FileListItem
        Get
            Return m_Item
        End Get
    End Property
End Class

''' <summary>
''' Arguments of FileList.FolderChanged: the folder now listed.
''' </summary>
Public Class FolderChangedEventArgs
    Inherits EventArgs

    Private m_Folder As String

    Public Sub New(ByVal Folder As String)
        m_Folder = Folder
    End Sub

    Public ReadOnly Property Folder() As String
        Get
            Return m_Folder
        End Get
    End Property
End Class
