' Stands in for the comctl32 DllGetVersion and user32 SendMessageA functions that FileList (004) declares: managed versions of the same names.
Partial Public Class FileList

    ''' <summary>
    ''' The managed ListView stands for the version 6 common controls.
    ''' </summary>
    Private Shared Function ComCtlVersion(ByRef VerInfo As DLLVERSIONINFO) As Integer
        VerInfo.dwMajorVersion = 6
        VerInfo.dwMinorVersion = 0
        Return 0
    End Function

    ''' <summary>
    ''' HDM_SETITEM on the header: the managed ListView draws no sort arrows, so nothing is set.
    ''' </summary>
    Private Shared Function SendMessageHD(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As HD_ITEM) As Integer
        Return 0
    End Function

End Class
