''' <summary>
''' Text helpers for case changes, character removal and separator-delimited fields. The Field
''' routines share one method: count fields by scanning for separator starts, split the text into a
''' work array character by character, then read or rebuild the result from that array. Field
''' numbers are 1-based, and a string with no separator is one field. Out-of-range requests return
''' DBNull from FieldGet and the input unchanged from FieldDelete and FieldReplace.
''' </summary>
Friend Module StringUtilities
    
    ''' <summary>
    ''' Uppercases the first character and lowercases the rest, so hELLO gives Hello; empty input is
    ''' returned as is.
    ''' </summary>
    Public Function SCase(ByRef sData As String) As String

        Dim lStrLen As Integer
        Dim FixedData As String

        FixedData = sData
        lStrLen = Len(sData)

        Select Case lStrLen
            Case 0
                'Do nothing
                FixedData = sData
            Case 1
                FixedData = UCase(sData)
            Case Is > 1
                FixedData = UCase(Left(sData, 1)) + LCase(Mid(sData, 2))
        End Select

        SCase = FixedData

    End Function
    
    ''' <summary>
    ''' Lowercases everything, then capitalises the first letter of each space-separated word: for
    ''' hello big world the first pass appends H, ello and the space and leaves big world, and so
    ''' on, giving Hello Big World. Repeated spaces are kept.
    ''' </summary>
    Public Function TitleCase(ByRef strName As String) As String

        Dim CurrentPosition As Short
        Dim strSource As String
        Dim strDestination As String

        strDestination = ""
        strSource = LCase(strName)
        CurrentPosition = InStr(1, strSource, " ")
        Do Until CurrentPosition = 0
            ' Mid from position 2 for CurrentPosition - 1 characters takes the rest of the word
            ' together with its trailing space.
            strDestination = strDestination & UCase(Left(strSource, 1)) & Mid(strSource, 2, CurrentPosition - 1)
            strSource = Mid(strSource, CurrentPosition + 1, Len(strSource))
            CurrentPosition = InStr(1, strSource, " ")
        Loop
        TitleCase = strDestination & UCase(Left(strSource, 1)) & Mid(strSource, 2, Len(strSource))

    End Function
    
    ''' <summary>
    ''' Drops the character at 1-based position i, so abc with 2 gives ac; a position outside 1 to
    ''' the length returns Data unchanged.
    ''' </summary>
    Public Function RemoveCharacter(ByRef Data As String, ByRef i As Integer) As String

        If i <= 0 Or i > Len(Data) Then
            RemoveCharacter = Data
        Else
            RemoveCharacter = Left(Data, i - 1) + Mid(Data, i + 1)
        End If
    End Function
    
    ''' <summary>
    ''' Deletes one character at each match of Character and searches again from the start until no
    ''' match remains, so purging quotes from "abc" gives abc. Data is ByVal, so the caller's string
    ''' is untouched; Compare can make the search case-insensitive.
    ''' </summary>
    Public Function PurgeCharacter(ByVal Data As String, ByRef Character As String, Optional ByRef Compare As Short = CompareMethod.Binary) As String
        Dim i As Short

        i = InStr(1, Data, Character, Compare)
        Do While i > 0
            Data = Left(Data, i - 1) + Mid(Data, i + 1)
            i = InStr(1, Data, Character, Compare)
        Loop

        PurgeCharacter = Data
    End Function
    
    ''' <summary>
    ''' Returns the FieldNum-th field, so a,b,c with field 2 and a comma separator gives b.
    ''' </summary>
    Public Function FieldGet(ByRef FullString As Object, ByRef FieldNum As Short, ByRef SplitChar As String) As Object

        Dim TempString As String

        Dim FieldCounter As Short
        Dim LetterCounter As Short
        Dim TotalFields As Short
        Dim StringToReturn As Object
        ' Binary comparison, so separators are matched case-sensitively.
        Dim Compare As Integer = CompareMethod.Binary
        Dim TempStrings As Object
        Dim Counter As Short
        Dim LastCounter As Short
        'Get total number of fields available
        TotalFields = 1
        ' The count stops one short of the end, so a separator in the last position adds no field:
        ' a, counts as one field.
        For Counter = 1 To Len(FullString) - 1
            If InStr(Counter, FullString, SplitChar, Compare) = Counter Then TotalFields = TotalFields + 1
        Next

        If FieldNum > TotalFields Or FieldNum < 1 Or Len(FullString) = 0 Then
            FieldGet = System.DBNull.Value
        Else
            ' One slot larger than the field count, which leaves room for the empty piece after a
            ' trailing separator.
            ReDim TempStrings(TotalFields)
            TempString = ""
            FieldCounter = 0

            For LetterCounter = 1 To Len(FullString)
                ' A separator starting here closes the current field; any other character is
                ' appended to it.
                If InStr(LetterCounter, FullString, SplitChar, Compare) = LetterCounter Then
                    TempStrings(FieldCounter) = TempString
                    TempString = ""
                    FieldCounter = FieldCounter + 1
                End If
                If InStr(LetterCounter, FullString, SplitChar, Compare) <> LetterCounter Then
                    TempString = TempString & Mid(FullString, LetterCounter, 1)
                End If
            Next

            TempStrings(FieldCounter) = TempString


            ' Fields are stored from index 0, hence FieldNum - 1.
            FieldGet = TempStrings(FieldNum - 1)
        End If

    End Function
    
    ''' <summary>
    ''' Removes one field and its separator, so a,b,c without field 2 gives a,c.
    ''' </summary>
    Public Function FieldDelete(ByRef FullString As Object, ByRef FieldNum As Short, ByRef SplitChar As String) As Object

        Dim TempString As String

        Dim FieldCounter As Short
        Dim LetterCounter As Short
        Dim TotalFields As Short
        Dim StringToReturn As Object
        Dim Compare As Integer = CompareMethod.Binary
        Dim TempStrings() As Object
        Dim Counter As Short

        'Get total number of fields available
        TotalFields = 1
        For Counter = 1 To Len(FullString) - 1
            If InStr(Counter, FullString, SplitChar) = Counter Then TotalFields = TotalFields + 1
        Next

        If FieldNum > TotalFields Or FieldNum < 1 Or Len(FullString) = 0 Then
            FieldDelete = FullString
        Else
            ReDim TempStrings(TotalFields)
            TempString = ""
            FieldCounter = 0

            For LetterCounter = 1 To Len(FullString)
                If InStr(LetterCounter, FullString, SplitChar, Compare) = LetterCounter Then
                    TempStrings(FieldCounter) = TempString
                    TempString = ""
                    FieldCounter = FieldCounter + 1
                End If
                If InStr(LetterCounter, FullString, SplitChar, Compare) <> LetterCounter Then
                    TempString = TempString & Mid(FullString, LetterCounter, 1)
                End If
            Next

            TempStrings(FieldCounter) = TempString

            ' Deleting field 1 starts the rebuild from the second field; otherwise it starts from
            ' the first, and the loop skips index FieldNum - 1.
            If FieldNum = 1 Then
                FieldCounter = 1
            Else
                FieldCounter = 0
            End If

            TempString = TempStrings(FieldCounter)

            ' UBound equals the field count, so UBound - 1 is the last stored field.
            For LetterCounter = FieldCounter + 1 To UBound(TempStrings) - 1
                If LetterCounter <> FieldNum - 1 Then
                    TempString = TempString & SplitChar & TempStrings(LetterCounter)
                End If
            Next

            FieldDelete = TempString

        End If
    End Function
    
    ''' <summary>
    ''' Swaps one field for ReplaceString and keeps the others with their separators, so a,b,c with
    ''' field 3 and X gives a,b,X.
    ''' </summary>
    Public Function FieldReplace(ByRef FullString As Object, ByRef FieldNum As Short, ByRef ReplaceString As String, ByRef SplitChar As String) As Object

        Dim TempString As String

        Dim FieldCounter As Short
        Dim LetterCounter As Short
        Dim TotalFields As Short
        Dim StringToReturn As Object
        Dim Compare As Integer = CompareMethod.Binary
        Dim TempStrings() As Object
        Dim Counter As Short

        'Get total number of fields available
        TotalFields = 1
        For Counter = 1 To Len(FullString) - 1
            If InStr(Counter, FullString, SplitChar, Compare) = Counter Then TotalFields = TotalFields + 1
        Next

        If FieldNum > TotalFields Or FieldNum < 1 Or Len(FullString) = 0 Then
            FieldReplace = FullString
        Else
            ReDim TempStrings(TotalFields)
            TempString = ""
            FieldCounter = 0

            For LetterCounter = 1 To Len(FullString)
                If InStr(LetterCounter, FullString, SplitChar, Compare) = LetterCounter Then
                    TempStrings(FieldCounter) = TempString
                    TempString = ""
                    FieldCounter = FieldCounter + 1
                End If
                If InStr(LetterCounter, FullString, SplitChar, Compare) <> LetterCounter Then
                    TempString = TempString & Mid(FullString, LetterCounter, 1)
                End If
            Next

            TempStrings(FieldCounter) = TempString

            TempString = ""
            ' Field 1 is placed at the start here; the loop below begins at index 1, so it is not
            ' written twice.
            If FieldNum = 1 Then
                TempString = ReplaceString
            Else
                TempString = TempStrings(0)
            End If

            For LetterCounter = 1 To UBound(TempStrings) - 1
                If LetterCounter <> FieldNum - 1 Then
                    TempString = TempString & SplitChar & TempStrings(LetterCounter)
                Else
                    TempString = TempString & SplitChar & ReplaceString
                End If
            Next

            FieldReplace = TempString
        End If
    End Function
    
    ''' <summary>
    ''' Counts fields: 0 for empty text, 1 when the separator is absent, otherwise one more than the
    ''' separators found before the last character, so a,b,c gives 3.
    ''' </summary>
    Public Function FieldCount(ByRef FullString As Object, ByRef SplitChar As String) As Object

        Dim TempCounter As Integer

        Dim Counter As Short
        Dim Compare As Integer = CompareMethod.Binary
        Dim Total As Short

        If Len(FullString) = 0 Then
            FieldCount = 0
        ElseIf InStr(1, FullString, SplitChar, Compare) = 0 Then
            FieldCount = 1
        Else
            Total = 1

            For Counter = 1 To Len(FullString) - 1
                ' Matches use Mid with the separator's full length, unlike the other routines
                ' here, which test InStr at each position.
                If (Mid(FullString, Counter, Len(SplitChar)) = SplitChar) Then Total = Total + 1
            Next

            FieldCount = Total
        End If
    End Function
    
    ''' <summary>
    ''' Splits FullString into vararray, which is resized to one slot per field, so a;b with
    ''' separator ; gives a and b.
    ''' </summary>
    Public Sub FieldToArray(ByRef FullString As Object, ByRef vararray() As Object, ByRef SplitChar As Object)

        Dim TempString As Object
        Dim TotalFields As Short
        Dim Compare As Integer = CompareMethod.Binary
        Dim StringNum As Short
        Dim StringCount As Short
        Dim CharNum As Short

        'Get total number of fields available
        TotalFields = 1
        For StringCount = 1 To Len(FullString)
            If InStr(StringCount, FullString, SplitChar, Compare) = StringCount Then TotalFields = TotalFields + 1
        Next

        ' The exit comes after the count, so empty input never resizes the array and leaves
        ' vararray as it was.
        If Len(FullString) = 0 Then Exit Sub
        ReDim vararray(TotalFields - 1)
        TempString = ""
        StringNum = 0

        For CharNum = 1 To Len(FullString)
            If InStr(CharNum, FullString, SplitChar, Compare) = CharNum Then
                vararray(StringNum) = TempString
                TempString = ""
                StringNum = StringNum + 1
            Else
                TempString = TempString & Mid(FullString, CharNum, 1)
            End If
        Next
        vararray(StringNum) = TempString
    End Sub
End Module
