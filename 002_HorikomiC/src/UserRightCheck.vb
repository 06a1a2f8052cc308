' Decides whether the program may run through a chain of license checks, each of which shows a
' message in English or Japanese and returns False on failure. UserCheckRight first tests the
' companion library with a random challenge from paired tables and checks the program name it
' reports. It then matches the licensed adapter identity against this machine's network
' interfaces. Last, it reads two encrypted registry markers through CheckRegS1 and CheckRegS2, and
' if neither exists it writes them with the MakeReg functions and reads them again. RUser stays
' assigned in the public field afterwards.
Imports System.Net.NetworkInformation
Imports HorikomiC_UserMath

Module UserRightCheck
    Public RUser As RightUser
    Private StrValue As String
    Private UserName As String
    Private MachineName As String

    ''' <summary>
    ''' Request(i) and Reply(i) are filled as pairs in UserCheckRight; index 0 is never set, which
    ''' matches the 1 to 10 range that RollDice(10) returns.
    ''' </summary>
    Private Request(10) As String
    Private Reply(10) As String

    ''' <summary>
    ''' Returns True only when every check passes; any exception raised inside the Try, from the
    ''' library or the registry calls, is shown as a message box and yields False.
    ''' </summary>
    Public Function UserCheckRight() As Boolean

        Request(1) = "ABCDEFG"
        Request(2) = "EGEKREL"
        Request(3) = "KFWEMFDIOPGUOPO"
        Request(4) = "468539ERE0372"
        Request(5) = "KGMFL4URJGMV"
        Request(6) = "JRTLTPFUIDEHRKF"
        Request(7) = "FLDDOERRJFBV"
        Request(8) = "SFDFKFGERUEIEO"
        Request(9) = "POUYTEEHJKBXC"
        Request(10) = "ZCCVBNKLHDSERTUY"

        Reply(1) = "183746FJFHE84"
        Reply(2) = "KJHGFDNVCU"
        Reply(3) = "RRTBT5678934"
        Reply(4) = "GHJMNFRRERE"
        Reply(5) = "HFERPTKV83KFG"
        Reply(6) = "MXBEELEUT9"
        Reply(7) = "383JKMTGF0EP"
        Reply(8) = "DFKJRTI40TRIG"
        Reply(9) = "RLJKWRFGOFD"
        Reply(10) = "49RTIFLBKSGTE335"

        RUser = New RightUser

        Try

            Dim rnd As Integer

            ' One of the ten pairs is picked at random each call, so a library that answers only
            ' some challenges correctly fails on some runs and not others.
            rnd = RollDice(10)

            If Reply(rnd) <> RUser.Ask(Request(rnd)) Then
                If English Then
                    MsgBox("HorikomiC_UserMath.dll is broken.")
                Else
                    MsgBox("正常なHorikomiC_UserMath.dllファイルがありません。")
                End If
                Return False
            End If

            ' A library that answers the challenge correctly is still rejected unless it reports
            ' this exact program name.
            If RUser.PrName("プログラム名") <> "掘り込みＣ" Then
                If English Then
                    MsgBox("HorikomiC_UserMath.dll is for defferent program.")
                Else
                    MsgBox("掘り込みＣ用のHorikomiC_UserMath.dllファイルではありません。")
                End If
                Return False
            End If

            UserName = RUser.CustomerName()
            MachineName = RUser.MachineName()

            Dim UserCode1 As String = "UserCode1"
            Dim UserCode2 As String = "UserCode2"

            ' The two strings go to the library and are then compared by GetUsrCode with each
            ' adapter's type name and physical address.
            RUser.User("あなたは誰", UserCode1, UserCode2)

            If Not GetUsrCode(UserCode1, UserCode2) Then
                If English Then
                    MsgBox("This License is not for this Computer.")
                Else
                    MsgBox("このパソコンのライセンスではありません。")
                End If
                Return False
            End If

            Dim RS1, SS1 As Boolean
            Dim RS2, SS2 As Boolean

            CheckRegS1(RS1, SS1)
            CheckRegS2(RS2, SS2)

            ' Only when neither value exists are both written, S2 before S1. Both are then read
            ' again so the test below sees what was just stored.
            If Not RS1 And Not RS2 Then
                If Not MakeRegS2() Then
                    If English Then
                        MsgBox("Can't write in Registory S2.")
                    Else
                        MsgBox("レジストリＳ２に書き込めません。")
                    End If
                    Return False
                End If
                If Not MakeRegS1() Then
                    If English Then
                        MsgBox("Can't write in Registory S1.")
                    Else
                        MsgBox("レジストリＳ１に書き込めません。")
                    End If
                    Return False
                End If
                CheckRegS1(RS1, SS1)
                CheckRegS2(RS2, SS2)
            End If
            ' And binds tighter than Or, so this reads (RS1 And Not SS1) Or (RS2 And Not SS2). For
            ' example, S1 present with a value that does not decrypt to the marker gives True And
            ' True, and the check fails. A value that is missing fails neither term.
            If RS1 And Not SS1 Or RS2 And Not SS2 Then
                If English Then
                    MsgBox("License is moved out of This Computer.")
                Else
                    MsgBox("このパソコンからライセンスが外されました。")
                End If
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A single random byte from 0 to 255 is reduced with Mod and shifted by one into 1 to
    ''' NumSides. For example, byte 255 with NumSides 10 gives 255 Mod 10 = 5, plus 1, which is 6.
    ''' </summary>
    Public Function RollDice(ByVal NumSides As Integer) As Integer
        Dim rngCsp As New System.Security.Cryptography.RNGCryptoServiceProvider()

        Dim randomBits(0) As Byte
        rngCsp.GetBytes(randomBits)

        Return System.Convert.ToInt32(randomBits(0)) Mod NumSides + 1
    End Function

    ''' <summary>
    ''' Succeeds on the first interface whose type name equals Ucode1 and whose
    ''' PhysicalAddress.ToString equals Ucode2. That string is the address as hex digits with no
    ''' separators. Returns False if no adapter matches, including when the machine has none.
    ''' </summary>
    Public Function GetUsrCode(ByVal Ucode1 As String, ByVal Ucode2 As String)
        Dim Properties As IPGlobalProperties = _
                IPGlobalProperties.GetIPGlobalProperties()

        Dim Nic As NetworkInterface
        For Each Nic In _
                NetworkInterface.GetAllNetworkInterfaces()

            Dim Properties1 As IPInterfaceProperties = Nic.GetIPProperties()

            If Ucode1 = Nic.NetworkInterfaceType.ToString _
                    AndAlso _
               Ucode2 = Nic.GetPhysicalAddress.ToString Then
                Return True
            End If
        Next Nic
        Return False
    End Function

    ''' <summary>
    ''' R reports whether the key and value were found. S reports whether the value decrypts to the
    ''' expected marker. So R False means missing, and R True with S False means the value is
    ''' present but does not match.
    ''' </summary>
    Public Sub CheckRegS1(ByRef R As Boolean, ByRef S As Boolean)
        Dim Sujon As String = "PASSPHRASE_PLACEHOLDER"
        Dim MyCrypt As Simple3Des = New Simple3Des(Sujon)
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim resultx As Object

        ' Defaults assume the value exists but is not valid. Each early exit below only clears R.
        R = True : S = False
        regKey = ModRegistry.GetKey(2)
        regKey = ModRegistry.OpenSKey(regKey, "Software\Mnte")
        If regKey Is Nothing Then
            R = False : Exit Sub
        End If
        resultx = ModRegistry.GetRegistry(regKey, "HoriC")
        If resultx Is Nothing Then
            R = False : Exit Sub
        End If
        Dim StrValue1 As String = resultx

        If MyCrypt.DecryptData(StrValue1) = "HorikomiCYes" Then
            S = True
            Exit Sub
        End If
        S = False
    End Sub

    Public Sub CheckRegS2(ByRef R As Boolean, ByRef S As Boolean)

        Dim Sujon As String = "PASSPHRASE_PLACEHOLDER"
        Dim MyCrypt As Simple3Des = New Simple3Des(Sujon)
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim resultx As Object

        R = True : S = False
        regKey = ModRegistry.GetKey(3)
        regKey = ModRegistry.OpenSKey(regKey, "SOFTWARE\BvupOD")
        If regKey Is Nothing Then
            R = False : Exit Sub
        End If
        resultx = ModRegistry.GetRegistry(regKey, "IpsjlpnjD")
        If resultx Is Nothing Then
            R = False : Exit Sub
        End If
        Dim StrValue1 As String = resultx

        If MyCrypt.DecryptData(StrValue1) = "HorikomiCYes" Then
            S = True
            Exit Sub
        End If
        S = False
    End Sub

    ''' <summary>
    ''' Creates Software and then Mnte one level at a time under GetKey(2), the same path and value
    ''' name that CheckRegS1 opens, so a later read finds what this writes.
    ''' </summary>
    Private Function MakeRegS1() As Boolean
        Dim Sujon As String = "PASSPHRASE_PLACEHOLDER"
        Dim MyCrypt As Simple3Des = New Simple3Des(Sujon)
        Dim regKey As Microsoft.Win32.RegistryKey

        regKey = ModRegistry.GetKey(2)
        regKey = ModRegistry.CreateSKey(regKey, "Software")
        If regKey Is Nothing Then
            MakeRegS1 = False : Exit Function
        End If
        regKey = ModRegistry.CreateSKey(regKey, "Mnte")
        If regKey Is Nothing Then
            MakeRegS1 = False : Exit Function
        End If
        Dim StrValue1 As String
        StrValue1 = MyCrypt.EncryptData("HorikomiCYes")

        ' The result is whatever SetRegistry reports. A failure here makes UserCheckRight stop
        ' with the S1 message.
        If ModRegistry.SetRegistry(regKey, "HoriC", StrValue1) Then
            MakeRegS1 = True
        Else
            MakeRegS1 = False
        End If
    End Function

    ''' <summary>
    ''' Mirrors MakeRegS1 under GetKey(3), using the path and value name that CheckRegS2 reads.
    ''' </summary>
    Private Function MakeRegS2() As Boolean
        Dim Sujon As String = "PASSPHRASE_PLACEHOLDER"
        Dim MyCrypt As Simple3Des = New Simple3Des(Sujon)
        Dim regKey As Microsoft.Win32.RegistryKey

        regKey = ModRegistry.GetKey(3)
        regKey = ModRegistry.CreateSKey(regKey, "SOFTWARE")
        If regKey Is Nothing Then
            MakeRegS2 = False : Exit Function
        End If
        regKey = ModRegistry.CreateSKey(regKey, "BvupOD")
        If regKey Is Nothing Then
            MakeRegS2 = False : Exit Function
        End If
        Dim StrValue1 As String
        StrValue1 = MyCrypt.EncryptData("HorikomiCYes")

        If ModRegistry.SetRegistry(regKey, "IpsjlpnjD", StrValue1) Then
            MakeRegS2 = True
        Else
            MakeRegS2 = False
        End If
    End Function

End Module
