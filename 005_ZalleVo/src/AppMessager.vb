' Finds another running instance of the same executable and, if one has a main window, sends it
' this process's command line in a WM_COPYDATA message. CheckPrevInstance runs the search and the
' send. The receiving instance passes the message to ProcessWM_COPYDATA to read the text. The
' fixed ID in wParam lets it ignore WM_COPYDATA from other senders.
Imports System.Runtime.InteropServices

Public Class AppMessager

    Private Const _messageID As Integer = -1163005939

    Public Const WM_COPYDATA As Integer = 74

    Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, _
                                        ByVal wMsg As Integer, _
                                        ByVal wParam As Integer, _
                                        ByVal lParam As COPYDATASTRUCT) As Integer

    ''' <summary>
    ''' The private constructor leaves only shared members in use.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Function CheckPrevInstance() As Boolean
        Dim hWnd As IntPtr = GetHWndOfPrevInstance()
        If hWnd.ToInt32 <> IntPtr.Zero.ToInt32 Then
            SendCommandLine(hWnd, Environment.CommandLine)
            Return True
        End If
        Return False
    End Function

    Private Shared Function GetHWndOfPrevInstance() As IntPtr
        Dim currentProcess As Process = Process.GetCurrentProcess()
        Dim processes() As Process = Process.GetProcessesByName(currentProcess.ProcessName)
        Dim curFileName As String = currentProcess.MainModule.FileName
        ' A single entry can only be the current process.
        If processes.Length <= 1 Then Return IntPtr.Zero
        For Each p As Process In processes
            Dim pFileName As String = Nothing
            ' Reading MainModule can throw for some processes; those keep pFileName Nothing and
            ' are skipped.
            Try : pFileName = p.MainModule.FileName : Catch : End Try
            If (p.Id <> currentProcess.Id) AndAlso (pFileName = curFileName) Then
                Dim hWnd As IntPtr = IntPtr.Zero
                Try : hWnd = p.MainWindowHandle : Catch : End Try
                ' A zero handle means no main window, so the search moves on to the next match.
                If hWnd.ToInt32 <> 0 Then Return hWnd
            End If
        Next
        Return IntPtr.Zero
    End Function

    Private Shared Sub SendCommandLine(ByVal hWnd As IntPtr, ByVal CommandLine As String)
        SendMessage(hWnd, WM_COPYDATA, _messageID, New COPYDATASTRUCT(Environment.CommandLine))
    End Sub

    Public Shared Function ProcessWM_COPYDATA(ByVal m As Message) As String
        ' Returns Nothing for WM_COPYDATA messages carrying any other wParam.
        If m.WParam.ToInt32 = _messageID Then
            Dim st As COPYDATASTRUCT = DirectCast(Marshal.PtrToStructure(m.LParam, GetType(COPYDATASTRUCT)), COPYDATASTRUCT)
            Return st.lpData
        End If
        Return Nothing
    End Function

    <StructLayout(LayoutKind.Sequential)> _
    Private Class COPYDATASTRUCT

        Public dwData As IntPtr = IntPtr.Zero
        Public cbData As Integer = 0
        Public lpData As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal Data As String)
            ' Adds a null terminator; cbData counts it, so "ab" gives 3.
            lpData = Data & Convert.ToChar(0)
            cbData = lpData.Length
        End Sub
    End Class

End Class
