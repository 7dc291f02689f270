' Stands in for the kernel32 drive functions that DriveInfo (004) declares: managed versions of the same names over System.IO.DriveInfo.
Partial Public Class DriveInfo

    Private Shared s_ErrorMode As Integer

    Private Shared Function SetErrorMode(ByVal wMode As Integer) As Integer
        SetErrorMode = s_ErrorMode
        s_ErrorMode = wMode
    End Function

    ''' <summary>
    ''' The drive behind a root such as "C:\", or Nothing when this machine has none.
    ''' </summary>
    Private Shared Function DriveOf(ByVal root As String) As System.IO.DriveInfo
        For Each d As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
            If String.Equals(d.Name, root, StringComparison.OrdinalIgnoreCase) Then Return d
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the buffer with "C:\" nul "D:\" nul nul: the drives of this machine that have a
    ''' letter (none where the file system has one root, "/").
    ''' </summary>
    Private Shared Function GetLogicalDriveStrings(ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
        Dim s As String = ""
        For Each d As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
            If d.Name.Length = 3 AndAlso d.Name.EndsWith(":\") Then s &= d.Name & Chr(0)
        Next
        Win32API.WriteStringBuffer(lpBuffer, s & Chr(0))
        Return s.Length
    End Function

    Private Shared Function GetDriveType(ByVal nDrive As String) As DriveTypes
        Dim d As System.IO.DriveInfo = DriveOf(nDrive)
        If d Is Nothing Then Return DriveTypes.DRIVE_NO_ROOT_DIR
        Select Case d.DriveType
            Case IO.DriveType.Removable : Return DriveTypes.DRIVE_REMOVABLE
            Case IO.DriveType.Fixed : Return DriveTypes.DRIVE_FIXED
            Case IO.DriveType.Network : Return DriveTypes.DRIVE_REMOTE
            Case IO.DriveType.CDRom : Return DriveTypes.DRIVE_CDROM
            Case IO.DriveType.Ram : Return DriveTypes.DRIVE_RAMDISK
            Case IO.DriveType.NoRootDirectory : Return DriveTypes.DRIVE_NO_ROOT_DIR
        End Select
        Return DriveTypes.DRIVE_UKNOWN
    End Function

    ''' <summary>
    ''' Label and file system name of a ready drive; 0 when it is missing or not ready. The serial
    ''' number is not exposed by .NET and stays 0.
    ''' </summary>
    Private Shared Function GetVolumeInformation(ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
        Try
            Dim d As System.IO.DriveInfo = DriveOf(lpRootPathName)
            If d Is Nothing OrElse Not d.IsReady Then Return 0
            Win32API.WriteStringBuffer(lpVolumeNameBuffer, d.VolumeLabel)
            Win32API.WriteStringBuffer(lpFileSystemNameBuffer, d.DriveFormat)
            lpVolumeSerialNumber = 0
            lpMaximumComponentLength = 255
            lpFileSystemFlags = 0
            Return 1
        Catch
            Return 0
        End Try
    End Function

    Private Shared Function GetDiskFreeSpaceEx(ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailableToCaller As ULong, ByRef lpTotalNumberOfBytes As ULong, ByRef lpTotalNumberOfFreeBytes As ULong) As Integer
        Try
            Dim d As System.IO.DriveInfo = DriveOf(lpDirectoryName)
            If d Is Nothing Then Return 0
            lpFreeBytesAvailableToCaller = CULng(d.AvailableFreeSpace)
            lpTotalNumberOfBytes = CULng(d.TotalSize)
            lpTotalNumberOfFreeBytes = CULng(d.TotalFreeSpace)
            Return 1
        Catch
            Return 0
        End Try
    End Function

    Private Shared Function SetVolumeLabel(ByVal lpRootPathName As String, ByVal lpVolumeName As String) As Integer
        Try
            Dim d As System.IO.DriveInfo = DriveOf(lpRootPathName)
            If d Is Nothing Then Return 0
            d.VolumeLabel = lpVolumeName
            Return 1
        Catch
            Return 0
        End Try
    End Function

End Class
