' Main menu form for a set of machining tools. On load it claims a named system mutex so that only
' one copy runs. It then reads the language and parameter settings from ini files in the start-up
' folder into shared settings and captions every control in Japanese or English. Each tool button
' runs UserCheckRight before opening its own form. On close, only the copy that owns the mutex
' writes the parameters back. Hyoji must run again whenever English changes.
Imports System.IO
Imports System.Threading
Imports HorikomiC_UserMath

Public Class FormMain

    ''' <summary>
    ''' Named system-wide as "Horikomi2". It is created in FormMain_Load, and its handle is closed
    ''' in both branches of FormMain_FormClosing.
    ''' </summary>
    Private objMutex As Threading.Mutex
    ''' <summary>
    ''' Set to True only after WaitOne succeeds. FormClosing reads it to decide whether to save, so
    ''' a second copy that shuts itself down never overwrites the running copy's Parameter.ini.
    ''' </summary>
    Private blnMutexOwned As Boolean = False

    Private Sub btnEnd_Click(sender As System.Object, e As System.EventArgs) Handles btnEnd.Click

        ' Close raises FormClosing, which saves the settings first. Application.Exit then ends the
        ' message loop for any other open forms.
        Me.Close()
        Application.Exit()

    End Sub
    Private Sub FormMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Parameter.ini is rewritten on every close of the copy that holds the mutex. The line order
        ' here must match the reads in FormMain_Load.
        If blnMutexOwned = False Then
            ' This copy never acquired the mutex, so it only closes its handle and skips the save.
            objMutex.Close()
            Exit Sub
        End If
        ' The StreamWriter replaces the whole file. Curdr is the start-up folder set in
        ' FormMain_Load.
        Dim wkFile As New StreamWriter(Curdr + "\Parameter.ini")
        wkFile.WriteLine(UseEditor)
        wkFile.WriteLine(FastX)
        wkFile.WriteLine(FastY)
        wkFile.WriteLine(FastZ)
        wkFile.WriteLine(G00Hosei)
        wkFile.WriteLine(G01Hosei)

        wkFile.WriteLine(StdHi)
        wkFile.WriteLine(MaxHi)
        wkFile.Close()
        objMutex.Close()
    End Sub
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' initiallyOwned is False, and WaitOne(0) then tries to take the mutex without waiting. It
        ' returns False at once if another process holds it.
        objMutex = New Threading.Mutex(False, "Horikomi2")
        If (objMutex.WaitOne(0, False) = False) Then
            ' Language.ini has not been read yet at this point, so the message language follows
            ' English's starting value.
            If English = True Then
                MessageBox.Show("Already Program has started!")
            Else
                MessageBox.Show("すでにアプリケーションが起動しています。")
            End If

            ' Close here still runs FormClosing, but blnMutexOwned is False, so no settings are
            ' written.
            Me.Close()
            Exit Sub
        End If
        blnMutexOwned = True

        '言語設定ファイル読み込み
        Try
            ' FormClosing needs Curdr for the save path, so it must be set before any file access.
            Curdr = Application.StartupPath

            Dim wkFile As StreamReader
            If (File.Exists(Curdr + "\Language.ini") = True) Then
                wkFile = New StreamReader(Curdr + "\Language.ini")
                Dim wkStr As String = ""
                Dim wkStr2 As String = ""
                wkStr = wkFile.ReadLine
                wkStr2 = wkFile.ReadLine
                wkFile.Close()

                ' Only an exact "ENGLISH" on the first line selects English. An empty file gives
                ' Nothing, which selects Japanese.
                If wkStr = "ENGLISH" Then
                    English = True
                Else
                    English = False
                End If
                ' Only an exact "OFF" hides the toggle. A missing second line gives Nothing, so
                ' the button is shown.
                If wkStr2 = "OFF" Then
                    LangButton = False
                Else
                    LangButton = True
                End If
                If LangButton = True Then
                    btnEnglish.Visible = True
                    ' The caption names the language the button switches to, not the current one.
                    ' For example, when English is True it reads "Japanese".
                    If English = True Then
                        btnEnglish.Text = "Japanese"
                    Else
                        btnEnglish.Text = "English"
                    End If


                Else
                    btnEnglish.Visible = False
                End If


            End If

            If (File.Exists(Curdr + "\Parameter.ini") = True) Then

                ' The lines are read in the same order FormClosing writes them. If the file has
                ' fewer lines, ReadLine returns Nothing for each missing one.
                wkFile = New StreamReader(Curdr + "\Parameter.ini")

                UseEditor = wkFile.ReadLine
                FastX = wkFile.ReadLine
                FastY = wkFile.ReadLine
                FastZ = wkFile.ReadLine
                G00Hosei = wkFile.ReadLine
                G01Hosei = wkFile.ReadLine

                StdHi = wkFile.ReadLine()
                MaxHi = wkFile.ReadLine()
                wkFile.Close()

            End If
            ' Hyoji runs only when both reads succeed. If Language.ini is missing, English keeps
            ' its starting value.
            Call Hyoji()
        Catch EX As Exception
            ' Any failure while reading either file lands here with one message naming both files.
            ' The form then stays open with the designer's captions.
            MsgBox(Curdr + "\Language.iniまたは、Parameter.iniファイルが読めません。" + vbCrLf + EX.Message)

        End Try

    End Sub
    Private Sub btnSikaku_Click(sender As System.Object, e As System.EventArgs) Handles btnSikaku.Click
        ' The form is built before the rights check. When UserCheckRight returns False it is never
        ' shown. The other tool buttons follow the same pattern.
        Dim fSub As New FormSikakuana
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub

    Private Sub btnSikaku2_Click(sender As System.Object, e As System.EventArgs) Handles btnSikaku2.Click
        Dim fSub As New FormSikakuana2
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub
    Private Sub btmSumitori_Click(sender As System.Object, e As System.EventArgs) Handles btnSumitori.Click
        Dim fSub As New FormSumitori
        If UserCheckRight() = False Then Exit Sub
        fSub.ShowDialog()


    End Sub

    Private Sub btnNagaana_Click(sender As System.Object, e As System.EventArgs) Handles btnNagaana.Click
        Dim fSub As New FormNagaAna
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub

    Private Sub btnKey_Click(sender As System.Object, e As System.EventArgs) Handles btnKey.Click
        Dim fSub As New FormKey
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub
    Private Sub btnKey2_Click(sender As System.Object, e As System.EventArgs) Handles btnKey2.Click
        Dim fSub As New FormKey2
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub

    Private Sub btnAngle_Click(sender As System.Object, e As System.EventArgs) Handles btnAngle.Click
        Dim fsub As New FormAngle
        If UserCheckRight() = False Then Exit Sub

        ' Show is modeless, so this form can stay open while the main menu remains usable. A new
        ' instance opens on each click.
        fsub.Show()

    End Sub

    Private Sub btnGetCenter_Click(sender As System.Object, e As System.EventArgs) Handles btnGetCenter.Click
        Dim fSub As New FormGetCenter
        If UserCheckRight() = False Then Exit Sub

        ' Also modeless, like the angle form, so several center-calculation windows can be open at
        ' once.
        fSub.Show()

    End Sub

    Private Sub btnKonoji_Click(sender As System.Object, e As System.EventArgs) Handles btnKonoji.Click
        Dim fSub As New FormOpenSikaku
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub

    Private Sub btnUmizo_Click(sender As System.Object, e As System.EventArgs) Handles btnUmizo.Click
        Dim fSub As New FormUmizo
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub

    Private Sub btnLchara_Click(sender As System.Object, e As System.EventArgs) Handles btnLchara.Click
        Dim fSub As New FormLcharacter
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub

    Private Sub btnLine_Click(sender As System.Object, e As System.EventArgs) Handles btnLine.Click
        Dim fSub As New FormLine
        If UserCheckRight() = False Then Exit Sub

        fSub.ShowDialog()

    End Sub
    Private Sub btnNcDisp_Click(sender As System.Object, e As System.EventArgs) Handles btnNcDisp.Click
        ' Using disposes the form when the block exits, including on the early Exit Sub when
        ' rights are refused.
        Using fsub As New FormNCdisp
        If UserCheckRight() = False Then Exit Sub

        fsub.ShowDialog()

        End Using
    End Sub

    Private Sub btnMainte_Click(sender As System.Object, e As System.EventArgs) Handles btnMainte.Click
        ' Unlike the tool buttons, maintenance opens without a UserCheckRight call.
        Dim fSub As New UserFormMente
        fSub.ShowDialog()
    End Sub

    Private Sub btnEnglish_Click(sender As System.Object, e As System.EventArgs) Handles btnEnglish.Click
        ' The toggle changes English only for this session. Nothing here writes it back to
        ' Language.ini.
        If English = True Then
            English = False
            btnEnglish.Text = "English"
        Else
            English = True
            btnEnglish.Text = "Japanese"
        End If

        Call Hyoji()

    End Sub
    Private Sub Hyoji()
        ' Every caption is set in both branches, so switching back and forth leaves no stale text.
        ' Panel2 is shown only in Japanese and Panel4 only in English.
        If English = True Then
            Me.Text = "Dig Slots (Tool Center)  Ramping cut "
            Label1.Text = "Dig Slots (Tool Center)"
            Label2.Text = "Rectangle, Long hole, etc"
            Label3.Text = "New Information"
            Panel2.Visible = False
            Panel4.Visible = True
            btnMainte.Text = "Maintenance"
            btnSet.Text = "Parameter"
            btnSikaku.Text = "RECTANGLE"
            btnSikaku2.Text = "RECTANGL2"
            btnSumitori.Text = "CORNER"
            btnNagaana.Text = "LONG HOLE"
            btnAngle.Text = "ANGLE ROT"
            btnGetCenter.Text = "CENTER"
            btnKey.Text = "KEYWAY"
            btnKey2.Text = "KEYWAY2"
            btnKonoji.Text = "OPEN RECT"
            btnUmizo.Text = "U SLOT"
            btnLchara.Text = "L SLOT"
            btnLine.Text = "LINE"
            btnNcDisp.Text = "Display NC data (Multi)"
            btnEnd.Text = "END"
        Else
            Me.Text = "掘り込み(工具中心）　ランピング加工　"
            Label1.Text = "掘り込み(工具中心）"
            Label2.Text = "４角穴、長穴、ｅｔｃ"
            Label3.Text = " 　　　最新情報"
            Panel2.Visible = True
            Panel4.Visible = False
            btnMainte.Text = "メンテナンス"
            btnSet.Text = "設定"
            btnSikaku.Text = "４角穴"
            btnSikaku2.Text = "４角穴２"
            btnSumitori.Text = "隅取り"
            btnNagaana.Text = "長穴"
            btnAngle.Text = "角度変換"
            btnGetCenter.Text = "中心計算"
            btnKey.Text = "キー溝"
            btnKey2.Text = "キー溝２"
            btnKonoji.Text = "コの字"
            btnUmizo.Text = "Ｕ溝"
            btnLchara.Text = "Ｌ字"
            btnLine.Text = "直線"
            btnNcDisp.Text = "ＮＣ作図（重ね書き）"
            btnEnd.Text = "終了"
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Each click opens another modeless FormWeb instance.
        Dim fSub As New FormWeb
        fSub.Show()

    End Sub

    Private Sub btnSet_Click(sender As System.Object, e As System.EventArgs) Handles btnSet.Click
        ' The parameter form opens modally with no rights check. Using disposes it once the dialog
        ' closes.
        Using fSub As New FormSet
        fSub.ShowDialog()

        End Using
    End Sub
End Class
