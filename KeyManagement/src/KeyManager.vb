Imports Microsoft.Win32
Imports System.Diagnostics
Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text

#Region "Key Manager"

''' <summary>
''' Keeps a product's registration state in six encrypted values, R1 to R6, under a subkey of
''' HKLM\Software. It checks three-part initial keys and four-part final keys, and ties keys to the
''' serial number of the volume that holds the Windows directory. The constructor creates or loads
''' the values. QueryRegistration, InitialRegistration and FinalRegistration then change the state
''' and save it through writekeys.
''' </summary>
Public Class KeyManager
    ''' <summary>
    ''' The numbers matter. writekeys stores the state in R6 as its number plus the disk serial, and
    ''' readkeys subtracts the serial again, so renumbering these members would misread existing
    ''' registrations.
    ''' </summary>
    Public Enum enumRegState
        Not_Registered = 1
        Init_Registered = 2
        Final_Registered = 3
        Expire_Registered = 4
    End Enum
    Private mCompanyName As String
    Private mRegistryPath As String
    ''' <summary>
    ''' The three five-character initial key parts. A valid set has part 2 equal to generateKey(part
    ''' 1) and part 3 equal to generateKey(part 2).
    ''' </summary>
    Private mInitKey1 As String
    Private mInitKey2 As String
    Private mInitKey3 As String
    ''' <summary>
    ''' The four five-character final key parts, compared against calculateFinalKey output for the
    ''' initial key, company name and disk serial.
    ''' </summary>
    Private mFinalKey1 As String
    Private mFinalKey2 As String
    Private mFinalKey3 As String
    Private mFinalKey4 As String
    ''' <summary>
    ''' Part 1 of the serial key is the first initial key part. Part 2, mSerialKey2, is the volume
    ''' serial as ten zero-padded digits; writekeys and readkeys use it as a numeric offset, so it
    ''' must be all digits before any write.
    ''' </summary>
    Private mSerialKey1 As String
    Private mSerialKey2 As String
    ''' <summary>
    ''' Use counter, raised by QueryRegistration while in the initial state and stored in R5 as
    ''' (count + 13) * 7 + serial.
    ''' </summary>
    Private mNumOfUse As Integer
    Private mCurrentState As enumRegState

    'API Functions
#Region "API Functions"
    ''' <summary>
    ''' ANSI entry point. StringBuilder buffers carry the root path in and the volume and file
    ''' system names out; getDiskSerial uses only the serial number output.
    ''' </summary>
    Private Declare Function GetVolumeInformation Lib "kernel32.dll" Alias _
    "GetVolumeInformationA" (ByVal lpRootPathName As System.Text.StringBuilder, _
     ByVal lpVolumeNameBuffer As System.Text.StringBuilder, ByVal nVolumeNameSize As _
    Integer, ByRef lpVolumeSerialNumber As Long, ByRef lpMaximumComponentLength As _
     Long, ByRef lpFileSystemFlags As Long, ByVal lpFileSystemNameBuffer As System.Text.StringBuilder, ByVal _
    nFileSystemNameSize As Long) As Long
#End Region

    ' Registry Primary Hive -- The only hives that can add sub-hives :
    ' LocalMachine
    ' ClassesRoot
    ' CurrentUser
    ' CurrentConfig

    ' Registry Secondary Hive 
#Region "Registry Path"
    ''' <summary>
    ''' Field initializers run before the constructor body. LocalSoftware is opened read-only and is
    ''' Nothing when the Software key cannot be opened, which the constructor checks first.
    ''' </summary>
    Private LocalMachine As RegistryKey = Registry.LocalMachine
    Private LocalSoftware As RegistryKey = LocalMachine.OpenSubKey("Software", False)
    ' Registry Current Hive 
    Private currentRegistryHive As RegistryKey

    ' Constructor
#End Region
    ''' <summary>
    ''' Reads an existing registration or creates one. A missing subkey is created, seeded with
    ''' fixed values, a use count of 9999 and Not_Registered, written and reopened; checkKeys and
    ''' readkeys then load the values, and failures are thrown with a message. If HKLM\Software
    ''' itself cannot be opened, the constructor returns early and every field keeps its default.
    ''' </summary>
    Public Sub New(ByVal registryPath As String)
        ' Check if Software section is in the registry
        ' if localSoftware is 0 return error
        If IsNothing(LocalSoftware) Then
            Exit Sub
        End If

        ' Get the registry path
        mRegistryPath = registryPath
        ' Set local software path to registry path
        currentRegistryHive = LocalSoftware.OpenSubKey(registryPath, False)
        ' If localsoftware is 0 , than we need to create the path
        ' if we can not create the path , return error

        If currentRegistryHive Is Nothing Then
            If createKeys() Then
                Me.mCompanyName = "DUMMY"
                Me.mInitKey1 = "DUMMY"
                Me.mInitKey2 = "DUMMY"
                Me.mInitKey3 = "DUMMY"
                Me.mSerialKey1 = "DUMMY"
                Me.mSerialKey2 = "DUMMYDUMMY"
                Me.mFinalKey1 = "DUMMY"
                Me.mFinalKey2 = "DUMMY"
                Me.mFinalKey3 = "DUMMY"
                Me.mFinalKey4 = "DUMMY"
                ' 9999 is above the limit of 30 that QueryRegistration tests. InitialRegistration
                ' resets the count to 1.
                Me.mNumOfUse = 9999
                Me.mCurrentState = enumRegState.Not_Registered
                ' This must run before writekeys: it replaces mSerialKey2 with the ten-digit disk
                ' serial, and writekeys converts that field with CLng to offset R5 and R6.
                generateLocalKey("DUMMY", "DUMMY", "DUMMY")
                If writekeys() = True Then
                    ' Reopened read-only so that checkKeys and readkeys read the values just
                    ' written.
                    currentRegistryHive = LocalSoftware.OpenSubKey(registryPath, False)
                    If currentRegistryHive Is Nothing Then
                        Throw New Exception("Can not create registry Key" & vbCrLf & _
                         "You must logon as administrator to install or modify the registry")
                    End If
                Else
                    Me.mCurrentState = enumRegState.Not_Registered
                    Throw New Exception("Registry Write Error" & vbCrLf & _
                     "You must logon as administrator to install or modify the registry")
                End If
            Else
                Throw New Exception("Can not create registry Key" & vbCrLf & _
                 "You must logon as administrator to install or modify the registry")
            End If
        End If
        ' checkKeys rejects only value names outside R1 to R6. readkeys then throws "corrupted" if
        ' any of the six values is missing or does not decrypt.
        If checkKeys() Then
            ' Read the registry keys
            readkeys()
        Else
            Throw New Exception("Registration Key is missing")
        End If
    End Sub
#Region "Access Properties"
    Public ReadOnly Property CurrentState() As enumRegState
        Get
            Return mCurrentState
        End Get
    End Property
    Public ReadOnly Property CompanyName() As String
        Get
            CompanyName = mCompanyName
        End Get

    End Property
    Public ReadOnly Property RegistryPath() As String
        Get
            RegistryPath = mRegistryPath
        End Get
    End Property
    Public ReadOnly Property InitialKey() As String
        Get
            ' Parts are joined with "-", the separator readkeys splits on when loading R2, R3 and
            ' R4.
            InitialKey = mInitKey1 & "-" & mInitKey2 & "-" & mInitKey3
        End Get
    End Property
    Public ReadOnly Property FinalKey() As String
        Get
            FinalKey = mFinalKey1 & "-" & mFinalKey2 & "-" & mFinalKey3 & "-" & mFinalKey4
        End Get

    End Property
    Public ReadOnly Property SerialKey() As String
        Get
            SerialKey = mSerialKey1 & "-" & mSerialKey2
        End Get
    End Property
    Public ReadOnly Property numberOfUse() As Integer
        Get
            numberOfUse = mNumOfUse
        End Get
    End Property
#End Region

#Region "Private String Functions"
    ' String Salting Routine
    ' Even places of the string shift forward by their position, odd places shift back
    Private Function saltString(ByVal inputStr As String) As String
        ' Maps each character to 0–35 with CharToNum, adds its index at even positions and
        ' subtracts it at odd ones, then maps back with NumToChar. For "AB", A gives 10 + 0 = 10,
        ' "A", and B gives 11 − 1 = 10, also "A". A character that is neither digit nor letter
        ' counts as −1, so "-" at index 0 becomes NumToChar(−1) = "1".
        Dim inputChar() As Char = inputStr.ToCharArray()
        Dim outputChar() As Char
        Dim i As Integer
        Dim tempNum As Integer
        Dim strLen As Integer
        strLen = inputStr.Length
        ReDim outputChar(inputChar.Length - 1)
        For i = 0 To (strLen - 1)
            If (i Mod 2) = 0 Then
                outputChar(i) = NumToChar(CharToNum(inputChar(i)) + i)
            Else
                outputChar(i) = NumToChar(CharToNum(inputChar(i)) - i)
            End If
        Next
        Return New String(outputChar)
    End Function
    ' String Kneading Routine
    ' ABCDEFG =>AGBFCED
    ' Odd number of input string will not be shift
    Private Function kneeString(ByVal inputStr As String) As String
        ' Interleaves the string from both ends. Even output positions take characters from the
        ' front in order, odd ones from a reversed copy, so "ABCD" becomes "ADBC". Length is kept,
        ' and an empty input gives empty arrays and an empty result.
        Dim i As Integer
        Dim j As Integer
        Dim z As Integer
        Dim inputStrChar() As Char = inputStr.ToCharArray
        Dim outputStrChar() As Char
        Dim reverseStrChar() As Char
        ReDim reverseStrChar(inputStrChar.Length - 1)
        z = inputStrChar.Length - 1
        For i = 0 To inputStrChar.Length - 1
            reverseStrChar(i) = inputStrChar(z - i)
        Next

        ReDim outputStrChar(inputStrChar.Length - 1)
        For i = 0 To z
            If (i Mod 2) = 0 Then
                j = i \ 2
                outputStrChar(i) = inputStrChar(j)
            Else
                ' Oddness will be changed
                j = (i - 1) \ 2
                outputStrChar(i) = reverseStrChar(j)
            End If
        Next
        Return New String(outputStrChar)
    End Function
    ''' <summary>
    ''' Splits the string into numChar runs of ceil(length / numChar) characters, wrapping past the
    ''' end to the start. Each run becomes one character from a running sum of code points mod 35.
    ''' For 23 characters and numChar 10 each run is 3, and the last runs reread positions 0–6.
    ''' tempNum is never reset, so each output character also depends on all earlier runs. Values
    ''' lie in 0–34, so "Z" never appears.
    ''' </summary>
    Private Function shrinkString(ByVal inputStr As String, ByVal numChar As Integer) As String
        Dim srcLen As Integer
        Dim numSegment As Integer
        Dim inputChar() As Char
        Dim segment As Integer
        Dim segmentLen As Integer
        Dim cycle As Integer
        Dim outputChar() As Char
        Dim srcPos As Integer
        Dim tempNum As Integer

        srcLen = inputStr.Length
        numSegment = Math.Ceiling(inputStr.Length / numChar)
        inputChar = inputStr.ToCharArray
        ReDim outputChar(numChar)
        For segment = 0 To numChar - 1
            For segmentLen = 0 To numSegment - 1
                srcPos = segment * numSegment + segmentLen
                If srcPos >= srcLen Then srcPos = srcPos Mod srcLen
                tempNum = tempNum + Convert.ToInt64(inputChar(srcPos))
            Next
            outputChar(segment) = NumToChar(tempNum Mod 35)
        Next
        Return New String(outputChar)
    End Function
    ''' <summary>
    ''' Values 0–9 become digits and 10–35 become "A"–"Z" (10 + 55 = 65, "A"). Out-of-range values
    ''' are folded first: −7 becomes 7, 40 becomes 40 mod 35 = 5, and 36 becomes 1.
    ''' </summary>
    Private Function NumToChar(ByVal inputNum As Integer) As Char
        If inputNum < 0 Then inputNum = Math.Abs(inputNum) Mod 35
        If inputNum > 35 Then inputNum = inputNum Mod 35
        If inputNum < 10 Then
            ' inputNum.ToString is one character here, so the Char result is that digit.
            Return inputNum.ToString
        ElseIf inputNum < 36 Then
            inputNum = inputNum + 55
            Return Convert.ToChar(inputNum)
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Reverse of NumToChar after uppercasing: "0"–"9" give 0–9, "A"–"Z" give 10–35, and anything
    ''' else gives −1. Char.IsLetter also accepts letters beyond A–Z; these give values above 35,
    ''' which NumToChar later folds.
    ''' </summary>
    Private Function CharToNum(ByVal inputChar As Char) As Integer
        inputChar = Char.ToUpper(inputChar)
        If Char.IsDigit(inputChar) Then
            Return Convert.ToInt64(inputChar) - 48L
        ElseIf Char.IsLetter(inputChar) Then
            Return Convert.ToInt64(inputChar) - 55L
        Else
            Return -1
        End If
    End Function
    Public Function numToString(ByVal inputNum As Integer) As String

    End Function
    ''' <summary>
    ''' Reads the string as base 36, rightmost character lowest: "10" is 1 × 36 + 0 = 36 and "Z" is
    ''' 35. 36 ^ power is a Double converted back to Integer. 36^6 already exceeds the Integer
    ''' range, so a non-zero seventh character from the right throws OverflowException.
    ''' </summary>
    Public Function StringToNum(ByVal inputStr As String) As Integer
        ' String are encoded in a similar way as decimal number
        ' Current this encoding only works for 10 character

        Dim inputChar As Char
        Dim inputNum As Integer
        Dim i As Integer
        Dim power As Integer
        Dim outputNum As Integer
        outputNum = 0
        power = 0
        For i = inputStr.Length - 1 To 0 Step -1
            inputChar = inputStr.Chars(i)
            inputNum = CharToNum(inputChar)
            inputNum = inputNum * 36 ^ power
            power = power + 1
            outputNum = outputNum + inputNum
        Next
        Return outputNum
    End Function
    'Private String Functions
#End Region


#Region "Cryption Routine"
    'Move all Private Cryption in the first region
    'Initial Key
    '<Welcome> 
    '        Output : WEL 1046 3001
    '        Input : AAAAA
    '        Output : HOP W8F4 V5593
    'Serial Key
    '       AAAAAA-AAAAAAAAAA , AAAAAA-AAAAAAAAAAA
    '           Sector Number,
    'Final Key
    '       AAAAA-AAAAA-AAAAA-AAAAA
    '<HOP W8F4 V5593> =?= HOP>AAAAA-AAAAA-AAAAA-AAAAA
    ' Get system path
    ' it is usually on windows directory
    ' Ex : C:\Windows
    ' The process if the following
    ' 1) Determine the system path
    ' 2) Get the device in which the system path was installed
    ' 3) Get the serial number of the device
#Region "Private Registration Code"

#End Region

#Region "Private Serial Key Lot"
    Private Function getTempDirPath() As String
        ' Get URL of Temp Directory
        getTempDirPath = System.IO.Path.GetTempPath()
    End Function
    ''' <summary>
    ''' Takes WindowsDirectory from the first Win32_OperatingSystem instance WMI returns. If none is
    ''' returned, the function result stays Nothing.
    ''' </summary>
    Private Function getSystemPath() As String
        ' Get the current system path either C:\WINDOWS,  or C:\WINNT
        Dim searcher As New ManagementObjectSearcher _
        ("SELECT * FROM Win32_OperatingSystem")
        Dim queryCollection As ManagementObjectCollection = searcher.Get()
        Dim m As ManagementObject
        For Each m In queryCollection
            getSystemPath = m("windowsdirectory").ToString()
            Exit For
        Next m
    End Function
    ''' <summary>
    ''' Turns the argument into a root path: "C" and "C:" become "C:\", and anything else, such as
    ''' the "C:\" that GetPathRoot gives, is passed as it is.
    ''' </summary>
    Private Function getDiskSerial(ByVal diskPath As String) As Long
        Dim volname As New System.Text.StringBuilder(255)
        Dim volNameBuffer As New System.Text.StringBuilder(255)
        Dim fsName As System.Text.StringBuilder
        Dim maxComponentLength As Long
        Dim fsFlags As Long
        Dim serialNumber As Long
        Dim volNameSize As Long
        Dim fsNameSize As Long
        Dim retcode As Long
        Dim driveRoot As String

        volNameSize = 255
        maxComponentLength = 0
        fsFlags = 0
        fsName = New System.Text.StringBuilder(255)
        fsNameSize = 255

        If diskPath.Length = 1 Then
            driveRoot = diskPath & ":\"
        ElseIf diskPath.Length = 2 And diskPath.Substring(diskPath.Length - 1) = ":" Then
            driveRoot = diskPath & "\"
        Else
            driveRoot = diskPath
        End If

        volname = New System.Text.StringBuilder(driveRoot, 255)

        'receive a value into retcode for error handling. 
        retcode = GetVolumeInformation(volname, volNameBuffer, volNameSize, serialNumber, _
        maxComponentLength, fsFlags, fsName, fsNameSize)
        Return serialNumber
    End Function
    ' Initialization Key has 3 segments
    Private Function generateKey(ByVal inputStr As String) As String
        ' Returns five characters from 0–9 and A–Z for exactly five input characters, or an empty
        ' string otherwise. a to e start as running sums of the character values. Each output is
        ' the character xor a per-position constant xor a to e, mod 36; a then becomes that output
        ' and b to e are rebuilt from the following characters. For "AAAAA" the sums are 10, 20,
        ' 30, 40, 50, and the first output is 10 xor 65 xor 10 xor 20 xor 30 xor 40 xor 50 = 81,
        ' mod 36 = 9, so "9".
        Dim tempNum As Integer
        Dim i As Integer
        Dim a As Integer
        Dim b As Integer
        Dim c As Integer
        Dim d As Integer
        Dim e As Integer
        Dim inputChar() As Char
        Dim outputChar() As Char
        Dim cipherKey(4) As Integer
        ReDim outputChar(4)
        cipherKey(0) = 65
        cipherKey(1) = 67
        cipherKey(2) = 94
        cipherKey(3) = 97
        cipherKey(4) = 99
        inputStr = inputStr.Trim
        ' Length is checked after Trim, so outer blanks are ignored but inner ones count.
        If inputStr.Length <> 5 Then Return String.Empty
        inputChar = inputStr.ToCharArray
        a = CharToNum(inputChar(0))
        b = CharToNum(inputChar(1)) + a
        c = CharToNum(inputChar(2)) + b
        d = CharToNum(inputChar(3)) + c
        e = CharToNum(inputChar(4)) + d
        tempNum = 1
        For i = 0 To 4
            tempNum = CharToNum(inputChar(i))
            tempNum = tempNum Xor cipherKey(i)
            tempNum = tempNum Xor a
            tempNum = tempNum Xor b
            tempNum = tempNum Xor c
            tempNum = tempNum Xor d
            tempNum = tempNum Xor e
            ' Mod keeps the sign, so a negative xor result from a −1 character value stays
            ' negative here and NumToChar folds it.
            tempNum = tempNum Mod 36
            outputChar(i) = NumToChar(tempNum)
            a = tempNum
            b = CharToNum(inputChar((i + 1) Mod 5)) + a
            c = CharToNum(inputChar((i + 2) Mod 5)) + b
            d = CharToNum(inputChar((i + 3) Mod 5)) + c
            e = CharToNum(inputChar((i + 4) Mod 5)) + d
        Next
        Return Convert.ToString(New String(outputChar))
    End Function
    ''' <summary>
    ''' Accepts the triplet when part 2 equals generateKey(part 1) and part 3 equals
    ''' generateKey(part 2), ignoring case and outer blanks. Expire_Registered always rejects. On
    ''' success it also calls generateLocalKey, which overwrites both serial key fields with this
    ''' machine's disk serial.
    ''' </summary>
    Private Function compareInitKey(ByVal inPart1 As String, ByVal inPart2 As String, ByVal inPart3 As String) As Boolean
        inPart1 = inPart1.ToUpper
        inPart2 = inPart2.ToUpper
        inPart3 = inPart3.ToUpper
        ' If registration state is in average penalty state then no more registration is allowed
        ' Should be no more register state change

        If mCurrentState = enumRegState.Expire_Registered Then Return False
        Dim tempKey As String
        tempKey = generateKey(inPart1)
        If tempKey = String.Empty Then
            Return False
        End If
        If inPart2.Trim = tempKey.Trim Then
            tempKey = generateKey(inPart2)
            If tempKey = String.Empty Then
                Return False
            End If
            If tempKey.Trim = inPart3.Trim Then
                generateLocalKey(inPart1, inPart2, inPart3)
                Return True
            End If
            Return False
        End If
        Return False
    End Function
    ''' <summary>
    ''' Rijndael with the managed class's defaults (128-bit block, CBC, PKCS7 padding) and a fixed
    ''' key and IV whose UTF-8 bytes set the key size. The output is Base64 so it can be stored as a
    ''' registry string. Because the key and IV never change, equal text always gives equal output.
    ''' </summary>
    Private Function rEncrypt(ByVal inputStr As String) As String
        ' Create a new Rijndael Key to Encrypt
        Dim TDESKey As New RijndaelManaged
        Dim inputByte() As Byte
        Dim OutputByte() As Byte
        TDESKey.Key = Encoding.UTF8.GetBytes("KEY_PLACEHOLDER_")
        TDESKey.IV = Encoding.UTF8.GetBytes("IV_PLACEHOLDER__")
        ' Convert the Data to Byte Array
        inputByte = Encoding.UTF8.GetBytes(inputStr)
        ' Encrypt the Data
        OutputByte = TDESKey.CreateEncryptor.TransformFinalBlock(inputByte, 0, inputByte.Length)
        ' Return the Encrypted Data as a String
        Dim outputStr As String
        outputStr = Convert.ToBase64String(OutputByte)
        Return outputStr
    End Function
    ' Decrypt Routine
    Private Function rDecrypt(ByVal inputStr As String) As String
        ' Create a new Rijndael Key to Decrypt

        Dim TDESKey As New RijndaelManaged
        ' Must use the same key and IV as rEncrypt. Bad Base64, a null value or wrong ciphertext
        ' throws, and readkeys turns any of these into its "corrupted" exception.
        Dim inputByte() As Byte
        Dim OutputByte() As Byte
        TDESKey.Key = Encoding.UTF8.GetBytes("KEY_PLACEHOLDER_")
        TDESKey.IV = Encoding.UTF8.GetBytes("IV_PLACEHOLDER__")
        ' Convert the Data into Byte Array
        inputByte = Convert.FromBase64String(inputStr)
        ' Create a Decryptor  
        OutputByte = TDESKey.CreateDecryptor.TransformFinalBlock(inputByte, 0, inputByte.Length)
        ' Convert the Byte Array into String
        rDecrypt = Encoding.UTF8.GetString(OutputByte)
    End Function
    ' Serial Key has two segments
    ' AAAAA-AAAAAAAAAA
#End Region

#Region "Private Final Key Lot"
    ' Generate Local Key that will be stored in the registry
    Private Function generateLocalKey(ByVal inPart1 As String, ByVal inPart2 As String, ByVal inPart3 As String) As String
        ' Finds the root of the volume holding the Windows directory and reads its serial. It
        ' forms part 1, "-", and the serial as ten zero-padded digits; serial 123456 gives
        ' "AAAAA-0000123456". As a side effect it stores the two halves in mSerialKey1 and
        ' mSerialKey2, which every caller gets before its writekeys.
        Dim System_Path As String
        Dim Disk_Path As String
        Dim diskSerial As Long

        System_Path = getSystemPath()
        Disk_Path = System.IO.Path.GetPathRoot(System_Path)
        diskSerial = getDiskSerial(Disk_Path)
        diskSerial = Math.Abs(diskSerial)
        mSerialKey1 = inPart1
        mSerialKey2 = diskSerial.ToString.PadLeft(10, "0")
        Return (inPart1 & "-" & diskSerial.ToString.PadLeft(10, "0"))
    End Function


    ' State transition
    ' AAAAA-HAAAA-XXXXX-XXXXX => AAAAA-HOP W8F4 V5593
    Private Function generateFinalKey(ByVal inPart1 As String, ByVal inPart2 As String, ByVal inPart3 As String, ByVal CompanyName As String) As String
        ' The serial key is read again from the current disk, so a final key matches only on a
        ' volume with the same serial.
        Dim serialKey As String = generateLocalKey(inPart1, inPart2, inPart3)
        Return calculateFinalKey(inPart1, inPart2, inPart3, CompanyName, serialKey)

    End Function
    ''' <summary>
    ''' Turns the company name into up to ten letters or digits: punctuation and spaces removed,
    ''' kneaded five times, salted, and shrunk when longer than ten. It interleaves these with the
    ''' ten serial digits and passes each of the four five-character groups through generateKey.
    ''' </summary>
    Private Function calculateFinalKey(ByVal inPart1 As String, ByVal inPart2 As String, ByVal inPart3 As String, _
                                       ByVal CompanyName As String, ByVal serialKey As String) As String

        Dim i As Integer
        Dim secInteger As Integer
        Dim CompanyNameLen As Integer
        Dim companyChar() As Char
        Dim serialNum As Long
        Dim serialChar() As Char
        Dim tempNum As Integer
        Dim part1 As String
        Dim part2 As String
        Dim part3 As String
        Dim part4 As String
        Dim tempChar(19) As Char

        ' Check the length of inputted string
        ' This should not happen
        If inPart1.Length <> 5 Then Return String.Empty
        If inPart2.Length <> 5 Then Return String.Empty
        If inPart2.Length <> 5 Then Return String.Empty
        ' Only the raw name is checked here. A name made only of characters removed below ends up
        ' empty; CompanyNameLen is then 0, and the Mod in the interleave loop throws
        ' DivideByZeroException.
        If CompanyName.Length <= 0 Then Return String.Empty
        CompanyNameLen = CompanyName.Length
        ' Strip Off instruction words
        CompanyName = CompanyName.Replace(",", "")
        CompanyName = CompanyName.Replace(".", "")
        CompanyName = CompanyName.Replace("<", "")
        CompanyName = CompanyName.Replace(">", "")
        CompanyName = CompanyName.Replace("/", "")
        CompanyName = CompanyName.Replace("?", "")
        CompanyName = CompanyName.Replace(";", "")
        CompanyName = CompanyName.Replace(":", "")
        CompanyName = CompanyName.Replace("'", "")
        CompanyName = CompanyName.Replace("""", "")
        CompanyName = CompanyName.Replace("[", "")
        CompanyName = CompanyName.Replace("{", "")
        CompanyName = CompanyName.Replace("}", "")
        CompanyName = CompanyName.Replace("]", "")
        CompanyName = CompanyName.Replace("\", "")
        CompanyName = CompanyName.Replace("|", "")
        CompanyName = CompanyName.Replace("`", "")
        CompanyName = CompanyName.Replace("~", "")
        CompanyName = CompanyName.Replace("!", "")
        CompanyName = CompanyName.Replace("@", "")
        CompanyName = CompanyName.Replace("#", "")
        CompanyName = CompanyName.Replace("$", "")
        CompanyName = CompanyName.Replace("%", "")
        CompanyName = CompanyName.Replace("^", "")
        CompanyName = CompanyName.Replace("&", "")
        CompanyName = CompanyName.Replace("*", "")
        CompanyName = CompanyName.Replace("(", "")
        CompanyName = CompanyName.Replace(")", "")
        CompanyName = CompanyName.Replace("-", "")
        CompanyName = CompanyName.Replace("_", "")
        CompanyName = CompanyName.Replace("=", "")
        CompanyName = CompanyName.Replace("+", "")
        CompanyName = CompanyName.Replace(" ", "")

        ' Knee the company name
        CompanyName = kneeString(CompanyName)
        CompanyName = kneeString(CompanyName)
        CompanyName = kneeString(CompanyName)
        CompanyName = kneeString(CompanyName)
        CompanyName = kneeString(CompanyName)
        ' Salt the company name
        CompanyName = saltString(CompanyName)
        ' Taken before shrinking, so for a shrunk name this exceeds 10 and the even-position index
        ' 0–9 never wraps.
        CompanyNameLen = CompanyName.Length
        If CompanyName.Length > 10 Then
            CompanyName = shrinkString(CompanyName, 10)
        End If

        companyChar = CompanyName.ToUpper.Trim.ToCharArray
        ' Canonalized all character in company name
        For i = 0 To companyChar.Length - 1
            ' Salted characters are already letters or digits. The extra default character at the
            ' end of a shrunk name becomes "X" here.
            If Not Char.IsLetterOrDigit(companyChar(i)) Then
                companyChar(i) = "X"c
            End If
        Next

        ' Strip all letter and character only left digit
        Dim SerialKeyLess As String
        SerialKeyLess = serialKey
        ' Drops the first six characters, the "part1-" prefix of a generateLocalKey result,
        ' leaving the ten digits.
        SerialKeyLess = SerialKeyLess.Remove(0, 6)
        ' Convert to character array
        serialChar = SerialKeyLess.ToCharArray
        ' Check the array length
        ' if length is less than 10 then error
        If serialChar.Length < 10 Then
            Throw New Exception("Illegal Serial Key Sequence")
        End If
        ' Mix and match sequence
        ' even number will be company name
        ' odd number will be serial key
        ' Convert the name and serialkey as a mix AbAcAdAeAfAg
        For i = 0 To 19
            If ((i Mod 2) = 0) Then
                'Use company name first
                secInteger = i \ 2
                If secInteger > CompanyNameLen - 1 Then
                    secInteger = secInteger Mod CompanyNameLen
                End If
                tempChar(i) = companyChar(secInteger)
            Else
                ' i − 1 is even, so the division is exact and secInteger stays within 0–9.
                secInteger = (i - 1) / 2
                If secInteger > 9 Then
                    secInteger = secInteger Mod 9
                End If
                tempChar(i) = serialChar(secInteger)
            End If

        Next
        ' Regroup the char sequence
        ' Group 0-4
        ' Group 5-9
        ' Group 10-14
        ' Group 15-19
        For i = 0 To 4
            part1 = part1 & tempChar(i)
            part2 = part2 & tempChar(i + 5)
            part3 = part3 & tempChar(i + 10)
            part4 = part4 & tempChar(i + 15)
        Next
        ' Multiple passes of generate Key
        ' Similar method to Init Key, except no master route on it
        part1 = generateKey(part1)
        part2 = generateKey(part2)
        part3 = generateKey(part3)
        part4 = generateKey(part4)

        Return part1 & "-" & part2 & "-" & part3 & "-" & part4
    End Function
#End Region
#End Region

#Region "Registration Routine"
    Private Function compareFinalKey(ByVal inPart1 As String, ByVal inPart2 As String, ByVal inPart3 As String, _
                                     ByVal inFinal1 As String, ByVal inFinal2 As String, ByVal inFinal3 As String, ByVal inFinal4 As String, ByVal companyName As String) As Boolean
        ' Recomputes the final key and compares the four groups exactly after trimming the input;
        ' generated groups are uppercase, so lowercase input fails. An empty result from
        ' calculateFinalKey splits into one piece and gives False. The call also refreshes
        ' mSerialKey1 and mSerialKey2 from the disk.
        Dim tempKey As String
        Dim key() As String
        tempKey = generateFinalKey(inPart1, inPart2, inPart3, companyName)
        key = tempKey.Split("-"c)
        If key.Length <> 4 Then Return False
        If inFinal1.Trim <> key(0) Then Return False
        If inFinal2.Trim <> key(1) Then Return False
        If inFinal3.Trim <> key(2) Then Return False
        If inFinal4.Trim <> key(3) Then Return False
        Return True

    End Function
    ''' <summary>
    ''' Needs write access to HKLM\Software. It creates mRegistryPath and seeds R1 to R6 so that
    ''' checkKeys accepts the key. On an exception it deletes the values it managed to add and
    ''' returns False; the subkey itself stays.
    ''' </summary>
    Private Function createKeys() As Boolean
        ' Initialization Registry Key
        Dim regKey As Microsoft.Win32.RegistryKey
        Try
            ' This will create a register Key
            Dim registryKey As Microsoft.Win32.RegistryKey = LocalMachine.OpenSubKey("Software", True)
            regKey = registryKey.CreateSubKey(mRegistryPath)
            regKey.SetValue("R1", "AAA")
            regKey.SetValue("R2", "AAA")
            regKey.SetValue("R3", "AAA")
            regKey.SetValue("R4", "AAA")
            regKey.SetValue("R5", "AAA")
            regKey.SetValue("R6", "AAA")
        Catch ex As Exception
            If regKey IsNot Nothing Then
                Dim valueNames() As String = regKey.GetValueNames()
                For i As Integer = 0 To valueNames.Length - 1
                    regKey.DeleteValue(valueNames(i))
                Next
            End If
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Passes when every value name present is one of R1 to R6, compared case-sensitively. Missing
    ''' values do not fail it, so a key with no values passes, while any other name, including a set
    ''' default value, fails it. It returns False when currentRegistryHive is Nothing, through the
    ''' caught exception.
    ''' </summary>
    Private Function checkKeys() As Boolean

        ' Query the valuename
        ' Checked that R1 .. R6 exists
        Dim valueNames() As String
        Dim i As Integer
        Dim valueName As String = ""
        Dim j As Integer
        Dim foundKey As Boolean

        Dim legalNames() As String = New String() {"R1", "R2", "R3", "R4", "R5", "R6"}
        Try
            valueNames = currentRegistryHive.GetValueNames()
        Catch ex As Exception
            Return False
        End Try
        ' Check that Legal Name is in the result array
        Dim fullScan As Boolean = True
        For i = 0 To valueNames.Length - 1
            foundKey = False
            For j = 0 To legalNames.Length - 1
                If valueNames(i) = legalNames(j) Then
                    foundKey = True
                    Exit For
                End If
            Next
            If foundKey = False Then
                fullScan = False
                Exit For
            End If
        Next
        Return fullScan
    End Function


    ''' <summary>
    ''' Loads all six values. Each must decrypt and split into parts of the expected lengths (5-5-5,
    ''' 5-10, 5-5-5-5). R3 is read before R5 and R6 because their numbers are offset by mSerialKey2.
    ''' Any failure, including a missing part, leaves fields partly updated and surfaces as a single
    ''' "Registration Key has been corrupted" exception.
    ''' </summary>
    Private Function readkeys() As Boolean
        Dim regKey As String
        Dim regValue As Array
        ' Read the Register Value and decrypt
        Try
            Me.mCompanyName = rDecrypt(currentRegistryHive.GetValue("R1"))
            regKey = rDecrypt(currentRegistryHive.GetValue("R2"))
            regValue = regKey.Split("-"c)
            Me.mInitKey1 = regValue(0)
            Me.mInitKey2 = regValue(1)
            Me.mInitKey3 = regValue(2)
            ' ReCheck the value
            If (mInitKey1.Length <> 5) Or (mInitKey2.Length <> 5) Or (mInitKey3.Length <> 5) Then
                Throw New Exception("Registration Key has been corrupted")
            End If

            regKey = rDecrypt(currentRegistryHive.GetValue("R3"))
            regValue = regKey.Split("-"c)
            Me.mSerialKey1 = regValue(0)
            Me.mSerialKey2 = regValue(1)
            ' ReCheck the value
            If (mSerialKey1.Length <> 5) Or (mSerialKey2.Length <> 10) Then
                Throw New Exception("Registration Key has been corrupted")
            End If

            regKey = rDecrypt(currentRegistryHive.GetValue("R4"))
            regValue = regKey.Split("-"c)
            Me.mFinalKey1 = regValue(0)
            Me.mFinalKey2 = regValue(1)
            Me.mFinalKey3 = regValue(2)
            Me.mFinalKey4 = regValue(3)
            ' ReCheck the value
            If (mFinalKey1.Length <> 5) Or (mFinalKey2.Length <> 5) Or (mFinalKey3.Length <> 5) Or (mFinalKey4.Length <> 5) Then
                Throw New Exception("Registration Key has been corrupted")
            End If

            regKey = rDecrypt(currentRegistryHive.GetValue("R5"))
            Dim tokenNum As Double
            If IsNumeric(regKey) = False Then
                Throw New Exception("Registration Key has been corrupted")
            End If
            ' Reverses writekeys. With 3 uses and serial 0000123456, R5 holds 123568, and (123568
            ' − 123456) / 7 − 13 = 3. A result with a fractional part over 0.001 is rejected.
            tokenNum = (CDbl(regKey) - CLng(mSerialKey2)) / 7 - 13
            If tokenNum - Math.Floor(tokenNum) > 0.001 Then
                Throw New Exception("Registration Key has been corrupted")
            End If
            Me.mNumOfUse = tokenNum
            regKey = rDecrypt(currentRegistryHive.GetValue("R6"))
            ' R6 holds the state number plus the serial, so Not_Registered with serial 123456 is
            ' stored as 123457.
            Me.mCurrentState = CLng(regKey) - CLng(mSerialKey2)
        Catch ex As Exception
            Throw New Exception("Registration Key has been corrupted")
        End Try
    End Function
    ''' <summary>
    ''' Opens its own writable handle because currentRegistryHive is read-only. It writes the
    ''' current fields, so callers set the state, keys and mSerialKey2 first. Any exception returns
    ''' False, possibly after only some of the six values were written.
    ''' </summary>
    Private Function writekeys() As Boolean
        Try
            Dim myClassesRoot As Microsoft.Win32.RegistryKey = LocalMachine.OpenSubKey("Software", True)
            Dim myClasses As Microsoft.Win32.RegistryKey = myClassesRoot.OpenSubKey(mRegistryPath, True)
            myClasses.SetValue("R1", rEncrypt(mCompanyName))
            myClasses.SetValue("R2", rEncrypt(Me.InitialKey))
            myClasses.SetValue("R3", rEncrypt(Me.SerialKey))
            myClasses.SetValue("R4", rEncrypt(Me.FinalKey))
            Dim tokenNum As Long
            tokenNum = (Me.numberOfUse + 13) * 7 + CLng(mSerialKey2)
            myClasses.SetValue("R5", rEncrypt(tokenNum.ToString))
            ' The Long sum goes where a string is expected; the implicit conversion gives its
            ' decimal text.
            myClasses.SetValue("R6", rEncrypt(CLng(Me.mCurrentState) + CLng(mSerialKey2)))
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' A valid final key always wins, even over Expire_Registered. Otherwise a valid initial key
    ''' counts one use per call and saves it. Starting from 1 after InitialRegistration, the first
    ''' thirty calls return Init_Registered as the count goes to 31; the next call sees 31 &gt; 30
    ''' and writes Expire_Registered. With neither key valid it returns Not_Registered and writes
    ''' nothing.
    ''' </summary>
    Public Function QueryRegistration() As enumRegState
        ' If the state is final state , then just stay the state 
        If mCurrentState <> enumRegState.Expire_Registered Then
            ' Resetting first means a state loaded earlier is not returned when neither key
            ' matches now.
            mCurrentState = enumRegState.Not_Registered
        End If
        ' Need to see if the current state is still in the range of
        ' the valid registration only do this if the current state is not expire_registered
        If compareFinalKey(mInitKey1, mInitKey2, mInitKey3, mFinalKey1, mFinalKey2, mFinalKey3, mFinalKey4, mCompanyName) Then
            mCurrentState = enumRegState.Final_Registered
            Return mCurrentState
        End If
        ' Just return the parameter if the mincurrent state is Expire_Registered
        If mCurrentState = enumRegState.Expire_Registered Then
            Return mCurrentState
        End If
        If compareInitKey(mInitKey1, mInitKey2, mInitKey3) Then
            mCurrentState = enumRegState.Init_Registered
            ' Try to adjust the day counter if is not Init Registered
            If mNumOfUse > 30 Then
                mCurrentState = enumRegState.Expire_Registered
                If writekeys() = True Then
                Else
                    mCurrentState = enumRegState.Not_Registered
                    Throw New Exception("Registry Write Error" & vbCrLf & _
                     "You must logon as administrator to install or modify the registry")
                End If
            Else
                mNumOfUse = mNumOfUse + 1
                If writekeys() = True Then
                Else
                    mCurrentState = enumRegState.Not_Registered
                    Throw New Exception("Registry Write Error" & vbCrLf & _
                     "You must logon as administrator to install or modify the registry")
                End If
            End If
        End If
        Return mCurrentState
    End Function
    ''' <summary>
    ''' Each part must be exactly five characters, checked before any trimming. On a match, the
    ''' stored keys, company name and a use count of 1 replace the previous ones, and the state is
    ''' written. The company name is stored as given and is checked only later, by the final key
    ''' comparison.
    ''' </summary>
    Public Function InitialRegistration(ByVal initKey1 As String, ByVal initKey2 As String, ByVal initKey3 As String, ByVal companyName As String) As Boolean
        ' Check the length of input key
        If initKey1.Length <> 5 Then Return False
        If initKey2.Length <> 5 Then Return False
        If initKey3.Length <> 5 Then Return False
        ' Attempts to register initial registration
        Try
            If compareInitKey(initKey1, initKey2, initKey3) Then
                ' Register the Key
                mCurrentState = enumRegState.Init_Registered
                ' Replace all Key
                mInitKey1 = initKey1
                mInitKey2 = initKey2
                mInitKey3 = initKey3
                mCompanyName = companyName
                mNumOfUse = 1
                ' compareInitKey has already set mSerialKey1 and mSerialKey2; this sets them again
                ' from the same disk, so writekeys offsets R5 and R6 with this disk's serial.
                generateLocalKey(initKey1, initKey2, initKey3)
                ' Overrun Initial Key
                If writekeys() = True Then
                Else
                    mCurrentState = enumRegState.Not_Registered
                    Throw New Exception("Registry Write Error" & vbCrLf & _
                     "You must logon as administrator to install or modify the registry")
                End If

                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return False
    End Function
    ''' <summary>
    ''' Checks the final key against the stored initial key and the given company name. On a match
    ''' the given name replaces the stored one, because QueryRegistration later recomputes the final
    ''' key from the stored name.
    ''' </summary>
    Public Function FinalRegistration(ByVal FinalKey1 As String, ByVal FinalKey2 As String, _
    ByVal FinalKey3 As String, ByVal FinalKey4 As String, ByVal companyName As String) As Boolean
        Try
            ' compareFinalKey reads mSerialKey1 and mSerialKey2 again from the current disk before
            ' writekeys uses them.
            If compareFinalKey(mInitKey1, mInitKey2, mInitKey3, FinalKey1, FinalKey2, FinalKey3, FinalKey4, companyName) Then
                'There is no calculation on local key on final registration because
                ' local key has been calculated on initial registration'
                mCurrentState = enumRegState.Final_Registered
                mFinalKey1 = FinalKey1
                mFinalKey2 = FinalKey2
                mFinalKey3 = FinalKey3
                mFinalKey4 = FinalKey4
                mCompanyName = companyName
                If writekeys() = True Then
                Else
                    mCurrentState = enumRegState.Not_Registered
                    Throw New Exception("Registry Write Error" & vbCrLf & _
                     "You must logon as administrator to install or modify the registry")
                End If
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return False
    End Function
#End Region


#Region "Method for Testing"
    ''' <summary>
    ''' Builds a triplet that compareInitKey accepts: the starter, its generateKey result, and the
    ''' generateKey of that. Length is checked before Trim, so "AAAA " passes here but trims to four
    ''' characters and gives "AAAA--".
    ''' </summary>
    Friend Function getInitKey(ByVal Starter As String) As String
        ' Calculate to 3 part
        ' Check whether Starter is only 5 Char
        If Starter.Length <> 5 Then Return String.Empty
        Dim part1 As String
        Dim part2 As String
        Dim part3 As String
        part1 = Starter.Trim.ToUpper
        part2 = generateKey(part1).ToUpper.Trim
        part3 = generateKey(part2).ToUpper.Trim
        Return part1 & "-" & part2 & "-" & part3
    End Function
    ''' <summary>
    ''' Returns this machine's serial key built on the first part.
    ''' </summary>
    Friend Function getSerialKey(ByVal inPart1 As String, ByVal inPart2 As String, ByVal inPart3 As String) As String
        ' Check whether each part is only 5 Char
        If inPart1.Length <> 5 Then Return String.Empty
        If inPart2.Length <> 5 Then Return String.Empty
        If inPart3.Length <> 5 Then Return String.Empty
        Return generateLocalKey(inPart1, inPart2, inPart3)
    End Function

    ''' <summary>
    ''' Takes the serial key as text instead of reading the disk, so a final key can be computed for
    ''' a serial key reported from another machine. The text must have at least sixteen characters;
    ''' characters seven to sixteen are used as the digits, otherwise calculateFinalKey throws.
    ''' </summary>
    Friend Function getFinalKey(ByVal inPart1 As String, ByVal inPart2 As String, ByVal inPart3 As String, ByVal CompanyName As String, ByVal serialkey As String) As String
        Return calculateFinalKey(inPart1, inPart2, inPart3, CompanyName, serialkey)
    End Function
#End Region
End Class
#End Region
