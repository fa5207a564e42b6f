Module Monitor_OFF
    Private Const HWND_BROADCAST As Int64 = &HFFFF&
    Private Const WM_SYSCOMMAND As Int64 = &H112&
    Private Const SC_MONITORPOWER As Int64 = &HF170&
    Private Const POWER_ON As Integer = -1
    Private Const POWER_LOW As Integer = 1
    Private Const POWER_OFF As Integer = 2
    Public Declare Function PostMessage Lib "user32.dll" Alias "PostMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Sub OFF()
        ' Broadcast to all top-level windows; lParam 2 turns the monitor off, -1 would turn it on.
        PostMessage(HWND_BROADCAST, WM_SYSCOMMAND, SC_MONITORPOWER, POWER_OFF)
    End Sub
    Public Sub ScreensaverOff()
        PostMessage(HWND_BROADCAST, WM_SYSCOMMAND, SC_MONITORPOWER, POWER_OFF)
    End Sub

    Public Sub Sleep()
        Application.SetSuspendState(PowerState.Hibernate, True, False)

    End Sub
    Public Sub StandBy()
        Application.SetSuspendState(PowerState.Suspend, True, False)
    End Sub
    Public Sub Shutdown()
        ' -f closes running applications and -t 0 means no delay; Shell does not wait for it to
        ' finish.
        Shell("shutdown -s -f -t 0")
        Shell("RUNDLL32 SHELL32.DLL,SHExitWindowsEx 1")
    End Sub
End Module
