' Stand-in for user32's GetKeyState, declared by staticMain: the toggle state of a key (1 when on, 0 when off). Caps Lock,
' Num Lock and Scroll Lock are the X server's keyboard indicators; Insert turns on and off at its presses in the program.
Partial Module staticMain
    Private Declare Function XOpenDisplay Lib "libX11" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XInternAtom Lib "libX11" (ByVal display As IntPtr, ByVal name As String, ByVal onlyIfExists As Integer) As IntPtr
    Private Declare Function XkbGetNamedIndicator Lib "libX11" (ByVal display As IntPtr, ByVal name As IntPtr, ByVal index As IntPtr, ByRef state As Integer, ByVal map As IntPtr, ByVal real As IntPtr) As Integer
    Private keyboardDisplay As IntPtr
    Private insertKey As InsertToggle

    Public Function GetKeyState(ByVal nVirtKey As Long) As Integer
        If nVirtKey = Keys.Insert Then
            If insertKey Is Nothing Then
                insertKey = New InsertToggle
                Application.AddMessageFilter(insertKey)
            End If
            Return If(insertKey.IsOn, 1, 0)
        End If
        If keyboardDisplay = IntPtr.Zero Then keyboardDisplay = XOpenDisplay(IntPtr.Zero)
        Dim indicator = If(nVirtKey = Keys.CapsLock, "Caps Lock", If(nVirtKey = Keys.NumLock, "Num Lock", "Scroll Lock"))
        Dim state As Integer
        If keyboardDisplay = IntPtr.Zero OrElse XkbGetNamedIndicator(keyboardDisplay, XInternAtom(keyboardDisplay, indicator, 0), IntPtr.Zero, state, IntPtr.Zero, IntPtr.Zero) = 0 Then Return 0
        Return state
    End Function

    ''' <summary>Insert's state: each press of the key in the program's windows turns it over.</summary>
    Private Class InsertToggle
        Implements IMessageFilter
        Public IsOn As Boolean

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg = &H100 AndAlso CInt(m.WParam) = Keys.Insert Then IsOn = Not IsOn
            Return False
        End Function
    End Class
End Module
