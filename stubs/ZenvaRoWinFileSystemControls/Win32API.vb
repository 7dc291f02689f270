' Stands in for the shell32, kernel32, comctl32, ole32 and user32 functions that Win32API (004) declares: managed versions of the same names.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Partial Friend Class Win32API

#Region "Image lists"
    ' One managed image list per size stands for the system image list. Its handle is a token:
    ' 1 = small (16x16), 2 = large (32x32). Indexes: 0 file, 1 folder, 2 open folder, 3 drive,
    ' 4 shell folder (Desktop, My Documents, My Computer, Recycle Bin).
    Private Const ICON_FILE As Integer = 0, ICON_FOLDER As Integer = 1, ICON_OPENFOLDER As Integer = 2
    Private Const ICON_DRIVE As Integer = 3, ICON_SHELL As Integer = 4
    Private Shared s_Lists(2) As ImageList

    Friend Shared Function ImageListFromHandle(ByVal himl As IntPtr) As ImageList
        Dim k As Integer = himl.ToInt32()
        If k < 1 OrElse k > 2 Then Return Nothing
        If s_Lists(k) Is Nothing Then
            Dim size As Integer = If(k = 1, 16, 32)
            Dim il As New ImageList()
            il.ColorDepth = ColorDepth.Depth32Bit
            il.ImageSize = New Size(size, size)
            For Each c As Color In New Color() {Color.White, Color.Goldenrod, Color.Gold, Color.Silver, Color.SteelBlue}
                Dim bmp As New Bitmap(size, size)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.FillRectangle(New SolidBrush(c), 1, size \ 4, size - 3, size * 3 \ 4 - 2)
                    g.DrawRectangle(Pens.DimGray, 1, size \ 4, size - 3, size * 3 \ 4 - 2)
                End Using
                il.Images.Add(bmp)
            Next
            s_Lists(k) = il
        End If
        Return s_Lists(k)
    End Function

    Private Shared Function ImageListHandle(ByVal uFlags As Integer) As IntPtr
        If (uFlags And SHGFI_FLAGS.SMALLICON) <> 0 Then Return New IntPtr(1)
        Return New IntPtr(2)
    End Function

    Friend Shared Function ImageList_GetIcon(ByVal himl As IntPtr, ByVal index As Integer, ByVal flag As Integer) As IntPtr
        Dim il As ImageList = ImageListFromHandle(himl)
        If il Is Nothing OrElse index < 0 OrElse index >= il.Images.Count Then Return IntPtr.Zero
        Return CType(il.Images(index), Bitmap).GetHicon()
    End Function

    Friend Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Integer
        ' This frees nothing and only reports whether the handle is non-zero, unlike user32, which
        ' destroys the icon behind the handle.
        Return If(hIcon = IntPtr.Zero, 0, 1)
    End Function

    ''' <summary>
    ''' The managed lists are transparent: CLR_NONE.
    ''' </summary>
    Friend Shared Function ImageList_GetBkColor(ByVal himl As IntPtr) As Integer
        Return -1
    End Function

    ''' <summary>
    ''' TVM_SETIMAGELIST and LVM_SETIMAGELIST attach the image list behind the handle to the
    ''' control; other messages (item counts, header handles) answer 0.
    ''' </summary>
    Friend Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As IntPtr) As IntPtr
        Dim ctl As Control = Control.FromHandle(hWnd)
        Select Case wMsg
            Case &H1100 + 9 ' TVM_SETIMAGELIST
                If TypeOf ctl Is TreeView Then DirectCast(ctl, TreeView).ImageList = ImageListFromHandle(lParam)
            Case &H1000 + 3 ' LVM_SETIMAGELIST
                If TypeOf ctl Is ListView Then
                    If wParam = 1 Then
                        DirectCast(ctl, ListView).SmallImageList = ImageListFromHandle(lParam)
                    ElseIf wParam = 0 Then
                        DirectCast(ctl, ListView).LargeImageList = ImageListFromHandle(lParam)
                    End If
                End If
        End Select
        ' Zero is returned even for the two image-list messages, where the real messages answer
        ' the list they replace; a ListView's state list (wParam 2) is also ignored.
        Return IntPtr.Zero
    End Function
#End Region

#Region "Shell"
    ' A pidl here is the CSIDL code plus one, so that 0 stays "no pidl".
    Friend Shared Function SHGetSpecialFolderLocation(ByVal hwndOwner As Integer, ByVal nFolder As Integer, ByRef pidl As IntPtr) As Integer
        pidl = New IntPtr(nFolder + 1)
        Return 0
    End Function

    ''' <summary>
    ''' The body is empty because the token pidls own no memory, unlike ole32, which frees the
    ''' block.
    ''' </summary>
    Friend Shared Sub CoTaskMemFree(ByVal pv As IntPtr)
    End Sub

    Friend Shared Function SHGetPathFromIDList(ByVal pidl As IntPtr, ByVal pszPath As StringBuilder) As Integer
        Dim p As String = ""
        ' Only Desktop and Personal resolve to a path here. Any other code gives 0 and an empty
        ' builder, including folders that shell32 would map to a real folder.
        Select Case pidl.ToInt32() - 1
            Case CSIDLs.CSIDL_DESKTOP : p = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            Case CSIDLs.CSIDL_PERSONAL : p = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End Select
        pszPath.Length = 0
        pszPath.Append(p)
        Return If(p = "", 0, 1)
    End Function

    Friend Shared Function SHGetFileInfo(ByVal pszPath As IntPtr, ByVal dwFileAttributes As Integer, ByRef spi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As Integer
        Dim name As String
        Select Case pszPath.ToInt32() - 1
            Case CSIDLs.CSIDL_DESKTOP : name = "Desktop"
            Case CSIDLs.CSIDL_PERSONAL : name = "My Documents"
            Case CSIDLs.CSIDL_DRIVES : name = "My Computer"
            Case CSIDLs.CSIDL_BITBUCKET : name = "Recycle Bin"
            Case Else : Return 0
        End Select
        Return FillFileInfo(spi, uFlags, name, "System Folder", ICON_SHELL)
    End Function

    ''' <summary>
    ''' Display name, type name and icon index of a file, folder or drive root. Without
    ''' USEFILEATTRIBUTES the path must exist; with it, dwFileAttributes says whether it is a folder.
    ''' </summary>
    Friend Shared Function SHGetFileInfo(ByVal pszPath As StringBuilder, ByVal dwFileAttributes As Integer, ByRef spi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As Integer
        Dim p As String = pszPath.ToString().TrimEnd(Chr(0))
        Dim isDir As Boolean
        If (uFlags And SHGFI_FLAGS.USEFILEATTRIBUTES) <> 0 Then
            isDir = (dwFileAttributes And FileAttributes.Directory) <> 0
        ElseIf p <> "" AndAlso Directory.Exists(p) Then
            isDir = True
        ElseIf p = "" OrElse Not File.Exists(p) Then
            If spi.szDisplayName Is Nothing Then spi.szDisplayName = ""
            If spi.szTypeName Is Nothing Then spi.szTypeName = ""
            Return If((uFlags And SHGFI_FLAGS.SYSICONINDEX) <> 0 AndAlso p = "", ImageListHandle(uFlags).ToInt32(), 0)
        End If
        Dim name As String = p.TrimEnd("\"c, "/"c)
        name = name.Substring(name.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
        ' Every root ending in ":\" is called "Local Disk", whatever the drive type. The type
        ' names below come from the extension alone, as in "TXT File", not from registered file
        ' types as in shell32.
        If p.EndsWith(":\") Then
            Return FillFileInfo(spi, uFlags, name, "Local Disk", ICON_DRIVE)
        ElseIf isDir Then
            Return FillFileInfo(spi, uFlags, name, "File Folder", If((uFlags And SHGFI_FLAGS.OPENICON) <> 0, ICON_OPENFOLDER, ICON_FOLDER))
        End If
        Dim ext As String = ""
        If name.LastIndexOf("."c) > 0 Then ext = name.Substring(name.LastIndexOf("."c) + 1).ToUpper() & " "
        Return FillFileInfo(spi, uFlags, name, ext & "File", ICON_FILE)
    End Function

    Friend Shared Function SHGetFileInfoHandle(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef spi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
        Return New IntPtr(SHGetFileInfo(New StringBuilder(pszPath), dwFileAttributes, spi, cbFileInfo, uFlags))
    End Function

    Private Shared Function FillFileInfo(ByRef spi As SHFILEINFO, ByVal uFlags As Integer, ByVal DisplayName As String, ByVal TypeName As String, ByVal Icon As Integer) As Integer
        ' No icon handle is ever returned, even when one is asked for, unlike shell32.
        spi.hIcon = IntPtr.Zero
        If (uFlags And SHGFI_FLAGS.DISPLAYNAME) <> 0 Then spi.szDisplayName = DisplayName
        If (uFlags And SHGFI_FLAGS.TYPENAME) <> 0 Then spi.szTypeName = TypeName
        If spi.szDisplayName Is Nothing Then spi.szDisplayName = ""
        If spi.szTypeName Is Nothing Then spi.szTypeName = ""
        If (uFlags And SHGFI_FLAGS.SYSICONINDEX) <> 0 Then
            If Icon = ICON_FOLDER AndAlso (uFlags And SHGFI_FLAGS.OPENICON) <> 0 Then Icon = ICON_OPENFOLDER
            spi.iIcon = Icon
            Return ImageListHandle(uFlags).ToInt32()
        End If
        Return 1
    End Function
#End Region

#Region "Kernel"
    ''' <summary>
    ''' Writes text and a terminating null into a caller's string buffer in place, as the native
    ''' functions do with the string they are handed. Returns the characters written, null included.
    ''' </summary>
    Friend Shared Function WriteStringBuffer(ByVal buffer As String, ByVal text As String) As Integer
        Dim n As Integer = Math.Min(text.Length + 1, buffer.Length)
        If n = 0 Then Return 0
        Dim chars() As Char = (text & Chr(0)).ToCharArray(0, n)
        Dim h As GCHandle = GCHandle.Alloc(buffer, GCHandleType.Pinned)
        Try
            Marshal.Copy(chars, 0, h.AddrOfPinnedObject(), n)
        Finally
            h.Free()
        End Try
        Return n
    End Function

    Private Shared Function SystemTimeToDate(ByVal st As SYSTEMTIME) As Date
        Return New Date(st.wYear, st.wMonth, st.wDay, st.wHour, st.wMinute, st.wSecond, st.wMilliseconds)
    End Function

    Private Shared Function GetDateFormat(ByVal Locale As Integer, ByVal dwFlags As Integer, ByRef lpDate As SYSTEMTIME, ByVal lpFormat As String, ByVal lpDateStr As String, ByVal cchDate As Integer) As Integer
        ' The locale, flags, format and buffer length are ignored. The current culture's short
        ' date is always used.
        Return WriteStringBuffer(lpDateStr, SystemTimeToDate(lpDate).ToShortDateString())
    End Function

    Private Shared Function GetTimeFormat(ByVal Locale As Integer, ByVal dwFlags As Integer, ByRef lpTime As SYSTEMTIME, ByVal lpFormat As String, ByVal lpTimeStr As String, ByVal cchTime As Integer) As Integer
        Dim d As Date = SystemTimeToDate(lpTime)
        Return WriteStringBuffer(lpTimeStr, If((dwFlags And TIME_NOSECONDS) <> 0, d.ToShortTimeString(), d.ToLongTimeString()))
    End Function

    Private Shared Function FileTimeToLocalFileTime(ByRef lpFileTime As FILETIME, ByRef lpLocalFileTime As FILETIME) As Integer
        Dim local As Date = Date.FromFileTimeUtc(FileTimeTicks(lpFileTime)).ToLocalTime()
        lpLocalFileTime = ToFileTime(Date.SpecifyKind(local, DateTimeKind.Utc).ToFileTimeUtc())
        Return 1
    End Function

    Private Shared Function FileTimeToSystemTime(ByRef lpFileTime As FILETIME, ByRef lpSystemTime As SYSTEMTIME) As Integer
        Dim d As Date = Date.FromFileTimeUtc(FileTimeTicks(lpFileTime))
        lpSystemTime.wYear = d.Year : lpSystemTime.wMonth = d.Month : lpSystemTime.wDay = d.Day
        lpSystemTime.wDayOfWeek = d.DayOfWeek : lpSystemTime.wHour = d.Hour : lpSystemTime.wMinute = d.Minute
        lpSystemTime.wSecond = d.Second : lpSystemTime.wMilliseconds = d.Millisecond
        Return 1
    End Function

    Private Shared Function FileTimeTicks(ByVal ft As FILETIME) As Long
        Return (CLng(ft.dwHighDateTime) << 32) Or (CLng(ft.dwLowDateTime) And &HFFFFFFFFL)
    End Function

    Private Shared Function LowInt(ByVal v As Long) As Integer
        v = v And &HFFFFFFFFL
        Return CInt(If(v > Integer.MaxValue, v - &H100000000L, v))
    End Function

    Private Shared Function ToFileTime(ByVal ticks As Long) As FILETIME
        Dim ft As FILETIME
        ft.dwHighDateTime = LowInt(ticks >> 32)
        ft.dwLowDateTime = LowInt(ticks)
        Return ft
    End Function

    ' Open searches: handle -> the entries not yet returned.
    Private Shared s_Finds As New Dictionary(Of Integer, IEnumerator(Of FileSystemInfo))
    Private Shared s_NextFind As Integer = 1

    ''' <summary>
    ''' Starts a search such as "folder\*.*" ("*.*" matches every name). Returns -1 when the folder
    ''' cannot be read or nothing matches.
    ''' </summary>
    Friend Shared Function FindFirstFile(ByVal lpFileName As StringBuilder, ByRef lpFindFileData As WIN32_FIND_DATA) As Integer
        Dim s As String = lpFileName.ToString()
        Dim ix As Integer = s.LastIndexOfAny(New Char() {"\"c, "/"c})
        Dim dir As String = If(ix < 0, ".", s.Substring(0, ix + 1))
        Dim pattern As String = s.Substring(ix + 1)
        ' The listing never includes the "." and ".." entries that kernel32 gives for a folder
        ' that is not a root.
        If pattern = "*.*" OrElse pattern = "" Then pattern = "*"
        Dim e As IEnumerator(Of FileSystemInfo)
        Try
            ' Sorted by name, the order NTFS returns.
            Dim a() As FileSystemInfo = New DirectoryInfo(dir).GetFileSystemInfos(pattern)
            Array.Sort(a, Function(x, y) String.Compare(x.Name, y.Name, StringComparison.OrdinalIgnoreCase))
            e = CType(a, IEnumerable(Of FileSystemInfo)).GetEnumerator()
        Catch
            Return -1
        End Try
        If Not e.MoveNext() Then Return -1
        Dim h As Integer = s_NextFind
        s_NextFind += 1
        s_Finds(h) = e
        FillFindData(e.Current, lpFindFileData)
        Return h
    End Function

    Friend Shared Function FindNextFile(ByVal hFindFile As Integer, ByRef lpFindFileData As WIN32_FIND_DATA) As Integer
        Dim e As IEnumerator(Of FileSystemInfo) = Nothing
        If Not s_Finds.TryGetValue(hFindFile, e) OrElse Not e.MoveNext() Then Return 0
        FillFindData(e.Current, lpFindFileData)
        Return 1
    End Function

    Friend Shared Function FindClose(ByVal hFindFile As Integer) As Integer
        Return If(s_Finds.Remove(hFindFile), 1, 0)
    End Function

    Private Shared Sub FillFindData(ByVal fsi As FileSystemInfo, ByRef wfd As WIN32_FIND_DATA)
        wfd.dwFileAttributes = CInt(fsi.Attributes)
        wfd.ftCreationTime = ToFileTime(fsi.CreationTimeUtc.ToFileTimeUtc())
        wfd.ftLastAccessTime = ToFileTime(fsi.LastAccessTimeUtc.ToFileTimeUtc())
        wfd.ftLastWriteTime = ToFileTime(fsi.LastWriteTimeUtc.ToFileTimeUtc())
        Dim size As Long = If(TypeOf fsi Is FileInfo, DirectCast(fsi, FileInfo).Length, 0L)
        wfd.nFileSizeHigh = LowInt(size >> 32)
        wfd.nFileSizeLow = LowInt(size)
        wfd.cFileName = fsi.Name
        ' The short 8.3 name is always empty here, unlike kernel32, which gives one when the file
        ' has it.
        wfd.cAlternate = ""
    End Sub
#End Region

End Class
