' Lists the machine's logical drives through Win32 kernel32 calls and exposes each one as a Drive
' object in a read-only collection. The constructor asks Windows for the drive root strings and
' builds one Drive per root. Each Drive reads its type at creation, then fills its label, serial,
' file system and space figures through Refresh. Removable drives skip that first read and are
' refreshed instead whenever they are looked up by letter. Lookup by index returns the stored
' object with no refresh.
Option Explicit On 

Imports System
Imports System.Runtime.InteropServices
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class DriveInfo

    Inherits ReadOnlyCollectionBase

#Region " The Drive .net object class "

    ''' <summary>
    ''' Holds a cached snapshot of one drive; values change only when Refresh runs or the label is
    ''' set.
    ''' </summary>
    Public Class Drive
        Private m_Free As Long
        Private m_Size As Long
        Private m_Available As Long

        Private m_Drive As String
        Private m_Type As DriveTypes

        Private m_VolumeName As String
        Private m_FileSystem As String

        Private m_Serial As String

        ''' <summary>
        ''' True only after the most recent volume query succeeded.
        ''' </summary>
        Private _Ready As Boolean = False

#Region " Properties "

        <Category("DriveInfo")> _
        <Browsable(True)> _
        Public ReadOnly Property DriveIsReady() As Boolean
            Get
                Return _Ready
            End Get
        End Property

        <Category("DriveInfo")> _
        <Browsable(True)> _
        Public ReadOnly Property DriveLetter() As String
            Get
                Return m_Drive
            End Get
        End Property

        <Category("DriveInfo")> _
        <Browsable(True)> _
        Public ReadOnly Property DriveType() As DriveTypes
            Get
                Return m_Type
            End Get
        End Property


        <Browsable(True)> _
       <Category("DriveInfo")> _
        Public ReadOnly Property AvailableSpace() As Long
            Get
                Return m_Available
            End Get
        End Property

        <Browsable(True)> _
        <Category("DriveInfo")> _
        Public ReadOnly Property FreeSpace() As Long
            Get
                Return m_Free
            End Get
        End Property

        <Category("DriveInfo")> _
        <Browsable(True)> _
        Public ReadOnly Property DriveSize() As Long
            Get
                Return m_Size
            End Get
        End Property

        <Category("DriveInfo")> _
        <Browsable(True)> _
        Public ReadOnly Property FileSystem() As String
            Get
                Return m_FileSystem
            End Get
        End Property

        <Category("DriveInfo")> _
        <Browsable(True)> _
        Public ReadOnly Property Serial() As String
            Get
                Return m_Serial
            End Get
        End Property

        <Browsable(True)> _
        <Category("DriveInfo")> _
        Public Property VolumeLabel() As String
            Get
                Return m_VolumeName
            End Get
            Set(ByVal Value As String)
                ' Rebuilds the root path, e.g. "C" becomes "C:\". The cached name changes only
                ' when the API reports success (nonzero), so a failed rename leaves the old label
                ' in place.
                Dim sTemp As String = m_Drive & ":\"
                If (SetVolumeLabel(sTemp, Value) <> 0) Then
                    m_VolumeName = Value
                End If

            End Set
        End Property

#End Region

        Public Sub New(ByVal DriveLetter As String)
            ' The type is looked up with the full string passed in, e.g. "C:\", but only its first
            ' character is kept, uppercased, as the letter.
            m_Type = GetDriveType(DriveLetter)
            m_Drive = Char.ToUpper(DriveLetter.Chars(0))
            Update()
        End Sub


        ''' <summary>
        ''' Refreshes the drive information 
        '''   (done for you automatically if the drive type is not removable bay)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Refresh()

            Dim nVolFlags As Integer = 0
            Dim nSerNumb As Integer
            Dim nMaxFN As Integer

            Dim ret As Integer
            Dim errmode As Integer

            Dim VolStr As String
            Dim FsNameStr As String
            Dim Tar As String

            Dim nTFb, nTB As ULong
            Dim nAvailB As ULong

            VolStr = New String(" "c, 256)
            FsNameStr = New String(" "c, 256)

            ' The critical-error flag stops Windows from showing a "drive not ready" dialog for
            ' empty card readers or optical drives. The previous mode is restored right after the
            ' call.
            errmode = SetErrorMode(SEM_FAILCRITICALERRORS) 'don't give drive not ready error
            Tar = m_Drive & ":\"
            ret = GetVolumeInformation(Tar, _
                VolStr, Len(VolStr), nSerNumb, _
                nMaxFN, nVolFlags, FsNameStr, Len(FsNameStr))
            SetErrorMode(errmode) ' Restore last error mode

            ' Cleared before the check, so a failed query marks the drive not ready. The label,
            ' serial and sizes from any earlier success stay as they were.
            _Ready = False
            If ret <> 0 Then
                _Ready = True
                ' The buffers start as 256 spaces, and the API writes a null-terminated string
                ' into them. Keeping the text before the first null drops the terminator and the
                ' leftover padding.
                VolStr = VolStr.Split(Chr(0))(0)
                FsNameStr = FsNameStr.Split(Chr(0))(0)
                ' Formats the serial as two hex groups. For example, 0x1A2B3C gives "1a2b3c",
                ' which is padded to "001a2b3c", split into "001a:2b3c" and then uppercased to
                ' "001A:2B3C".
                Dim s As String = nSerNumb.ToString("x").TrimEnd()
                s = s.PadLeft(8, "0"c)
                s = s.Substring(0, 4) & ":" & s.Substring(s.Length - 4)

                m_VolumeName = VolStr
                m_Serial = s.ToUpper()
                m_FileSystem = FsNameStr


                Tar = m_Drive & ":\"
                ' The API returns three figures: bytes available to the calling user (which quotas
                ' can reduce), total bytes, and total free bytes. These fill the available, size
                ' and free fields.
                If GetDiskFreeSpaceEx(Tar, nAvailB, nTB, nTFb) > 0 Then
                    m_Free = Convert.ToInt64(nTFb)
                    m_Size = Convert.ToInt64(nTB)
                    m_Available = Convert.ToInt64(nAvailB)

                End If

            End If
        End Sub

        ''' <summary>
        ''' Refreshes the drive information (If required)
        ''' Does not refresh if the drive type is set to 
        ''' Removable bay thus updating only once (on creation)
        ''' To force refresh on removable bay, do Call Refresh
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Update()
            ' Removable drives are skipped here, so after construction their fields stay at
            ' defaults until Refresh is called. The letter indexer makes that call.
            If (m_Type = DriveTypes.DRIVE_REMOVABLE) Then
                Return
            End If
            Refresh()
        End Sub

    End Class

#End Region

#Region "DATA "

    ''' <summary>
    ''' Used by the Drive Types related
    ''' commonly used by Kernel32
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DriveTypes As Integer
        ''' <summary>
        ''' Both error and unknown share the value 0.
        ''' </summary>
        DRIVE_ERROR = 0
        DRIVE_UKNOWN = 0
        DRIVE_NO_ROOT_DIR = 1
        DRIVE_REMOVABLE = 2
        DRIVE_FIXED = 3
        DRIVE_REMOTE = 4
        DRIVE_CDROM = 5
        DRIVE_RAMDISK = 6
    End Enum

    Private Const SEM_FAILCRITICALERRORS As Integer = 1

    Private Const FS_VOLUME_IS_COMPRESSED As Integer = &H8000
    Private Const FS_FILE_COMPRESSION As Integer = &H10


#End Region

#Region "Interface"
    ''' <summary>
    ''' Gets inner object more reliably given the index
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Drive
        Get
            ' Positional access with no refresh, so removable entries may hold stale or default
            ' values.
            Return InnerList.Item(Index)
        End Get
    End Property

    ''' <summary>
    ''' Gets Drive Information (Directly)
    ''' </summary>
    ''' <param name="DriveLetter">
    ''' The Drive Letter or Drive Letters accepted
    ''' </param>
    ''' <value></value>
    ''' <returns>Drive Object</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal DriveLetter As Char) _
                 As Drive
        Get

            Dim DV As Drive
            Dim dEmpty As Drive
            Dim i As Integer
            Dim nCnt As Integer

            nCnt = InnerList.Count
            ' Letters are stored uppercase, so the search letter is uppercased to match either
            ' case.
            DriveLetter = Char.ToUpper(DriveLetter)

            For i = 0 To nCnt - 1
                DV = InnerList(i)
                If DV.DriveLetter = DriveLetter Then

                    ' Removable media may have changed since the last read, so these drives are
                    ' re-queried on every letter lookup.
                    If (DV.DriveType = DriveTypes.DRIVE_REMOVABLE) Then
                        DV.Refresh()
                    End If

                    Return (DV)
                End If
            Next

            ' Returns Nothing when no drive has the letter.
            Return (dEmpty)

        End Get
    End Property

#End Region

    ''' <summary>
    ''' Fills in information on start
    ''' Because no drive events exists (yet)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Dim DRV As Drive
        Dim sTar As String
        Dim aTar() As String
        Dim i, nC As Integer

        sTar = New String(" "c, 260)
        ' Windows writes the roots separated by nulls, e.g. "A:\", null, "C:\", null, null, and
        ' leaves the rest of the 260-space buffer untouched.
        Call GetLogicalDriveStrings(sTar.Length, sTar)
        aTar = sTar.TrimEnd(Chr(0)).Split(Chr(0))
        For i = 0 To aTar.GetUpperBound(0)
            ' Splitting the example gives "A:\", "C:\", an empty entry and a run of padding
            ' spaces. This check keeps only the two real roots.
            If aTar(i).Trim() <> "" Then
                DRV = New Drive(aTar(i))
                Me.InnerList.Add(DRV)
            End If
        Next
    End Sub

End Class
