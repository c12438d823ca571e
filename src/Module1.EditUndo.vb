' Declares two record structures in the shared module. One holds an edited item's command, name,
' index, coordinates, feature code, symbol, text and line styling, and chain data. The other holds
' a view's saved flag, scales, zoom, transform matrix, window rectangle and rotation angles.
Imports System.Data.OleDb
Imports System.Drawing.Color
Imports ADODB
Imports System.String
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient


Partial Module Module1

    Public Structure EditUndo

        ''' <summary>
        ''' Fields declared with Dim inside a structure are Public, so other code can read and set
        ''' each one directly.
        ''' </summary>
        Dim sCommand As String
        Dim sName As String
        Dim nIndex As Integer
        Dim sFeatureCode As String
        Dim nColor As Integer
        Dim sTags As String
        Dim nDisplay As Int16
        Dim nUseCurrent As Int16
        Dim fNorthing As Double
        Dim fEasting As Double
        Dim fElevation As Double
        Dim sGMCode As String
        Dim nSymbol As Int16
        Dim fSymbolSize As Single
        Dim nTextColor As Integer
        Dim nFont As Int16
        Dim nFontSize As Int16
        Dim sChainPoints As String
        Dim nLineStyle As Int16
        Dim nLineWeight As Int16
        Dim sChainName As String
        Dim nNumberOfSegments As Integer

    End Structure

    ''' <summary>
    ''' Sequential layout keeps the fields in memory in the order they are declared here.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure ViewStatus
        Public bSaved As Boolean
        Public dScale As Double
        Public dFitScale As Double
        Public dZoomLevel As Double
        ''' <summary>
        ''' The two-dimensional array has no bounds, so it must be allocated with ReDim before any
        ''' element is used.
        ''' </summary>
        Public dMatValues(,) As Double
        Public dWinX As Int32
        Public dWinY As Int32
        Public dWinW As Int32
        Public dWinH As Int32
        Public XRotation As Int32
        Public YRotation As Int32
        Public ZRotation As Int32
        Public RotationText As String

    End Structure

End Module
