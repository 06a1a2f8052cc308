' Shows a maintenance view of the program's license and exports diagnostic text. On load it sends
' a random challenge from the Request/Reply tables to RightUser, then fills ListBox1 with program,
' license, customer and machine details. CkDll is set only once GetUsrCode accepts the user codes.
' btnYes writes chosen Win32_OperatingSystem properties and network adapter details to a file, and
' btnMente dumps the list box lines to a file. Typing "#DEL" enables btnDel, which needs CkDll and
' a live registry license before DelRegS2 and then DelRegS1 write encrypted cancel markers.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Net.NetworkInformation
Imports HorikomiC_UserMath
Imports Microsoft.Win32

Public Class UserFormMente

    ''' <summary>
    ''' Replaced by a new instance in every Load; it answers the integrity challenge and supplies
    ''' the program name, DLL date, version, customer, machine name and user codes shown in the
    ''' list.
    ''' </summary>
    Public RUser As RightUser

    ''' <summary>
    ''' Request and Reply are parallel tables filled in Load for indexes 1 to 10, with index 0 never
    ''' assigned; Load compares RUser.Ask(Request(n)) with Reply(n) for the index n returned by
    ''' RollDice(10).
    ''' </summary>
    Dim Request(10) As String
    Dim Reply(10) As String

    ''' <summary>
    ''' Reset to False at the start of Load and set to True only after GetUsrCode accepts the user
    ''' codes; btnDel refuses to delete anything while it is False.
    ''' </summary>
    Dim CkDll As Boolean

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes a plain-text PC report in two parts: selected operating system properties from WMI,
    ''' then host, domain and per-adapter network details, separated by dashed lines.
    ''' </summary>
    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Dim strg As String, strg2 As String
        Dim I As Integer
        Dim Filename2 As String
        ' Whitelist of the 11 Win32_OperatingSystem property names to report; properties are
        ' written in the order WMI returns them, not in this array's order.
        Dim MName(10) As String

        MName(0) = "Caption"
        MName(1) = "CreationClassName"
        MName(2) = "CSName"
        MName(3) = "Name"
        MName(4) = "OSArchitecture"
        MName(5) = "OSLanguage"
        MName(6) = "SerialNumber"
        MName(7) = "SystemDirectory"
        MName(8) = "SystemDrive"
        MName(9) = "Version"
        MName(10) = "WindowsDirectory"

        ' Dialog and file errors jump to ErrHandler, which closes any open writer and shows the
        ' error text instead of letting the exception escape the click handler.
        On Error GoTo ErrHandler

        SaveFileDialog1.FileName = "PCDATA-HC.txt"
        If English Then
            SaveFileDialog1.Title = "Save file for PC Information."
        Else
            SaveFileDialog1.Title = "ＰＣ情報を保存します。"
        End If
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Return 'キャンセルされたとき
        End If
        Filename2 = SaveFileDialog1.FileName

        ' The two-argument-free StreamWriter constructor overwrites an existing file of the same
        ' name rather than appending to it.
        Dim writer As New System.IO.StreamWriter(Filename2)

        ' The operating system's part is left out where WMI can't be queried.
        On Error Resume Next
        Dim MQuery2 As New System.Management.ManagementObjectSearcher( _
                           "Select * From Win32_OperatingSystem")
        Dim MCollection2 As System.Management.ManagementObjectCollection = MQuery2.Get()

        Dim MObject2 As ManagementBaseObject
        Dim MProperty2 As PropertyData

        For Each MObject2 In MCollection2
            For Each MProperty2 In MObject2.Properties
                ' Exit For leaves only this name loop once a match is written, so each matching
                ' property produces one line and the outer loops go on to the next property.
                For I = 0 To 10
                    If MName(I) = MProperty2.Name Then
                        strg = MProperty2.Name & "  =  " & MProperty2.Value
                        writer.WriteLine(strg)
                        Exit For
                    End If
                Next
            Next MProperty2
        Next MObject2
        ' Restoring the jump to ErrHandler means a failure while reading network information is
        ' reported to the user instead of being silently skipped like the WMI part.
        On Error GoTo ErrHandler


        writer.WriteLine("  ---------------------------------------------------------------  ")

        Dim computerProperties As IPGlobalProperties = _
            IPGlobalProperties.GetIPGlobalProperties()
        Dim nics As NetworkInterface() = _
            NetworkInterface.GetAllNetworkInterfaces()

        writer.WriteLine("Interface information ")
        strg2 = "      HostName  .................... : " & _
            computerProperties.HostName
        writer.WriteLine(strg2)

        strg2 = "      DomainName ................... : " & _
            computerProperties.DomainName
        writer.WriteLine(strg2)

        ' Each computer can have multiple network interface cards.
        For Each adapter As NetworkInterface In nics

            Dim properties As IPInterfaceProperties = _
                adapter.GetIPProperties()

            ' Write out basic information about the interface.
            writer.WriteLine("       ")
            writer.WriteLine(adapter.Description)
            ' Builds an underline of "=" as long as the adapter description, e.g. a 12-character
            ' description gets 12 "=" characters.
            strg = String.Empty.PadLeft( _
                adapter.Description.Length, "="c)
            writer.WriteLine(strg)
            strg2 = "  Interface type .............. : " & adapter.NetworkInterfaceType.ToString()
            writer.WriteLine(strg2)
            ' PhysicalAddress.ToString writes the hardware address as hex digits with no
            ' separators.
            strg2 = "  Physical Address ............ : " & _
                adapter.GetPhysicalAddress().ToString()
            writer.WriteLine(strg2)
            ' Concatenating a Boolean with & writes it as "True" or "False".
            strg2 = "  Is receive only.............. : " & _
                adapter.IsReceiveOnly
            writer.WriteLine(strg2)
            strg2 = "  Multicast.................... : " & _
                adapter.SupportsMulticast
            writer.WriteLine(strg2)


        Next adapter
        writer.WriteLine(" ------------------------------------------------------------------")

        writer.Close()
        If English Then
            MsgBox("File is Created.")
        Else
            MsgBox("ファイルを作成しました。")
        End If
        ' Leaves before the ErrHandler label so a successful run does not fall through into the
        ' error message.
        Exit Sub
ErrHandler:
        ' writer is still Nothing when the failure happened before or inside the StreamWriter
        ' constructor, so it is closed only if it was created.
        If writer IsNot Nothing Then writer.Close()
        If English Then
            MsgBox("Can't write out PC Information." & vbCrLf & Err.Description)
        Else
            MsgBox("ＰＣ情報が書き込めません。" & vbCrLf & Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Saves every current ListBox1 line, including any encrypted cancel note, to a text file
    ''' chosen by the user, one item per line.
    ''' </summary>
    Private Sub btnMente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMente.Click
        'メンテナンス作業処理
        Try
            SaveFileDialog1.FileName = "HorikomiC_MONDAI.txt"
            If English Then
                SaveFileDialog1.Title = "Save file for List Information."
            Else
                SaveFileDialog1.Title = "リスト情報を保存します。"
            End If
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Return 'キャンセルされたとき
            End If
            Dim Filename2 As String
            Dim strg As String
            Dim I As Integer, LNo As Integer

            Filename2 = SaveFileDialog1.FileName
            ' An empty list shows a message and returns after the dialog but before any file is
            ' created, so no empty file is left behind.
            I = ListBox1.Items.Count()
            If I < 1 Then
                If English Then
                    MsgBox("There is no data in Listbox.")
                Else
                    MsgBox("リストにデータがありません。")
                End If
                Return
            End If
            Dim writer As System.IO.StreamWriter
            writer = New System.IO.StreamWriter(Filename2)
            For LNo = 0 To I - 1
                ' The list item is an Object and is converted to String on assignment.
                strg = ListBox1.Items(LNo)
                writer.WriteLine(strg)
            Next LNo
            writer.Close()
            If English Then
                MsgBox("File is Created.")
            Else
                MsgBox("ファイルを作成しました。")
            End If
        Catch ex As Exception
            If English Then
                MsgBox("Can't write out Listdata." & vbCrLf & ex.Message)
            Else
                MsgBox("リストデータが書き込めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub

    Private Sub TxtKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKey.TextChanged
        ' Only the exact text "#DEL" enables the delete button; any other edit, including
        ' appending to it, disables it again.
        If TxtKey.Text = "#DEL" Then
            btnDel.Enabled = True
        Else
            btnDel.Enabled = False
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try
            ' The confirmation prompt is always in Japanese, whatever the English setting.
            If MsgBox("ライセンスを削除します。　 本当に実行しますか？　", MsgBoxStyle.YesNo, "ライセンスの削除") = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim Rnt As Boolean, Rnt2 As Boolean
            Dim Result As Boolean, Result2 As Boolean


            ' Deletion is blocked unless Load confirmed that this computer's user codes match the
            ' license.
            If CkDll = False Then
                If English Then
                    MsgBox("This License is not for this Computer.")
                Else
                    MsgBox("このパソコンのライセンスではありません。")
                End If
                Exit Sub
            End If
            ' Rnt and Result are passed for CheckRegS1 and CheckRegS2 to fill; the tests below
            ' treat Rnt as "an entry exists" and Result as "that entry is still valid".
            CheckRegS1(Rnt, Result)
            CheckRegS2(Rnt2, Result2)
            ' Neither registry location holds an entry, so there is nothing to cancel.
            If Rnt = False And Rnt2 = False Then
                If English Then
                    ListBox1.Items.Add("*** A license is not registerd. ***")
                Else
                    ListBox1.Items.Add("*** ライセンスがまだ登録されていません。***")
                End If
                Exit Sub
            End If
            ' And binds tighter than Or, so this reads (Rnt And Not Result) Or (Rnt2 And Not
            ' Result2); e.g. Rnt=True, Result=True, Rnt2=True, Result2=False gives True and stops
            ' as already cancelled.
            If Rnt = True And Result = False Or Rnt2 = True And Result2 = False Then
                If English Then
                    ListBox1.Items.Add("*** A license is already canceled. ***")
                Else
                    ListBox1.Items.Add("*** ライセンスがすでに取り消されています。***")
                End If
                Exit Sub
            End If

            Dim tmp As Boolean

            'Microsoft.Win32 Subkey
            tmp = DelRegS2()
            If tmp = False Then
                If English Then
                    ListBox1.Items.Add("*** Can't write in S2. ***")
                    MsgBox("Can't write in S2.")
                Else
                    ListBox1.Items.Add("*** Ｓ２に書き込めません。 ***")
                    MsgBox("Ｓ２に書き込めません。")
                End If

                Exit Sub
            End If
            tmp = DelRegS1()
            If tmp = False Then
                If English Then
                    ListBox1.Items.Add("*** Can't write in S1. ***")
                    MsgBox("Can't write in S1.")
                Else
                    ListBox1.Items.Add("*** Ｓ１に書き込めません。 ***")
                    MsgBox("Ｓ１に書き込めません。")
                End If

                Exit Sub
            End If

            If English Then
                ListBox1.Items.Add("*** A license is canceled. ***")
            Else
                ListBox1.Items.Add("*** ライセンスが取り消されました。***")
            End If
            ListBox1.Items.Add("--------------------------------------")
            ListBox1.Items.Add("--------------------------------------")

            '暗号化
            Dim Key As String = "<ENCRYPTION_KEY>"
            Dim EnTan As String
            Dim cryptoEngin2 As New Simple3Des(Key)
            EnTan = cryptoEngin2.EncryptData("HorikomiC-Sライセンス取消。")
            ListBox1.Items.Add(EnTan)

            ListBox1.Items.Add("--------------------------------------")

        Catch ex As Exception
            If English Then
                MsgBox("Can't delete a license." & vbCrLf & ex.Message)
            Else
                MsgBox("ライセンスを削除できませんでした。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    Private Sub UserFormMente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English Then
            Me.Text = "Maintenance"
            Label1.Text = "Maintenance"
            btnMente.Text = "WRITE OUT LIST"
            btnYes.Text = "MAKE PC INFORMATION"
            btnNo.Text = "CLOSE"
            btnDel.Text = "Del License"
        End If
        ' The delete button starts disabled and CkDll starts False, so deletion stays blocked
        ' until both "#DEL" is typed and the user-code check below succeeds.
        btnDel.Enabled = False
        CkDll = False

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

        RUser = New RightUser()
        Try
            ListBox1.Items.Clear()
            Dim ComName As String, CusName As String
            Dim No As Integer
            Dim Cd1 As String, Cd2 As String, L As String
            Dim D As Date
            Dim DNm As Single

            No = RollDice(10)
            ' A wrong reply only shows a warning; loading continues and the rest of the list is
            ' still filled from the same RUser.
            If Reply(No) <> RUser.Ask(Request(No)) Then
                If English Then
                    MsgBox("HorikomiC_UserMath.dll is broken.")
                Else
                    MsgBox("正常なHorikomiC_UserMath.dllファイルがありません。")
                End If
            End If
            '   アプリ更新日
            ListBox1.Items.Add("---------------------------------------------")
            If English Then
                ListBox1.Items.Add("  Program renewal date  :   " & ProgDate.ToLongDateString)
            Else
                ListBox1.Items.Add("　　プログラム更新日　：　　" & ProgDate.ToLongDateString)
            End If
            ListBox1.Items.Add("---------------------------------------------")
            '   プログラム名
            L = RUser.PrName("プログラム名")
            If English Then
                ListBox1.Items.Add("Program Name   = " & L)
            Else
                ListBox1.Items.Add("プログラム名　 ＝　" & L)
            End If

            D = RUser.AskDllDate("ＤＬＬ作成日")
            If English Then
                ListBox1.Items.Add("License creation date = " & D.ToLongDateString)
            Else
                ListBox1.Items.Add("ライセンス作成日　＝　" & D.ToLongDateString)
            End If
            '   バージョン
            DNm = RUser.ProgVerNo("バージョン")
            If English Then
                ListBox1.Items.Add("Version             = " & DNm.ToString)
            Else
                ListBox1.Items.Add("バージョン　　　＝　" & DNm.ToString)
            End If
            ListBox1.Items.Add("--------------------------------------")
            ListBox1.Items.Add("--------------------------------------")
            '   使用者名
            CusName = RUser.CustomerName()
            If English Then
                ListBox1.Items.Add("Customer Name   = " & CusName)
            Else
                ListBox1.Items.Add("顧客名　　　　 ＝　" & CusName)
            End If
            ComName = RUser.MachineName()
            If English Then
                ListBox1.Items.Add("Computer Name   = " & ComName)
            Else
                ListBox1.Items.Add("パソコン名　　　＝　" & ComName)
            End If
            '  ユーサコード
            Cd1 = "UserCode1"
            Cd2 = "UserCode2"
            RUser.User("あなたは誰", Cd1, Cd2)
            If English Then
                ListBox1.Items.Add("User Code         = " & Cd1 & "  " & Cd2)
            Else
                ListBox1.Items.Add("ユーザーコード　＝　" & Cd1 & "  " & Cd2)
            End If

            ' On a mismatch CkDll stays False and the registry checks are skipped, so the form
            ' shows no license status and cannot delete.
            If Not GetUsrCode(Cd1, Cd2) Then
                If English Then
                    ListBox1.Items.Add("*** This Computer has no Registered License. ***")
                Else
                    ListBox1.Items.Add("*** このパソコンは、登録されたものと違います。***")
                End If
                ListBox1.Items.Add("--------------------------------------")
                ListBox1.Items.Add("--------------------------------------")
                Exit Sub
            End If

            ListBox1.Items.Add("--------------------------------------")
            ListBox1.Items.Add("--------------------------------------")

            CkDll = True
            Dim Rnt As Boolean, Rnt2 As Boolean
            Dim Result As Boolean, Result2 As Boolean

            CheckRegS1(Rnt, Result)
            CheckRegS2(Rnt2, Result2)
            ' With no entry in either registry location, Load ends without adding any license
            ' status line.
            If Rnt = False And Rnt2 = False Then Exit Sub
            ' Same precedence as in btnDel: either location holding an entry that is no longer
            ' valid shows the moved-out message plus the encrypted cancel note.
            If Rnt = True And Result = False Or Rnt2 = True And Result2 = False Then
                If English Then
                    ListBox1.Items.Add("***** License is moved out of This Computer. *****")
                Else
                    ListBox1.Items.Add("***** このパソコンはライセンスが外されました。 *****")
                End If
                ListBox1.Items.Add("--------------------------------------")
                '暗号化
                Dim Key As String = "<ENCRYPTION_KEY>"
                Dim EnTan As String
                Dim cryptoEngin2 As New Simple3Des(Key)
                EnTan = cryptoEngin2.EncryptData("HorikomiC-Sライセンス取消。")
                ListBox1.Items.Add(EnTan)

                ListBox1.Items.Add("--------------------------------------")
                Exit Sub
            End If

            ' Reached only when an entry exists and every existing entry is still valid.
            ListBox1.Items.Add("--------------------------------------")
            If English Then
                ListBox1.Items.Add("*** It has acquired a license. ***")
            Else
                ListBox1.Items.Add("*** ライセンス取得済 ***")
            End If

            ListBox1.Items.Add("--------------------------------------")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Opens or creates Software\Mnte under the key returned by GetKey(2), stopping with False if
    ''' either CreateSKey step yields Nothing, then stores the encrypted text "DelHorikomiC" as
    ''' value HoriC.
    ''' </summary>
    Private Function DelRegS1() As Boolean
        Dim Key As String = "<ENCRYPTION_KEY>"
        Dim cryptoEngin As New Simple3Des(Key)

        Dim R As Microsoft.Win32.RegistryKey
        R = GetKey(2)
        R = CreateSKey(R, "Software")
        If R Is Nothing Then
            Return False
        End If
        R = CreateSKey(R, "Mnte")
        If R Is Nothing Then
            Return False
        End If
        Dim Lincen As String
        Lincen = cryptoEngin.EncryptData("DelHorikomiC")
        ' Passes SetRegistry's success or failure straight back to btnDel, which stops at the
        ' first False.
        If SetRegistry(R, "HoriC", Lincen) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same steps as DelRegS1, but under GetKey(3) with subkeys SOFTWARE and BvupOD and value name
    ''' IpsjlpnjD; both locations receive the same encrypted marker text.
    ''' </summary>
    Private Function DelRegS2() As Boolean
        Dim Key As String = "<ENCRYPTION_KEY>"
        Dim cryptoEngin As New Simple3Des(Key)

        Dim R As Microsoft.Win32.RegistryKey
        R = GetKey(3)
        R = CreateSKey(R, "SOFTWARE")
        If R Is Nothing Then
            Return False
        End If
        R = CreateSKey(R, "BvupOD")
        If R Is Nothing Then
            Return False
        End If
        Dim Lincen As String
        Lincen = cryptoEngin.EncryptData("DelHorikomiC")
        If SetRegistry(R, "IpsjlpnjD", Lincen) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
