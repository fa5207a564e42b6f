''' <summary>
''' Detects whether the workstation is locked and how long the user has been idle, and uses both to
''' call Monitor_OFF.OFF once per lock. Lockstatus writes the idle seconds to Form1.Label16, asks
''' Check_If_Locked for the state, and uses Form1.Label19 as a flag that is armed on unlock and
''' disarmed after the call. SSRunning separately queries the screensaver state through
''' SystemParametersInfo.
''' </summary>
Module SystemLockstatus

    Private Structure LASTINPUTINFO

        Public cbSize As Integer

        Public dwTime As Integer

    End Structure

    Private Declare Function OpenDesktop Lib "user32" Alias "OpenDesktopA" (ByVal lpszDesktop As String, ByVal dwFlags As Integer, ByVal fInherit As Boolean, ByVal dwDesiredAccess As Integer) As Integer

    Private Declare Function CloseDesktop Lib "user32" (ByVal hDesktop As Integer) As Integer

    Private Declare Function SwitchDesktop Lib "user32" (ByVal hDesktop As Integer) As Integer

    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByRef lpvParam As Integer, ByVal uWinIni As Integer) As Integer

    Private Const SPI_SCREENSAVERRUNNING = 114

    Private Const DESKTOP_SWITCHDESKTOP = &H100&

    Private Declare Function GetLastInputInfo Lib "user32" (ByRef plii As LASTINPUTINFO) As Boolean

    Private Declare Function GetTickCount Lib "kernel32" () As Integer

    ''' <summary>
    ''' A failed switch to the default desktop is read as locked; returns Error, Locked or Unlocked.
    ''' </summary>
    Public Function Check_If_Locked() As String
        Dim lHwnd As Long
        Dim lReturn As Long
        Dim lLastError As Long
        Dim sDesktop As String

        sDesktop = "Default"

        'Open the Default Desktop
        lHwnd = OpenDesktop(sDesktop, 0, False, DESKTOP_SWITCHDESKTOP)

        If lHwnd = 0 Then
            Check_If_Locked = "Error" 'Could not Open "Default" Desktop
        Else
            'Switch to our Default Desktop 
            'If the workstation is locked switching desktops will fail. 
            lReturn = SwitchDesktop(lHwnd)
            ' Read right after the call so no later API call replaces the error code.
            lLastError = Err.LastDllError
            If lReturn = 0 Then
                If lLastError = 0 Then
                    'Workstation has been locked
                    Check_If_Locked = "Locked"
                Else
                    Check_If_Locked = "Locked" ' some other error occured.
                End If
            Else
                'Workstation has NOT been locked.
                Check_If_Locked = "Unlocked"
            End If
            'Close the handle to the desktop
            lHwnd = CloseDesktop(lHwnd)
        End If

    End Function

    Public Function SSRunning() As Boolean
        On Error Resume Next
        Dim RetValue, BOOLin As Long

        ' With On Error Resume Next, a failed call leaves BOOLin at 0 and the function returns its
        ' default False.
        RetValue = SystemParametersInfo(SPI_SCREENSAVERRUNNING, 0, BOOLin, 0)

        RetValue = SystemParametersInfo(SPI_SCREENSAVERRUNNING, BOOLin, 0, 0)
        ' A running screensaver turns the monitor off. The function returns False when none
        ' is running.
        If BOOLin Then
            SSRunning = True
            ScreensaverOff()
        End If

    End Function


    Public Sub Lockstatus()
        Dim LastInput As LASTINPUTINFO

        ' cbSize must hold the structure size, 8 bytes for two Integers, before GetLastInputInfo
        ' fills dwTime.
        LastInput.cbSize = Len(LastInput)
        GetLastInputInfo(LastInput)
        ' Idle seconds as tick count minus last input tick, so 2500 ms gives 2.50.
        Form1.Label16.Text = FormatNumber((GetTickCount - LastInput.dwTime) / 1000, 2)
        Form1.Label16.Refresh()
        ' Runs only when idle for at least 2 seconds, locked and armed; clearing Label19 stops
        ' later calls from repeating it until an unlock rearms it.
        If CDbl(Form1.Label16.Text) >= 2 And Check_If_Locked() = "Locked" And Form1.Label19.Text = "OFF" Then
            Call Monitor_OFF.OFF()
            Form1.Label19.Text = ""
        End If
   
        If Check_If_Locked() = "Unlocked" Then
            Form1.Label19.Text = "OFF"

        End If

      End Sub
End Module
