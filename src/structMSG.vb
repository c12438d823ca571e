' Mirrors the Win32 MSG record's fields as integers, with point x and y.
Option Strict Off
Option Explicit On

Public Structure structMSG
	Dim hwnd As Integer
	Dim message As Integer
	Dim wParam As Integer
	Dim lParam As Integer
	Dim time As Integer
	Dim x As Integer
	Dim y As Integer
End Structure
