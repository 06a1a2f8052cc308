' Drives a corner-cutting form. On load it restores its parameters from Sumitori.ini and its grid
' points from SumitoriData.ini, both in the startup folder. Its buttons check input through
' analysis(0) before they preview or time the rough, finish or confirmation NC files. A preview
' first chooses the approach radius Apr2. ZukeiPlot then writes outline records for every grid
' point into File9, and ncplotC runs on the chosen NC file before the graph dialog opens.
' ZukeiPlot and the CornerType handlers share the writer Ssw and the current point values Xv, Yv,
' Zv and zvw, so these must be set before a handler runs.
Imports HorikomiC_UserMath
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class FormSumitori
    Inherits Form

    Private Sub FormSumitori_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' sr is declared outside the Try so the Catch block can close a reader that a failed read
        ' left open.
        Dim sr As StreamReader = Nothing
        Dim senddata As String

        ' Both settings files are looked up in the executable's startup folder, not the working
        ' directory.
        Curdr = Application.StartupPath
        Try
            If File.Exists(Curdr & "\Sumitori.ini") Then
                '///////////////////////////////////////
                'ファイルから読み込む
                '///////////////////////////////////////
                sr = New StreamReader(Curdr & "\Sumitori.ini")
                ' Values are read by position, one per line, in exactly this order, so adding or
                ' removing a line in the file shifts every later value into the wrong control.
                txtDia.Text = sr.ReadLine
                txtD.Text = sr.ReadLine
                txtPitch.Text = sr.ReadLine
                txtFeed.Text = sr.ReadLine
                txtSpeed.Text = sr.ReadLine
                txtD2.Text = sr.ReadLine
                txtKaisu.Text = sr.ReadLine
                txtFeed2.Text = sr.ReadLine
                txtSpeed2.Text = sr.ReadLine

                txtZrapid.Text = sr.ReadLine
                txtAprR.Text = sr.ReadLine()
                txtZFchange.Text = sr.ReadLine()  'Z下げ切り上げ

                txtRH.Text = sr.ReadLine()
                txtFH.Text = sr.ReadLine()
                txtYoko.Text = sr.ReadLine()
                txtTate.Text = sr.ReadLine()
                txtCornerR.Text = sr.ReadLine()
                txtSpace.Text = sr.ReadLine()
                txtExtend.Text = sr.ReadLine()
                txtPreToolR.Text = sr.ReadLine()
                CmboxRD.Text = sr.ReadLine()
                CmboxRU.Text = sr.ReadLine()
                CmboxLU.Text = sr.ReadLine()
                CmboxLD.Text = sr.ReadLine()

                ' These three flags are converted with CInt, so a non-numeric line throws and
                ' jumps to the Catch, skipping the remaining reads and the English captions.
                G92 = CInt(sr.ReadLine)
                DataUnit = CInt(sr.ReadLine)
                NCflag = CInt(sr.ReadLine)

                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                ' DataUnit 1 selects rbnUnit1, 2 selects rbnUnit1000, and any other value,
                ' including 0, falls back to rbnUnit100.
                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    rbnUnit100.Checked = True
                End If
                ' Only an NCflag of exactly 1 selects rbnNC; every other value selects rbnNoNC.
                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If
                ' The folder and the three file names follow the three flags, so they are the last
                ' four lines read from the file.
                txtDir.Text = sr.ReadLine
                txtFile.Text = sr.ReadLine
                txtFile2.Text = sr.ReadLine
                txtFile3.Text = sr.ReadLine
                sr.Close()
                sr = Nothing


            End If

            If File.Exists(Curdr & "\SumitoriData.ini") Then
                '///////////////////////////////////////
                'ファイルから読み込む
                '///////////////////////////////////////
                sr = New StreamReader(Curdr & "\SumitoriData.ini")
                ' cnt is the index of the row just added, so file lines fill grid rows in order
                ' from index 0 when the grid starts empty.
                Dim cnt As Integer = 0

                While True
                    senddata = sr.ReadLine()
                    If senddata Is Nothing Then
                        Exit While
                    End If
                    Dim str() As String
                    '文字列をスペースで区切る
                    str = senddata.Split(Chr(32))
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, cnt).Value = CDbl(str(0))
                    DataGridView1.Item(1, cnt).Value = CDbl(str(1))
                    DataGridView1.Item(2, cnt).Value = CDbl(str(2))
                    DataGridView1.Item(3, cnt).Value = CDbl(str(3))
                    cnt = cnt + 1
                End While
                sr.Close()
                sr = Nothing
            End If

            ' The English captions are applied inside the Try, after both files are read, so a
            ' read failure leaves the Japanese captions in place.
            If English Then
                Text = "CORNER CUT (TOOL CENTER)"
                Label1.Text = "CORNER CUT (TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label6.Text = "Z Down"
                Label3.Text = "Approach R"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"

                Label37.Text = "Rough  Height(+)"
                Label38.Text = "Finish Height(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
                Label35.Text = "Corner R"
                Label36.Text = "Angle"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder :"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Remainder :"
                Label25.Text = "Cut Times :"
                Label24.Text = "Times"
                Label32.Text = "Feed Rate :"
                Label28.Text = "Spindle Speed :"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label11.Text = "Previos Cutter R"
                Label12.Text = "Space"
                Label43.Text = "Extend"
                Label46.Text = "Horizontal"
                Label47.Text = "Vertical"
                Label48.Text = "Type0 = No Cut"
                Label4.Text = "When No D Point"

                rbnNC.Text = "NC Data"
                rbnNoNC.Text = "Others"
                btnRead.Text = "Add Read Data"
                btnWrite.Text = "Write Data"
                btnClear.Text = "Clear Data"
                btnInsert.Text = "Insert Line"
                btnInputZ.Text = "Input Z Value"

                btnSelect.Text = "SELECT"
                Label17.Text = "Write Folder"
                Label42.Text = "Comfirm File Name"
                Label16.Text = "Roughing Fie Name"
                Label15.Text = "Finish File Name"


                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"

                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                BtnDisp.Text = "ROUGHING"
                BtnDisp2.Text = "FINISH"
                btnKakunin.Text = "CONFIRM"
                DataGridView1.Columns(3).HeaderText = "Angle"

            End If

        Catch ex As Exception
            ' Closes a reader left open when an exception occurred partway through a file, so the
            ' file is not left locked.
            If sr IsNot Nothing Then
                sr.Close()
                sr = Nothing
            End If
            If English Then
                MsgBox(Curdr & "\Sumitori.ini or \SumitoriData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Sumitori.iniまたは、\SumitoriData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    Private Sub BtnDisp_Click(sender As Object, e As EventArgs) Handles BtnDisp.Click

        ' The dialog is created before validation, and Using disposes it on every exit path,
        ' including the early Returns.
        Using frmshow As New FormGraphSumitori

        Dim ret As Boolean

        ' Only a True result from analysis(0) lets the preview continue; a False result exits
        ' without a message here.
        ret = analysis(0)

        If ret = True Then
            If Not File.Exists(FilePath) Then
                If English Then
                    MessageBox.Show("There is no Roughing file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りファイル名が存在しません。", "確認")
                End If
                Return
            End If

            ' Approach arcs are dropped when the approach radius is not larger than tool radius
            ' plus remainder; for example, AprR 5, CutR 4.8 and Nokoshi 0.2 give 5 <= 5, so Apr2
            ' becomes 0 and no approach arcs are written.
            If AprR <= (CutR + Nokoshi) Then
                Apr2 = 0
            Else
                Apr2 = AprR
            End If

            ' Flag 1 makes ZukeiPlot lower the second outline copy by RoughH; File9 is written
            ' before ncplotC runs and before the dialog opens.
            ZukeiPlot(1)


            ' A return value of 1 from ncplotC is treated as an error, and the dialog is then not
            ' shown.
            If (ncplotC(FilePath) = 1) Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Return
            End If
            frmshow.ShowDialog()
        End If

        End Using
    End Sub

    Private Sub BtnDisp2_Click(sender As Object, e As EventArgs) Handles BtnDisp2.Click
        Using frmshow As New FormGraphSumitori

        Dim ret As Boolean

        ret = analysis(0)

        If ret = True Then
            If Not File.Exists(FilePath2) Then
                If English Then
                    MessageBox.Show("There is no Finish File.", "Confirmation")
                Else
                    MessageBox.Show("仕上げファイル名が存在しません。", "確認")
                End If
                Return
            End If

            ' This differs from the roughing preview only in using the finish tool's CutR2 and
            ' Nokoshi2 and in ZukeiPlot(2), which lowers by FinishH.
            If AprR <= (CutR2 + Nokoshi2) Then
                Apr2 = 0
            Else
                Apr2 = AprR
            End If

            ZukeiPlot(2)


            If (ncplotC(FilePath2) = 1) Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Return
            End If
            frmshow.ShowDialog()
        End If
        End Using
    End Sub

    Private Sub btnKakunin_Click(sender As Object, e As EventArgs) Handles btnKakunin.Click
        Using frmshow As New FormGraphSumitori

        Dim ret As Boolean

        ret = analysis(0)

        If ret = True Then
            If Not File.Exists(FilePath3) Then
                If English Then
                    MessageBox.Show("There is no Confirmation File.", "Confirmation")
                Else
                    MessageBox.Show("確認ファイル名が存在しません。", "確認")
                End If
                Return
            End If

            ' The confirmation preview reuses the roughing tool's radius, remainder and height;
            ' only the NC file passed to ncplotC differs.
            If AprR <= (CutR + Nokoshi) Then
                Apr2 = 0
            Else
                Apr2 = AprR
            End If

            ZukeiPlot(1)


            If (ncplotC(FilePath3) = 1) Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Return
            End If
            frmshow.ShowDialog()
        End If

        End Using
    End Sub
    Private Sub BtnTimeA_Click(sender As Object, e As EventArgs) Handles BtnTimeA.Click
        Using frmshow As New FormNcTime
        ' analysis(0) must succeed before the file check and the time calculation run.
        If analysis(0) = False Then Return
        If Not File.Exists(FilePath) Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        ' Pmd(3) takes RapidZ before GetNcTime is called, and a return value of 1 from GetNcTime
        ' stops before the dialog opens.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Return
        End If
        ' The dialog shows the name typed in txtFile, not the full FilePath.
        frmshow.LblFile.Text = txtFile.Text
        frmshow.ShowDialog()
        End Using
    End Sub

    Private Sub BtnTimeS_Click(sender As Object, e As EventArgs) Handles BtnTimeS.Click
        Using frmshow As New FormNcTime
        If analysis(0) = False Then Return
        If Not File.Exists(FilePath2) Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Return
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Return
        End If
        ' As with roughing, the label shows the text of txtFile2 rather than FilePath2.
        frmshow.LblFile.Text = txtFile2.Text
        frmshow.ShowDialog()
        End Using
    End Sub

    '****図形表示のための属性を求める*****
    Private Sub ZukeiPlot(ByVal flag As Integer)
        Dim ret As Boolean
        ' analysis(0) runs again here even though every caller has just run it, so the values read
        ' below are always freshly validated.
        ret = analysis(0)
        If ret = True Then
            ' Ssw is the field the CornerType handlers write through, so it must be open before
            ' the loop; File9 is overwritten on each call.
            Ssw = New StreamWriter(Curdr + "\File9")
            Try
            'クリア
            Area1.clear()
            '座標の数だけループ
            For i As Integer = 0 To Num - 1
                'DataGridの値を代入
                Xv = CDbl(DataGridView1.Item(0, i).Value)
                ' Each grid row gives an X and Y offset that is added to every outline point, a Z
                ' height, and an angle.
                Yv = CDbl(DataGridView1.Item(1, i).Value)
                Zv = CDbl(DataGridView1.Item(2, i).Value)
                Av = CDbl(DataGridView1.Item(3, i).Value)

                Angle = Av 'Angleに代入

                If flag = 1 Then
                    ' For example, Zv 10 with RoughH 2 gives zvw 8, the height of the second
                    ' outline copy.
                    zvw = Zv - RoughH
                Else
                    zvw = Zv - FinishH
                End If

                ' ia and angL are filled and rot3dp is called with the row's angle once per row,
                ' before that row's four corners are drawn.
                ia(1) = 1
                ia(2) = 0
                angL(1) = Angle
                rot3dp(ia, angL)
                bxy(1) = 0
                bxy(2) = 0
                bxy(3) = 0
                For i1 As Integer = 1 To 4
                    ' CornerType(1..4) chooses a pattern for each corner; any value outside 1 to
                    ' 4, such as 0, writes nothing for that corner.
                    If CornerType(i1) = 1 Then
                        CornerType1P(i1)
                    ElseIf CornerType(i1) = 2 Then
                        CornerType2P(i1)
                    ElseIf CornerType(i1) = 3 Then
                        CornerType3P(i1)
                    ElseIf CornerType(i1) = 4 Then
                        CornerType4P(i1)
                    End If


                Next
            Next
            ' The -9999 line ends the record list; the Finally block closes the writer even if a
            ' grid value fails to convert.
            Ssw.WriteLine("-9999")
            Finally
                Ssw.Close()
            End Try
        End If
    End Sub
    '*******パターン１の素図作成*********
    Private Sub CornerType1P(ByVal DataNo As Integer)
        Dim x(10) As Double
        Dim y(10) As Double

        ' Vij is Apr2 divided by Root2 and is used as an equal X and Y offset to place approach
        ' points 3 and 9; it is 0 when Apr2 is 0.
        Vij = Apr2 / Root2

        ' Corner 1 is at (+Yoko2, -Tate2). Point 1 lies PreToolR inside the corner, 4 and 8 lie on
        ' the two edges, 5 and 6 end the CornerR arc centred at 7, and 10 centres the exit arc.
        ' For example, Yoko2 50, Tate2 30, PreToolR 5, Extend 2, CornerR 3 and Apr2 0 give 1
        ' (45,-25), 4 (43,-30), 5 (47,-30), 6 (50,-27), 7 (47,-27) and 8 (50,-23).
        If DataNo = 1 Then
            x(1) = Yoko2 - PreToolR
            y(1) = -Tate2 + PreToolR
            x(2) = x(1) - Extend
            If Apr2 = 0 Then
                y(2) = y(1)
            Else
                y(2) = -Tate2 + Apr2
            End If
            x(3) = x(2) - Vij
            y(3) = y(2) - Vij
            x(4) = x(2)
            y(4) = -Tate2
            x(5) = Yoko2 - CornerR
            y(5) = y(4)
            x(6) = Yoko2
            y(6) = -Tate2 + CornerR
            x(7) = x(5)
            y(7) = y(6)
            x(8) = x(6)
            y(8) = -Tate2 + PreToolR + Extend

            If Apr2 = 0 Then
                x(10) = x(1)
            Else
                x(10) = Yoko2 - Apr2
            End If
            y(10) = y(8)
            x(9) = x(10) + Vij
            y(9) = y(10) + Vij
        ElseIf DataNo = 2 Then
            x(1) = Yoko2 - PreToolR
            y(1) = Tate2 - PreToolR
            If Apr2 = 0 Then
                x(2) = x(1)
            Else
                x(2) = Yoko2 - Apr2
            End If
            y(2) = y(1) - Extend
            x(3) = x(2) + Vij
            y(3) = y(2) - Vij
            x(4) = Yoko2
            y(4) = y(2)
            x(5) = x(4)
            y(5) = Tate2 - CornerR
            x(6) = Yoko2 - CornerR
            y(6) = Tate2
            x(7) = x(6)
            y(7) = y(5)
            x(8) = Yoko2 - PreToolR - Extend
            y(8) = y(6)
            x(10) = x(8)
            If Apr2 = 0 Then
                y(10) = y(1)
            Else
                y(10) = Tate2 - Apr2
            End If
            x(10) = x(8)
            x(9) = x(10) - Vij
            y(9) = y(10) + Vij
        ElseIf DataNo = 3 Then '第2象限
            x(1) = -Yoko2 + PreToolR
            y(1) = Tate2 - PreToolR
            x(2) = x(1) + Extend
            If Apr2 = 0 Then
                y(2) = y(1)
            Else
                y(2) = Tate2 - Apr2
            End If
            x(3) = x(2) + Vij
            y(3) = y(2) + Vij
            x(4) = x(2)
            y(4) = Tate2
            x(5) = -Yoko2 + CornerR
            y(5) = y(4)
            x(6) = -Yoko2
            y(6) = Tate2 - CornerR
            x(7) = x(5)
            y(7) = y(6)
            x(8) = x(6)
            y(8) = Tate2 - PreToolR - Extend

            If Apr2 = 0 Then
                x(10) = x(1)
            Else
                x(10) = -Yoko2 + Apr2
            End If
            y(10) = y(8)
            x(9) = x(10) - Vij
            y(9) = y(10) - Vij
        ElseIf DataNo = 4 Then '第3象限
            x(1) = -Yoko2 + PreToolR
            y(1) = -Tate2 + PreToolR
            If Apr2 = 0 Then
                x(2) = x(1)
            Else
                x(2) = -Yoko2 + Apr2
            End If
            y(2) = y(1) + Extend
            x(3) = x(2) - Vij
            y(3) = y(2) + Vij
            x(4) = -Yoko2
            y(4) = y(2)
            x(5) = x(4)
            y(5) = -Tate2 + CornerR
            x(6) = -Yoko2 + CornerR
            y(6) = -Tate2
            x(7) = x(6)
            y(7) = y(5)
            x(8) = -Yoko2 + PreToolR + Extend
            y(8) = y(6)

            x(10) = x(8)
            If Apr2 = 0 Then
                y(10) = y(1)
            Else
                y(10) = y(8) + Apr2
            End If
            x(9) = x(10) + Vij
            y(9) = y(10) - Vij
        End If

        ' All ten points, including the unused ones, pass through gorot2 with an angle of 0 before
        ' output.
        Dim Ang As Double = 0
        For i1 As Integer = 1 To 10
            gorot2(x(i1), y(i1), Ang) '回転補正
        Next

        ' A "-9988" record holds an arc's centre X and Y, its radius, the value 3, then start and
        ' end X Y Z; a "1011" record holds a line's start and end X Y Z. Every X and Y is offset
        ' by Xv and Yv.
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(2) & " " & Yv + y(2) & " " & Apr2 & " " & 3 _
                   & " " & Xv + x(3) & " " & Yv + y(3) & " " & Zv _
                   & " " & Xv + x(4) & " " & Yv + y(4) & " " & Zv)
        End If
        ' The edge line, the corner arc and the other edge line are written at the row's Zv,
        ' between the optional entry and exit approach arcs.
        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + x(4) & " " & Yv + y(4) & " " & Zv _
                  & " " & Xv + x(5) & " " & Yv + y(5) & " " & Zv)
        Ssw.WriteLine("-9988")
        Ssw.WriteLine(Xv + x(7) & " " & Yv + y(7) & " " & CornerR & " " & 3 _
                  & " " & Xv + x(5) & " " & Yv + y(5) & " " & Zv _
                  & " " & Xv + x(6) & " " & Yv + y(6) & " " & Zv)
        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + x(6) & " " & Yv + y(6) & " " & Zv _
                  & " " & Xv + x(8) & " " & Yv + y(8) & " " & Zv)
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(10) & " " & Yv + y(10) & " " & Apr2 & " " & 3 _
                    & " " & Xv + x(8) & " " & Yv + y(8) & " " & Zv _
                    & " " & Xv + x(9) & " " & Yv + y(9) & " " & Zv)
        End If

        ' The same outline is written again at zvw, which is Zv lowered by RoughH or FinishH
        ' depending on the ZukeiPlot flag.
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(2) & " " & Yv + y(2) & " " & Apr2 & " " & 3 _
                   & " " & Xv + x(3) & " " & Yv + y(3) & " " & zvw _
                   & " " & Xv + x(4) & " " & Yv + y(4) & " " & zvw)
        End If
        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + x(4) & " " & Yv + y(4) & " " & zvw _
                  & " " & Xv + x(5) & " " & Yv + y(5) & " " & zvw)
        Ssw.WriteLine("-9988")
        Ssw.WriteLine(Xv + x(7) & " " & Yv + y(7) & " " & CornerR & " " & 3 _
                  & " " & Xv + x(5) & " " & Yv + y(5) & " " & zvw _
                  & " " & Xv + x(6) & " " & Yv + y(6) & " " & zvw)
        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + x(6) & " " & Yv + y(6) & " " & zvw _
                  & " " & Xv + x(8) & " " & Yv + y(8) & " " & zvw)
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(10) & " " & Yv + y(10) & " " & Apr2 & " " & 3 _
                    & " " & Xv + x(8) & " " & Yv + y(8) & " " & zvw _
                    & " " & Xv + x(9) & " " & Yv + y(9) & " " & zvw)
        End If
    End Sub

End Class
