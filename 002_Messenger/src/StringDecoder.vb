' Ties a license check to the machine: characters from processor and physical-media WMI objects
' form a hardware string, which is masked with two slices of a key table to give a machine id.
' Registration keys are unmasked the same way and compared. The constructor must run first, since
' it builds _keyTable and every other method reads slices from it by position. Masking subtracts
' one slice and adds another, then appends the two two-digit slice positions so the reverse step
' can find them. Every literal passes through StringDecoder.DecryptString at run time.
Imports System.Management

Public Class LicenseValidator

    ''' <summary>
    ''' Set once by the constructor and only read afterwards; all offsets are one-based Mid
    ''' positions, so an offset of 0 makes Mid throw.
    ''' </summary>
    Dim _keyTable As String

    Sub New(ProductName As String)

        Dim i As Integer
        Dim j As Integer

        Dim Imei_tmp As Byte()
        Dim tmp_one As String
        Dim tmp_val As Integer
        Dim Sn_tmp As String
        Dim Result2 As String
        Dim random(16) As String

        ' Each UTF-8 byte is appended as its decimal value, so "AB" becomes "6566". This text
        ' replaces a decoded substring of the table, which makes the table depend on the product
        ' name.
        Imei_tmp = System.Text.Encoding.UTF8.GetBytes(ProductName)
        For i = LBound(Imei_tmp) To UBound(Imei_tmp)
            tmp_one = tmp_one & Imei_tmp(i).ToString

        Next

        _keyTable = String.Intern(StringDecoder.DecryptString("2580134A4E2D8732732F4F72864159654FCA706978794EFA28000A5034784E2D4BFA88C54AA759686642673F8AB178CD4CB15EAF5B426BB867C864D273B26DFD5FE958625E0D62A582C95C9790C124D15F186455074D75CE591E0D2A85EC4C243F6373907BD84D465EFF8EB27ED3770D6347539968CA7AFB7EA4777519595CD801315E49637EDC74DA8919477B51587FC15F144AB68FCE5CA63D760B12F0754D4DF8802476686FC34EDC53ED379938B640949A01B95DB968E06617591780421A0692C1FB87FA1822A1E86AF799809959B51439DD5599B112912AC6ABF7069590D73745BF04EE561133531ED6C619AAA85EA7D931F1940A0090D631D0C030C011C2B8A7D660B0363241C203B3929100126430417290D883764BFAD3D63880211200E0302380D0F0E2E0F210E2A1121290922141E151B1C2B07382E01014C1E5E73B03A246BE79E8D627C011ABB1D184D188B5043097C0A5CA1114C4F3438680E0C5D1E33443D6E5C16430527372870792766324E73090F2C23621E19193F1C34730A10782D6E483903727B7442414A5E25333D01702D229AE82DE3851D1F3C272749000800000A74093812507C0C790E557C2D3103586D4E23615F31133268080C6B1F852EEB804DC975FD5AD98273CA72532B231F2C4C1C432A6D311C2D5E045078304C392B230746057A447D1D7A0D62413472201462592413360D3B0D6142623E6E271A074350063A4A062F22795B372A302F3528654D234C2366547A0E76262F056F3D506F360833302E73551F4E090A0354526E2A23581136652508263C431B56142E5C1B60233470713D4F3241753F788568DC4CCE87FBCD9E45635463217632670762667859704E78034E014E754C206624ABE8641B60EF6413884A3A8B32D7AA4C5B3F7B202D14496B1E25264367", 456872413))
        _keyTable = Replace(_keyTable, String.Intern(StringDecoder.DecryptString("096B00FA53CDFD61754C506B001A26467E8E673A77095927529590C42EEA500C00200CBDFD1B4D83005B66FD40A1529300AA55EE5C0F52A6672A5F0057228BBDFD060A003D4F1B783050290D5229001F014E00092E3F00090D753047265445800900200025500C67eccdcdd91256fe59e253b14d30022649255ebeeddbd80224f24e443b06b06c265a21a6107ef69d20449249180754f4e114f017a467a36004e503c8155777a8ef68fd848380002608b626c8fd0654651a7eba475659bd6d4773df811768b095d0159dc03b96eb90b000000808e5d5587496e8ab19205", 1324663903)), tmp_one, 1, -1, CompareMethod.Binary)

        random(0) = _keyTable

        ' Sixteen characters from position 24 are each read by CInt as a start position for a
        ' 120-character slice. Each must be a nonzero digit, or the loop below throws.
        Sn_tmp = Mid(_keyTable, 24, 16)
        Sn_tmp = Replace(Sn_tmp, String.Intern(StringDecoder.DecryptString("", 1047253134)), String.Intern(StringDecoder.DecryptString("52CB4E1B5E715D0E670861516CC465BA57465B58721D8BAC7F8E7C735341C35E82524E2D8F6F4EF6535350BF7C938B956D4E2D798330114F176296590A8C0B64BD90AE51651E6867667B73CA717C03624C624C62385E8F7283EB700967005BB07B614248986A874B2069618F674E914F987F2661C061A990EC5DD8628A51675C0696855E535C0F8F674E767B65AD584C540869225E8682115C4F5F364E214E607AF975E300594E709EC5514C5B6644B080257A7D79CD81CA4EC37FD053D057D24FCE6CC160D985E54E2D5F3988F25E0C669F673767904E914566A3734891514E3B4E0D4ECB895085F54E804EFB91CF73665B89573080056258800722E64ECE4E1C4E1C6B6355066D8B63A0300258945956", 1186637132)), 1, -1, CompareMethod.Binary)

        For i = 1 To 16
            random(i) = Mid(_keyTable, CInt(Mid(Sn_tmp, i, 1)), 120)
        Next


        For i = 1 To 120
            For j = 0 To 15
                ' Adds the i-th digits of neighbouring slices and keeps only the last digit of the
                ' sum, so 7 and 5 give 12, reduced to 2.
                tmp_val = CInt(Val(Mid(random(j), i, 1)) + Val(Mid(random(j + 1), i, 1)))
                If tmp_val > 9 Then tmp_val -= 10
            Next

            Result2 &= CStr(tmp_val)
        Next

        For i = 1 To 16
            random(i) = ""
        Next


    End Sub

    ''' <summary>
    ''' Reverses GetMachineID's masking. For example, if positions 15 and 42 hold slices reading 100
    ''' and 300, then "51001542" gives 5100 - 300 + 100 = 4900, returned as hex "1324".
    ''' </summary>
    Public Function ComputeKey(Sn As String) As String

        Dim i As Integer

        Dim tmp_Sn_Str(1) As String
        Dim tmp_Sn_Int(1) As Integer
        Dim oSn_AddEnd As String
        Dim double_Sn_AddEnd As Double

        oSn_AddEnd = Sn
        ' Input needs at least four characters, the last four numeric. Otherwise Mid gets a start
        ' below 1, or CInt throws.
        tmp_Sn_Int(0) = CInt(Mid(oSn_AddEnd, Len(oSn_AddEnd) - 3, 2))
        tmp_Sn_Int(1) = CInt(Mid(oSn_AddEnd, Len(oSn_AddEnd) - 1, 2))

        For i = 0 To 1
            tmp_Sn_Str(i) = Mid(_keyTable, tmp_Sn_Int(i), 8)
        Next

        oSn_AddEnd = Mid(oSn_AddEnd, 1, Len(oSn_AddEnd) - 4)
        ' Val reads only the leading numeric part of each slice, so a slice starting with a
        ' non-digit counts as 0.
        double_Sn_AddEnd = Val(oSn_AddEnd) - Val(tmp_Sn_Str(1))
        oSn_AddEnd = CStr(double_Sn_AddEnd + Val(tmp_Sn_Str(0)))
        oSn_AddEnd = Hex(oSn_AddEnd)

        If Len(oSn_AddEnd) < 8 Then
            Do While Len(oSn_AddEnd) <> 8
                oSn_AddEnd = String.Intern(StringDecoder.DecryptString("", 491101380)) & oSn_AddEnd
            Loop
        End If

        Return oSn_AddEnd
    End Function

    ''' <summary>
    ''' Only the last object of each query counts, because SerialDigits is reset per object. The
    ''' last four kept characters of each query are interleaved, processor first, so "1234" and
    ''' "5678" give "15263748".
    ''' </summary>
    Private Function Getserial() As String

        Dim i As Integer
        Dim StrOne As Integer
        Dim SerialNumber As String
        Dim SerialNumberKey(1) As String
        Dim Serial(1) As String
        Dim SerialDigits(1) As String
        Dim sign As String
        Dim Wmi As ManagementObjectSearcher
        Dim mo As ManagementObject

        SerialNumberKey(0) = "Select * from Win32_Processor"
        SerialNumberKey(1) = "Select * from Win32_PhysicalMedia"

        For i = 0 To 1
            Wmi = New ManagementObjectSearcher(SerialNumberKey(i))
            Serial(i) = ""

            For Each mo In Wmi.Get()
                sign = ""
                SerialDigits(i) = ""
                Serial(i) = CStr(mo(String.Intern(StringDecoder.DecryptString("6563706B635C6F7C626F7665", 919999665))))

                For StrOne = 1 To Len(Serial(i))
                    sign = Mid(Serial(i), StrOne, 1)
                    If sign Like String.Intern(StringDecoder.DecryptString("", 1108779318)) Then
                        SerialDigits(i) = SerialDigits(i) & sign
                    End If
                Next
            Next

            Serial(i) = SerialDigits(i)
            Serial(i) = Right(Serial(i), 4)
        Next

        SerialNumber = ""
        For i = 1 To 4
            ' Mid past the end yields an empty string, so a shorter part simply drops out of the
            ' interleave.
            SerialNumber = SerialNumber & Mid(Serial(0), i, 1) & Mid(Serial(1), i, 1)
        Next

        Return SerialNumber
    End Function

    Public Function StripDashes(Sn As String) As String

        Return Replace(Sn, String.Intern(StringDecoder.DecryptString("00200060000D000A00090020004C000D000A000920002029000D000A00090020003D0020000D000A000900470072006100700068004F006E0065005B0020004C0065006E2820004C00650066007400280053007400720028005000780031002C0020004C0065006E28005000780031002900290029000D000A0041008000F7", 1864033107)), "", 1, -1, CompareMethod.Binary)
    End Function

    ''' <summary>
    ''' Walks from the end towards the start, inserting the decoded separator after the 5th, 10th
    ''' and 15th characters but never at the very end. Going backwards keeps lower positions valid;
    ''' a 16-character input becomes groups of 5, 5, 5 and 1.
    ''' </summary>
    Public Function InsertGroupSeparators(Sn As String) As String
        Dim i As Integer
        i = Len(Sn)
        Do While i > 0

            Select Case i - 5
                Case 0, 5, 10
                    If Not i >= Len(Sn) Then
                        Sn = Sn.Insert(i, String.Intern(StringDecoder.DecryptString("30", 1598562379)))
                    End If
                Case Else

            End Select
            i -= 1
        Loop
        Return Sn
    End Function

    ''' <summary>
    ''' Same unmasking as ComputeKey, but the result is compared with the hardware string from
    ''' Getserial. Short or non-numeric input throws rather than returning False.
    ''' </summary>
    Public Function IsValid(Serial_Test As String) As Boolean
        Dim i As Integer
        Dim tmp_Sn_Int_Ti(1) As String
        Dim Int_Sn_tmp(1) As Integer
        Dim serialL As Double
        Dim flag As Boolean

        Int_Sn_tmp(0) = CInt(Mid(Serial_Test, Len(Serial_Test) - 3, 2))
        Int_Sn_tmp(1) = CInt(Mid(Serial_Test, Len(Serial_Test) - 1, 2))

        For i = 0 To 1
            tmp_Sn_Int_Ti(i) = Mid(_keyTable, Int_Sn_tmp(i), 8)
        Next

        Serial_Test = Mid(Serial_Test, 1, Len(Serial_Test) - 4)
        serialL = Val(Serial_Test)
        Serial_Test = CStr(serialL - Val(tmp_Sn_Int_Ti(1)) + Val(tmp_Sn_Int_Ti(0)))
        Serial_Test = Hex(Serial_Test)

        If Len(Serial_Test) < 8 Then
            Do While Len(Serial_Test) <> 8
                Serial_Test = String.Intern(StringDecoder.DecryptString("30", 1368529333)) & Serial_Test
            Loop
        End If

        Dim currentSerial As String
        currentSerial = Getserial()
        If Serial_Test = currentSerial Then
            flag = True
        Else
            flag = False
        End If

        Return flag
    End Function

    ''' <summary>
    ''' Expects two two-digit positions followed by a number. The 11-character slice at the first is
    ''' added and the one at the second subtracted, giving a machine-id-style value that is then
    ''' unmasked as in ComputeKey. That value is compared with ComputeKey of a fresh GetMachineID,
    ''' whose random slices unmasking removes.
    ''' </summary>
    Public Function CheckRegistrationKey(Serial_Test As String) As Boolean
        Dim seriallenght As Double
        Dim i As Integer
        Dim rnd_tmp(1) As String
        Dim Int_Sn_tmp(1) As Integer
        Dim strtmp As String
        Dim flag As Boolean
        ' Any exception, such as a short or non-numeric key, is swallowed, and flag keeps its
        ' default False.
        Try

            strtmp = StripDashes(Serial_Test)
            If strtmp = "" Then
                flag = False
            Else
                Int_Sn_tmp(0) = CInt(Mid(strtmp, 1, 2))
                Int_Sn_tmp(1) = CInt(Mid(strtmp, 3, 2))
                strtmp = Right(strtmp, Len(strtmp) - 4)
                rnd_tmp(0) = Mid(_keyTable, Int_Sn_tmp(0), 11)
                rnd_tmp(1) = Mid(_keyTable, Int_Sn_tmp(1), 11)
                ' Str puts a leading space before a non-negative number. The Mid calls below count
                ' from the end, so the space stays in the prefix, where Val ignores it.
                strtmp = Str(Val(strtmp) + Val(rnd_tmp(0)) - Val(rnd_tmp(1)))

                Int_Sn_tmp(0) = CInt(Mid(strtmp, Len(strtmp) - 3, 2))
                Int_Sn_tmp(1) = CInt(Mid(strtmp, Len(strtmp) - 1, 2))
                For i = 0 To 1
                    rnd_tmp(i) = Mid(_keyTable, Int_Sn_tmp(i), 8)
                Next

                strtmp = Mid(strtmp, 1, Len(strtmp) - 4)
                seriallenght = Val(strtmp) - Val(rnd_tmp(1))
                strtmp = CStr(seriallenght + Val(rnd_tmp(0)))
                strtmp = Hex(strtmp)

                If Len(strtmp) < 8 Then
                    Do While Len(strtmp) <> 8
                        strtmp = String.Intern(StringDecoder.DecryptString("30", 1888379075)) & strtmp
                    Loop
                End If

                If strtmp = ComputeKey(GetMachineID()) Then
                    flag = True
                Else
                    flag = False
                End If
            End If
        Catch ex As Exception
        End Try
        Return flag
    End Function

    ''' <summary>
    ''' Each call can return a different id for the same machine, because the slice positions are
    ''' random. ComputeKey maps all of these ids back to one value.
    ''' </summary>
    Public Function GetMachineID() As String
        Dim i As Integer
        Dim code As String
        Dim keyParts(1) As String
        Dim offsets(1) As Integer

        code = Getserial()
        ' Passing the prefixed hardware string through CLng and back normalises it to plain
        ' digits; non-numeric text throws here.
        code = CStr(CLng(String.Intern(StringDecoder.DecryptString("AF454931", 1577074446)) & code))

        ' keyParts starts empty, so both Val calls give 0 and the body runs at least once. It
        ' repeats until the first slice reads strictly lower than the second.
        Do While Not Val(keyParts(0)) < Val(keyParts(1))
            Randomize()
            For i = 0 To 1
                ' Int(90 * Rnd() + 10) ranges from 10 to 99, so each appended position is exactly
                ' two digits, as ComputeKey's fixed-width parse needs.
                offsets(i) = CInt(Int(90 * Rnd() + 10))
                keyParts(i) = Mid(_keyTable, offsets(i), 8)
            Next
        Loop

        code = Str(Val(code) - Val(keyParts(0)) + Val(keyParts(1)))
        code = code & CStr(offsets(0)) & CStr(offsets(1))
        code = Trim(code)
        Return code
    End Function
End Class

''' <summary>
''' Turns the encoded literals above back into text and keeps no state.
''' </summary>
Friend Class StringDecoder

    ''' <summary>
    ''' Shifts each UTF-16 code down by a key that starts at A and grows by 1789 per character,
    ''' wrapping into 0 to 65535 through the mask. For example, code 100 with key 70000 gives
    ''' -69900, which masks to 61172.
    ''' </summary>
    Public Shared Function DecryptString(BaseName As String, A As Integer) As String

        Dim ba As Char() = BaseName.ToCharArray()

        For i As Integer = 0 To ba.Length - 1
            ba(i) = ChrW((AscW(ba(i)) - A) And &HFFFF)
            A = A + 1789
        Next

        Return New String(ba)
    End Function
End Class
