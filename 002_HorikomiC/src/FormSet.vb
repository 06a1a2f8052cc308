' Lets the user edit program-wide settings held in DispModule and CommonModule: the editor path,
' per-axis rapid move speeds, G00/G01 time corrections and the standard and maximum width factors.
' Load copies the current values into the text boxes and switches captions to English when
' CommonModule.English is set. SET checks every numeric field and writes them all back before
' closing, while CANCEL closes without writing them. The editor path is handled apart from the
' numbers: it is committed on every close, including cancel.
Imports System.IO

Public Class FormSet

    '---------------------------------------------------------------------------
    '　機能：エディター選択ボタン
    '　戻値：無し
    '---------------------------------------------------------------------------
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        ' Seeding the dialog with the current path opens it at the editor chosen before; if the
        ' dialog is cancelled, the text box keeps its old value.
        OpenFileDialog1.FileName = txtEditor.Text
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            txtEditor.Text = OpenFileDialog1.FileName

        End If

    End Sub

    '---------------------------------------------------------------------------
    '　機能：ＯＫボタンが押された時
    '　戻値：無し
    '---------------------------------------------------------------------------
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click

        ' All fields are converted first. If any text is empty or non-numeric, nothing is stored
        ' and the form stays open. CInt rounds rather than truncates.
        Dim valFastX As Integer, valFastY As Integer, valFastZ As Integer
        Dim valG00 As Double, valG01 As Double
        Dim valStdHi As Integer, valMaxHi As Integer
        Try
            valFastX = CInt(txtFastX.Text)
            valFastY = CInt(txtFastY.Text)
            valFastZ = CInt(txtFastZ.Text)
            valG00 = CDbl(txtG00.Text)
            valG01 = CDbl(txtG01.Text)
            valStdHi = CInt(txtStdHi.Text)
            valMaxHi = CInt(txtMaxHi.Text)
        Catch ex As Exception
            If CommonModule.English Then
                MsgBox("Please enter a valid number.", , "warning!")
            Else
                MsgBox("数値を正しく入力してください。", , "警告！")
            End If
            Exit Sub
        End Try

        ' Values are written only after every conversion succeeded, so a bad entry in txtMaxHi
        ' cannot leave FastX already changed.
        DispModule.FastX = valFastX
        DispModule.FastY = valFastY
        DispModule.FastZ = valFastZ
        DispModule.G00Hosei = valG00
        DispModule.G01Hosei = valG01
        CommonModule.StdHi = valStdHi
        CommonModule.MaxHi = valMaxHi

        ' Closing raises FormClosing, which stores the editor path separately from the values
        ' above.
        Me.Close()

    End Sub

    '---------------------------------------------------------------------------
    '　機能：このフォームが閉じる時
    '　戻値：無し
    '---------------------------------------------------------------------------
    Private Sub FormSet_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing

        ' This runs on every close path (SET, CANCEL or the window's close button), so the path is
        ' committed even when numeric edits are dropped. An empty or missing path warns and clears
        ' UseEditor but does not stop the form from closing.
        If File.Exists(txtEditor.Text) Then

            CommonModule.UseEditor = txtEditor.Text

        Else

            If CommonModule.English Then
                MsgBox("There is No Editor.", , "warning!")
            Else
                MsgBox("使用エディターが存在しません。", , "警告！")
            End If

            CommonModule.UseEditor = ""

        End If

    End Sub

    '---------------------------------------------------------------------------
    '　機能：フォームが開いた時
    '　戻値：無し
    '---------------------------------------------------------------------------
    Private Sub FormSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtEditor.Text = CommonModule.UseEditor

        txtFastX.Text = DispModule.FastX
        txtFastY.Text = DispModule.FastY
        txtFastZ.Text = DispModule.FastZ
        ' ToString formats with the current culture, the same culture CDbl parses with on SET, so
        ' an unchanged value converts back.
        txtG00.Text = DispModule.G00Hosei.ToString
        txtG01.Text = DispModule.G01Hosei.ToString

        txtStdHi.Text = CommonModule.StdHi
        txtMaxHi.Text = CommonModule.MaxHi

        ' When English is off, the designer captions stay as they are.
        If CommonModule.English Then
            Me.Text = "Parameter Set"
            Label1.Text = "Editor for Use:"
            Label3.Text = "Rapid Move Speed of NC Machine"
            Label4.Text = "X axis"
            Label5.Text = "Y axis"
            Label6.Text = "Z axis"
            Label10.Text = "G00 time revision"
            Label11.Text = "    G01 time revision"
            Label12.Text = "sec"
            Label13.Text = "sec"
            Label15.Text = "Max width = Tool Dia x"
            Label16.Text = "Std width = Tool Dia x"
            btnSelect.Text = "SELECT"
            btnEnd.Text = "SET"
            btnCancel.Text = "CANCEL"
        End If

    End Sub

    '---------------------------------------------------------------------------
    '　機能：キャンセルボタン
    '　戻値：無し
    '---------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Numeric settings are not written, but FormClosing still runs and updates the editor
        ' path.
        Me.Close()

    End Sub

End Class
