Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports ADODB
Module modImport
	
	
    ''' <summary>
    ''' One translation read from a UTI file: the source format, the UTI file name, and the tool's
    ''' output format text.
    ''' </summary>
    Private Structure ImportTypes
        Dim InputType As String
        Dim UTIFileName As String
        Dim OutputType As String
    End Structure
	Private theImportTypes() As ImportTypes
	
    Public Function IMPORT_GET_ImportTypes() As Boolean

        Dim iImportTypeCount As Short
        Dim sTemp As String
        Dim iFileNumber, iOutputIndex As Short

        'Initialize function
        IMPORT_GET_ImportTypes = False

        Dim sSupportedTypes(5) As String
        sSupportedTypes(0) = "SDMS Project Files (*.PRJ)"
        sSupportedTypes(1) = "SDMS Edited Project Files (*.EDI)"
        sSupportedTypes(2) = "SDMS Calculated Files (*.CAL)"
        sSupportedTypes(3) = "SDMS Points and Chains Files (*.PAC)"
        sSupportedTypes(4) = "SDMS Control Files (*.CTL)"
        sSupportedTypes(5) = "SDMS PI Defined Alignment (*.ALI)"

        Dim theTranslatorPath As String
        theTranslatorPath = Nothing
        ' The path is joined to folder names without a separator, so it must end with a backslash.
        theTranslatorPath = TRANSLATOR_GET_Path(False)
        If String.IsNullOrEmpty(theTranslatorPath) Then
            'No translator present?
            IMPORT_GET_ImportTypes = False
            Exit Function
        End If

        ' Starting at 1 puts the first translation at index 1 and leaves index 0 empty, matching
        ' the readers that loop from 1.
        iImportTypeCount = 1
        ' Dir$() with no arguments continues this same listing, so no other Dir call may run
        ' inside the loop.
        sTemp = Dir$(theTranslatorPath & "UTIFiles\*.UTI")
        While Not sTemp = ""

            iFileNumber = FreeFile()
            FileOpen(iFileNumber, theTranslatorPath & "UTIFiles\" & sTemp, OpenMode.Input)

            'Cycle through line 2 to see if the transation is supported
            Dim sMethod As String
            sMethod = LineInput(iFileNumber)

            'read lines until find transType
            sMethod = LineInput(iFileNumber)

            If InStr(1, sMethod, "Convert") Then
                'get the type
                Dim sInputType As String
                sInputType = LineInput(iFileNumber)
                'ok, read the next line with the out put type
                sMethod = LineInput(iFileNumber)
                '
                For iOutputIndex = 0 To UBound(sSupportedTypes)
                    If sMethod = sSupportedTypes(iOutputIndex) Then
                        'Support this translation
                        ReDim Preserve theImportTypes(iImportTypeCount)
                        theImportTypes(iImportTypeCount).InputType = sInputType
                        theImportTypes(iImportTypeCount).OutputType = sMethod
                        theImportTypes(iImportTypeCount).UTIFileName = sTemp
                        iImportTypeCount = iImportTypeCount + 1
                        ' The result is True only once a supported translation is stored. With
                        ' none, theImportTypes stays unallocated and the IMPORT_SHOW_ routines
                        ' would fail on UBound.
                        IMPORT_GET_ImportTypes = True
                        Exit For 'breaks from for i=0's loop
                    End If
                Next iOutputIndex
            End If

            ' Each UTI file is closed before the next Dir$() so it releases its file number.
            FileClose(iFileNumber)

            sTemp = Dir$()

        End While

        Exit Function

    End Function

    ''' <summary>
    ''' Items go into both combos in pairs, so an entry in theComboIndex holds, as text, the
    ''' theImportTypes index for the entry at the same position in theComboBox.
    ''' </summary>
    Public Sub IMPORT_SHOW_ProjectTypes(ByRef theComboBox As System.Windows.Forms.ComboBox, ByRef theComboIndex As System.Windows.Forms.ComboBox)

        Dim i As Short

        'Load comboboxes for projects and controls
        'based on which project types we are going to convert

        'Projects First
        For i = 1 To UBound(theImportTypes)
            Select Case theImportTypes(i).OutputType
                Case "SDMS Project Files (*.PRJ)", "SDMS Edited Project Files (*.EDI)", "SDMS Calculated Files (*.CAL)", "SDMS Points and Chains Files (*.PAC)"
                    theComboBox.Items.Add(theImportTypes(i).InputType)
                    theComboIndex.Items.Add(Format(i))
            End Select
        Next

        cmbRemoveDuplicates(theComboBox, theComboIndex)

    End Sub

    Public Sub IMPORT_SHOW_ControlTypes(ByRef theComboBox As System.Windows.Forms.ComboBox, ByRef theComboIndex As System.Windows.Forms.ComboBox)

        Dim i As Short

        'Controls first
        For i = 1 To UBound(theImportTypes)
            Select Case theImportTypes(i).OutputType
                Case "SDMS Control Files (*.CTL)"
                    theComboBox.Items.Add(theImportTypes(i).InputType)
                    theComboIndex.Items.Add(Format(i))
            End Select
        Next

        cmbRemoveDuplicates(theComboBox, theComboIndex)

    End Sub

    Public Sub IMPORT_SHOW_AlignmentTypes(ByRef theComboBox As System.Windows.Forms.ComboBox, ByRef theComboIndex As System.Windows.Forms.ComboBox)

        Dim i As Short

        'ALI files
        For i = 1 To UBound(theImportTypes)
            Select Case theImportTypes(i).OutputType
                Case "SDMS PI Defined Alignment (*.ALI)"
                    theComboBox.Items.Add(theImportTypes(i).InputType)
                    theComboIndex.Items.Add(Format(i))
            End Select
        Next

        cmbRemoveDuplicates(theComboBox, theComboIndex)

    End Sub

    ''' <summary>
    ''' theTranslationNumber is a theImportTypes index, 1 or more, as listed in the index combo.
    ''' </summary>
    Public Function IMPORT_Translate(ByVal theTranslationNumber As Short, ByVal theInputFile As String) As String

        Dim iUTI As Short
        Dim sOutputType As String
        Dim sUTIFile As String

        'NOTE ALL PATHS ARE ABSOLUTE AND SPECIFY DRIVES AND PATHS SO THAT WE CAN
        'GUARANTEE IMPORT INTO PROPER LOCATION EVEN IF USER HAS CHANGED THEM
        'IN TRANSLATOR.

        'Get the translation type (3 letter extension to pass to UTI)
        iUTI = InStr(1, theImportTypes(theTranslationNumber).OutputType, "(")
        ' For "SDMS Project Files (*.PRJ)" the four characters after "(*" give ".PRJ", with the
        ' dot included.
        sOutputType = Mid(theImportTypes(theTranslationNumber).OutputType, iUTI + 2, 4)

        'create the UTI Input File
        sUTIFile = FILE_GET_Basename(theImportTypes(theTranslationNumber).UTIFileName)

        'Run the translation
        Dim theTranslatorPath As String
        theTranslatorPath = Nothing
        theTranslatorPath = TRANSLATOR_GET_Path(True)
        If String.IsNullOrEmpty(theTranslatorPath) Then
            'no translator on disk?
            IMPORT_Translate = Nothing
            Exit Function
        End If
        ' Fields are separated by "|": the UTI file relative to the translator folder, the input
        ' file, and the output file gsJobPath & gsTempJob plus the extension. The extension is
        ' returned whatever the translator did.
        LANSATROShell(theTranslatorPath & "UnivTran.exe -t|UTIFiles\" & sUTIFile & "|" & theInputFile & "|" & gsJobPath & gsTempJob & sOutputType, NS_WindowType.NS_ShowNormal, "", 0, 0, 640, 320, NS_BackColor.NS_BackBlack)

        'Return the file extension of the new file
        'note that the new file name is in the constant gsTempJob)
        IMPORT_Translate = sOutputType

        Exit Function

    End Function

End Module
