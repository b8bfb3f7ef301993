''' <summary>
''' Every routine treats each character as one byte through Asc and Chr, so characters are expected
''' in the range 0-255. B32Map holds 32 characters so a 5-bit value selects exactly one. Base32Enc
''' and Base32Dec must share the map for keys to round-trip.
''' </summary>
Module StrFuncs
    '-------------------------------------------------------------------------------
    ' 32 character map.  Pulled from the internet.  The idea is to create a
    ' string by indexing into the map with a 5-bit number.
    '-------------------------------------------------------------------------------
    Const B32Map As String = "0123456789ABCDEFGHJKLMNPRSTVWXYZ"

    '-------------------------------------------------------------------------------
    ' Removes dashes and spaces from a string.  Used for arguments which might
    ' contain these featureless characters.  Used in tandem with copy-paste.
    '-------------------------------------------------------------------------------
    Function RemoveDashes(ByVal StrIn As String) As String
        Dim TempStr As String
        ' Only "-" and " " are removed. Tabs and line breaks stay, and Base32Dec cannot look them
        ' up in the map.
        TempStr = Replace(StrIn, "-", "")
        RemoveDashes = Replace(TempStr, " ", "")
    End Function

    '-------------------------------------------------------------------------------
    ' Performs a binary left shift on a string.  Because VBs bitwise shift
    ' operator only does 0-7 bits, and because I want to shift more, I've
    ' written a string-shift routine.  Strings are passed to be binary shifted.
    ' Each character is broken into a "left" (upper) and "right" (lower) part.
    ' The part to be shifted is determined and sent off to lower character in
    ' the string.  Together with shifting 8 bits at a time ("whole bytes") it
    ' forms a bit shift on the entire string.
    '-------------------------------------------------------------------------------
    Function ShiftStrLeft(ByVal StrIn As String, ByVal Bits As Integer) As String
        Dim ch As Byte
        Dim cl As Byte
        Dim CounterOne As Integer
        Dim cw As Byte
        Dim chmask As Byte
        Dim clmask As Byte
        Dim rsb As Byte
        Dim CharHold As Byte
        Dim RWB As Integer   'Rshift whole bytes
        Dim StrLen As Integer
        Dim bitlen As Integer
        Dim Limited As String
        Dim RetVal As String
        Dim NShift As Byte

        Dim TmpHld As Byte

        bitlen = 0
        StrLen = 0
        RetVal = ""
        Limited = ""
        ch = 0
        cl = 0
        rsb = 0
        RWB = 0
        cw = 0
        chmask = 0
        clmask = 0
        CounterOne = 0
        CharHold = 0
        NShift = 0
        TmpHld = 0

        '---------------------------------------------------------------------------
        ' Compute the mask to be used on every character in the string, upper and
        ' lower.  this is done by getting the number of bits to be shifted (right
        ' shift) and constructing bittwiddly to shift those bits to the upper side
        ' of the character.  See command line help for more information on how this
        ' works.
        '---------------------------------------------------------------------------
        RWB = Int(Bits / 8)                  'Bytes to shift
        rsb = Bits Mod 8                     'Bit remainder
        ' Example for Bits = 13: RWB = 1, rsb = 5, ch = 248 (the five bits that leave each byte),
        ' cl = 7, NShift = 31.
        ch = 255 - (2 ^ (8 - rsb) - 1)       'Character hi mask
        cl = Not ch                          'Character lo mask
        NShift = (2 ^ rsb) - 1               'Remainder bit mask

        '---------------------------------------------------------------------------
        ' Construct minimal limit on the number of characters used in the shift.
        ' For most strings, this is just the input string IF the shift is an
        ' approriate size.  (i.e. within bounds.)  Otherwise, we'll use a substring
        '---------------------------------------------------------------------------
        CounterOne = 1
        StrLen = Len(StrIn)
        bitlen = StrLen * 8
        Limited = StrIn

        '---------------------------------------------------------------------------
        ' Be careful about just right bit shifts.  They rarely work!
        '---------------------------------------------------------------------------
        If bitlen > Bits Then
            '-----------------------------------------------------------------------
            ' First, shift understood bytes (bytes shifted that are not affected by
            ' the lower 3 bits, 21 shifts is a byte shift of 2... three left out.
            ' Using this simplicity, the characters are shifted down having
            ' dropped the number of bytes specified at the beginning of the string
            ' and, by putting null values at the end ("\x00") effectively shifting
            ' their contents left.
            '-----------------------------------------------------------------------
            If RWB > 0 Then
                ' Dropping RWB leading characters and padding Chr(0) at the end keeps the length
                ' unchanged. For example, "ABCD" with Bits = 12 becomes "BCD" & Chr(0) before the
                ' 4-bit pass.
                Limited = Right(Limited, StrLen - RWB)
                For CounterOne = 1 To RWB
                    Limited = Limited & Chr(0)
                Next CounterOne
                ' This is the result only when rsb is 0. Otherwise the loop below rebuilds RetVal
                ' from Limited.
                RetVal = Limited
            End If

            '-----------------------------------------------------------------------
            ' Then, begin the loop where each character is examined.  The loop,
            ' instead of moving byte-length concerns over, accomplishes that just by
            ' treating strings as numbers.
            '-----------------------------------------------------------------------
            If rsb > 0 Then
                For CounterOne = 1 To Len(Limited)
                    cw = Asc(Mid(Limited, CounterOne, 1))    'Current character
                    chmask = cw And ch And &HFF      'HiMask only for right shifts
                    clmask = cw And cl And &HFF      'LoMask for right shifts
                    ' Masking before shifting keeps each result within a Byte. For rsb = 5, cl =
                    ' 7, so the low part is at most 7 * 32 = 224, and the high part divides
                    ' exactly.
                    chmask = Int(chmask / (2 ^ (8 - rsb)))    'Shift HI bits to low
                    clmask = clmask * (2 ^ rsb)      'Shift LO bits to high
                    ' The top rsb bits of the first character leave the string and are dropped.
                    ' Only its low part is held, to be merged with the next character's top bits.
                    If CounterOne = 1 Then       'First char always goes to the 'end'
                        TmpHld = clmask
                        RetVal = ""
                    Else                         'Others build the return string.
                        TmpHld = TmpHld Or chmask
                        RetVal = RetVal & Chr(TmpHld)
                        TmpHld = clmask
                    End If
                Next CounterOne
                ' And binds tighter than Or, so chmask is masked by Not NShift first. chmask holds
                ' only the low rsb bits that NShift covers, so that term is zero and the last byte
                ' gets zeros shifted in from the right. Its top bits already went into the
                ' previous byte inside the loop.
                TmpHld = TmpHld Or chmask And (Not (NShift))
                RetVal = RetVal & Chr(TmpHld)
            End If
        Else
            ' A shift of at least the full bit length yields as many Chr(0) as input characters.
            ' Empty input returns "".
            For CounterOne = 1 To StrLen
                RetVal = RetVal & Chr(0)
            Next CounterOne
        End If

        ShiftStrLeft = RetVal
    End Function

    '-------------------------------------------------------------------------------
    ' Performs a binary right shift by using the address of a string.  Each
    ' character is broken into a "left" (upper) and "right" (lower) part.
    ' The part to be shifted is determined and sent off to higher character in
    ' the string.  When the end of loop is reached, the lowest character is
    ' saved, as it has no peer to shift to.  The hicharacter and locharacters
    ' are saved and along with the highest shifted character are added back to
    ' form the returned string.
    '-------------------------------------------------------------------------------
    Function ShiftStrRight(ByVal StrIn As String, ByVal Bits As Integer) As String
        Dim ch As Byte
        Dim cl As Byte
        Dim CounterOne As Integer
        Dim cw As Byte
        Dim chmask As Byte
        Dim clmask As Byte
        Dim rsb As Byte
        Dim CharHold As Byte
        Dim RWB As Integer   'Rshift whole bytes
        Dim StrLen As Integer
        Dim bitlen As Integer
        Dim Limited As String
        Dim RetVal As String
        Dim NShift As Byte

        Dim TmpHld As Byte

        bitlen = 0
        StrLen = 0
        RetVal = ""
        Limited = ""
        ch = 0
        cl = 0
        rsb = 0
        RWB = 0
        cw = 0
        chmask = 0
        clmask = 0
        CounterOne = 0
        CharHold = 0
        NShift = 0
        TmpHld = 0

        '---------------------------------------------------------------------------
        ' Compute the mask to be used on every character in the string, upper and
        ' lower.  this is done by getting the number of bits to be shifted (right
        ' shift) and constructing bittwiddly to shift those bits to the upper side
        ' of the character.  See command line help for more information on how this
        ' works.
        '---------------------------------------------------------------------------
        RWB = Int(Bits / 8)                  'Bytes to shift
        rsb = Bits Mod 8                     'Bit remainder
        ' For rsb = 5: ch = 224 keeps the top three bits, and cl = 31 keeps the five bits that
        ' move into the next character to the right.
        ch = 255 - (2 ^ rsb - 1)             'Character hi mask
        cl = Not ch                          'Character lo mask
        NShift = (2 ^ rsb) - 1               'Remainder bit mask

        '---------------------------------------------------------------------------
        ' Construct minimal limit on the number of characters used in the shift.
        ' For most strings, this is just the input string IF the shift is an
        ' approriate size.  (i.e. within bounds.)  Otherwise, we'll use a substring
        '---------------------------------------------------------------------------
        CounterOne = 1
        StrLen = Len(StrIn)
        bitlen = StrLen * 8
        Limited = StrIn

        '---------------------------------------------------------------------------
        ' Be careful about just right bit shifts.  They rarely work!
        '---------------------------------------------------------------------------
        If bitlen > Bits Then
            '-----------------------------------------------------------------------
            ' First, shift understood bytes (bytes shifted that are not affected by
            ' the lower 3 bits, 21 shifts is a byte shift of 2... three left out.
            ' Using this simplicity, the characters are shifted up having
            ' dropped the number of bytes specified at the end of the string
            ' and, by putting null values at the beginning ("\x00") effectively
            ' shifting their contents right.
            '-----------------------------------------------------------------------
            If RWB > 0 Then
                Limited = Left(Limited, StrLen - RWB)
                For CounterOne = 1 To RWB
                    Limited = Chr(0) & Limited
                Next CounterOne
                RetVal = Limited
            End If

            '-----------------------------------------------------------------------
            ' Then, begin the loop where each character is examined.  The loop,
            ' instead of moving byte-length concerns over, accomplishes that just by
            ' treating strings as numbers.
            '-----------------------------------------------------------------------
            If rsb > 0 Then
                ' Clears the whole-byte result, since the loop rebuilds the full string from
                ' Limited.
                RetVal = ""
                CounterOne = Len(Limited)
                Do While (CounterOne >= 1)
                    cw = Asc(Mid(Limited, CounterOne, 1))    'Current character
                    chmask = cw And ch               'HiMask only for right shifts
                    clmask = cw And cl               'LoMask for right shifts
                    chmask = chmask / (2 ^ rsb)      'Shift HI bits to low
                    clmask = clmask * (2 ^ (8 - rsb))    'Shift LO bits to high
                    ' The low rsb bits of the last character fall off the right end. Its remaining
                    ' high bits wait in TmpHld for the low part of the character to its left.
                    If CounterOne = Len(Limited) Then    'First char always goes to the 'end'
                        TmpHld = chmask
                    Else                         'Others build the return string.
                        ' This is the output byte for position CounterOne + 1. Its top bits come
                        ' from this character's low part and its low bits from the right-hand
                        ' neighbour's high part.
                        cw = clmask Or TmpHld
                        TmpHld = chmask
                        RetVal = Chr(cw) & RetVal
                    End If
                    CounterOne = CounterOne - 1
                Loop
                ' The first character's high part becomes the new first byte, with zeros in its
                ' top rsb bits, so the length is unchanged.
                RetVal = Chr(TmpHld) & RetVal
            End If
        Else
            ' A shift of at least the full bit length yields all Chr(0). Empty input returns "".
            For CounterOne = 1 To StrLen
                RetVal = RetVal & Chr(0)
            Next CounterOne
        End If

        ShiftStrRight = RetVal
    End Function


    '-------------------------------------------------------------------------------
    ' Base32 encoding revolves aorund taking 8-bit (where 1 character = 1 byte =
    ' 8 bits) and converting them into a string comprised of 5 bit characters.
    ' non-12 character sets can be converted too...  for instance this code is
    ' encoding a 5 byte string using 8 characters.  5 bytes is exactly 8 5-bit
    ' chunks.
    '
    ' Also, note that if the string does not divide evenly into 40 bits, the
    ' length of the string to encode has to be computed, and that will lead
    ' to additional bit operations.
    '-------------------------------------------------------------------------------
    Function Base32Enc(ByVal StrIn As String) As String
        Dim CounterOne As Integer
        Dim StrLen As Integer
        Dim SiBits As Integer     'Characters to 5-bit Bits (single integer)
        Dim ch, cw As Byte    'Temporary variables used within mask and shift
        Dim MP As Integer
        Dim charhold As String
        Dim Encoded As String
        Dim BitLength As Integer
        Dim TempStr As String

        CounterOne = 0
        StrLen = 0
        SiBits = 0
        MP = 0
        ch = 0
        cw = 0
        BitLength = 0

        TempStr = ""
        Base32Enc = ""
        charhold = ""
        Encoded = ""

        '--------------------------------------------
        ' Use Bit length (calculated) to determine
        ' how many iterations of the 5-bit conversion
        ' should be performed.
        ' Shift the entire string right...  then use the low
        ' 5 bits to index into the mapping, and then add the
        ' next character at the first position of the string
        '--------------------------------------------
        TempStr = StrIn
        BitLength = Len(StrIn) * 8
        ' The digit count is the bit length rounded up. 5 bytes (40 bits) give 8 digits; 3 bytes
        ' (24 bits) give 5, and the leading digit then holds only the 4 leftover bits.
        SiBits = Int(BitLength / 5)

        '--------------------------------------------
        ' If the bit length is NOT a multiple of 5,
        ' add another bit to the index
        '--------------------------------------------
        If BitLength Mod 5 <> 0 Then
            SiBits = SiBits + 1
        End If

        CounterOne = Len(StrIn)
        MP = 0          'does not shift, but masks anyway
        cw = 31

        ' Digits come off the low end of the last character and are prepended, so the string is
        ' read as one big-endian number and the first output character is the most significant.
        ' Empty input gives SiBits = 0 and returns "".
        For CounterOne = 1 To SiBits
            ch = Asc(Mid(TempStr, Len(TempStr), 1))  'Get LowChar
            ' Mid is 1-based, so the 5-bit value 0-31 is raised to 1-32.
            ch = (ch And cw) + 1         'Mask and shift
            charhold = Mid(B32Map, ch, 1)
            TempStr = ShiftStrRight(TempStr, 5)   'Shift next bits to low
            Encoded = charhold & Encoded
        Next CounterOne
        Base32Enc = Encoded
    End Function

    '-------------------------------------------------------------------------------
    ' Base32 decoding does the opposite of the above, of course.  It takes a
    ' base32 encoded string and and shifts over the 5-bit pieces (5 at a time)
    ' into a 8-bit wide character.
    '-------------------------------------------------------------------------------
    Function Base32Dec(ByVal StrIn As String) As String
        Dim CWMask As Integer    '&H1F
        Dim ch As Byte        'Character High   (before OR'ing, masking)'
        Dim cw As Byte        'Character Whole  (after masking exists here)'
        Dim CounterOne As Integer
        Dim StrLen As Integer
        Dim ckh As Byte     'Character Key High   (To be Shifted Down (greater, left))'
        Dim charhold As Byte
        Dim CharSave As String
        Dim CharFiller As Integer
        Dim BitLength As Integer
        Dim ByteLength As Integer
        Dim Decoded As String
        Dim onechar As String
        Dim bytechar As String

        ch = 0
        cw = 0
        CounterOne = 0
        StrLen = 0
        ckh = 0
        charhold = 0
        CharSave = ""
        CharFiller = 0
        BitLength = 0
        ByteLength = 0
        Base32Dec = ""
        Decoded = ""
        onechar = ""
        bytechar = ""
        CWMask = 31
        ByteLength = 0
        CharSave = StrIn

        '--------------------------------------------
        ' Take the length of the string and multiply
        ' by 5 to get the number of bits in which to
        ' translate up to.
        ' Next, divide by 8 and get the integer result
        ' of the division (/ operator) for the number
        ' of characters to use as the length of the
        ' return string.
        '--------------------------------------------
        BitLength = Len(StrIn) * 5
        ' The output length rounds down. 8 digits give 40 bits, or 5 bytes. 5 digits give 25 bits,
        ' or 3 bytes, and the extra top bit is shifted out and lost.
        ByteLength = Int(BitLength / 8)
        For CounterOne = 1 To ByteLength
            Decoded = Decoded & Chr(0)
        Next CounterOne

        '--------------------------------------------
        ' For each character in the string, lookup the
        ' value in the mapping.  Put in 5 bits opening
        ' (one left-shift) in the number part of the
        ' current working string, then OR with the key
        ' _Character.  If the match is found in the
        ' key string, the then OR result is returned.
        '--------------------------------------------
        For CounterOne = 1 To Len(StrIn)
            onechar = Mid(CharSave, CounterOne, 1)
            ' InStr returns 0 for a character not in B32Map, dashes and spaces included. 0 - 1
            ' does not fit a Byte, so this line raises an overflow. Strip such characters first,
            ' for example with RemoveDashes.
            charhold = InStr(1, B32Map, onechar)
            charhold = charhold - 1
            ' Shifting left by 5 clears the low 5 bits of the last byte so the digit can be ORed
            ' in. Bits pushed off the top are the ones the rounded-down length cannot hold. With a
            ' single input character ByteLength is 0 and Decoded is empty, so Mid below gets a
            ' start of 0 and raises an error.
            Decoded = ShiftStrLeft(Decoded, 5)
            bytechar = Mid(Decoded, Len(Decoded), 1)
            Decoded = Left(Decoded, Len(Decoded) - 1)
            cw = Asc(bytechar)
            ' The left shift above left the low 5 bits zero, so OR places the digit value 0-31
            ' there without disturbing the other bits.
            cw = cw Or charhold
            bytechar = Chr(cw)
            Decoded = Decoded & bytechar
        Next CounterOne

        Base32Dec = Decoded
    End Function


    '-------------------------------------------------------------------------------
    ' Change a string of hexadecimal numbers into a string of raw characters.
    ' This means 2 character converts to a single binary byte.  VB (VBA?) does not
    ' have hex strings (only longs and ints) therefore, we're restricted in the
    ' size of the HexStr input string's length.  That restriction is 4 characters
    ' or "4 nybbles."
    '-------------------------------------------------------------------------------
    Function HexStrToBinStr(ByVal StrIn As String) As String
        Dim IntHold As Integer
        Dim CounterOne As Integer
        Dim TempHex As String
        Dim Rv As String
        Dim ChHold As String

        HexStrToBinStr = ""
        Rv = ""
        CounterOne = 0
        TempHex = ""
        IntHold = 0
        ChHold = ""

        '-----------------------------------------------------------------------
        ' Begin the loop by stepping two characters forward at a time and
        ' then converting the string into hexadecimal using the Val()
        ' function, superseding with the "&H"
        '-----------------------------------------------------------------------
        For CounterOne = 1 To Len(StrIn) Step 2
            ' Digits are read in pairs, each pair becoming one character, with no limit on length.
            ' With an odd length the final pair is a single digit, so "ABC" yields bytes 171 and
            ' 12.
            TempHex = Mid(StrIn, CounterOne, 2)
            IntHold = Val("&H" & TempHex)
            ChHold = Chr(IntHold)
            Rv = Rv & ChHold
        Next CounterOne

        HexStrToBinStr = Rv

    End Function

    '-------------------------------------------------------------------------------
    ' Changes the raw text into printable data.  Note that in reversing this
    ' happens from string to wholenumber as opposed to from binary to hex string.
    ' Note, using this routine, strings 2^31 characters longs can be converted to
    ' hexstrings without loss.
    '-------------------------------------------------------------------------------
    Function BinStrToHexStr(ByVal StrIn As String) As String
        Dim Rv As String
        Dim CounterOne As Integer
        Dim CharHolder As String
        Dim TempCharHold As String
        Rv = ""
        CounterOne = 0
        CharHolder = ""
        TempCharHold = ""

        '-----------------------------------------------------------------------
        ' Begin iterating over the characters.  Note, if the hex character
        ' is only 1 digit long (between one and A) then put a zero on the
        ' front.  Also, note that in Encryption routines, only one zero
        ' character will be ever added, therefore, OVERWRITING (like 123, to 
        ' 023...  is not a good idea and one is not performed.
        '-----------------------------------------------------------------------
        For CounterOne = 1 To Len(StrIn)
            CharHolder = Mid(StrIn, CounterOne, 1)
            TempCharHold = Hex(Asc(CharHolder))
            ' Hex gives one or two upper-case digits for 0-255. Padding to exactly two keeps byte
            ' boundaries for HexStrToBinStr; for example, Chr(10) becomes "0A", not "A".
            If Len(TempCharHold) = 1 Then
                TempCharHold = "0" & TempCharHold
            End If
            Rv = Rv & TempCharHold
        Next CounterOne

        BinStrToHexStr = Rv

    End Function

End Module
