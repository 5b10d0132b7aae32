Imports System
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
''' <summary>
''' Wraps the slss.dll exports. Every call passes the fixed handle 393, and each result is
''' interpreted by the methods below.
''' </summary>
Public Class DkBuild
    ' You can ignore these please.
    Private scatterTable(32) As Integer
    ''' <summary>
    ''' The Alias names are the exported entry points. The VB-side names are only local labels, so
    ''' renaming them needs no DLL change.
    ''' </summary>
    Private Declare Function dkLoad Lib "slss.dll" Alias "zv" () As Short
    Private Declare Function dkReadChar Lib "slss.dll" Alias "zh" (ByVal handle As Integer, ByVal index As Short, ByRef status As Short) As Char
    Private Declare Function dkCheck Lib "slss.dll" Alias "zc" (ByVal handle As Integer) As Short
    Private Declare Function dkPrompt Lib "slss.dll" Alias "zu" (ByVal handle As Integer, <MarshalAs(UnmanagedType.BStr)> ByVal promptText As String) As Short
    Private Declare Function dkTrialsLeft Lib "slss.dll" Alias "zw" (ByVal handle As Integer, ByVal trials As Short) As Short
    Private Declare Function dkTimeLeft Lib "slss.dll" Alias "zy" (ByVal handle As Integer, ByVal unit As Short, ByVal amount As Integer) As Short
    ' These functions wrap around the ones in the DLL to avoid character
    ' conversion (marshalling) issues between Visual Basic.NET and the DLL.

    Public Function loadDreamKey() As Short
        ' Use this to load the DreamKey and check it.
        ' loadDreamKey() shouldn't be called again unless unloadDreamKey() has
        ' been called first. (It shouldn't be called more than once anyway!)
        ' Returns 1 if successful and negative numbers if a problem occurs,
        ' such as if the DLLs are incorrect/corrupted/modified.
        ' Perform this first before any others.

        ' This builds a scattering table for the function getActivationNumber()
        scatterTable(0) = 8
        ' Together with entry 0 above, entries 0 to 31 hold each value from 0 to 31 exactly once,
        ' so a lookup by any charToValue result from 0 to 31 stays in that range. Index 32 is
        ' never set here and stays 0.
        scatterTable(1) = 26
        scatterTable(2) = 13
        scatterTable(3) = 23
        scatterTable(4) = 22
        scatterTable(5) = 17
        scatterTable(6) = 3
        scatterTable(7) = 6

        scatterTable(8) = 27
        scatterTable(9) = 10
        scatterTable(10) = 4
        scatterTable(11) = 7
        scatterTable(12) = 18
        scatterTable(13) = 14
        scatterTable(14) = 16
        scatterTable(15) = 15

        scatterTable(16) = 12
        scatterTable(17) = 21
        scatterTable(18) = 28
        scatterTable(19) = 0
        scatterTable(20) = 20
        scatterTable(21) = 9
        scatterTable(22) = 29
        scatterTable(23) = 19

        scatterTable(24) = 2
        scatterTable(25) = 5
        scatterTable(26) = 30
        scatterTable(27) = 25
        scatterTable(28) = 24
        scatterTable(29) = 11
        scatterTable(30) = 1
        scatterTable(31) = 31

        Dim anret As Integer

        anret = dkLoad()

        ' Only a load result of exactly 27 counts as success. A higher result gives -1 and a lower
        ' one gives -2, so callers test for a result above 0.
        If (anret > 27) Then
            loadDreamKey = -1
        ElseIf (anret < 27) Then
            loadDreamKey = -2
        Else
            loadDreamKey = 1
        End If
    End Function
    Public Sub unloadDreamKey()
    End Sub
    ''' <summary>
    ''' Maps one character of a 32-symbol alphabet to 0 to 31. O, I, Z and S read as 0, 1, 2 and 5,
    ''' and letters match in either case. Any other character gives 32.
    ''' </summary>
    Private Function charToValue%(ByVal ch$)
        Dim value As Integer = 32
        If ch$ = "0" Or ch$ = "O" Or ch$ = "o" Then
            value = 0
        ElseIf ch$ = "1" Or ch$ = "I" Or ch$ = "i" Then
            value = 1
        ElseIf ch$ = "2" Or ch$ = "Z" Or ch$ = "z" Then
            value = 2
        ElseIf ch$ = "3" Then
            value = 3
        ElseIf ch$ = "4" Then
            value = 4
        ElseIf ch$ = "5" Or ch$ = "S" Or ch$ = "s" Then
            value = 5
        ElseIf ch$ = "6" Then
            value = 6
        ElseIf ch$ = "7" Then
            value = 7
        ElseIf ch$ = "8" Then
            value = 8
        ElseIf ch$ = "9" Then
            value = 9
        ElseIf ch$ = "A" Or ch$ = "a" Then
            value = 10
        ElseIf ch$ = "B" Or ch$ = "b" Then
            value = 11
        ElseIf ch$ = "C" Or ch$ = "c" Then
            value = 12
        ElseIf ch$ = "D" Or ch$ = "d" Then
            value = 13
        ElseIf ch$ = "E" Or ch$ = "e" Then
            value = 14
        ElseIf ch$ = "F" Or ch$ = "f" Then
            value = 15
        ElseIf ch$ = "G" Or ch$ = "g" Then
            value = 16
        ElseIf ch$ = "H" Or ch$ = "h" Then
            value = 17
        ElseIf ch$ = "J" Or ch$ = "j" Then
            value = 18
        ElseIf ch$ = "K" Or ch$ = "k" Then
            value = 19
        ElseIf ch$ = "L" Or ch$ = "l" Then
            value = 20
        ElseIf ch$ = "M" Or ch$ = "m" Then
            value = 21
        ElseIf ch$ = "N" Or ch$ = "n" Then
            value = 22
        ElseIf ch$ = "P" Or ch$ = "p" Then
            value = 23
        ElseIf ch$ = "Q" Or ch$ = "q" Then
            value = 24
        ElseIf ch$ = "R" Or ch$ = "r" Then
            value = 25
        ElseIf ch$ = "T" Or ch$ = "t" Then
            value = 26
        ElseIf ch$ = "U" Or ch$ = "u" Then
            value = 27
        ElseIf ch$ = "V" Or ch$ = "v" Then
            value = 28
        ElseIf ch$ = "W" Or ch$ = "w" Then
            value = 29
        ElseIf ch$ = "X" Or ch$ = "x" Then
            value = 30
        ElseIf ch$ = "Y" Or ch$ = "y" Then
            value = 31
        End If
        charToValue = value
    End Function
    Public Function CheckTrialsLeft%(ByVal fa%)
        ' returns negative if an error occurs.
        Dim result As Integer
        '
        result = 0
        ' A zero or negative count skips the DLL and returns 0, which the caller reads as no
        ' trials left.
        If fa% > 0 Then
            result = dkTrialsLeft(393, fa%)
        End If
        CheckTrialsLeft% = result
    End Function
    Public Function CheckTimeLeft%(ByVal ad$, ByVal ae&)
        ' returns negative if an error occurs.
        Dim unit As Integer
        Dim result As Integer
        result = 0
        ' Only the first character of ad$ is used as the unit code. Asc raises an
        ' ArgumentException on an empty string.
        unit = Asc(ad$)
        result = dkTimeLeft(393, unit, ae&)
        CheckTimeLeft = result
    End Function
    Private Function checkCodeChars%()
        Dim codeChar As String
        Dim keyChar As String
        Dim codeValue As Integer
        Dim matches As Integer
        Dim expected As Integer
        Dim keyValue As Integer
        Dim status As Integer
        Dim failures As Integer
        '
        failures = 0
        matches = 0
        Dim counter1 As Byte
        ' Positions 1 to 3 hold key characters and positions 4 to 6 hold the matching code
        ' characters. A pair matches when the key value equals scatterTable of the code value.
        For counter1 = 1 To 3
            keyChar = dkReadChar(393, counter1, status)
            If (status = 1) Then
                keyValue = charToValue(keyChar)
                codeChar = dkReadChar(393, counter1 + 3, status)
                codeValue = charToValue(codeChar)
                expected = scatterTable(codeValue)
                If (expected <> keyValue) Then
                    failures = failures + 1
                Else
                    matches = matches + 1
                End If
            Else
                failures = -1
            End If
        Next counter1
        ' CheckDreamKey treats any nonzero result as a failed check.
        checkCodeChars% = failures
    End Function
    Public Function CheckDreamKey() As Boolean
        Dim passes As Integer, keyResult As Integer, codeResult As Integer
        Dim failures As Integer
        Dim isValid As Boolean
        failures = 0
        passes = 0
        ' Both checks always run. The key is valid only when dkCheck returns 0 and checkCodeChars
        ' returns 0.
        keyResult = dkCheck(393)
        If (keyResult <> 0) Then
            failures = failures + 1
        Else
            passes = passes + 1
        End If
        codeResult = checkCodeChars()
        If (codeResult <> 0) Then
            failures = failures + 1
        Else
            passes = passes + 1
        End If
        If (failures = 0) Then
            isValid = True
        Else
            isValid = False
        End If
        CheckDreamKey = isValid
    End Function
    Public Function PromptDreamKey%(ByVal ft$)
        'Returns positive if user succeeded, negative if any error occurs.
        ' 0 if DreamKey not inserted and user pressed cancel.
        ' This prompts the user to insert a DreamKey.
        Dim promptText As String
        Dim result As Integer
        result = -100
        If ft$ = "" Then
            result = dkPrompt(393, "")
        Else
            promptText = ft$
            result = dkPrompt(393, promptText)
        End If
        PromptDreamKey% = result
    End Function
    Public Function getActivationNumber%(ByRef ActiVarNumber%)
        ' Returns the status reported by the DLL so that you can map
        ' all types of errors seperately.

        ' This is passed by reference so that it also returns the number
        ' through to the VB.NET program when we do getActivationNumber()

        Dim status As Integer
        Dim ActiVar As String
        status = 0

        ' Position 0 holds the activation character. For example, "A" gives 10, scatterTable(10)
        ' is 4, so the number is 31 - 4 = 27. An unrecognised character gives 32, which reads the
        ' unset entry 0 and yields 31.
        ActiVar = dkReadChar(393, 0, status)
        If (status = 1) Then
            ActiVarNumber% = charToValue(ActiVar)
            ActiVarNumber% = 31 - scatterTable(ActiVarNumber%)
        Else
            ' On a read error the number is 0, and the DLL status is returned unchanged for the
            ' caller to test.
            ActiVarNumber% = 0
        End If
        getActivationNumber% = status
    End Function
End Class
