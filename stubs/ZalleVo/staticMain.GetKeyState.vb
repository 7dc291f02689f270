' Stand-in for user32's GetKeyState, declared by staticMain: the toggle state of a lock key as the display's
' keyboard reports it (1 when on, 0 when off or when this machine cannot tell, as for Insert under Mono).
Partial Module staticMain
    Public Function GetKeyState(ByVal ByValnVirtKey As Long) As Integer
        Try
            Return If(Control.IsKeyLocked(CType(ByValnVirtKey, Keys)), 1, 0)
        Catch
            Return 0
        End Try
    End Function
End Module
