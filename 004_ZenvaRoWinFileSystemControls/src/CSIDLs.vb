''' <summary>
''' Shell special-folder codes that FolderTree.CreateNode turns into the Desktop, My Documents,
''' My Computer and Recycle Bin nodes.
''' </summary>
Public Enum CSIDLs As Integer
    CSIDL_DESKTOP = &H0
    CSIDL_PERSONAL = &H5
    CSIDL_BITBUCKET = &HA
    CSIDL_DRIVES = &H11
End Enum
