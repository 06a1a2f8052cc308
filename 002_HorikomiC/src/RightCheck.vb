' Decides at startup whether the program may run, from two encrypted registry values (one under
' the current user, one under the local machine), two encrypted management files (one beside the
' executable, a backup under all-users application data) and two fixed limits. CheckRight is the
' entry point. It reads both registry values; on a first run it creates both values and both
' files, and otherwise it requires both to be present. It then hands over to CheckMMFile, which
' compares the files, checks the recorded dates and rewrites them with today's date. Every stored
' string goes through Simple3Des with the same key string. Each refusal shows a message in English
' or Japanese, as the English flag selects, and returns False.
Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Imports HorikomiC_UserMath

Module RightCheck
    ''' <summary>
    ''' CheckRight sets these paths before calling the other routines. WriteMMcreate and CheckMMFile
    ''' depend on them, so they are only meaningful when CheckRight calls them.
    ''' </summary>
    Dim Curdr As String
    Dim StrBkDir As String
    Dim StrBkPath As String
    Dim StrWtPath As String
    Dim StrValue As String

    ''' <summary>
    ''' CheckRight checks this fixed end date last, against Now, regardless of when the first run
    ''' happened.
    ''' </summary>
    Public MaxLimit As Date = #3/1/2011#
    Public Hyokabi As Integer = 150
    Public CheckVer As String = "Ver1"
    Public Kosinbi As Date = ProgDate
    ''' <summary>
    ''' The order matters: an ended registry flag wins first, then the first-run and missing-value
    ''' cases, then the file check, and finally MaxLimit.
    ''' </summary>
    Public Function CheckRight() As Boolean

        Dim RegRt1, RegLim1, RegRt2, RegLim2 As Boolean

        Curdr = Application.StartupPath
        StrBkDir = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
        StrBkPath = StrBkDir & "\HorikomiC.bak"
        StrWtPath = Curdr & "\HorikomiC.atn"

        Try

            CheckReg1(RegRt1, RegLim1)
            CheckReg2(RegRt2, RegLim2)

            Dim WtExist, BkExist As Boolean

            If IO.File.Exists(StrWtPath) Then WtExist = True Else WtExist = False
            If IO.File.Exists(StrBkPath) Then BkExist = True Else BkExist = False

            ' When either value decrypts to something other than "HCYes", the other one is also
            ' marked ended, so both stores agree before the refusal.
            If RegLim1 Or RegLim2 Then
                If RegLim1 = False Then MakeReg1(False)
                If RegLim2 = False Then MakeReg2(False)
                If English Then
                    MsgBox("Trial period is over. (a)" & vbCrLf & "Thank you very much.")
                Else
                    MsgBox("評価期間は終了しました。（ａ）" & vbCrLf & "有難うございました。")
                End If
                Return False
            End If

            ' Both values missing is treated as a first run, but only when neither management file
            ' exists yet.
            If RegRt1 = False And RegRt2 = False Then       'レジストリがない場合
                If WtExist Or BkExist Then
                    If English Then
                        MsgBox("Program Version is different, or Registry is broken! (f) ")
                    Else
                        MsgBox("プログラムのバージョンが違うか、レジストリが壊れています。（ｆ）")
                    End If
                    Return False
                End If

                ' The local-machine value is written first. The files are created only after both
                ' values hold "HCYes", and any failed step stops the start.
                If MakeReg2(True) = False Then
                    If English Then
                        MsgBox("Can't make Registry! (e) ")
                    Else
                        MsgBox("レジストリが作成できません。（ｅ）")
                    End If
                    Return False
                End If

                If MakeReg1(True) = False Then
                    If English Then
                        MsgBox("Can't make Registry! (s) ")
                    Else
                        MsgBox("レジストリが作成できません。（ｓ）")
                    End If
                    Return False
                End If

                If WriteMMcreate() = False Then
                    If English Then
                        MsgBox("Error occured when Management file creation!")
                    Else
                        MsgBox("管理ファイル作成時にエラーになりました。")
                    End If
                    Return False
                End If

            ElseIf Not (RegRt1 And RegRt2) Then     '２つのうちどれか壊れている場合。
                If English Then
                    MsgBox("Registry is broken! (r) ")
                Else
                    MsgBox("レジストリが壊れています。（ｒ）")
                End If
                Return False
            End If

            ' This is reached with both values valid, including right after a first-run creation,
            ' so a fresh install at once checks the files it just wrote.
            If CheckMMFile() = False Then
                Return False
            End If

            If Now > MaxLimit Then
                If English Then
                    MsgBox("The period of validity is over!")
                Else
                    MsgBox("ソフトの有効期限を過ぎました。")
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
    ''' R tells whether the key and the value exist. Lim is True when the value exists but decrypts
    ''' to anything other than "HCYes", such as the "End" that MakeReg1(False) writes. Text that
    ''' cannot be decoded throws out to CheckRight's Catch.
    ''' </summary>
    Private Sub CheckReg1(ByRef R As Boolean, ByRef Lim As Boolean)
        Dim StrTDESKey As String = "YOUR_ENCRYPTION_KEY"
        Dim Des As New Simple3Des(StrTDESKey)

        Dim rkey As RegistryKey
        Dim NowValue As Object
        R = True
        Lim = False

        rkey = GetKey(2)    'HKEY_CURRENT_USER
        rkey = OpenSKey(rkey, "Software\FenmeTia\GnqhBdmsdq")
        If rkey Is Nothing Then
            R = False
            Exit Sub
        End If

        NowValue = GetRegistry(rkey, CheckVer)
        If NowValue Is Nothing Then
            R = False
            Exit Sub
        End If
        StrValue = CStr(NowValue)

        If Des.DecryptData(StrValue) <> "HCYes" Then
            Lim = True
        End If

    End Sub

    ''' <summary>
    ''' Same check as CheckReg1 against the local-machine key. Its path must match the one MakeReg2
    ''' creates.
    ''' </summary>
    Private Sub CheckReg2(ByRef R As Boolean, ByRef Lim As Boolean)
        Dim StrTDESKey As String = "YOUR_ENCRYPTION_KEY"
        Dim Des As New Simple3Des(StrTDESKey)

        Dim rkey As RegistryKey
        Dim NowValue As Object
        R = True
        Lim = False

        rkey = GetKey(3)    'HKEY_LOCAL_MACHINE
        rkey = OpenSKey(rkey, "SOFTWARE\Melnolin\IpsjDfoufs")
        If rkey Is Nothing Then
            R = False
            Exit Sub
        End If

        NowValue = GetRegistry(rkey, CheckVer)
        If NowValue Is Nothing Then
            R = False
            Exit Sub
        End If
        StrValue = CStr(NowValue)

        If Des.DecryptData(StrValue) <> "HCYes" Then
            Lim = True
        End If

    End Sub

    ''' <summary>
    ''' Creates each level of the current-user path in turn and stops with False at the first step
    ''' that fails. YesNo True stores the encrypted "HCYes"; False stores "End", which CheckReg1
    ''' later reports as Lim.
    ''' </summary>
    Private Function MakeReg1(ByVal YesNo As Boolean) As Boolean
        Dim rkey As RegistryKey
        Dim StrTDESKey As String = "YOUR_ENCRYPTION_KEY"
        Dim Des As New Simple3Des(StrTDESKey)
        Dim StrV As String

        rkey = GetKey(2)    'HKEY_CURRENT_USER
        rkey = CreateSKey(rkey, "Software")
        If rkey Is Nothing Then Return False

        rkey = CreateSKey(rkey, "FenmeTia")
        If rkey Is Nothing Then Return False

        rkey = CreateSKey(rkey, "GnqhBdmsdq")
        If rkey Is Nothing Then Return False

        If YesNo Then
            StrV = Des.EncryptData("HCYes")
            If SetRegistry(rkey, CheckVer, StrV) = False Then Return False

        Else
            StrV = Des.EncryptData("End")
            If SetRegistry(rkey, CheckVer, StrV) = False Then Return False

        End If

        Return True
    End Function
    ''' <summary>
    ''' Local-machine counterpart of MakeReg1. Its path must match the one CheckReg2 opens.
    ''' </summary>
    Private Function MakeReg2(ByVal YesNo As Boolean) As Boolean

        Dim rkey As RegistryKey
        Dim StrTDESKey As String = "YOUR_ENCRYPTION_KEY"
        Dim Des As New Simple3Des(StrTDESKey)
        Dim StrV As String

        rkey = GetKey(3)    'HKEY_LOCAL_MACHINE
        rkey = CreateSKey(rkey, "SOFTWARE")
        If rkey Is Nothing Then Return False

        rkey = CreateSKey(rkey, "Melnolin")
        If rkey Is Nothing Then Return False

        rkey = CreateSKey(rkey, "IpsjDfoufs")
        If rkey Is Nothing Then Return False

        If YesNo Then
            StrV = Des.EncryptData("HCYes")
            If SetRegistry(rkey, CheckVer, StrV) = False Then Return False
        Else
            StrV = Des.EncryptData("End")
            If SetRegistry(rkey, CheckVer, StrV) = False Then Return False
        End If
        Return True
    End Function
    Private Function WriteMMcreate() As Boolean

        Try

            Dim SW, SW2 As StreamWriter
            Dim Str(5) As String
            Dim StrBX As String
            Dim i As Integer

            Dim Nowdate As Date = Now()

            Dim StrTDESKey As String = "YOUR_ENCRYPTION_KEY"
            Dim Des As New Simple3Des(StrTDESKey)

            Str(1) = "掘り込みＣ"
            Str(2) = CheckVer
            ' ToLongDateString keeps only the date, in the current culture's long format.
            ' CheckMMFile reads it back with Date.Parse, so a culture change between runs can make
            ' parsing throw.
            Str(3) = Nowdate.ToLongDateString
            Str(4) = Str(3)
            Str(5) = Kosinbi.ToLongDateString

            If Not IO.Directory.Exists(StrBkDir) Then
                IO.Directory.CreateDirectory(StrBkDir)
            End If

            ' StreamWriter overwrites any existing file at these paths.
            SW = New StreamWriter(StrWtPath)
            SW2 = New StreamWriter(StrBkPath)

            For i = 1 To 5
                StrBX = Des.EncryptData(Str(i))
                SW.WriteLine(StrBX)
                SW2.WriteLine(StrBX)
            Next

            StrBX = Des.EncryptData("Original")
            SW.WriteLine(StrBX)
            StrBX = Des.EncryptData("Back")
            SW2.WriteLine(StrBX)
            SW.Close()
            SW2.Close()

            Return True

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Private Function CheckMMFile() As Boolean

        Try
            Dim SR, SR2 As StreamReader
            Dim SW, SW2 As StreamWriter
            Dim Str1(6), Str2(6), StrIn, StrOut As String
            Dim i As Integer
            Dim Nowdate, lastdate, nowlastdate As Date
            Dim Testdate As Date

            Dim StrTDESKey As String = "YOUR_ENCRYPTION_KEY"
            Dim Des As New Simple3Des(StrTDESKey)


            For i = 1 To 6
                Str1(i) = ""
                Str2(i) = ""
            Next

            SR = New StreamReader(StrWtPath)
            SR2 = New StreamReader(StrBkPath)


            'ファイルを読み込んでStr1に入れる。
            For i = 1 To 6
                ' When a file has fewer than six lines, ReadLine returns Nothing, and
                ' Convert.FromBase64String throws on Nothing, so the Catch refuses.
                StrIn = SR.ReadLine
                StrOut = SR2.ReadLine
                Str1(i) = Des.DecryptData(StrIn)
                Str2(i) = Des.DecryptData(StrOut)
            Next
            SR.Close()
            SR2.Close()

            If Str1(6) <> "Original" Or Str2(6) <> "Back" Then
                If English Then
                    MsgBox("Management file is changed. (x)")
                Else
                    MsgBox("管理ファイルの内容が変更されています。（ｘ）")
                End If
                Return False
            End If

            For i = 1 To 5
                If Str1(i) <> Str2(i) Then
                    If English Then
                        MsgBox("Management file is abnormal.")
                    Else
                        MsgBox("管理ファイルの内容が合いません。")
                    End If
                    Return False
                End If
            Next


            If Str1(1) <> "掘り込みＣ" Then
                If English Then
                    MsgBox("Management file is changed. (a) ")
                Else
                    MsgBox("管理ファイルの内容が変更されています。（ａ）")
                End If
                Return False
            End If

            If Str1(2) <> CheckVer Then
                If English Then
                    MsgBox("Management file is changed. (b) ")
                Else
                    MsgBox("管理ファイルの内容が変更されています。（ｂ）")
                End If
                Return False
            End If

            Testdate = Date.Parse(Str1(5))

            Nowdate = Now

            lastdate = Date.Parse(Str1(3))
            nowlastdate = Date.Parse(Str1(4))

            ' The stored last run is a date without a time, so it parses to midnight; a run later
            ' on the same day still passes.
            If Nowdate < nowlastdate Then
                If English Then
                    MsgBox("The Date is set back!")
                Else
                    MsgBox("日付が戻っています。")
                End If
                Return False
            End If

            ' The last run cannot come before the first run in files that WriteMMcreate and this
            ' routine produced.
            If nowlastdate < lastdate Then
                If English Then
                    MsgBox("Management file is broken!")
                Else
                    MsgBox("管理ファイルが壊れています。")
                End If
                Return False
            End If

            If nowlastdate > lastdate.AddDays(Hyokabi) Then
                If English Then
                    MsgBox("Trial period is over. (b)" & vbCrLf & "Thank you very much.")
                Else
                    MsgBox("評価期間は終了しました。（ｂ）" & vbCrLf & "有難うございました。")
                End If
                Return False
            End If

            Str1(4) = Nowdate.ToLongDateString

            SW = New StreamWriter(StrWtPath)
            SW2 = New StreamWriter(StrBkPath)

            For i = 1 To 5
                StrIn = Des.EncryptData(Str1(i))
                SW.WriteLine(StrIn)
                SW2.WriteLine(StrIn)
            Next

            StrIn = Des.EncryptData("Original")
            SW.WriteLine(StrIn)
            StrOut = Des.EncryptData("Back")
            SW2.WriteLine(StrOut)
            SW.Close()
            SW2.Close()

            '最後に有効期間内かどうか調べる
            If Nowdate > lastdate.AddDays(Hyokabi) Then
                MakeReg1(False)
                MakeReg2(False)
                If English Then
                    MsgBox("Trial period is over. (c)" & vbCrLf & "Thank you very much.")
                Else
                    MsgBox("評価期間は終了しました。（ｃ）" & vbCrLf & "有難うございました。")
                End If
                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

End Module

''' <summary>
''' Triple DES with a key taken from the SHA-1 hash of the key string and a fixed IV. The same key
''' string always yields the same Key and IV, so text encrypted in one run decrypts in any later
''' run.
''' </summary>
Public NotInheritable Class Simple3Des
    Private TripleDes As New TripleDESCryptoServiceProvider

    ''' <summary>
    ''' SHA-1 gives 20 bytes, and ReDim Preserve resizes that to length bytes. A 24-byte key
    ''' (KeySize 192) gets 4 zero bytes appended; an 8-byte IV (BlockSize 64) keeps the first 8 hash
    ''' bytes.
    ''' </summary>
    Private Function TruncateHash(
    ByVal key As String,
    ByVal length As Integer) As Byte()

        Dim sha1 As New SHA1CryptoServiceProvider

        ' ハッシュを計算する
        Dim keyBytes() As Byte =
            Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)

        ' 必要な長さにする
        ReDim Preserve hash(length - 1)
        Return hash
    End Function
    Sub New(ByVal key As String)
        ' キーをセットする
        ' 有効なキーサイズをチェックする必要はない
        ' 無効なキーサイズならば、例外が発生する
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    ''' <summary>
    ''' The string is encoded as UTF-16, encrypted into memory and returned as Base64.
    ''' FlushFinalBlock adds the padding, so even an empty string yields one 8-byte block.
    ''' </summary>
    Public Function EncryptData(
        ByVal plaintext As String) As String

        ' 文字列をバイト型配列に変換する
        Dim plaintextBytes() As Byte =
            Encoding.Unicode.GetBytes(plaintext)

        ' 暗号化するためのストリームを準備する
        Dim ms As New System.IO.MemoryStream
        Dim encStream As New CryptoStream(ms,
            TripleDes.CreateEncryptor(),
            System.Security.Cryptography.CryptoStreamMode.Write)

        ' 暗号化されたデータを書き込む
        encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
        encStream.FlushFinalBlock()

        ' 暗号化されたデータを文字列に変換する
        Return Convert.ToBase64String(ms.ToArray)
    End Function

    ''' <summary>
    ''' Reverses EncryptData. Text that is not Base64 makes FromBase64String throw. Text encrypted
    ''' with another key, or altered, normally makes FlushFinalBlock throw on the padding. Callers
    ''' rely on their Catch blocks for both.
    ''' </summary>
    Public Function DecryptData(
        ByVal encryptedtext As String) As String

        ' 文字列をバイト型配列に戻す
        Dim encryptedBytes() As Byte =
            Convert.FromBase64String(encryptedtext)
        ' 複号化されたデータを書き込むためのストリームを準備する
        Dim ms As New System.IO.MemoryStream
        Dim decStream As New CryptoStream(
            ms,
            TripleDes.CreateDecryptor(),
            System.Security.Cryptography.CryptoStreamMode.Write)

        '複号化されたデータを書き込む
        decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
        decStream.FlushFinalBlock()

        ' 複号化されたデータを文字列に変換する
        Return Encoding.Unicode.GetString(ms.ToArray)
    End Function
End Class
