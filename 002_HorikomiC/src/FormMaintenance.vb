' Shows a maintenance dialog and can export PC details to a file. On load, it reads five encrypted
' lines from an .atn file beside the executable and five from a .bak file in the all-users
' application data folder, in step, and decrypts each line with Simple3Des. It then lists the
' program date, the RightCheck values and the .atn records, plus any .bak record that differs from
' its .atn partner. The Yes button collects WMI operating-system properties, the host and domain
' names and details for each adapter. It encrypts each line on its own and writes it to a text
' file the user picks. The global English flag chooses the language of every caption and message.
Imports System.IO
Imports System.Management
Imports System.Net.NetworkInformation


Public Class FormMaintenance

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnNo.Click

        ' Cancel path: closes the form without creating any file.
        Close()

    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnYes.Click

        Dim st0 As String
        Dim st1 As String
        ' This is the same key string used in FormMaintenance_Load, so both handlers build their
        ' Simple3Des object from identical input.
        Dim OrgKey As String = "<ENCRYPTION_KEY>"  '暗号化／復号化キー（パスワードと同じ）

        'Simple3Desクラスのインスタンスを作成する
        Dim objSimple3Des As Simple3Des = New Simple3Des(OrgKey)

        ' From here on, a runtime error moves execution to the next statement, so an unreadable
        ' property or a failed query does not stop the remaining lines from being attempted.
        On Error Resume Next

        SaveFileDialog1.FileName = "PCDATA.txt"
        If English Then
            SaveFileDialog1.Title = "Save file for PC Information."
        Else
            SaveFileDialog1.Title = "ＰＣ情報を保存します。"
        End If

        ' Cancelling the dialog skips everything, so no file is created or replaced.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim fn As String = SaveFileDialog1.FileName
            ' Opens the chosen path for writing, replacing any existing file of that name.
            Dim sw As New StreamWriter(fn)

            'テキストファイルにデータを書き込む
            Dim mos As New ManagementObjectSearcher("Select * From Win32_OperatingSystem")
            Dim moc As ManagementObjectCollection = mos.Get
            For Each mo As ManagementBaseObject In moc
                Dim pdc As PropertyDataCollection = mo.Properties
                For Each pd As PropertyData In pdc
                    ' There is one line per WMI property. A property whose Value is Nothing
                    ' concatenates as an empty string, giving just the name followed by "  =  ".
                    st0 = pd.Name & "  =  " & pd.Value

                    ' Each line is encrypted separately and written as its own text line, so the
                    ' file has to be decrypted line by line.
                    st1 = objSimple3Des.EncryptData(st0)
                    'テキストファイルに書き込む
                    sw.WriteLine(st1)
                Next
            Next

            'テキストファイルにデータを書き込む
            st0 = "    "
            ' Even blank separators are encrypted, so every line in the file is ciphertext.
            st1 = objSimple3Des.EncryptData(st0)
            'テキストファイルに書き込む
            sw.WriteLine(st1)

            Dim prop As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()
            ' Lists every interface the system reports, not only the ones that are up.
            Dim adaps As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

            st0 = "Interface information "
            st1 = objSimple3Des.EncryptData(st0)
            sw.WriteLine(st1)

            st0 = "      HostName  .................... : " & prop.HostName
            st1 = objSimple3Des.EncryptData(st0)
            sw.WriteLine(st1)

            st0 = "      DomainName ................... : " & prop.DomainName
            st1 = objSimple3Des.EncryptData(st0)
            sw.WriteLine(st1)

            st0 = "       "
            st1 = objSimple3Des.EncryptData(st0)
            sw.WriteLine(st1)


            Dim adap As NetworkInterface
            For Each adap In adaps
                Dim p As IPInterfaceProperties = adap.GetIPProperties()

                st0 = adap.Description
                st1 = objSimple3Des.EncryptData(st0)
                sw.WriteLine(st1)

                ' Builds an underline matching the description's length; for example, a
                ' 12-character description gives 12 "=" characters.
                st0 = "".PadLeft(adap.Description.Length, "="c)
                st1 = objSimple3Des.EncryptData(st0)
                sw.WriteLine(st1)

                st0 = "  Interface type .............. : " & adap.NetworkInterfaceType.ToString()
                st1 = objSimple3Des.EncryptData(st0)
                sw.WriteLine(st1)

                ' PhysicalAddress.ToString returns the hex digits without separators, and an
                ' interface without an address yields an empty string.
                st0 = "  Physical Address ............ : " & adap.GetPhysicalAddress.ToString
                st1 = objSimple3Des.EncryptData(st0)
                sw.WriteLine(st1)

            Next

            'テキストファイルにデータを書き込む
            st0 = " -------------------------------------------"
            st1 = objSimple3Des.EncryptData(st0)
            'テキストファイルに書き込む
            sw.WriteLine(st1)

            ' Closing flushes the buffered text to disk before the confirmation message appears.
            sw.Close()


            If English Then
                MsgBox("File is Created.")
            Else
                MsgBox("ファイルを作成しました。")
            End If

        End If


    End Sub

    Private Sub FormMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        ' The executable's folder, used below to locate the .atn file.
        Dim st0 As String = System.Windows.Forms.Application.StartupPath

        ' Elements run from 0 to 5. The loop fills elements 1 to 5, so record n of each file lands
        ' in element n.
        Dim AtnM(5) As String
        Dim BakN(5) As String
        Dim AtnFN As String
        Dim BakFN As String

        'データファイルから読み込んだデータを保管する
        Dim st8 As String
        Dim st9 As String

        Dim strKey As String = "<ENCRYPTION_KEY>"  '暗号化／復号化キー（パスワードと同じ）

        'Simple3Desクラスのインスタンスを作成する
        Dim objSimple3Des As Simple3Des = New Simple3Des(strKey)

        If English Then
            Me.Text = "Maintenance"
            Label1.Text = "Maintenance"
            btnYes.Text = "Make PC Information"
            btnNo.Text = "Cancel"
        End If

        'パス名とフアイル名を取得する
        BakFN = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\HorikomiC.bak"

        AtnFN = st0 & "\HorikomiC.atn"

        '項目を消去する
        ListBox1.Items.Clear()

        ListBox1.Items.Add("-----------------------------------------")
        If English Then
            ListBox1.Items.Add("  Program renewal date  :   " & ProgDate.ToLongDateString)    '更新日
        Else
            ListBox1.Items.Add("　　プログラム更新日　：　　" & ProgDate.ToLongDateString)    '更新日
        End If
        ListBox1.Items.Add("-----------------------------------------")
        If English Then
            ListBox1.Items.Add("The period of validity : " & RightCheck.MaxLimit.ToLongDateString)   '有効期限
            ListBox1.Items.Add("Trial period              : " & RightCheck.Hyokabi.ToString & " days")   '試用評価
        Else
            ListBox1.Items.Add("有効期限　 : " & RightCheck.MaxLimit.ToLongDateString)   '有効期限
            ListBox1.Items.Add("評価日数　 : " & RightCheck.Hyokabi.ToString & " 日")   '試用評価
        End If
        ListBox1.Items.Add("  ")

        'ファイルを開く
        Dim objFileA As New StreamReader(AtnFN)
        Dim objFileB As New StreamReader(BakFN)

        Dim lngCount As Integer
        ' Reads the two files in lockstep, so AtnM(n) and BakN(n) hold the decrypted record n of
        ' each file.
        For lngCount = 1 To 5

            'ファイルをレコード単位で読み込む
            st8 = objFileA.ReadLine
            st9 = objFileB.ReadLine

            '復号化する
            AtnM(lngCount) = objSimple3Des.DecryptData(st8)
            BakN(lngCount) = objSimple3Des.DecryptData(st9)

        Next

        '閉じる
        objFileA.Close()
        objFileB.Close()

        If English Then
            ' Records 2 to 5 from the .atn file are listed every time.
            ListBox1.Items.Add("Version             : " & AtnM(2))
            ListBox1.Items.Add("Start day          : " & AtnM(3))
            ListBox1.Items.Add("Last Used day    : " & AtnM(4))
            ListBox1.Items.Add("Management day : " & AtnM(5))
            ListBox1.Items.Add(" ------------------------------------ ")

            ' A .bak record is shown only when it differs from the .atn record at the same
            ' position. For example, if both files hold the same start day, only the .atn value
            ' appears; identical files add nothing after the separator.
            If AtnM(2) <> BakN(2) Then
                ListBox1.Items.Add("Version             : " & BakN(2))
            End If
            If AtnM(3) <> BakN(3) Then
                ListBox1.Items.Add("Start day          : " & BakN(3))
            End If
            If AtnM(4) <> BakN(4) Then
                ListBox1.Items.Add("Last Used day    : " & BakN(4))
            End If
            If AtnM(5) <> BakN(5) Then
                ListBox1.Items.Add("Management day : " & BakN(5))
            End If

        Else

            ' Uses the same layout and comparison rule as the English branch, with Japanese
            ' labels.
            ListBox1.Items.Add("バージョン　　　 : " & AtnM(2))
            ListBox1.Items.Add("使用開始日　　: " & AtnM(3))
            ListBox1.Items.Add("最終起動日　　: " & AtnM(4))
            ListBox1.Items.Add("ソフト管理日　　: " & AtnM(5))
            ListBox1.Items.Add(" ------------------------------------ ")

            If AtnM(2) <> BakN(2) Then
                ListBox1.Items.Add("バージョン　　 　: " & BakN(2))
            End If
            If AtnM(3) <> BakN(3) Then
                ListBox1.Items.Add("使用開始日　　: " & BakN(3))
            End If
            If AtnM(4) <> BakN(4) Then
                ListBox1.Items.Add("最終起動日　　: " & BakN(4))
            End If
            If AtnM(5) <> BakN(5) Then
                ListBox1.Items.Add("ソフト管理日　　: " & BakN(5))
            End If
        End If


    End Sub
End Class
