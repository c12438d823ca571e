' Keeps the shortcut list in the module-level array aSDMSShortcuts and moves it to and from HKCU
' under Software\SDMS Processor\Shortcuts, with one subkey per entry. Loading replaces the whole
' array with what the registry holds. Saving deletes the key tree and writes every array element
' back under subkeys named by index, so after a save the registry matches the array exactly.
' Option Strict Off lets the registry's Object values convert implicitly into the String and
' Boolean fields.
Option Strict Off
Option Explicit On
Imports System
Imports Microsoft.Win32

Module modShortcuts
    
    Public Structure SDMSShortcut
        
        Public ReadOnly Property SCutName() As String
            Get
                SCutName = strName
            End Get
            
        End Property
        
        Dim strName As String
        Dim strProgram As String
        Dim strCommand As String
        Dim bShow As Boolean
    End Structure
    
    ''' <summary>
    ''' Nothing until it is loaded or filled. Saving reads UBound of this array, so it must be
    ''' allocated before SCut_SET_StoredShortcuts runs.
    ''' </summary>
    Public aSDMSShortcuts() As SDMSShortcut
    
    Public Sub SCut_GET_StoredShortcuts()
        ' gets shortcuts stored in the registry
        
        Dim i As Integer
        Dim hKey As RegistryKey
        Dim astrKeys() As String
        Dim hSubkey As RegistryKey
        
        ' get Shortcuts key
        hKey = Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Shortcuts", False)
        
        If hKey Is Nothing Then
            Exit Sub
        End If
        
        ' get subkeys
        astrKeys = hKey.GetSubKeyNames()
        
        ' check for subkeys
        If astrKeys Is Nothing Then
            Exit Sub
        End If
        
        ' The array is sized to the subkey count; for example, three subkeys give UBound 2 and
        ' three elements. Entries follow the order GetSubKeyNames returns, not the numbers in the
        ' subkey names.
        ReDim aSDMSShortcuts(UBound(astrKeys))
        
        ' loop thru subkeys, saving to array
        For i = 0 To UBound(astrKeys)
            hSubkey = hKey.OpenSubKey(astrKeys(i))
            
            With aSDMSShortcuts(i)
                ' A missing value comes back as Nothing, which leaves the string Nothing. A
                ' missing Show value converts to False. A saved Show value is stored as the text
                ' "True" or "False" and converts back to Boolean here.
                .strName = hSubkey.GetValue("Name")
                .strProgram = hSubkey.GetValue("Program")
                .strCommand = hSubkey.GetValue("Command")
                .bShow = hSubkey.GetValue("Show")
            End With
            hSubkey.Close()
        Next i
        hKey.Close()
    End Sub
    
    Public Sub SCut_SET_StoredShortcuts()
        ' saves aSDMSShortcuts array to system registry
        
        Dim hKey As RegistryKey
        Dim hSubkey As RegistryKey
        Dim i As Integer
        
        ' get the key
        hKey = Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Shortcuts", True)
        
        If hKey Is Nothing Then
            hKey = Registry.CurrentUser.CreateSubKey("Software\SDMS Processor\Shortcuts", RegistryKeyPermissionCheck.ReadWriteSubTree)
        Else
            ' erase old key
            hKey.Close()
            ' The handle is closed before the tree is deleted. Deleting the whole tree removes
            ' subkeys left from an earlier, longer list, so no stale entries survive.
            Registry.CurrentUser.DeleteSubKeyTree("Software\SDMS Processor\Shortcuts")
            
            ' and create it again
            hSubkey = Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\", True)
            hKey = hSubkey.CreateSubKey("Shortcuts")
            hSubkey.Close()
        End If
        
        ' loop thru shortcuts array
        For i = 0 To UBound(aSDMSShortcuts)
            ' add key
            hSubkey = hKey.CreateSubKey(CStr(i))
            
            ' set name
            If aSDMSShortcuts(i).strName IsNot Nothing Then hSubkey.SetValue("Name", aSDMSShortcuts(i).strName)
            
            If aSDMSShortcuts(i).strProgram IsNot Nothing Then hSubkey.SetValue("Program", aSDMSShortcuts(i).strProgram)
            If aSDMSShortcuts(i).strCommand IsNot Nothing Then hSubkey.SetValue("Command", aSDMSShortcuts(i).strCommand)
            ' Show is always written. Because it is a Boolean, it is saved as its string form.
            hSubkey.SetValue("Show", aSDMSShortcuts(i).bShow)
            hSubkey.Close()
        Next i
        hKey.Close()
    End Sub
    
End Module
