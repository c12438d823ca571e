' Holds one file path string and splits it into directory, base name and extension, or rebuilds it
' when one of those parts changes. SetFileSpec checks a whole path and stores it in FN. The other
' members find the last "\" and the last "." in FN by scanning it character by character, and they
' cut or splice around those positions. The rebuild setters and GetDirPath expect FN to already
' hold a path that SetFileSpec has accepted. Each setter reports a rejected value by raising
' invalidFileSpec through Err.Raise.
Option Explicit On 
Option Strict On

Friend Class CFileName
    Enum C_FileName_ERRORS
        ''' <summary>
        ''' These numbers are passed to Err.Raise as error codes; each validation failure in the
        ''' setters raises invalidFileSpec.
        ''' </summary>
        FileSpecNotInitilized = -2147220990
        invalidFileSpec = -2147220989
    End Enum
    ''' <summary>
    ''' The stored path. It is empty after New, and only the three setters change it.
    ''' </summary>
    Private FN As String

    WriteOnly Property SetFileSpec() As String
        Set(ByVal Value_Renamed As String)
            On Error GoTo L0
            Dim LenV As Integer
            Dim A As String
            Dim I As Integer
            Dim DotPos As Integer
            Dim SlashPos As Integer
            LenV = Len(Value_Renamed)
            If LenV = 0 Then
                Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
            End If

            ' Where the file system has no drives, "/" is its separator. It is kept as "\", which the
            ' members below read and file I/O under MONO_IOMAP=all takes back, and no drive is asked for.
            If IO.Path.VolumeSeparatorChar <> ":"c Then Value_Renamed = Replace(Value_Renamed, "/", "\")
            ' On systems with drive letters, the path must start with a letter and then ":", for
            ' example "C:".
            If IO.Path.VolumeSeparatorChar = ":"c Then
                'a dirve letter must be included....
                A = Mid(Value_Renamed, 1, 1)
                ' Asc values split the test: a code above "Z" must lie within "a".."z", and
                ' anything else must lie within "A".."Z". So "1" (49) and "[" (91) both fail.
                If Asc(A) > Asc("Z") Then
                    'could be lower case
                    If Asc(A) < Asc("a") Or Asc(A) > Asc("z") Then
                        'its not valid
                        Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
                    End If
                Else
                    'could be Uppercase
                    If Asc(A) < Asc("A") Or Asc(A) > Asc("Z") Then
                        Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
                    End If
                End If

                'a : must follow the drive letter
                If Not (Mid(Value_Renamed, 2, 1) = ":") Then
                    Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
                End If
            End If

            'no 2 slashes or 2 dots together - look from pos 1 to Len-1
            For I = 1 To LenV - 1
                ' The loop stops at LenV-1, so the I+1 lookahead stays inside the string.
                ' "C:\a\\b.txt" and "C:\a..txt" are both rejected.
                If Mid(Value_Renamed, I, 1) = "\" And Mid(Value_Renamed, I + 1, 1) = "\" Then
                    Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
                End If
                If Mid(Value_Renamed, I, 1) = "." And Mid(Value_Renamed, I + 1, 1) = "." Then
                    Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
                End If
            Next


            'A FileSpec must have Drive, a (dir pat) - include \\'s - a Filename and a Filename Extension
            DotPos = -1
            ' After the scan, both positions hold the last match. A value of -1 means that
            ' character never appeared, so the path needs at least one "\" and one ".".
            SlashPos = -1
            For I = 1 To LenV
                If Mid(Value_Renamed, I, 1) = "\" Then
                    SlashPos = I
                End If

                If Mid(Value_Renamed, I, 1) = "." Then
                    DotPos = I
                End If
            Next I

            If SlashPos = -1 Or DotPos = -1 Then
                Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
            End If

            'look for invalid filspec characters after the drive
            'A / anywhere is an error
            For I = 3 To LenV
                ' The scan starts at 3 so the drive's ":" is skipped; any later ":" is rejected.
                A = Mid(Value_Renamed, I, 1)
                If A = "?" Or Asc(A) = Asc("""") Or A = "*" Or A = "|" Or A = "/" Or A = ">" Or A = "<" Or A = ":" Then
                    Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
                End If
            Next I

            'after the last \ we do not allow another \ - this is the Base file name part
            For I = SlashPos + 1 To LenV
                A = Mid(Value_Renamed, I, 1)
                If A = "\" Then
                    Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetFileSpec", "The FileSpec is invalid")
                End If
            Next I

            ' FN is assigned only after every check passes, so a rejected value leaves the
            ' previous path in place.
            FN = Value_Renamed
            Exit Property
L0:
            ' Re-raising with the same number, source and description passes the failure on to the
            ' caller.
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End Set
    End Property

    ReadOnly Property GetFileSpec() As String
        Get
            GetFileSpec = FN
        End Get
    End Property


    ReadOnly Property GetBaseName() As String
        Get
            Dim I, LenV, SlashPos, DotPos As Integer

            LenV = Len(FN)
            If LenV = 0 Then
                GetBaseName = ""
                Exit Property
            End If
            ' SlashPos and DotPos start at 0, so a path with no "\" is read from its first
            ' character.
            For I = 1 To LenV
                If Mid(FN, I, 1) = "\" Then
                    SlashPos = I
                End If

                If Mid(FN, I, 1) = "." Then
                    DotPos = I
                End If
            Next I

            ' If the last "." comes before the last "\", or there is no ".", the name runs to the
            ' end. For example, "C:\d.x\file" has DotPos 5 and SlashPos 7, so DotPos becomes 12
            ' and the result is "file".
            If DotPos <= SlashPos Then
                DotPos = LenV + 1
            End If
            ' For "C:\dir\file.txt", SlashPos is 7 and DotPos is 12, so Mid(FN, 8, 4) gives
            ' "file".
            GetBaseName = (Mid(FN, SlashPos + 1, DotPos - SlashPos - 1))
        End Get
    End Property


    ReadOnly Property GetDirPath() As String
        Get
            Dim I As Integer
            Dim SlashPos As Integer
            Dim DotPos As Integer
            SlashPos = -1
            DotPos = -1
            ' The loop scans backward. The first "." it meets is the last one in the path, and
            ' only after that is a "\" accepted, so the chosen slash lies left of that dot.
            For I = Len(FN) To 1 Step -1
                If (DotPos < 0) And (Mid(FN, I, 1) = ".") Then
                    DotPos = I - 1
                End If
                ' The test DotPos > 0 also means a dot in position 1 never allows a slash to be
                ' taken.
                If ((SlashPos < 0) And (DotPos > 0)) And (Mid(FN, I, 1) = "\") Then
                    SlashPos = I + 1
                    DotPos = DotPos - SlashPos + 1
                End If

            Next I

            ' With no dot, or no slash left of the last dot, the result is an empty string.
            If SlashPos < 0 Then
                SlashPos = 1
            End If


            ' The result keeps the trailing slash. For "C:\dir\file.txt", the slash at 7 gives
            ' SlashPos 8 and returns "C:\dir\".
            GetDirPath = Mid(FN, 1, SlashPos - 1)
        End Get
    End Property

    WriteOnly Property SetBaseName() As String
        Set(ByVal Value_Renamed As String)
            Dim S As String
            Dim E As String
            Dim LenV As Integer
            Dim I As Integer
            Dim A As String
            Dim DotPos As Integer
            Dim SlashPos As Integer
            On Error GoTo L0
            LenV = Len(Value_Renamed)

            If LenV = 0 Then
                Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetBaseName", "The FileSpec is invalid")
            End If

            ' "\" is rejected here as well, so the new name cannot add a directory level.
            For I = 1 To LenV
                A = Mid(Value_Renamed, I, 1)
                If A = "?" Or Asc(A) = Asc("""") Or A = "*" Or A = "|" Or A = "/" Or A = ">" Or A = "<" Or A = ":" Or A = "\" Then
                    'no invalid chars...can't do this in Select case
                    'these are bad chars
                    Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetBaseName", "The FileSpec is invalid")
                End If
            Next
            LenV = Len(FN)
            DotPos = -1
            SlashPos = -1
            For I = 1 To LenV
                If Mid(FN, I, 1) = "\" Then
                    SlashPos = I
                End If

                If Mid(FN, I, 1) = "." Then
                    DotPos = I
                End If
            Next I

            ' S is the prefix up to and including the last "\", and E runs from the last "." to
            ' the end. Both rely on FN containing these characters.
            S = Mid(FN, 1, SlashPos)
            E = Mid(FN, DotPos, LenV - DotPos + 1)
            ' For example, "C:\dir\file.txt" with "new" becomes "C:\dir\new.txt".
            FN = S & Value_Renamed & E
            Exit Property
L0:
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End Set
    End Property

    ReadOnly Property GetExtension() As String
        Get
            Dim I As Integer
            Dim DotPos As Integer
            ' DotPos stays 0 when there is no ".", so the whole of FN is returned.
            For I = 1 To Len(FN)
                If Mid(FN, I, 1) = "." Then
                    DotPos = I
                End If
            Next I


            ' "C:\dir\file.txt" gives DotPos 12 and returns Mid(FN, 13, 3), which is "txt".
            GetExtension = Mid(FN, DotPos + 1, Len(FN) - DotPos)
        End Get
    End Property


    WriteOnly Property SetExtension() As String
        Set(ByVal Value_Renamed As String)
            Dim A As String
            Dim S As String
            Dim LenV As Integer
            Dim I As Integer
            Dim DotPos As Integer

            On Error GoTo L0
            LenV = Len(Value_Renamed)

            If LenV = 0 Then
                Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetBaseName", "The FileSpec is invalid")
            End If

            ' The same character test as SetBaseName; a "." in the value is not rejected.
            For I = 1 To LenV
                A = Mid(Value_Renamed, I, 1)
                If A = "?" Or Asc(A) = Asc("""") Or A = "*" Or A = "|" Or A = "/" Or A = ">" Or A = "<" Or A = ":" Or A = "\" Then
                    'no invalid chars...can't do this in Select case
                    'these are bad chars
                    Err.Raise(C_FileName_ERRORS.invalidFileSpec, "C_FileName::SetExtension", "The FileSpec is invalid")
                End If
            Next
            'find the last . in the string
            LenV = Len(FN)
            DotPos = -1
            For I = 1 To LenV

                If Mid(FN, I, 1) = "." Then
                    DotPos = I
                End If
            Next I

            ' The prefix keeps the last "." itself, so the value is given without a dot. For
            ' example, "log" turns "C:\dir\file.txt" into "C:\dir\file.log".
            S = Mid(FN, 1, DotPos)
            FN = S & Value_Renamed
            Exit Property
L0:
            Err.Raise(Err.Number, Err.Source, Err.Description)
        End Set
    End Property

    Private Sub Class_Initialize_Renamed()
        FN = ""
    End Sub
    ''' <summary>
    ''' Starting FN as "" means the getters see an empty path before any setter has run.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
