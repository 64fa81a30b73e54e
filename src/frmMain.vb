' Lets the user log off, shut down or reboot Windows from a form, optionally forcing it. The click
' handler reads the selected option and the force checkbox, adds the matching flag values, and
' calls shutdownWindowsOS. shutdownWindowsOS first runs AdjustToken to enable the shutdown
' privilege on this process's token, then passes the flags to ExitWindowsEx. That order matters,
' because the privilege is enabled only on the current process token, just before each request.
Option Strict Off
Option Explicit On
Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	Private Declare Function ExitWindowsEx Lib "user32" (ByVal shutdownType As Integer, ByVal dwReserved As Integer) As Integer
	
	Private Declare Function GetCurrentProcess Lib "kernel32" () As Integer
	
	Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
	
	Private Declare Function OpenProcessToken Lib "advapi32" (ByVal ProcessHandle As Integer, ByVal DesiredAccess As Integer, ByRef TokenHandle As Integer) As Integer
	
	Private Declare Function LookupPrivilegeValue Lib "advapi32"  Alias "LookupPrivilegeValueA"(ByVal lpSystemName As String, ByVal lpName As String, ByRef lpLuid As LUID) As Integer
	
	Private Declare Function AdjustTokenPrivileges Lib "advapi32" (ByVal TokenHandle As Integer, ByVal DisableAllPrivileges As Boolean, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, ByRef PreviousState As TOKEN_PRIVILEGES, ByRef ReturnLength As Integer) As Integer
	
	''' <summary>
	''' Mirrors the native locally unique identifier layout, so field order matters when it is
	''' passed by reference.
	''' </summary>
	Private Structure LUID
		Dim LowPart As Integer
		Dim HighPart As Integer
	End Structure
	
	''' <summary>
	''' Holds a single privilege entry, so PrivilegeCount must stay 1 to match this layout.
	''' </summary>
	Private Structure TOKEN_PRIVILEGES
		Dim PrivilegeCount As Integer
		Dim TheLuid As LUID
		Dim Attributes As Integer
	End Structure
	
	''' <summary>
	''' Bit flags combined by addition, for example Reboot plus Force gives 2 + 4 = 6.
	''' </summary>
	Enum shutdownTypes
		Logoff = 0
		Shutdown = 1
		Reboot = 2
		Force = 4
		PowerOff = 8
	End Enum
	
    <STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.frmMain)
    End Sub
	
	Private Sub AdjustToken()
		Dim lToken As Integer
		Dim TokenPrivs As TOKEN_PRIVILEGES
		Dim PreviousPrivs As TOKEN_PRIVILEGES
		Dim lBufferNeeded As Integer
		
		Call OpenProcessToken(GetCurrentProcess(), 40, lToken)
		' An empty system name looks up the privilege on the local machine.
		Call LookupPrivilegeValue("", "SeShutdownPrivilege", TokenPrivs.TheLuid)
		TokenPrivs.PrivilegeCount = 1
		TokenPrivs.Attributes = 2
		' Passing Len(PreviousPrivs) gives the API the size of the buffer where it writes the
		' prior privilege state.
		Call AdjustTokenPrivileges(lToken, False, TokenPrivs, Len(PreviousPrivs), PreviousPrivs, lBufferNeeded)
		Call CloseHandle(lToken)
	End Sub
	
	Public Function shutdownWindowsOS(ByVal shutdownType As shutdownTypes) As Short
		Call AdjustToken()
		' ExitWindowsEx returns nonzero when the request is accepted, and that value is narrowed
		' to Short here.
		shutdownWindowsOS = ExitWindowsEx(shutdownType, 0)
	End Function

    Private Sub cmdExecute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExecute.Click
        If optReboot.Checked = True Then
            ' Any state other than Unchecked, including Indeterminate, adds Force.
            If Not chkForce.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                shutdownWindowsOS(shutdownTypes.Reboot + shutdownTypes.Force)
            Else
                shutdownWindowsOS(shutdownTypes.Reboot)
            End If
        ElseIf optShutdown.Checked = True Then
            If Not chkForce.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                shutdownWindowsOS(shutdownTypes.Shutdown + shutdownTypes.Force)
            Else
                shutdownWindowsOS(shutdownTypes.Shutdown)
            End If
        ElseIf optLogOff.Checked = True Then
            If Not chkForce.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                ' Logoff is 0, so a forced logoff is just the Force flag.
                shutdownWindowsOS(shutdownTypes.Force)
            Else
                shutdownWindowsOS(shutdownTypes.Logoff)
            End If
        End If
    End Sub
End Class
