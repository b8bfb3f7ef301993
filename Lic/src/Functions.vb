Imports System.IO
Imports System.Net

''' <summary>
''' Works out the licence state at start-up and keeps it in the module's public fields, which the
''' rest of the program reads. It has three separate paths, each filling the same fields: GetLicDat
''' checks a registry key code, GetLicFile reads an encrypted licence file, and GetEnableDat checks
''' an enable code. GetLicFile and PutLicFile share a fixed 17-line file layout, and a set of
''' numbered registry values holds copies of the file's fields for cross-checking. Nearly every
''' stored string goes through ECDC, a position-keyed character cipher that turns text into upper
''' case, so later comparisons expect upper-case values. The shared obw/obr streams are opened and
''' closed only through the four helper routines.
''' </summary>
Module Functions

 ''' <summary>
 ''' Shared writer and reader for the licence file. They are replaced by OpenOBW/OpenOBR and
 ''' released by CloseOBW/CloseOBR, so only one file of each direction is open at a time.
 ''' </summary>
 Public obw As StreamWriter
 Public obr As StreamReader
 Public LoadLicFile As Boolean = False
 Public LoadEnableCode As Boolean = False
 Public EnableContact As Boolean = False
 Public Trace As String = ""
 Public KeyValid As Boolean = False                        ' Does user have a valid key code in the registry
 ''' <summary>
 ''' Sixteen flags, one per bit of the feature word decoded from the key; DoCheckBoxes fills them.
 ''' </summary>
 Public FeatureList(15) As Boolean
 Public DaysRemaining As String = ""

 Public DemoCount As String = ""                           ' This stings says either Full or Demo
 Public Demo As Boolean = False                            ' set when creating input
 Public DemoX As Boolean = False                            ' set when creating input
 Public LicensedTo As String = ""                          ' user interface string
 Public SerialNumber As String = ""                        ' drive serial number
 Public DemoExpired As Boolean = False                     ' set when creating input
 Public KeyCode As String = ""                             ' Helps with Text box so we dont need to validate twice
 Public LicMode As Boolean = False                         ' Normal=False, KeyCodeDirect=True 
 Public AltKC As Boolean = False
 Public DateInstalled As String = ""                       ' saved in registry
 Public RegDate As String = ""
 Public LicType As String = ""
 Public WireListActive As Boolean = False                  ' Features
 Public WireListFeature As String = ""
 Public WireBondExplorerActive As Boolean = False
 Public WireBondExplorerFeature As String = ""
 Public PadRingExplorerActive As Boolean = False
 Public PadRingExplorerFeature As String = ""
 Public FGUID As String = ""
 Public HDSN As String = ""

 Public EnableCode As String = ""

 ''' <summary>
 ''' Second copies of four fields, read from the last four lines of the licence file and compared
 ''' against the primary fields to detect edits.
 ''' </summary>
 Public ChkDateInstalled As String = ""
 Public ChkLicType As String = ""
 Public ChkFGUID As String = ""
 Public ChkHDSN As String = ""
 ''' <summary>
 ''' True while the licence-file path (GetLicFile) is in use and False after GetLicDat runs.
 ''' </summary>
 Public LicFileMode As Boolean = False
 ''' <summary>
 ''' Only reset to False by GetLicFile.
 ''' </summary>
 Dim ReIn As Boolean = False

 ''' <summary>
 ''' Closes any writer already open before creating the new one. On the first call obw is Nothing,
 ''' and On Error Resume Next skips the failing Close/Dispose. StreamWriter(fn) creates the file or
 ''' overwrites it.
 ''' </summary>
 Sub OpenOBW(ByVal fn As String)
  On Error Resume Next
  obw.Close()
  obw.Dispose()
  obw = New StreamWriter(fn)
 End Sub

 ''' <summary>
 ''' Same pattern as OpenOBW for the shared reader. If fn cannot be opened, the error is skipped and
 ''' obr stays as it was.
 ''' </summary>
 Sub OpenOBR(ByVal fn As String)
  On Error Resume Next
  obr.Close()
  obr.Dispose()
  obr = New StreamReader(fn)
 End Sub

 ''' <summary>
 ''' Errors are ignored, so calling this when nothing is open, or calling it twice, is harmless.
 ''' </summary>
 Sub CloseOBW()
  On Error Resume Next
  obw.Close()
  obw.Dispose()
 End Sub

 Sub CloseOBR()
  On Error Resume Next
  obr.Close()
  obr.Dispose()
 End Sub

 ''' <summary>
 ''' Returns True when the decrypted registry entry names a value whose content matches the code it
 ''' carries. Otherwise it falls back to GetFeatures, which validates the stored key code against
 ''' this drive. Any runtime error jumps to L0 and yields False.
 ''' </summary>
 Function CheckLicense() As Boolean
  On Error GoTo L0
  Dim kv As String
  Dim KeyV, Key, KeyC, RegKey, ver As String
  Dim x As Integer = 0
  KeyC = ""
  ver = ""
  RegKey = ""
  ' The first registry section is tried first. The second section is used only when the first is
  ' empty, and ver records which section to read the named value from.
  KeyV = GetSetting("EDWinXP", "Setup", "CS_AP")               ' Get Key from registry
  KeyV = Trim(KeyV)
  If KeyV <> "" Then
   ver = "XP"
  Else
   KeyV = GetSetting("EDWinNET", "Setup", "CS_AP")             ' Get Key from registry
   KeyV = Trim(KeyV)
   If KeyV <> "" Then ver = "NET"
  End If
  If KeyV <> "" Then
   KeyV = Functions.ECDC(False, KeyV)
   ' The decrypted entry is "name code", split at the first space. For example, "K1 ABC" gives x =
   ' 3, Key = "K1" and KeyC = "ABC". With no space, x is 0, LeftStr gets length -1 and throws, and
   ' control reaches L0.
   x = InStr(KeyV, " ")
   Key = LeftStr(KeyV, x - 1)
   KeyC = RightStr(KeyV, Len(KeyV) - x)
   If ver = "XP" Then
    RegKey = Trim(GetSetting("EDWinXP", "Setup", Key))          ' Get Key from registry
   Else
    RegKey = Trim(GetSetting("EDWinNET", "Setup", Key))         ' Get Key from registry
   End If
   ' Case-insensitive because ECDC output is always upper case, while the stored value may not be.
   If UCase(KeyC) = UCase(RegKey) Then
    kv = Trim(GetSetting("DalvoLia\AsPacker", "Keys", "Key2")) ' Get KeyV from registry
    If kv <> "EDWin Enabled" Then SaveSetting("DalvoLia\AsPacker", "Keys", "Key2", "EDWin Enabled")
    ' On a match the feature flags are still loaded, but the result is True whatever GetFeatures
    ' returns.
    GetFeatures()
    Return True
   Else
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key2", "")
   End If
  End If
  ' Reached with no entry or a mismatch; the licence then depends only on the stored key code.
  Return GetFeatures()
' Error exit for the whole function. It clears KeyValid so the caller treats the machine as
' unlicensed.
L0:
  KeyValid = False                                          ' key code not found so assume Demo
  Return KeyValid
 End Function

 ''' <summary>
 ''' Validates the key code stored in registry value Key3 against the drive serial number with
 ''' dashes and spaces removed, which the key is tied to. On success it decodes the feature bits
 ''' into FeatureList. On a bad key every flag is cleared. An empty Key3 leaves FeatureList
 ''' untouched.
 ''' </summary>
 Function GetFeatures() As Boolean
  Dim x As Integer = 0
  Dim K, KStr As String
  Dim UName As String = ""
  KStr = Trim(FunctionsOff.GetDriveSerialNumber())
  HDSN = KStr
  KStr = RemoveDashes(KStr)
  K = Trim(GetSetting("DalvoLia\AsPacker", "Keys", "Key3"))   ' Get KeyC from registry
  If K = "" Then
   KeyValid = False
  Else
   ' The serial number is passed as the product-name argument, so a key made for another drive
   ' fails here.
   If IsKeyValid(K, "", KStr) Then                                  ' Ok, there is a key there, but is it valid
    x = GetKeyFeat(K, "", KStr)
    KeyValid = True
    DoCheckBoxes(x)
   Else
    KeyValid = False
    DoCheckBoxes(0)
   End If
  End If
  Return KeyValid
 End Function

 ''' <summary>
 ''' Symmetric character cipher. Encrypting picks a random key character (32–127) and puts it first
 ''' in the output. Each plaintext character is shifted by a formula chosen by m2, then m1, m2 and
 ''' Key1 are re-derived from the position and the previous ciphertext character. Decrypting reads
 ''' the first character as the key and repeats the same state updates, undoing each shift.
 ''' </summary>
 Function ECDC(ByVal Encrypt As Boolean, ByVal S As String) As String
  ' Strings shorter than two characters give an empty result in both directions. So a decrypt of a
  ' missing registry value is always "", which callers test for.
  If Len(S) < 2 Then Return ""
  Dim x As String
  Dim b As Short
  Dim s1, s2 As String
  Dim v, vv, m1, m2, Key1, Key2, mm1, mm2 As Short
  Dim l As Integer = 0
  Key1 = 0
  s1 = ""
  s2 = ""
  m1 = 0
  m2 = 0
  v = 0
  b = 0
  vv = 0
  mm1 = 0
  mm2 = 0
  x = S
  ' Input is upper-cased first, so every decrypted value comes back in upper case.
  If Encrypt Then
   x = UCase(x)
   Randomize()
   ' Random key in 32..127. For example, Key1 = 65 gives m1 = 65 And 15 = 1 and m2 = 65 \ 15 = 4.
   Key1 = CType(95 * Rnd() + 32, Short)
   s1 = Chr(Key1)
   m1 = CType(Key1 And 15, Short)
   m2 = CType(Key1 \ 15, Short)
   ' Worked step with Key1 = 65 and the letter "A" (65): case 4 gives v = 65 + 1 + 4 - 8 = 62. The
   ' update then gives mm1 = (1+1+65) And 15 = 3, mm2 = (4+1+1) And 15 = 6 and Key1 = 62 Xor 65 =
   ' 127.
   For l = 1 To Len(x)
    b = CType(Asc(Mid(x, l, 1)), Short)
    Select Case m2
     Case 0
      v = b + m1
     Case 1
      v = b - m1 + 32
     Case 2
      v = b + m2 - 8
     Case 3
      v = b - m2 + 32
     Case 4
      v = b + m1 + m2 - 8
     Case 5
      v = b - m1 - m2 + 32
     Case 6
      v = b - m1 + m2 + 8
     Case 7
      v = b + m1 - m2 + 16
     Case 8
      v = CType(b + (Key1 \ 16), Short)
     Case 9
      v = CType(b - (Key1 \ 16) + 16, Short)
     Case 10
      v = CType(b + (m1 * 2), Short)
     Case 11
      v = CType(b + (Key1 \ 8), Short)
     Case 12
      v = CType(b + (m1 * 2) - 8, Short)
     Case 13
      v = CType(b - (m1 * 2) + 24, Short)
     Case 14
      v = CType(b + (m2 * 2), Short)
     Case 15
      v = CType(b - (m2 * 2) + 24, Short)
     Case Else
      v = b
    End Select
    ' And binds looser than +, so each sum is masked to 0..15. That keeps m2 inside the sixteen
    ' Select cases after the first character.
    mm1 = CType(m1 + l + Key1 And 15, Short)                ' Update keys
    mm2 = CType(m2 + l + m1 And 15, Short)
    ' The next key depends on the ciphertext character v. Decryption can rebuild it from b, the
    ' ciphertext character it is reading.
    vv = CType(v Xor Key1, Short)
    m2 = mm1
    m1 = mm2
    Key1 = vv
    s1 &= Chr(v)
   Next
   ECDC = s1
  Else                                                      ' Decrypt
   ' The first character is the key that encryption stored; the loop then runs over the remaining
   ' Len - 1 characters.
   Key1 = CType(Asc(LeftStr(x, 1)), Short)
   m1 = CType(Key1 And 15, Short)
   m2 = CType(Key1 \ 15, Short)
   s2 = ""
   For l = 1 To Len(x) - 1
    b = CType(Asc(Mid(x, l + 1, 1)), Short)
    Select Case m2
     Case 0
      v = b - m1
     Case 1
      v = b + m1 - 32
     Case 2
      v = b - m2 + 8
     Case 3
      v = b + m2 - 32
     Case 4
      v = b - m1 - m2 + 8
     Case 5
      v = b + m1 + m2 - 32
     Case 6
      v = b + m1 - m2 - 8
     Case 7
      v = b - m1 + m2 - 16
     Case 8
      v = CType(b - (Key1 \ 16), Short)
     Case 9
      v = CType(b + (Key1 \ 16) - 16, Short)
     Case 10
      v = CType(b - (m1 * 2), Short)
     Case 11
      v = CType(b - (Key1 \ 8), Short)
     Case 12
      v = CType(b - (m1 * 2) + 8, Short)
     Case 13
      v = CType(b + (m1 * 2) - 24, Short)
     Case 14
      v = CType(b - (m2 * 2), Short)
     Case 15
      v = CType(b + (m2 * 2) - 24, Short)
     Case Else
      v = b
    End Select
    mm1 = CType(m1 + l + Key1 And 15, Short)                ' Update keys
    mm2 = CType(m2 + l + m1 And 15, Short)
    ' Uses b, the ciphertext character, so the state matches the state encryption built from v.
    vv = CType(b Xor Key1, Short)
    m2 = mm1
    m1 = mm2
    Key1 = vv
    s2 &= Chr(v)
   Next
   ECDC = s2
  End If
  Return ECDC
 End Function

 ''' <summary>
 ''' Returns the first Length characters, or the whole string when it is shorter. A negative Length
 ''' throws.
 ''' </summary>
 Function LeftStr(ByVal Value As String, ByVal Length As Integer) As String
  If Value = "" Then Return ""
  If Value.Length >= Length Then
   Return Value.Substring(0, Length)
  Else
   Return Value
  End If
 End Function

 ''' <summary>
 ''' Returns the last Length characters, or the whole string when it is shorter. For example,
 ''' RightStr("ABCDE", 2) gives "DE".
 ''' </summary>
 Function RightStr(ByVal Value As String, ByVal Length As Integer) As String
  Dim i As Integer
  If Value = "" Then Return ""
  i = Value.Length - Length
  If Value.Length >= Length Then
   Return Value.Substring(i, Length)
  Else
   Return Value
  End If
 End Function

 Function RemoveDashes(ByVal StrIn As String) As String         ' Return string minus dashes, spaces
  Dim ts1, ts2 As String
  ts1 = Replace(StrIn, "-", "")
  ts2 = Replace(ts1, " ", "")
  Return ts2
 End Function

 ''' <summary>
 ''' Key text → Base32-decoded bit string → hex → validation against the given product name. The
 ''' local KeyValid hides the module field of the same name, so this function does not change the
 ''' global flag.
 ''' </summary>
 Private Function IsKeyValid(ByVal KeyCode As String, ByRef UserName As String, _
                             ByRef ProdName As String) As Boolean
  'Convert the registration key to the binary it represents, then validate it
  Dim KeyBinStr As String = ""
  Dim KeyHexStr As String
  Dim KeyValid As Boolean = False
  KeyHexStr = ""
  KeyValid = False

  KeyBinStr = StrFuncs.Base32Dec(RemoveDashes(KeyCode))             ' Convert the registration key to a binary string
  KeyHexStr = StrFuncs.BinStrToHexStr(KeyBinStr)                    ' Convert the binary string to a hex string
  KeyValid = Lic.KeyCode.ValidateKeyCode(KeyHexStr, UserName, ProdName)     ' validate the key

  Return KeyValid
 End Function

 ''' <summary>
 ''' Bit i of ChkVal sets FeatureList(i); only the low 16 bits count. For example, ChkVal = 5 sets
 ''' entries 0 and 2 and clears the rest. Each masked value divided by its own bit is 1 or 0.
 ''' </summary>
 Private Sub DoCheckBoxes(ByVal ChkVal As Integer)
  FeatureList(0) = ((ChkVal And 1) <> 0)
  FeatureList(1) = (((ChkVal And 2) / 2) <> 0)
  FeatureList(2) = (((ChkVal And 4) / 4) <> 0)
  FeatureList(3) = (((ChkVal And 8) / 8) <> 0)
  FeatureList(4) = (((ChkVal And 16) / 16) <> 0)
  FeatureList(5) = (((ChkVal And 32) / 32) <> 0)
  FeatureList(6) = (((ChkVal And 64) / 64) <> 0)
  FeatureList(7) = (((ChkVal And 128) / 128) <> 0)
  FeatureList(8) = (((ChkVal And 256) / 256) <> 0)
  FeatureList(9) = (((ChkVal And 512) / 512) <> 0)
  FeatureList(10) = (((ChkVal And 1024) / 1024) <> 0)
  FeatureList(11) = (((ChkVal And 2048) / 2048) <> 0)
  FeatureList(12) = (((ChkVal And 4096) / 4096) <> 0)
  FeatureList(13) = (((ChkVal And 8192) / 8192) <> 0)
  FeatureList(14) = (((ChkVal And 16384) / 16384) <> 0)
  FeatureList(15) = (((ChkVal And 32768) / 32768) <> 0)
 End Sub

 ''' <summary>
 ''' Program base directory, created first if it does not exist.
 ''' </summary>
 Public Function App_Path() As String
  Dim p As String
  p = AppDomain.CurrentDomain.BaseDirectory.ToString
  If Not IO.Directory.Exists(p) Then IO.Directory.CreateDirectory(p)
  Return p
 End Function

 ''' <summary>
 ''' Pack = True turns every space into "=" and False turns every "=" back into a space. For
 ''' example, "a b c" becomes "a=b=c" and back. Leading and trailing spaces are trimmed first.
 ''' </summary>
 Function PackDate(ByVal Pack As Boolean, ByVal S As String) As String
  Dim x As Integer = 0
  Dim rep, pk As String
  Dim t As String = Trim(S)
  rep = " "
  pk = "="
  If Pack Then
   rep = " "
   pk = "="
  Else
   rep = "="
   pk = " "
  End If
  ' Replaces one occurrence per pass until InStr finds none.
  While True
   x = InStr(t, rep)
   If x <= 0 Then Exit While
   Mid(t, x, 1) = pk
  End While
  Return t
 End Function

 ''' <summary>
 ''' Same decoding chain as IsKeyValid, but only a 16-character bit string is passed on for feature
 ''' extraction; any other length yields 0, meaning no features.
 ''' </summary>
 Private Function GetKeyFeat(ByVal KeyCode As String, ByRef UserName As String, _
                             ByRef ProdName As String) As Integer
  'Convert the registration key to the binary it represents, then decode its features
  Dim KeyBinStr As String = ""
  Dim KeyHexStr As String = ""
  Dim KeyValid As Boolean = False
  Dim KeyFeatures As Integer = 0

  KeyBinStr = StrFuncs.Base32Dec(RemoveDashes(KeyCode))             ' Convert the registration key to a binary string
  If Len(KeyBinStr) = 16 Then
   KeyHexStr = StrFuncs.BinStrToHexStr(KeyBinStr)                    ' Convert the binary string to a hex string
   KeyFeatures = Lic.KeyCode.ExtractKeyFBits(KeyHexStr, UserName, ProdName)  ' decode and return features
  Else
   KeyFeatures = 0
  End If
  Return KeyFeatures
 End Function

 ''' <summary>
 ''' Loads the licence file (the default path when Filn is empty) into the public fields. A missing
 ''' file is first created as a demo licence. Unless SkipChk is set, each field is checked against
 ''' its copy in the file tail and in the registry, and any mismatch turns LicType into RESET, which
 ''' reloads the values from the registry. INSTALL* types are promoted and stamped with today's
 ''' date. Finally days remaining are worked out, and False is returned for a CLEAN file or when
 ''' tampering was found.
 ''' </summary>
 Function GetLicFile(ByVal Filn As String, ByVal SkipChk As Boolean) As Boolean
  Dim flds(), t() As String
  Dim Fn As String
  Dim tk As String
  ' This local writer hides the module's Trace string for the whole function.
  Dim Trace As StreamWriter
  Dim Changed As Boolean = False
  Dim counter As Integer = 0
  ' Created before On Error Resume Next, so a failure to create the trace file goes up to the
  ' caller.
  Trace = New StreamWriter("C:\DalvoLia\AsPacker\Trace.txt")
  Trace.WriteLine("GetLicFile " & Filn)
  ReIn = False
  LicFileMode = True
  On Error Resume Next
  ' tk holds the registry copy of the install date. It is later checked against the date read from
  ' the file and updated whenever this function rewrites the registry.
  tk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key4"))       ' Get Install Date from registry
  Fn = "C:\DalvoLia\AsPacker\AsPacker.lic"
  If Filn <> "" Then Fn = Filn
  Dim pChanged As Boolean = False
  Dim y As String = ""
  ' When the registry already holds an install date but the file is gone, the new file gets a
  ' placeholder date instead of today's. That date then differs from tk at the final date check.
  If File.Exists(Fn) = False Then
   If tk <> "" Then
    DateInstalled = "01/01/01"
   Else
    DateInstalled = Format(Now(), "MM/dd/yyyy")
   End If
   RegDate = ""
   SerialNumber = FunctionsOff.GetDriveSerialNumber()
   LicensedTo = Dns.GetHostName
   DemoCount = "DEMO Version"
   Demo = True
   DemoExpired = False
   DaysRemaining = ""
   LicType = "DEMO"
   WireListActive = True
   WireBondExplorerActive = True
   PadRingExplorerActive = True
   WireListFeature = "Basic"
   WireBondExplorerFeature = "Basic"
   PadRingExplorerFeature = "Basic"
   FGUID = ""
   HDSN = FunctionsOff.Get_HDSN()
   ChkDateInstalled = DateInstalled
   ChkLicType = LicType
   ChkFGUID = FGUID
   ChkHDSN = HDSN
   ' Registry copies are written only when none existed. Key12 stores FGUID unencrypted, and every
   ' other value is encrypted.
   If tk = "" Then
    Trace.WriteLine("tk = " & tk)
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key4", ECDC(True, DateInstalled))
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key5", ECDC(True, LicType))
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key6", ECDC(True, WireListActive.ToString))
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key7", ECDC(True, WireBondExplorerActive.ToString))
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key8", ECDC(True, PadRingExplorerActive.ToString))
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key9", ECDC(True, WireListFeature))
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key10", ECDC(True, WireBondExplorerFeature))
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key11", ECDC(True, PadRingExplorerFeature))
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key12", FGUID)
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key13", ECDC(True, HDSN))
    RegDate = DateInstalled
    tk = DateInstalled
   End If
   Trace.WriteLine("tk = " & tk)               ' just making sure
   Trace.WriteLine("PutLicFile" & Filn)
   PutLicFile(Fn)
  End If

  ' Pessimistic defaults: any line missing from the file leaves its field expired, inactive or
  ' empty. The default install date parses to year 1, so the day count passes both the 30- and
  ' 365-day limits.
  DateInstalled = "01/01/0001"
  RegDate = ""
  SerialNumber = ""
  LicensedTo = ""
  DemoCount = ""
  Demo = True
  DemoExpired = True
  DaysRemaining = ""
  LicType = ""
  WireListActive = False
  WireBondExplorerActive = False
  PadRingExplorerActive = False
  WireListFeature = "Basic"
  WireBondExplorerFeature = "Basic"
  PadRingExplorerFeature = "Basic"
  FGUID = ""
  HDSN = ""
  Trace.WriteLine("Open" & Fn)
  ' Each field follows the order PutLicFile writes. The third line PutLicFile writes is HDSN, and
  ' it is read into SerialNumber here.
  OpenOBR(Fn)
  counter = 0
  ' counter counts the lines actually read. A complete file gives 17, which the check below
  ' requires.
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract Install Date
   DateInstalled = ECDC(False, y)      ' Convert DateInstalled
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract RegDate
   RegDate = ECDC(False, y)            ' Convert RegDate
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract SerialNumber
   SerialNumber = ECDC(False, y)       ' Convert SerialNumber
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract LicensedTo
   LicensedTo = ECDC(False, y)         ' Convert LicensedTo
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract DemoCount
   DemoCount = ECDC(False, y)          ' Convert DemoCount
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract Demo
   Demo = C2Bool(ECDC(False, y))       ' Convert Demo
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract DemoExpired
   DemoExpired = C2Bool(ECDC(False, y))
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract DaysRemaining
   DaysRemaining = ECDC(False, y)
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract LicType
   LicType = ECDC(False, y)
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract Feature List
   counter += 1
  End If
  ' The activity line holds three encrypted flags separated by Chr(0). ReDim pads the array so
  ' indexes 0–2 exist even with fewer fields. A padded Nothing decrypts to "", which C2Bool reads
  ' as False.
  flds = Split(y, Chr(0))
  ReDim Preserve flds(3)

  WireListActive = C2Bool(ECDC(False, flds(0)))                    ' Extract WireListActive
  WireBondExplorerActive = C2Bool(ECDC(False, flds(1)))            ' Extract WireBondExplorerActive
  PadRingExplorerActive = C2Bool(ECDC(False, flds(2)))             ' Extract PadRingExplorerActive
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract Feature List
   counter += 1
  End If
  ' Same split and padding for the three feature-level names.
  t = Split(y, Chr(0))
  ReDim Preserve t(3)
  WireListFeature = ECDC(False, t(0))                              ' Extract WireListFeature
  WireBondExplorerFeature = ECDC(False, t(1))                      ' Extract WireBondExplorerFeature
  PadRingExplorerFeature = ECDC(False, t(2))                       ' Extract PadRingExplorerFeature
  ' FGUID is stored unencrypted, so it keeps its original case.
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract FGUID
   FGUID = y
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract HDSN
   HDSN = ECDC(False, y)
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract ChkDateInstalled
   ChkDateInstalled = ECDC(False, y)
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract ChkLicType
   ChkLicType = ECDC(False, y)
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract ChkFGUID
   ChkFGUID = ECDC(False, y)
   counter += 1
  End If
  If obr.Peek <> -1 Then
   y = obr.ReadLine                    ' Extract ChkHDSN
   ChkHDSN = ECDC(False, y)
   counter += 1
  End If
  ' Any content after the 17 expected lines raises counter to 18 and fails the count check.
  If obr.Peek <> -1 Then
   counter += 1

  End If
  CloseOBR()
  ' A CLEAN licence erases all the registry copies and deletes the default-path file, not Fn, then
  ' reports failure.
  If UCase(LicType) = "CLEAN" Then
   Trace.WriteLine("LicType = " & LicType)
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key4", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key5", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key6", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key7", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key8", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key9", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key10", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key11", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key12", "")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key13", "")
   CloseOBW()
   CloseOBR()
   Kill("C:\DalvoLia\AsPacker\AsPacker.lic")
   Return False
  End If
  ' Integrity checks. Each failure marks LicType RESET and sets Changed, which shows the error
  ' message at the end.
  If SkipChk = False Then
   Trace.WriteLine("Check Valid LicFile")
   If DateInstalled <> ChkDateInstalled Then
    LicType = "RESET"
    Trace.WriteLine(DateInstalled & " <> " & ChkDateInstalled)
    Changed = True
   End If
   If LicType <> ChkLicType Then
    LicType = "RESET"
    Trace.WriteLine(LicType & " <> " & ChkLicType)
    Changed = True
   End If
   ' ChkFGUID went through ECDC and is therefore upper case, while FGUID is stored raw, so only
   ' FGUID needs upper-casing.
   If UCase(FGUID) <> ChkFGUID Then
    LicType = "RESET"
    Trace.WriteLine(FGUID & " <> " & ChkFGUID)
    Changed = True
   End If
   If HDSN <> ChkHDSN Then
    LicType = "RESET"
    Trace.WriteLine(HDSN & " <> " & ChkHDSN)
    Changed = True
   End If
   ' The registry licence type must agree with the file's. Only the six cross-type pairs listed
   ' are treated as tampering; an empty Key5 only writes a trace line.
   Dim KT As String = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key5"))   'Get LicType from registry
   If KT = "" Then
    Trace.WriteLine("Key5 is missing.")
   End If
   If KT = "UNLIMITED" And LicType = "DEMO" Then
    LicType = "RESET"
    Trace.WriteLine("LicType " & KT & " <> " & LicType)
    Changed = True
   End If
   If KT = "UNLIMITED" And LicType = "FULL" Then
    LicType = "RESET"
    Trace.WriteLine("LicType " & KT & " <> " & LicType)
    Changed = True
   End If
   If KT = "FULL" And LicType = "DEMO" Then
    LicType = "RESET"
    Trace.WriteLine("LicType " & KT & " <> " & LicType)
    Changed = True
   End If
   If KT = "FULL" And LicType = "UNLIMITED" Then
    LicType = "RESET"
    Trace.WriteLine("LicType " & KT & " <> " & LicType)
    Changed = True
   End If
   If KT = "DEMO" And LicType = "FULL" Then
    LicType = "RESET"
    Trace.WriteLine("LicType " & KT & " <> " & LicType)
    Changed = True
   End If
   If KT = "DEMO" And LicType = "UNLIMITED" Then
    LicType = "RESET"
    Trace.WriteLine("LicType " & KT & " <> " & LicType)
    Changed = True
   End If
   ' Key12 is stored unencrypted, so it is compared case-insensitively. An empty value skips the
   ' check.
   Dim KG As String = GetSetting("DalvoLia\AsPacker", "Keys", "Key12")   'Get FGUID from registry
   If KG = "" Then
    Trace.WriteLine("Key12 is missing.")
   End If
   If KG <> "" Then
    If UCase(KG) <> UCase(FGUID) Then
     LicType = "RESET"
     Trace.WriteLine("FGUID " & KG & " <> " & FGUID)
     Changed = True
    End If
   End If
   Dim KH As String = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key13"))   'Get HDSN from registry
   If KH = "" Then
    Trace.WriteLine("Key13 is missing.")
   End If
   If KH <> "" Then
    If KH <> HDSN Then
     LicType = "RESET"
     Trace.WriteLine("HDSN " & KH & " <> " & HDSN)
     Changed = True
    End If
   End If

   ' 17 = nine single-value lines, two three-field lines, FGUID, HDSN and the four check copies.
   If counter <> 17 Then
    LicType = "RESET"
    Trace.WriteLine("Parameter Count Error")
    Changed = True
   End If
  End If
  ' An INSTALL* type in the file becomes its final type. The install date is reset to today, every
  ' registry copy is rewritten, and pChanged makes the file be written again below. The three
  ' blocks differ only in the final type.
  If UCase(LicType) = "INSTALLUNLIMITED" Then
   Trace.WriteLine("LicType = " & LicType)
   LicType = "UNLIMITED"
   DateInstalled = Format(Now(), "MM/dd/yyyy")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key4", ECDC(True, DateInstalled))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key5", ECDC(True, LicType))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key6", ECDC(True, WireListActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key7", ECDC(True, WireBondExplorerActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key8", ECDC(True, PadRingExplorerActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key9", ECDC(True, WireListFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key10", ECDC(True, WireBondExplorerFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key11", ECDC(True, PadRingExplorerFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key12", FGUID)
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key13", ECDC(True, HDSN))
   tk = DateInstalled
   Trace.WriteLine("tk = " & tk)               ' just making sure
   pChanged = True
  End If
  If UCase(LicType) = "INSTALLFULL" Then
   Trace.WriteLine("LicType = " & LicType)
   LicType = "FULL"
   DateInstalled = Format(Now(), "MM/dd/yyyy")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key4", ECDC(True, DateInstalled))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key5", ECDC(True, LicType))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key6", ECDC(True, WireListActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key7", ECDC(True, WireBondExplorerActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key8", ECDC(True, PadRingExplorerActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key9", ECDC(True, WireListFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key10", ECDC(True, WireBondExplorerFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key11", ECDC(True, PadRingExplorerFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key12", FGUID)
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key13", ECDC(True, HDSN))
   tk = DateInstalled
   Trace.WriteLine("tk = " & tk)               ' just making sure
   pChanged = True
  End If
  If UCase(LicType) = "INSTALLDEMO" Then
   Trace.WriteLine("LicType = " & LicType)
   LicType = "DEMO"
   DateInstalled = Format(Now(), "MM/dd/yyyy")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key4", ECDC(True, DateInstalled))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key5", ECDC(True, LicType))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key6", ECDC(True, WireListActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key7", ECDC(True, WireBondExplorerActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key8", ECDC(True, PadRingExplorerActive.ToString))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key9", ECDC(True, WireListFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key10", ECDC(True, WireBondExplorerFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key11", ECDC(True, PadRingExplorerFeature))
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key12", FGUID)
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key13", ECDC(True, HDSN))
   tk = DateInstalled
   Trace.WriteLine("tk = " & tk)               ' just making sure
   pChanged = True
  End If

  ' RESET restores the fields from the registry copies. Install date, type and the first five
  ' feature values are restored only when Key4 exists, and a missing type falls back to DEMO.
  If UCase(LicType) = "RESET" Then
   Trace.WriteLine("LicType = " & LicType)
   Dim kk As String = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key4"))            'Get Install Date from registry
   If kk <> "" Then
    DateInstalled = kk
    RegDate = kk
    tk = DateInstalled
    Trace.WriteLine("tk = " & tk)               ' just making sure
    kk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key5"))                         'Get LicType from registry
    If kk <> "" Then
     LicType = kk
    Else
     LicType = "DEMO"
    End If
    kk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key6"))                        ' Get WireListActive
    If kk <> "" Then
     WireListActive = C2Bool(kk)
    Else
     WireListActive = False
    End If
    kk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key7"))                        ' Get WireBondExplorerActive 
    If kk <> "" Then
     WireBondExplorerActive = C2Bool(kk)
    Else
     WireBondExplorerActive = False
    End If
    kk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key8"))                       'Get PadRingExplorerActive 
    If kk <> "" Then
     PadRingExplorerActive = C2Bool(kk)
    Else
     PadRingExplorerActive = False
    End If
    kk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key9"))                        'Get WireListFeature
    If kk <> "" Then
     WireListFeature = kk
    Else
     WireListFeature = ""
    End If
    kk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key10"))                       'Get WireBondExplorerFeature
    If kk <> "" Then
     WireBondExplorerFeature = kk
    Else
     WireBondExplorerFeature = ""
    End If
   End If
   ' These last three restores run even when Key4 was empty.
   kk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key11"))                       'Get PadRingExplorerFeature
   If kk <> "" Then
    PadRingExplorerFeature = kk
   Else
    PadRingExplorerFeature = ""
   End If
   kk = GetSetting("DalvoLia\AsPacker", "Keys", "Key12")                       'Get FGUID
   If kk <> "" Then
    FGUID = kk
   Else
    FGUID = ""
   End If
   kk = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key13"))                       'Get HDSN
   If kk <> "" Then
    HDSN = kk
   Else
    HDSN = ""
   End If
   pChanged = True
  End If
  ' The file's install date must equal the registry copy (or the date just written). Otherwise it
  ' is replaced with a fixed placeholder.
  If DateInstalled <> tk Then
   Trace.WriteLine("DateInstalled " & DateInstalled & " <> " & tk)
   DateInstalled = "01/01/01"
  End If
  ' Only FULL counts as non-demo; every other type, UNLIMITED included, is handled as a demo here.
  If UCase(LicType) = "FULL" Then
   DemoCount = "FULL Version"
   Demo = False
   If KeyCode = "" Then SaveSetting("DalvoLia\AsPacker", "Keys", "Key3", "")
  Else
   DemoCount = "DEMO Version"
   Demo = True
  End If
  Trace.WriteLine("DemoCount = " & DemoCount)
  DemoExpired = False
  ' Demo window is 30 days from the install date. For example, 12 days elapsed gives DaysRemaining
  ' "18" and DemoCount "DEMO Version=18 Days Remaining for Demo".
  If Demo Then
   Dim DaysBetween As Integer
   Dim d1, d2 As DateTime
   Dim ts As TimeSpan
   d2 = Now()                                                              ' Current Time and Date
   d1 = System.DateTime.ParseExact(DateInstalled, "MM/dd/yyyy", Nothing)   ' Install Date
   ts = d2.Subtract(d1)                                                    ' Number of days since Install Date
   DaysBetween = ts.Days
   ' Anything past 30 whole days counts as expired, so day 30 itself still shows "0 Days
   ' Remaining".
   If DaysBetween > 30 Then
    Trace.WriteLine("DEMO 0 DateInstalled = " & DateInstalled & " : " & d2)
    DemoExpired = True
    DemoCount = DemoCount & "=Demo has expired"
    DaysRemaining = "0"
   Else
    Trace.WriteLine("DEMO 30 DateInstalled = " & DateInstalled & " : " & d2)
    Dim s As String = Format(30 - DaysBetween, "")                         ' number of days left
    DemoCount = DemoCount & "=" & s & " Days Remaining for Demo"
    DaysRemaining = s
   End If
  Else
   Dim DaysBetween As Integer
   Dim d1, d2 As DateTime
   Dim ts As TimeSpan
   d2 = Now()                                                              ' Current Time and Date
   d1 = System.DateTime.ParseExact(DateInstalled, "MM/dd/yyyy", Nothing)   ' Install Date
   ts = d2.Subtract(d1)                                                    ' Number of days since Install Date
   DaysBetween = ts.Days
   ' Full licences run for 365 days from the install date, counted the same way as the demo
   ' window.
   If DaysBetween > 365 Then
    Trace.WriteLine("FULL 0 DateInstalled = " & DateInstalled & " : " & d2)
    DemoExpired = True
    DemoCount = DemoCount & "=License has expired"
    DaysRemaining = "0"
   Else
    Trace.WriteLine("FULL 365 DateInstalled = " & DateInstalled & " : " & d2)
    Dim s As String = Format(365 - DaysBetween, "")                         ' number of days left
    DemoCount = DemoCount & "=" & s & " Days Remaining for License"
    DaysRemaining = s
   End If
  End If

  ' The file is rewritten only after an install promotion or a RESET, so the restored or promoted
  ' values are persisted.
  If pChanged = True Then PutLicFile(Fn)
  Trace.WriteLine("PutLicFile " & Fn)
  Trace.Close()
  Trace.Dispose()

  ' Tampering still returns False after the registry values have been restored and written to the
  ' file.
  If Changed Then
   Dim Msg As String = "An error was found in the AsPacker.lic file and has been restored to the original state." & Chr(13) & Chr(10) & _
    "See the Trace.txt in the C:\DalvoLia\AsPacker\ directory for details"
   Dim style As MsgBoxStyle
   Dim title As String = "Invalid License File"
   style = MsgBoxStyle.Critical
   MsgBox(Msg, style, title)
   Return False
  End If
  Return True
 End Function

 ''' <summary>
 ''' Enable-code path. It reads the encrypted serial number, install date and enable code from the
 ''' registry, stamping today as the install date on first run. It then chooses demo (30 days),
 ''' temporary (30 days from first entering that mode) or unlimited. No return value is assigned, so
 ''' every path returns False; results are left in the public fields.
 ''' </summary>
 Function GetEnableDat() As Boolean
  Dim S As String
  Dim d1, d2 As DateTime
  Dim ts As TimeSpan
  Dim DaysBetween As Integer
  Dim flds() As String
  LicensedTo = "Licensed to: " & Dns.GetHostName
  ' A missing Key20 falls back to the encryption of "7000000", so the decrypt returns "7000000"
  ' and the demo branch is taken.
  SerialNumber = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key20", ECDC(True, "7000000")))    ' Get SerialNumber from registry
  DateInstalled = GetSetting("DalvoLia\AsPacker", "Keys", "Key21", "")                    ' Get Install Date from registry
  DateInstalled = ECDC(False, DateInstalled)
  ' Empty after decryption means no install date is stored yet, so today's date is saved.
  If DateInstalled = "" Then                                  ' Could this be the first time run ?
   DateInstalled = Format(Now(), "MM/dd/yyyy")
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key21", ECDC(True, DateInstalled))
  End If

  HDSN = FunctionsOff.Get_HDSN()
  EnableCode = GetSetting("DalvoLia\AsPacker", "Keys", "Key23", "")
  Dim fail As Boolean = False
  ' The enable code decrypts to "|"-separated fields, padded so at least four exist. Unless the
  ' first field is "7000001", it must match the serial number and the second field must match
  ' HDSN.
  If EnableCode = "" Then
   fail = True
  Else
   S = ECDC(False, EnableCode)
   flds = S.Split("|"c)
   ReDim Preserve flds(3)
   If flds(0) <> "7000001" Then
    If flds(0) <> SerialNumber Then fail = True
    If flds(1) <> HDSN Then fail = True
   End If
  End If
  ' Any failed enable code lands here, so the next branch is reached only when fail is False.
  If SerialNumber = "7000000" Or fail Then
   Demo = True
   DemoCount = "DEMO Version"
   LicType = "DEMO"
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key24", ECDC(True, "DEMO"))
   DemoExpired = False
   d2 = Now()                                                              ' Current Time and Date
   d1 = System.DateTime.ParseExact(DateInstalled, "MM/dd/yyyy", Nothing)   ' Install Date
   ts = d2.Subtract(d1)                                                    ' Number of days since Install Date
   DaysBetween = ts.Days
   If DaysBetween > 30 Then
    DemoExpired = True
    DemoCount = DemoCount & "=Demo has expired"
    DaysRemaining = "0"
   Else
    Dim s1 As String = Format(30 - DaysBetween, "")                         ' number of days left
    DemoCount = DemoCount & "=" & s1 & " Days Remaining for Demo"
    DaysRemaining = s1
   End If
  ElseIf SerialNumber = "7000001" Or fail Then
   Dim t As String = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key24", ""))
   If t <> "DEMOX" Then
    DateInstalled = Format(Now(), "MM/dd/yyyy")
    SaveSetting("DalvoLia\AsPacker", "Keys", "Key21", ECDC(True, DateInstalled))
   End If
   DemoX = True
   DemoCount = "FULL Version"
   LicType = "DEMOX"
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key24", ECDC(True, "DEMOX"))
   DemoExpired = False
   d2 = Now()                                                              ' Current Time and Date
   d1 = System.DateTime.ParseExact(DateInstalled, "MM/dd/yyyy", Nothing)   ' Install Date
   ts = d2.Subtract(d1)                                                    ' Number of days since Install Date
   DaysBetween = ts.Days
   If DaysBetween > 30 Then
    DemoExpired = True
    DemoCount = DemoCount & "=Temporary has expired"
    DaysRemaining = "0"
   Else
    Dim s2 As String = Format(30 - DaysBetween, "")                         ' number of days left
    DemoCount = DemoCount & "=" & s2 & " Days Remaining=Request Permanent Enable Code"
    DaysRemaining = s2
   End If
  Else
   ' A matching enable code with any other serial number gives an unlimited full licence with no
   ' expiry.
   Demo = False
   DemoCount = "FULL Version"
   DaysRemaining = ""
   LicType = "UNLIMITED"
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key24", ECDC(True, "FULL"))
  End If
 End Function

 ''' <summary>
 ''' Returns the registry install date when the stored FGUID equals the current one exactly
 ''' (case-sensitive), or "01/01/0001" if that date is missing. A different FGUID gives today's
 ''' date, and no stored FGUID returns ID unchanged.
 ''' </summary>
 Private Function GetInstallDate(ByVal ID As String) As String
  Dim CmpID As String
  CmpID = GetSetting("DalvoLia\AsPacker", "Keys", "Key12", "")     ' Get FGUID from registry
  If CmpID <> "" Then                                     ' Compare stored GUID with Real GUID
   If FGUID = CmpID Then                                       ' License GUID match So return InstallDate
    ID = ECDC(False, GetSetting("DalvoLia\AsPacker", "Keys", "Key4", ""))    ' Get Install Date from registry
    If ID = "" Then ID = "01/01/0001"
   Else
    ID = Format(Now(), "MM/dd/yyyy")                ' GUID changed, this should be a clone
   End If
  End If
  Return ID
 End Function

 ''' <summary>
 ''' Only the first letter counts: "T" or "Y" in either case gives True. ECDC turns Boolean.ToString
 ''' into "TRUE" or "FALSE", which read back correctly.
 ''' </summary>
 Function C2Bool(ByVal S As String) As Boolean
  If S = "" Then Return False
  If UCase(LeftStr(S, 1)) = "T" Then Return True
  If UCase(LeftStr(S, 1)) = "Y" Then Return True
  Return False
 End Function

 ''' <summary>
 ''' Writes the 17 lines that GetLicFile expects, in the same order, each encrypted except the raw
 ''' FGUID line. With On Error Resume Next, write failures are ignored. No return value is assigned,
 ''' so the result is always False.
 ''' </summary>
 Function PutLicFile(ByVal filn As String) As Boolean
  '    When called with an empty argument C:\DalvoLia\AsPacker\AsPacker.lic is created
  '    When called with an argument such as "C:\A-Path\My File.Lic" the file with path and name are created 
  On Error Resume Next
  Dim y As String = ""
  Dim e As DateTime
  Dim tk, fn As String
  fn = "C:\DalvoLia\AsPacker\AsPacker.lic"
  If filn <> "" Then fn = filn
  OpenOBW(fn)
  ' Every call re-encrypts with a new random key, so the file content changes on each write even
  ' when the values do not.
  y = ECDC(True, DateInstalled)                ' Encrypt DateInstalled and write to file
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, RegDate)                      ' Encrypt RegDate and write to file
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, HDSN)                         ' Encrypt HDSN and write to file
  obw.WriteLine(y)                             ' Write to file
  ' The line read back as LicensedTo is always the current host name, not the LicensedTo field.
  y = ECDC(True, Dns.GetHostName)              ' Encrypt LicensedTo and write to file
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, DemoCount)                    ' Encrypt DemoCount and write to file
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, Demo.ToString)                ' Encrypt Demo and write to file
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, DemoExpired.ToString)         ' Encrypt DemoExpired and write to file
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, DaysRemaining)                ' Encrypt DaysRemaining and write to file
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, LicType)                      ' Encrypt LicType and write to file
  obw.WriteLine(y)                             ' Write to file
  ' Three encrypted flags on one line separated by Chr(0); GetLicFile splits on the same
  ' character.
  y = ECDC(True, WireListActive.ToString) & Chr(0)             ' Encrypt WireListActive, WireBondExplorerActive, PadRingExplorerActive
  y &= ECDC(True, WireBondExplorerActive.ToString) & Chr(0)
  y &= ECDC(True, PadRingExplorerActive.ToString)
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, WireListFeature) & Chr(0)                    ' Encrypt WireListFeature, WireBondExplorerFeature, PadRingExplorerFeature
  y &= ECDC(True, WireBondExplorerFeature) & Chr(0)
  y &= ECDC(True, PadRingExplorerFeature)
  obw.WriteLine(y)                             ' Write to file
  ' FGUID is written both raw here and encrypted as the third check line, so the two copies can be
  ' compared on load.
  y = FGUID                                    ' FGUID is written as it is
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, HDSN)
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, DateInstalled)
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, LicType)
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, FGUID)
  obw.WriteLine(y)                             ' Write to file
  y = ECDC(True, HDSN)
  obw.WriteLine(y)                             ' Write to file
  CloseOBW()
  ' Set the file dates to the install date
  If File.Exists(filn) Then
   tk = Format(DateTime.Now, "hh:mm:ss tt")
   ' Combines the install date with the current time of day and converts the text to a DateTime
   ' under the current culture.
   e = DateInstalled & " " & tk
   File.SetCreationTime(filn, e)
   File.SetLastWriteTime(filn, e)
   File.SetLastAccessTime(filn, e)
  End If
 End Function

 ''' <summary>
 ''' Key-code path. It decides full or demo through CheckLicense, then works out the remaining days
 ''' from an install date kept in Key1. That date is packed and encrypted on first run. The local
 ''' fail is never set, so the function always returns False.
 ''' </summary>
 Function GetLicDat() As Boolean
  LicFileMode = False
  ' The value in Key2, if any, is used first; Key3 is tried only when Key2 is empty.
  KeyCode = GetSetting("DalvoLia\AsPacker", "Keys", "Key2")         ' See if there is a KeyCode in the register
  If KeyCode = "" Then
   KeyCode = GetSetting("DalvoLia\AsPacker", "Keys", "Key3")        ' See if there is a KeyCode in the register
  End If
  SerialNumber = "SN: " & FunctionsOff.GetDriveSerialNumber()
  ' On failure both stored key values are cleared, so a bad key does not survive to the next run.
  If CheckLicense() Then
   LicensedTo = "Licensed to: " & Dns.GetHostName
   DemoCount = "FULL Version"
   Demo = False
   If KeyCode = "" Then SaveSetting("DalvoLia\AsPacker", "Keys", "Key3", "")
  Else
   LicensedTo = "Unlicensed to: " & Dns.GetHostName
   DemoCount = "DEMO Version"
   Demo = True
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key2", "")               ' Clear register then save it with next run
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key3", "")               ' Clear register then save it with next run
  End If
  Dim fail As Boolean = False
  ' First run stores the current date and time with its spaces turned into "=" and then encrypted.
  Dim S As String = GetSetting("DalvoLia\AsPacker", "Keys", "Key1", "")               ' Get Install Date from registry
  If S = "" Then                                          ' Could this be the first time run ?
   S = Now                                             ' Save Current date because it doesn't exist in the register
   S = PackDate(True, S)                               ' No dashes
   S = ECDC(True, S)                                   ' Encrypt Date Installed
   SaveSetting("DalvoLia\AsPacker", "Keys", "Key1", S)
  End If
  S = GetSetting("DalvoLia\AsPacker", "Keys", "Key1", "")             ' Get DateInstalled from registry
  S = ECDC(False, S)                                  ' decrypt date installed
  ' Decrypting gives the packed text in upper case; unpacking restores the spaces so CDate can
  ' read it.
  S = PackDate(False, S)                              ' Add Dashes to date
  DemoExpired = False
  If Demo Then
   Dim DaysBetween As Integer
   Dim d1, d2 As DateTime
   Dim ts As TimeSpan
   d1 = CDate(S)                                       ' Install Date
   d2 = Now                                            ' Current Time and Date
   ts = d2.Subtract(d1)                                ' Number of days since Install Date
   DaysBetween = ts.Days
   ' Same 30-day and 365-day limits as GetLicFile, but the message parts are separated by a line
   ' break instead of "=".
   If DaysBetween > 30 Then
    DemoExpired = True
    DemoCount &= Chr(13) & Chr(10) & "Demo has expired"
    DaysRemaining = "0"
   Else
    Dim s3 As String = Format(30 - DaysBetween, "")      ' number of days left
    DemoCount = DemoCount & Chr(13) & Chr(10) & s3 & " Days Remaining for Demo"
    DaysRemaining = s3
   End If
  Else
   Dim DaysBetween As Integer
   Dim d1, d2 As DateTime
   Dim ts As TimeSpan
   d1 = CDate(S)                                       ' Install Date
   d2 = Now                                            ' Current Time and Date
   ts = d2.Subtract(d1)                                ' Number of days since Install Date
   DaysBetween = ts.Days
   If DaysBetween > 365 Then
    DemoExpired = True
    DemoCount &= Chr(13) & Chr(10) & "License has expired"
    DaysRemaining = "0"
   Else
    Dim s4 As String = Format(365 - DaysBetween, "")     ' number of days left
    DemoCount = DemoCount & Chr(13) & Chr(10) & s4 & " Days Remaining for License."
    DaysRemaining = s4
   End If
  End If
  Return fail
 End Function

End Module
'-----------------------------------------------------------------------------------------
