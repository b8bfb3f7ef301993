''' <summary>
''' Gathers general helpers in one class: character fields, key-state checks, string splitting,
''' trimming and padding, array shifting, line-counted reading and writing, unit conversion and
''' input checks. The two-argument SplitString fills the public Aray, which GetArayCount,
''' GetArayItem and CheckForNothing then read, so a split has to run first. The five-argument
''' SplitString instead fills the caller's array by calling GetSplitVals repeatedly. ReadLine,
''' WriteLine and ResetPeek share a line counter that the caller holds. The Tab, Shift and Enter
''' checks all go through GetKeyState, and the unit conversions parse strings and answer 0 on bad
''' input.
''' </summary>
Public Class Functions
    Public Vendor As String
    Public Tool As String
    ''' <summary>
    ''' Every character field from here down to Tilda gets its value once, in the constructor, and
    ''' nothing else in this class assigns it.
    ''' </summary>
    Public Quote As Char
    Public Hyphen As Char
    Public Apostrophe As Char
    Public Colon As Char
    Public Dollar As Char
    Public SemiColon As Char
    Public Carrot As Char
    Public Period As Char
    Public Comma As Char
    Public BackSlash As Char
    Public Slash As Char
    Public OpenParenthesis As Char
    Public CloseParenthesis As Char
    Public OpenBracket As Char
    Public CloseBracket As Char
    Public OpenCurleyBracket As Char
    Public CloseCurleyBracket As Char
    Public Exclamation As Char
    Public Pipe As Char
    Public Spc As Char
    Public Equal As Char
    Public Pound As Char
    Public Tilda As Char

    ''' <summary>
    ''' The two-argument SplitString rebuilds this array on each call. It starts as Nothing, so
    ''' GetArayCount, GetArayItem and CheckForNothing need a split to have run first. After a split,
    ''' the top slot is always an extra, unset element appended after the last piece.
    ''' </summary>
    Public Aray As String()

    Public Sub New()
        Vendor = "DalvoLia - AsPacker"
        Tool = "Wirelist Translator"
        ' KeyStates is started here and again inside GetKeyState before every query.
        KeyStates.Start()

        Quote = Chr(&H22)
        Hyphen = Chr(&H2D)
        Apostrophe = Chr(&H27)
        Colon = Chr(&H3A)
        Dollar = Chr(&H24)
        SemiColon = Chr(&H3B)
        Carrot = Chr(&H5E)
        Period = Chr(&H2E)
        Comma = Chr(&H2C)
        BackSlash = Chr(&H5C)
        Slash = Chr(&H2F)
        OpenParenthesis = Chr(&H28)
        CloseParenthesis = Chr(&H29)
        OpenBracket = Chr(&H5B)
        CloseBracket = Chr(&H5D)
        OpenCurleyBracket = Chr(&H7B)
        CloseCurleyBracket = Chr(&H7D)
        Exclamation = Chr(&H21)
        Pipe = Chr(&H7C)
        Spc = Chr(&H20)
        Equal = Chr(&H3D)
        Pound = Chr(&H23)
        Tilda = Chr(&H7E)
    End Sub
    ''' <summary>
    ''' Answers as the Windows call did, from the keys that KeyStates has seen go down and not yet up
    ''' in this program's message loop: the high bits set while the key is held.
    ''' </summary>
    Public Function GetKeyState(ByVal nVirtKey As Long) As Integer
        KeyStates.Start()
        ' As an Integer, &HFFFF8000 is -32768, the value returned while the key is down; an up key
        ' gives 0.
        If KeyStates.IsDown(CInt(nVirtKey)) Then Return &HFFFF8000
        Return 0
    End Function
    Public Const VK_TAB As Integer = &H9
    Public Const VK_CR As Integer = &HD
    Public Const VK_Shift As Integer = &H10


    Public Function GetTabState() As Boolean
        GetTabState = False
        ' The mask &HFFFFFF00 is -256 and ignores the low byte. -32768 And -256 is -32768, which
        ' is non-zero, so a held Tab gives True, while 0 gives False. Shift and Enter below use
        ' the same test.
        If (GetKeyState(VK_TAB) And &HFFFFFF00) <> 0 Then GetTabState = True
    End Function
    Public Function GetShiftState() As Boolean
        GetShiftState = False
        If (GetKeyState(VK_Shift) And &HFFFFFF00) <> 0 Then GetShiftState = True
    End Function
    Public Function GetCRState() As Boolean
        GetCRState = False
        If (GetKeyState(VK_CR) And &HFFFFFF00) <> 0 Then GetCRState = True
    End Function
    Public Function GetArayCount() As Integer
        ' SplitString leaves one unset slot after the last piece, so the upper bound equals the
        ' number of pieces: three pieces give 3, and an empty input gives 0.
        GetArayCount = UBound(Aray)
    End Function
    Public Function GetArayItem(ByVal Indx As Integer) As String
        ' Only indexes from 0 to one below the upper bound hold pieces; the unset top slot and any
        ' out-of-range index give an empty string.
        If Indx < 0 Or Indx >= UBound(Aray) Then Return ""
        Return Aray(Indx)
    End Function
    Public Function SplitString(ByVal InString As String, Optional ByVal Delim As String = " ") As Integer
        ' An empty delimiter falls back to a space, because InStr finds an empty search string at
        ' position 1 and the loop would never end.
        If Delim = "" Then Delim = " "

        Dim i As Integer = 0
        Dim Cnt As Integer = 0
        ' The input is trimmed once here and the remainder after each cut, so runs of spaces never
        ' yield empty pieces. For "  a  b c " the working text is "a  b c". The space at 2 gives
        ' "a", and the rest trims to "b c". That gives "b" and leaves "c", which is stored after
        ' the loop. Aray ends as a, b, c plus an unset slot, and the call returns 3.
        Dim lInString As String = Trim(InString)
        ReDim Aray(0)
        Do
            i = InStr(lInString, Delim)
            If i > 0 Then
                Cnt = i
                ' Each piece fills the current top slot and the array then grows by one, which is
                ' what leaves the trailing unset slot.
                Aray(UBound(Aray)) = LeftStr(lInString, i - 1)
                ReDim Preserve Aray(UBound(Aray) + 1)
                lInString = RightStr(lInString, Len(lInString) - i)
                lInString = Trim(lInString)
            End If
        Loop While i > 0
        ' Text left after the last delimiter becomes the final piece; an empty input stores
        ' nothing.
        If lInString <> "" Then
            Aray(UBound(Aray)) = lInString
            ReDim Preserve Aray(UBound(Aray) + 1)
        End If
        Return UBound(Aray)
    End Function
    'Space delimited example with quotes
    'If there is an empty element between two Dels then erturn an empty element
    'Else return the two words without the extra space but noting the extra 
    'space at the end.
    'Leading spaces are trimed off
    'Suggest using call to remove extra delimiters
    'Aray(0)="" if the input string is a Delimiter followed by zero or more Delims
    Public Function SplitString(ByVal InString As String, ByVal Delim As String, ByVal DoUC As Boolean, ByVal TrimIt As Boolean, ByRef ARA() As String) As Integer
        ' Unlike the two-argument version, this one writes into the caller's ARA, can upper-case
        ' the input, and keeps empty pieces between delimiters.
        If Delim = "" Then Delim = " "
        ReDim ARA(0)
        ARA(0) = ""
        ' ChkDbl is True only when the input holds the delimiter at all. It lets a trailing
        ' delimiter add a final empty piece, while an empty input adds none.
        Dim ChkDbl As Boolean = InString.Contains(Delim) And Delim <> ""
        Dim Ret As Boolean = False
        Dim s As String = ""
        Dim sv As String = InString
        If DoUC Then sv = UCase(sv)
        Do
            ' Each pass puts the text before the first delimiter in s and the rest back into sv;
            ' Ret is True while a delimiter was found. For "a,,b" with "," the pieces are a, "",
            ' b, and 3 is returned. For "a," the second pass finds no delimiter and s is empty, so
            ' the ElseIf adds a trailing "" and 2 is returned.
            Ret = GetSplitVals(sv, s, sv, Delim, TrimIt)
            If Ret Or s <> "" Then
                ARA(UBound(ARA)) = s
                ReDim Preserve ARA(UBound(ARA) + 1)
            ElseIf UBound(ARA) > 0 And ChkDbl Then
                ARA(UBound(ARA)) = ""
                ReDim Preserve ARA(UBound(ARA) + 1)
            End If
        Loop While Ret
        Return UBound(ARA)
    End Function
    Public Function LeftStr(ByVal Value As String, ByVal Length As Integer) As String
        ' Negative lengths give "", a length past the end returns the whole string, and an empty
        ' or Nothing value gives "", so computed lengths need no range checks.
        If Length < 0 Then Return ""
        If Value = "" Then Return ""
        If Value.Length >= Length Then
            Return Value.Substring(0, Length)
        End If
        Return Value
    End Function
    Public Function RightStr(ByVal Value As String, ByVal Length As Integer) As String
        ' Counts from the end: RightStr("abcdef", 2) is "ef". Lengths below 1 give "", and
        ' oversize lengths return the whole string.
        If Length < 1 Then Return ""
        If Value = "" Then Return ""
        Dim lStart As Integer = Value.Length - Length
        If Value.Length >= Length Then Return Value.Substring(lStart, Length)
        Return Value
    End Function
    Public Function AppPath(ByVal SubDir As String) As String
        ' SubDir is appended as given, with no separator added. The folder is created when absent,
        ' so the returned path exists.
        Dim p As String = AppDomain.CurrentDomain.BaseDirectory & SubDir

        If Not System.IO.Directory.Exists(p) Then
            System.IO.Directory.CreateDirectory(p)
        End If
        Return p
    End Function
    Public Function PadLeft(ByVal InStr As String, ByVal Cnt As Integer) As String
        ' Pads with spaces on the left and keeps the rightmost Cnt characters. PadLeft("42", 5) is
        ' "   42", while PadLeft("123456", 3) is cut to "456".
        Return RightStr(Space(Cnt) & InStr, Cnt)
    End Function
    Public Function PadRight(ByVal InStr As String, ByVal Cnt As Integer) As String
        ' PadRight("ab", 4) gives "ab  "; longer input is cut to its first Cnt characters.
        Return LeftStr(InStr & Space(Cnt), Cnt)
    End Function
    Public Function GetSplitVals(ByVal s As String, ByRef LV As String, ByRef RV As String, ByRef Delim As String) As Boolean
        ' Returns whether the delimiter occurs, and LV and RV are always trimmed. RV starts one
        ' character after the match. For "A = B" with "=", the match is at 3, LV is "A", RV is
        ' "B", and the result is True. With no match, the trimmed string lands in LV.
        Dim i As Integer = InStr(s, Delim)
        Dim b As Boolean = CBool(i)

        If s = "" Then
            LV = ""
            RV = ""
            Return b
        End If
        If i = 0 Then
            LV = Trim(s)
            RV = ""
            Return b
        End If
        LV = Trim(LeftStr(s, i - 1))
        RV = Trim(RightStr(s, Len(s) - i))
        Return b
    End Function
    Public Function GetSplitVals(ByVal s As String, ByRef LV As String, ByRef RV As String, ByRef Delim As String, ByVal TrimIt As Boolean) As Boolean
        ' DLen is the delimiter length minus one, so RV skips the whole delimiter. For "a::b" with
        ' "::", the match is at 2, LV is "a", and RV is RightStr("a::b", 4 - 2 - 1) = "b".
        Dim DLen As Integer = Len(Delim) - 1
        Dim i As Integer = InStr(s, Delim)
        Dim b As Boolean = CBool(i)

        If s = "" Then
            LV = ""
            RV = ""
        ElseIf (i = 0) Or Delim = "" Then
            LV = s
            RV = ""
        Else
            LV = LeftStr(s, i - 1)
            RV = RightStr(s, Len(s) - i - DLen)
            b = True
        End If
        ' Trimming is optional here, so SplitString keeps blank or padded pieces when TrimIt is
        ' False.
        If TrimIt Then
            LV = Trim(LV)
            RV = Trim(RV)
        End If
        Return b
    End Function
    Public Function GetFilePathWithNewExt(ByVal filn As String, ByVal Ext As String) As String
        ' A missing file gives "" instead of a path. Ext comes without its dot: C:\d\f.txt with
        ' "csv" becomes C:\d\f.csv.
        If Not System.IO.File.Exists(filn) Then Return ""
        Dim Path As String = System.IO.Path.GetDirectoryName(filn) & "\"
        Dim Basename As String = System.IO.Path.GetFileNameWithoutExtension(filn)
        Return Path & Basename & "." & Ext
    End Function
    Public Function ReplaceIt(ByVal ts As String, ByVal Delim As String, ByVal NewDelim As String) As String
        Dim s As String = ts
        Dim ls As String = ""
        Dim cnt As Integer = 0
        If s = Nothing Then Return ""
        ' Replacing until the string stops changing collapses runs. With Delim as two spaces and
        ' NewDelim as one, "a    b" becomes "a  b" and then "a b".
        While ls <> s
            ls = s
            s = s.Replace(Delim, NewDelim)
        End While
        ' When the result splits on spaces into exactly two parts, NewDelim is turned back into
        ' Delim; so "x  y" collapses to "x y" and is returned as "x  y".
        Dim ss As String() = s.Split(" "c)
        If ss.Length - 1 = 1 Then s = s.Replace(NewDelim, Delim)
        Return s
    End Function
    'This makes more sense but in the Replace program it trims a delim when there are n delims >0
    'That replaces a string that did not have a delim with original user string
    Public Function ReplaceNull(ByVal ts As String, ByVal chars As String) As String
        Dim s As String = ts
        ' Each character of chars is removed everywhere: ReplaceNull("1,2;3", ",;") gives "123".
        For i As Integer = 0 To Len(chars) - 1
            s = s.Replace(CStr(chars(i)), "")
        Next
        Return s
    End Function
    Public Function TrimIt(ByVal ts As String, ByVal Delim As String) As String
        Dim s As String = ts
        If s = Nothing Then Return ""
        ' Removes every occurrence of Delim, not only those at the ends.
        s = ts.Replace(Delim, "")
        Return s
    End Function
    Public Function TrimItRight(ByVal ts As String, ByVal Delim As String) As String
        Dim slen As Integer
        Dim s As String = ts
        slen = Len(Delim)
        If s = Nothing Then Return ""
        ' Drops one trailing copy of Delim, whatever its length: ("a,,", ",") gives "a,".
        If RightStr(ts, slen) = Delim Then s = LeftStr(ts, Len(ts) - slen)
        Return s
    End Function
    Public Function TrimItLeft(ByVal ts As String, ByVal Delim As String) As String
        Dim s As String = ts
        If s = Nothing Then Return ""
        ' Only the first character is compared, so a Delim longer than one character never matches
        ' and the string comes back unchanged.
        If LeftStr(ts, 1) = Delim Then s = RightStr(ts, Len(ts) - 1)
        Return s
    End Function
    Public Function UpdateCount(ByVal tl As String, ByVal Count As Integer, ByVal Open As String, ByVal Close As String) As Integer
        Dim myCount As Integer = Count
        ' Asc and Chr keep only the first character of Open and Close.
        Dim cOpen As Char = Chr(Asc(Open))
        Dim cClose As Char = Chr(Asc(Close))
        ' Splitting on a character yields one more part than it has occurrences, so each Open adds
        ' one and each Close subtracts one. "f(a(b)" from 0 gives 2 - 1 = 1, and passing the
        ' result on from one text line to the next tracks nesting depth.
        myCount += tl.Split(cOpen).Length - 1
        myCount -= tl.Split(cClose).Length - 1
        Return myCount
    End Function
    Public Function ReadLine(ByVal obr As System.IO.StreamReader, ByRef LineNo As Integer, Optional ByVal Trm As Boolean = True, Optional ByVal ConvertTabs As Boolean = False) As String
        ' LineNo rises on every call, even one that reads past the end of the stream.
        Dim tl As String = obr.ReadLine
        If Trm Then tl = Trim(tl)
        ' The null-conditional call keeps a Nothing from the end of the stream from throwing when
        ' tabs are converted.
        If ConvertTabs Then tl = tl?.Replace(vbTab, " ")
        LineNo += 1
        Return tl
    End Function
    Public Sub WriteLine(ByVal obw As System.IO.StreamWriter, ByRef LineNo As Integer, ByVal tl As String)
        obw.WriteLine(tl)
        LineNo += 1
    End Sub
    Public Sub CheckForNothing()
        ' The loop stops one below the upper bound, so the top slot that SplitString leaves unset
        ' stays Nothing.
        For i As Integer = 0 To UBound(Aray) - 1
            If Aray(i) = Nothing Then Aray(i) = ""
        Next
    End Sub
    Public Function RedimIt(ByRef ARA() As String, ByVal n As Integer) As Integer
        Dim up As Integer = UBound(ARA)
        ' n is the new upper bound, not a count. When growing, new slots below the top become ""
        ' and the top stays Nothing; when shrinking, elements above n are dropped.
        ReDim Preserve ARA(n)
        If (up < n) Then
            For i As Integer = 0 To UBound(ARA) - 1
                If ARA(i) = Nothing Then ARA(i) = ""
            Next
        End If
        Return UBound(ARA)
    End Function
    'Increment the array making room for the passed number of elements
    'Set the ARA elements to null
    Public Function RedimUp(ByRef ARA() As String, ByVal n As Integer) As Integer
        Dim up As Integer = UBound(ARA)
        ' With {a,b,c} and n = 2, the array grows to upper bound 4 and the copy fills slots 4, 3,
        ' 2 with c, b, a. Slots 0 and 1 then become "", giving {"","",a,b,c}. Copying from the top
        ' down moves each value before it is overwritten.
        ReDim Preserve ARA(up + n)
        For i As Integer = up + n To n Step -1
            ARA(i) = ARA(i - n)
        Next
        For i As Integer = 0 To n - 1
            ARA(i) = ""
        Next
        Return UBound(ARA)
    End Function
    Public Function RedimDown(ByRef ARA() As String, ByVal n As Integer) As Integer
        Dim up As Integer = UBound(ARA)
        ' Removes the first n elements: {a,b,c,d} with n = 1 copies b, c, d down and shrinks to
        ' upper bound 2. When n exceeds the upper bound, or the array has one element, it is reset
        ' to a single unset element.
        If up = 0 Or (up - n) < 0 Then
            ReDim ARA(0)
        Else
            For i As Integer = 0 To up - n
                ARA(i) = ARA(i + n)
            Next
            ReDim Preserve ARA(up - n)
        End If

        Return UBound(ARA)
    End Function
    Public Function isEven(ByVal numToCheck As Integer) As Boolean
        ' Tests the lowest bit, which also works for negatives in two's complement: -3 And 1 is 1,
        ' so -3 is odd.
        isEven = Not CBool(numToCheck And 1)
    End Function
    Public Function ToBool(ByRef tl As String) As Boolean
        ' True only for an empty or Nothing string; any text, even "False", gives False.
        If tl = "" Then Return True
        Return False
    End Function
    Public Function ToBoolTFYN(ByRef tl As String) As Boolean
        ' Upper-cases first, so "yes", "t" and "True" all count; anything else, including "", is
        ' False.
        Select Case UCase(tl)
            Case "YES", "TRUE", "1", "T", "Y"
                Return True
        End Select
        Return False
    End Function
    Public Sub ResetPeek(ByVal obr As System.IO.StreamReader, ByRef ln As Integer)
        ' The reader's buffer must be discarded before seeking, or later reads would return text
        ' buffered from the old position. ln returns to 0 so ReadLine numbering restarts.
        obr.DiscardBufferedData()
        obr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
        ln = 0
    End Sub
    'This one works, can be used as a template
    'Used to replace the spaces with another delimiter
    Public Function ReplaceSpacesWith(ByVal ts As String, ByVal Delim As String) As String
        ts = ts.Replace(" ", Delim)
        Return ts
    End Function
    'Creates a Global Unique Identifier
    Public Function GUID() As String
        Return System.Guid.NewGuid().ToString
    End Function
    Public Function IsEncoded(ByVal filn As String) As Boolean
        Dim Encoded As Boolean = False
        Dim Has1st As Boolean = False
        Dim Has0th As Boolean = False
        Dim br As System.IO.BinaryReader
        Dim DataBlock() As Byte

        Dim fi As New System.IO.FileInfo(filn)
        Dim bits As Long = 10
        Dim fs As New System.IO.FileStream(filn, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        br = New System.IO.BinaryReader(fs)

        ' ReadBytes returns fewer than 10 bytes for a short file, and such a file is reported as
        ' not encoded.
        DataBlock = br.ReadBytes(CInt(bits))
        br.Close()
        fs.Close()
        If UBound(DataBlock) >= 9 Then
            'Hmmm the first 10 bytes of an original file encoded with ASPacker is
            'ff ff ff ff ff ff ff 00 00 00 - gold standard always 10 bytes
            For i As Integer = 0 To 9
                ' Only presence is checked. The result is True when at least one of the first 10
                ' bytes is &HFF and at least one is &H00, whatever their positions.
                If DataBlock(i) = &HFF Then Encoded = True
                If DataBlock(i) = &H0 Then Has0th = True
            Next
            If Encoded And Has0th Then Has1st = True
        End If
        Return Has1st

    End Function
    Public Function MilToMM(ByVal mil As String) As Double
        On Error GoTo L0
        ' On Error sends any failed conversion, such as empty or non-numeric text, to L0. The 0.0
        ' returned then looks the same as a real zero; the conversions below work the same way.
        ' "100" mil gives 2.54 mm.
        Dim m As Double = CDbl(mil)
        Return m * 0.0254
L0:
        Return 0.0
    End Function
    Public Function MMToMil(ByVal MM As String) As Double
        On Error GoTo L0
        Dim mm1 As Double = CDbl(MM)
        ' "2.54" mm gives 100 mil.
        Return mm1 / 0.0254
L0:
        Return 0.0
    End Function
    Public Function MMToCM(ByVal MM As String) As Double
        On Error GoTo L0
        Dim mm1 As Double = CDbl(MM)
        ' "25" mm gives 2.5 cm.
        Return mm1 / 10.0
L0:
        Return 0.0
    End Function
    Public Function CMToMM(ByVal CM As String) As Double
        On Error GoTo L0
        Dim m As Double = CDbl(CM)
        Return m * 10.0
L0:
        Return 0.0
    End Function
    Public Function MilToInch(ByVal mil As String) As Double
        On Error GoTo L0
        Dim m As Double = CDbl(mil)
        ' "500" mil gives 0.5 inch.
        Return m / 1000.0
L0:
        Return 0.0
    End Function
    Public Function InchToMil(ByVal inch As String) As Double
        On Error GoTo L0
        Dim i As Double = CDbl(inch)
        Return i * 1000.0
L0:
        Return 0.0
    End Function
    Public Function MMtoInch(ByVal MM As String) As Double
        On Error GoTo L0
        Dim mm1 As Double = CDbl(MM)
        Return mm1 / 25.4
L0:
        Return 0.0
    End Function
    Public Function InchToMM_S(ByRef inch As String) As String
        ' Keeps at most five decimals and drops trailing zeros: "1" gives "25.4", and unparseable
        ' input gives "0".
        Return Format(InchToMM(inch), "0.#####")
    End Function
    Public Function InchToMM(ByVal inch As String) As Double
        On Error GoTo L0
        Dim i As Double = CDbl(inch)
        ' "2" inches gives 50.8 mm.
        Return i * 25.4
L0:
        Return 0.0
    End Function
    Public Function InchToCM(ByVal inch As String) As Double
        On Error GoTo L0
        Dim i As Double = CDbl(inch)
        Return i * 2.54
L0:
        Return 0.0
    End Function
    Public Function ConvertUnits(ByVal iu As String, ByVal ou As String) As Boolean
        Dim Str As String = "Use Input part location and rotation values" & vbCrLf &
                            "for output part location and rotation values" & vbCrLf & "Input Units = " & iu & " -> Output Units = " & ou
        Dim Ans As MsgBoxResult
        Dim Title As String = "Convert Units"
        Dim Flags As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
        ' The dialog is modal, so the caller waits for it; only Yes gives True.
        Ans = MsgBox(Str, Flags, Title)
        If Ans = MsgBoxResult.Yes Then Return True
        Return False
    End Function
    Public Function IsNumber(ByVal KCode As Integer, ByVal IsInt As Boolean) As Boolean
        ' KCode is a Windows virtual-key code; &H30 to &H39 are the digit keys above the letters.
        If KCode >= &H30 And KCode <= &H39 Then Return True
        If Not IsInt Then
            ' 188 and 190, the comma and period keys, pass only when decimals are allowed.
            If (KCode = 188 Or KCode = 190) Then Return True    'Test for additonal decimal point .
        End If
        ' Home, End and the left and right arrows pass so the caret can still move.
        If KCode = 36 Or KCode = 35 Or KCode = 37 Or KCode = 39 Then Return True
        If KCode = 46 Or KCode = 8 Then Return True     'Skips deletes off the keyboard
        If KCode = VK_CR Or KCode = 9 Then Return True
        If KCode = &HBD Then Return True     'Skips minus sign (-)
        Return False
    End Function
    Public Function ChkMinMax(ByVal Valu As String, ByVal IsInt As Boolean, ByVal Min As String, ByVal Max As String) As String
        If Valu = "" Then Return ""
        ' There is no error handler here, so non-numeric Valu, Min or Max throws from CDbl.
        ' Out-of-range values return the Min or Max text itself: "15" with "0" and "10" gives
        ' "10".
        Dim v As Double = CDbl(Valu)
        Dim vMin As Double = CDbl(Min)
        Dim vMax As Double = CDbl(Max)
        If v < vMin Then Return Min
        If v > vMax Then Return Max
        Return Valu
    End Function
    Public Function FormatS(ByVal S As String, ByVal IsInt As Boolean) As String
        On Error GoTo L0
        ' "3.14159265" gives "3.14159" when decimals are allowed and "3" when IsInt is set;
        ' non-numeric text reaches L0 and gives "".
        If S = "" Then Return ""
        Dim D As Double = CDbl(S)
        If IsInt Then Return Format(D, "0")
        Return Format(D, "0.#####")
L0:
        Return ""
    End Function
    Public Function FormatSColor(ByVal s As String) As String
        ' Adds a leading # and a trailing b only where missing: "FF00" gives "#FF00b", and ""
        ' gives "#b".
        If LeftStr(s, 1) <> "#" Then s = "#" & s
        If RightStr(s, 1) <> "b" Then s &= "b"
        Return s
    End Function
    Public Function FormatSDcode(ByVal s As String) As String
        ' Drops leading characters until a digit comes first, then wraps the rest: "D10" gives
        ' "D10*", and text with no digit gives "D*".
        Do While s <> "" And (LeftStr(s, 1) < "0" Or LeftStr(s, 1) > "9")
            s = RightStr(s, Len(s) - 1)
        Loop
        Do While s <> "" And (LeftStr(s, 1) < "0" Or LeftStr(s, 1) > "9")
            s = RightStr(s, Len(s) - 1)
        Loop
        s = "D" & s & "*"
        Return s
    End Function
    Public Function Tabs(ByVal n As Integer) As String
        Return StrDup(n, vbTab)
    End Function
    Public Function FormatBaseMM2MM(ByVal S As String, ByVal isInt As Boolean) As String
        If S = "" Then Return ""
        If Not IsNumeric(S) Then Return S
        ' Divides the value by 100000 before formatting: "254000" gives "2.54". Non-numeric text
        ' is returned unchanged, not blanked.
        Dim D As Double = CDbl(S) / 100000.0
        Return FormatS(CStr(D), isInt)
    End Function

End Class
