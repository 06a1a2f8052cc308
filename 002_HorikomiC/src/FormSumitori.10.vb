' Builds the tool path around one corner of a rectangle whose corners sit at ±Yoko2, ±Tate2, and
' writes it to Ssw as line records ("1011") and arc records ("-9988"). CornerType3P fills eleven
' local points for the corner chosen by DataNo, passes each through gorot2, then adds the offsets
' Xv and Yv. It writes the same path twice, first at depth Zv and then at zvw. It reads the form
' fields CornerR, PreToolR, Apr2, Extend and Space, and it overwrites the shared field Vij on
' every call. Ssw must be open for writing before the call.
Partial Public Class FormSumitori
    Inherits Form

#Region "２コーナー( 4 cornners 3-point method) ﾌﾟﾛｸﾞﾗﾑ"
    '2コーナー( 4 cornners 3-point method) ﾌﾟﾛｸﾞﾗﾑ頁
    Private Sub CornerType3P(ByVal DataNo As Integer)
        Dim i As Integer
        Dim x(11) As Double
        Dim y(11) As Double  '実座標値
        Dim Arcr As Double
        Dim sita As Double

        ' Arcr is the larger of 2*CornerR and PreToolR. For example, with CornerR 5, a PreToolR of
        ' 8 gives 10, and a PreToolR of 12 gives 12. Arcr sets how far point 1 and point 9 stand
        ' back from the corner.
        Arcr = 2 * CornerR
        If PreToolR > Arcr Then Arcr = PreToolR

        ' Points 3 and 10 are offset by Vij on both axes from the gap-arc centres 2 and 11. This
        ' places them on the diagonal of the radius-Apr2 arc that each gap arc starts or ends on.
        Vij = Apr2 / Root2  '間隙（Apradius）の中心座標値
        '常に係わらず定点指定値（レーザーノズルの巾寸法補正）
        If DataNo = 1 Then

            x(1) = Yoko2 - Arcr
            y(1) = -Tate2 + Arcr

            x(2) = x(1) - Extend
            ' With Apr2 = 0 the gap-arc centre falls back to point 1's coordinate, and the Apr2 >
            ' 0 checks below then skip both gap arcs.
            If Apr2 = 0 Then
                y(2) = y(1)
            Else
                y(2) = -Tate2 + Apr2
            End If

            x(3) = x(2) - Vij
            y(3) = y(2) - Vij

            x(4) = x(2)
            y(4) = -Tate2

            x(9) = Yoko2
            y(9) = -Tate2 + Arcr + Extend

            If Apr2 = 0 Then
                x(11) = x(1)
            Else
                x(11) = Yoko2 - Apr2
            End If

            y(11) = y(9)

            x(10) = x(11) + Vij
            y(10) = y(11) + Vij

            ' Worked example for DataNo 1 with Yoko2 50, Tate2 30, CornerR 5, Arcr 10, Extend 3,
            ' Space 4 and Apr2 0. Point 4 is (37,-30) and point 5 is (54,-30). The arc centre 7 is
            ' (54,-25), so the arc runs from 5 to 6 at (54,-20). Point 8 is (50,-20) and point 9
            ' is (50,-17).
            x(5) = Yoko2 + Space
            y(5) = y(4)

            x(6) = x(5)
            y(6) = -Tate2 + 2 * CornerR

            x(7) = x(5)
            y(7) = y(5) + CornerR

            x(8) = Yoko2
            y(8) = y(6)

        ElseIf DataNo = 2 Then

            x(1) = Yoko2 - Arcr
            y(1) = Tate2 - Arcr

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

            x(9) = Yoko2 - Arcr - Extend
            y(9) = Tate2

            x(11) = x(9)
            If Apr2 = 0 Then
                y(11) = y(1)
            Else
                y(11) = Tate2 - Apr2
            End If
            x(10) = x(11) - Vij
            y(10) = y(11) + Vij

            ' In corners 2 and 4 the order is reversed: the path first runs along the edge from 4
            ' to 5, then out to 6. The arc centre is point 8, not point 7, and the output branch
            ' accounts for this.
            x(5) = x(4)
            y(5) = Tate2 - 2 * CornerR

            x(6) = Yoko2 + Space
            y(6) = y(5)

            x(7) = x(6)
            y(7) = y(9)

            x(8) = x(6)
            y(8) = Tate2 - CornerR

        ElseIf DataNo = 3 Then

            x(1) = -Yoko2 + Arcr
            y(1) = Tate2 - Arcr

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

            x(9) = -Yoko2
            y(9) = Tate2 - Arcr - Extend

            If Apr2 = 0 Then
                x(11) = x(1)
            Else
                x(11) = -Yoko2 + Apr2
            End If

            y(11) = y(9)

            x(10) = x(11) - Vij
            y(10) = y(11) - Vij

            x(5) = -Yoko2 - Space
            y(5) = y(4)

            x(6) = x(5)
            y(6) = Tate2 - 2 * CornerR

            x(7) = x(5)
            y(7) = Tate2 - CornerR

            x(8) = x(9)
            y(8) = y(6)

        ElseIf DataNo = 4 Then

            x(1) = -Yoko2 + Arcr
            y(1) = -Tate2 + Arcr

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

            x(9) = -Yoko2 + Arcr + Extend
            y(9) = -Tate2

            x(11) = x(9)
            If Apr2 = 0 Then
                y(11) = y(1)
            Else
                y(11) = -Tate2 + Apr2
            End If

            x(10) = x(11) + Vij
            y(10) = y(11) - Vij

            x(5) = x(4)
            y(5) = -Tate2 + 2 * CornerR

            x(6) = -Yoko2 - Space
            y(6) = y(5)

            x(7) = x(6)
            y(7) = y(9)

            x(8) = x(6)
            y(8) = -Tate2 + CornerR

        End If

        ' sita is always 0 here, so every point goes through gorot2 at z 0.
        sita = 0
        ' Index 0 of x and y is never set or used; the points run from 1 to 11.
        For i = 1 To 11
            '位置補正１回目
            gorot2(x(i), y(i), sita)
        Next

        'zvwは任意加工深さ
        'ｽﾐﾄﾘ寸法外形K(6)(7)への加工（2コーナー）
        If Apr2 > 0 Then
            ' An arc record holds the centre, the radius, the literal 3, then the start and end
            ' points with Z. Here the arc is centred on point 2 and runs from point 3 to point 4.
            ' The & operator formats each Double with the current culture.
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(2) & " " & Yv + y(2) & " " & Apr2 & " " & 3 & " " & Xv + x(3) & " " & Yv + y(3) & " " & Zv & " " & Xv + x(4) & " " & Yv + y(4) & " " & Zv)
        End If
        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + x(4) & " " & Yv + y(4) & " " & Zv & " " & Xv + x(5) & " " & Yv + y(5) & " " & Zv)
        If DataNo = 1 Or DataNo = 3 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(7) & " " & Yv + y(7) & " " & CornerR & " " & 3 & " " & Xv + x(5) & " " & Yv + y(5) & " " & Zv & " " & Xv + x(6) & " " & Yv + y(6) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x(6) & " " & Yv + y(6) & " " & Zv & " " & Xv + x(8) & " " & Yv + y(8) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x(8) & " " & Yv + y(8) & " " & Zv & " " & Xv + x(9) & " " & Yv + y(9) & " " & Zv)
        Else
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x(5) & " " & Yv + y(5) & " " & Zv & " " & Xv + x(6) & " " & Yv + y(6) & " " & Zv)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(8) & " " & Yv + y(8) & " " & CornerR & " " & 3 & " " & Xv + x(6) & " " & Yv + y(6) & " " & Zv & " " & Xv + x(7) & " " & Yv + y(7) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x(7) & " " & Yv + y(7) & " " & Zv & " " & Xv + x(9) & " " & Yv + y(9) & " " & Zv)
        End If
        ' The closing gap arc is centred on point 11 and runs from point 9 to point 10, mirroring
        ' the opening arc.
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(11) & " " & Yv + y(11) & " " & Apr2 & " " & 3 & " " & Xv + x(9) & " " & Yv + y(9) & " " & Zv & " " & Xv + x(10) & " " & Yv + y(10) & " " & Zv)
        End If
        'Z座標=zvwへの加工
        If Apr2 > 0 Then
            ' The second pass repeats the whole sequence record for record, with zvw in place of
            ' Zv as the Z of every point.
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(2) & " " & Yv + y(2) & " " & Apr2 & " " & 3 & " " & Xv + x(3) & " " & Yv + y(3) & " " & zvw & " " & Xv + x(4) & " " & Yv + y(4) & " " & zvw)
        End If
        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + x(4) & " " & Yv + y(4) & " " & zvw & " " & Xv + x(5) & " " & Yv + y(5) & " " & zvw)
        If DataNo = 1 Or DataNo = 3 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(7) & " " & Yv + y(7) & " " & CornerR & " " & 3 & " " & Xv + x(5) & " " & Yv + y(5) & " " & zvw & " " & Xv + x(6) & " " & Yv + y(6) & " " & zvw)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x(6) & " " & Yv + y(6) & " " & zvw & " " & Xv + x(8) & " " & Yv + y(8) & " " & zvw)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x(8) & " " & Yv + y(8) & " " & zvw & " " & Xv + x(9) & " " & Yv + y(9) & " " & zvw)
        Else
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x(5) & " " & Yv + y(5) & " " & zvw & " " & Xv + x(6) & " " & Yv + y(6) & " " & zvw)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(8) & " " & Yv + y(8) & " " & CornerR & " " & 3 & " " & Xv + x(6) & " " & Yv + y(6) & " " & zvw & " " & Xv + x(7) & " " & Yv + y(7) & " " & zvw)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x(7) & " " & Yv + y(7) & " " & zvw & " " & Xv + x(9) & " " & Yv + y(9) & " " & zvw)
        End If


        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x(11) & " " & Yv + y(11) & " " & Apr2 & " " & 3 & " " & Xv + x(9) & " " & Yv + y(9) & " " & zvw & " " & Xv + x(10) & " " & Yv + y(10) & " " & zvw)
        End If


    End Sub

#End Region

End Class
