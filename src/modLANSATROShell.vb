' Runs a command line as a child process, waits until it ends and returns its exit code, using
' Win32 process calls. ExecCmd starts the process with a default window. LANSATROShell first fills
' the STARTUPINFO flags so the caller's window state, position, size, title and console fill
' colour take effect. Both functions throw Win32Exception when the process cannot be started, and
' they close both returned handles after the wait.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices

Module modLANSATROShell
	
	''' <summary>
	''' Receives the child's process and thread handles and IDs from CreateProcessA; the caller must
	''' close both handles, which each function does after waiting.
	''' </summary>
	Friend Structure PROCESS_INFORMATION
		Dim hProcess As Integer
		Dim hThread As Integer
		Dim dwProcessID As Integer
		Dim dwThreadID As Integer
	End Structure
	
	Friend Structure STARTUPINFO
		Dim cb As Integer
		Dim lpReserved As String
		Dim lpDesktop As String
		Dim lpTitle As String
		Dim dwX As Integer
		Dim dwY As Integer
		Dim dwXSize As Integer
		Dim dwYSize As Integer
		Dim dwXCountChars As Integer
		Dim dwYCountChars As Integer
		Dim dwFillAttribute As Integer
		Dim dwFlags As Integer
		Dim wShowWindow As Short
		Dim cbReserved2 As Short
		Dim lpReserved2 As Integer
		Dim hStdInput As Integer
		Dim hStdOutput As Integer
		Dim hStdError As Integer
	End Structure
	
	
	' Processing Constants
	Const NORMAL_PRIORITY_CLASS As Integer = &H20
	''' <summary>
	''' When passed to the wait call, -1 is widened to the Integer bit pattern &amp;HFFFFFFFF, the
	''' Win32 value for an unbounded wait.
	''' </summary>
	Const INFINITE As Short = -1
	
	' Window Constants
	Const STARTF_USESHOWWINDOW As Short = &H1s
	Const STARTF_USEPOSITION As Short = &H4s
	Const STARTF_USESIZE As Short = &H2s
	Const STARTF_USEFILLATTRIBUTE As Short = &H10s
	
	' Color Constants
	Const BACKGROUND_BLUE As Short = &H10s
	Const BACKGROUND_GREEN As Short = &H20s
	Const BACKGROUND_RED As Short = &H40s
	Const BACKGROUND_INTENSITY As Short = &H80s
	Const FOREGROUND_BLUE As Short = &H1s
	Const FOREGROUND_GREEN As Short = &H2s
	Const FOREGROUND_RED As Short = &H4s
	
	' Window Style Enumeration
	Public Enum NS_WindowType
		NS_Hide = 0
		NS_ShowNormal = 1
		NS_ShowMinimized = 2
		NS_ShowMaximized = 3
		NS_ShowNoActivate = 4
	End Enum
	
	Public Enum NS_BackColor
		''' <summary>
		''' 1+2+4 = 7: white text on a black background.
		''' </summary>
		NS_BackBlack = FOREGROUND_BLUE + FOREGROUND_GREEN + FOREGROUND_RED
		''' <summary>
		''' &amp;H40+&amp;H10+&amp;H20+&amp;H80 = &amp;HF0: a bright white background with black
		''' text.
		''' </summary>
		NS_BackWhite = BACKGROUND_RED + BACKGROUND_BLUE + BACKGROUND_GREEN + BACKGROUND_INTENSITY
	End Enum
	
	Public Function ExecCmd(ByRef cmdline As String) As Integer
		Dim proc As PROCESS_INFORMATION
		Dim start As STARTUPINFO
		Dim ret As Integer
		
		' Initialize the STARTUPINFO structure:
		start.cb = Len(start)
		
		' Start the shelled application:
		ret = CreateProcessA(0, cmdline, 0, 0, 1, NORMAL_PRIORITY_CLASS, 0, 0, start, proc)
		If ret = 0 Then
			' A Win32Exception built without arguments reports the last Win32 error, so it must
			' follow the failed call directly.
			Throw New System.ComponentModel.Win32Exception()
		End If
		
		' Wait for the shelled application to finish:
		ret = WaitForSingleObject(proc.hProcess, INFINITE)
		' Replaces the wait result in ret with the child's exit code, and that code becomes the
		' return value.
		Call GetExitCodeProcess(proc.hProcess, ret)
		Call CloseHandle(proc.hThread)
		Call CloseHandle(proc.hProcess)
		ExecCmd = ret
		
	End Function
	
	Public Function LANSATROShell(ByVal theCommand As String, ByVal theWindowType As NS_WindowType, Optional ByVal theWindowTitle As String = "", Optional ByVal xPixel As Integer = 0, Optional ByVal yPixel As Integer = 0, Optional ByVal dlgWidth As Integer = 640, Optional ByVal dlgHeight As Integer = 320, Optional ByVal theBackColor As NS_BackColor = NS_BackColor.NS_BackBlack) As Integer
		Dim proc As PROCESS_INFORMATION
		Dim start As STARTUPINFO
		Dim ret As Integer
		
		' Initialize the STARTUPINFO structure:
		start.dwFlags = STARTF_USESIZE Or STARTF_USESHOWWINDOW Or STARTF_USEPOSITION Or STARTF_USEFILLATTRIBUTE
		' These STARTUPINFO fields are used only because the matching STARTF_ bits are set in
		' dwFlags (&H1 Or &H2 Or &H4 Or &H10 = &H17).
		start.wShowWindow = theWindowType
		start.dwFillAttribute = theBackColor
		start.dwXSize = dlgWidth
		start.dwYSize = dlgHeight
		start.dwX = xPixel
		start.dwY = yPixel
		start.lpTitle = theWindowTitle
		start.cb = Len(start)
		
		' Start the shelled application:
		ret = CreateProcessA(0, theCommand, 0, 0, 1, NORMAL_PRIORITY_CLASS, 0, 0, start, proc)
		If ret = 0 Then
			Throw New System.ComponentModel.Win32Exception()
		End If
		
		' Wait for the shelled application to finish:
		ret = WaitForSingleObject(proc.hProcess, INFINITE)
		Call GetExitCodeProcess(proc.hProcess, ret)
		Call CloseHandle(proc.hThread)
		Call CloseHandle(proc.hProcess)
		LANSATROShell = ret
		
	End Function
End Module
