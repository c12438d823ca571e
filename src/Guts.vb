' Value records shared by the program: a 3D point of three doubles, a selection holding a Count
' with parallel per-element arrays beside one X, Y, Z, and an edge given by two integer X, Y
' pairs.
Option Strict Off
Option Explicit On
Public Structure Point3dF
    Dim X As Double
    Dim Y As Double
    Dim Z As Double
End Structure

Public Structure SelectedElement
    Dim Count As Integer
    Dim Name() As String
    Dim ChainID() As String
    Dim X As Double
    Dim Y As Double
    Dim Z As Double
    Dim X1() As Double
    Dim Y1() As Double
    Dim Z1() As Double
    Dim X2() As Double
    Dim Y2() As Double
    Dim Z2() As Double
End Structure

Public Structure edgeStruct
    Dim X1 As Integer
    Dim Y1 As Integer
    Dim X2 As Integer
    Dim Y2 As Integer
End Structure
