' Lays out a curve along an unrolled circumference and writes it as a DXF drawing; a second path
' can load the curve's points from an Excel sheet instead. Button4 reads the longest length,
' shortest length and diameter, samples a cosine curve into pointElms, fits an arc through each
' run of three points, and writes the arcs and three boundary lines between a header and a footer.
' Button1 fills pointElms from the sheet's rows through OLE DB. The open and save dialogs build
' their filters from "label/extension" strings. pointElms is the state the handlers share, and
' each fill resizes it.
Imports System.IO
Imports System.Reflection
Public Class Form1
    ''' <summary>
    ''' Used for every radian-to-degree conversion in the form, as in value * 180 / pi.
    ''' </summary>
    Private pi As Double = Math.PI
    Public Structure pointData
        Public x As Double
        Public y As Double
    End Structure
    ''' <summary>
    ''' Filled by Button1 from Excel or by Button4 from the cosine formula; each fill ReDims it, so
    ''' it holds only the points from whichever handler ran last.
    ''' </summary>
    Private pointElms() As pointData

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ds As System.Data.DataSet
        Dim table As DataTable
        Dim filePath As String
        Dim ext As String
        Dim sheetName As String
        ' The Using block disposes the connection, command and adapter even if opening the
        ' workbook or reading a row throws.
        Using cn As New System.Data.OleDb.OleDbConnection(), cmd As New System.Data.OleDb.OleDbCommand(), da As New System.Data.OleDb.OleDbDataAdapter()
            ds = New DataSet()
            'ディレクトリを求める
            filePath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
            ' The workbook name is fixed, so the file must sit in the same folder as the
            ' executable.
            filePath = filePath & "\" & "円柱56分割.xls"
            sheetName = "Sheet1"
            'エクセルのバージョンを判定する
            ext = System.IO.Path.GetExtension(filePath)
            ' Any extension other than these two leaves ConnectionString unset, so the Open call
            ' below fails.
            If ext = ".xlsx" Then '2007の場合
                ' HDR=NO makes the first row of an .xlsx sheet a data row; the .xls branch uses
                ' HDR=YES, which treats the first row as column headers and leaves it out of the
                ' data.
                cn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                      "Data Source=" & filePath & ";" & _
                                      "Extended Properties=""Excel 12.0;HDR=NO"""
            ElseIf ext = ".xls" Then '2003以前の場合
                cn.ConnectionString = "provider=Microsoft.jet.OLEDB.4.0;" & _
                                      "Data source=" & filePath & ";" & _
                                      "Extended properties=""Excel 8.0;HDR=YES"""
            End If
            'Excelファイルとの接続を開く
            cn.Open()
            'SQL文の作成
            cmd.Connection = cn
            ' The trailing $ after the sheet name addresses the whole worksheet as a table.
            cmd.CommandText = "SELECT * FROM [" & sheetName & "$]"
            'SQL文の実行
            cmd.ExecuteNonQuery()
            'アダプタにコマンドをセット
            da.SelectCommand = cmd
            'データテーブルの作成
            da.Fill(ds, sheetName)
            'データテーブルの取得
            table = ds.Tables(0)
            '座標データを取得する
            ReDim pointElms(table.Rows.Count - 1)
            Dim i As Integer
            For i = 0 To table.Rows.Count - 1
                ' Reading stops at the first row whose first cell is empty; elements after it keep
                ' x = 0 and y = 0 because the array was sized to the full row count.
                If IsDBNull(table.Rows(i)(0)) Then Exit For
                ' Column 0 gives x and column 1 gives y; CDbl throws if either cell is not
                ' numeric, or if the second cell is empty.
                pointElms(i).x = CDbl(table.Rows(i)(0))
                pointElms(i).y = CDbl(table.Rows(i)(1))
                ' DoEvents lets the form repaint while a long sheet is read.
                System.Windows.Forms.Application.DoEvents()
            Next i
        End Using
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dxfG As New dxfOperate
        Dim x As Double = 2.1
        dxfG.numberTrim(x, 6)
    End Sub
    ''' <summary>
    ''' For each arc, builds the perpendicular bisector of the chord from its start to its end point
    ''' and intersects it with a circle of radius rc centred at (cx, r). It shows a message and
    ''' exits when a bisector misses or touches the circle. It counts the arcs whose bisector
    ''' crosses the circle at two points.
    ''' </summary>
    Private Function centercrossPoint(ByVal arcCollection() As arcData) As pointData
        Dim intersectCT As Integer = 0
        Dim r As Double
        Dim i As Integer
        Dim sx As Double
        Dim ex As Double
        Dim sy As Double
        Dim ey As Double
        Dim s As Double
        Dim e As Double
        Dim intercept As Double
        '接線
        Dim vx As Double
        Dim uy As Double
        '上二つをまとめた直線の傾きentc
        Dim gradient As Double
        '基準円
        Dim cx As Double
        Dim cq As Double
        Dim rc As Double
        '直線と円の判別式D
        Dim judgeD As Double
        '計算式で使う
        '交点座標
        Dim s1 As Double
        Dim s2 As Double
        Dim sx1 As Double
        Dim sx2 As Double
        Dim sauxY1 As Double
        Dim sauxY2 As Double

        For i = 0 To arcCollection.Length - 1
            sx = arcCollection(i).sx
            sy = arcCollection(i).sy
            ex = arcCollection(i).ex
            ey = arcCollection(i).ey
            '中点と傾き
            vx = (sx + ex) / 2
            uy = (sy + ey) / 2
            ' A vertical chord (ex = sx) makes gradient Double infinity; Atan then gives pi/2, so
            ' t below comes out near zero and the bisector is horizontal.
            gradient = (ey - sy) / (ex - sx)
            '切片
            intercept = sy - sx * gradient
            '基準円
            cx = 8
            r = 60
            rc = 20
            s = 90
            e = 180

            Dim t As Double
            '中点とその傾き
            t = Math.Tan(Math.Atan(gradient) + pi / 2)
            ' Sets cq as the intercept that puts the bisector y = t*x + cq through the chord
            ' midpoint (vx, uy).
            cq = uy - t * vx

            '交点を求める
            judgeD = (-2 * cx + 2 * t * (cq - r)) ^ 2 - 4 * (1 + t ^ 2) * ((cx ^ 2) + (cq - r) ^ 2 - rc ^ 2)
            '交点無し
            If judgeD < 0 Then
                '２乗して実数、つまり、２乗してマイナスにはならないため、交点無し
                '交点が無い場合
                MessageBox.Show("円と交わっていません", "交点無し", MessageBoxButtons.OK)
                Exit Function
                '接線
            ElseIf judgeD = 0 Then
                MessageBox.Show("円と接しています", "接線です", MessageBoxButtons.OK)
                Exit Function
                '交点を計算する
            Else
                intersectCT += 1

                'Xy²=(ax+b-y)²+(x-s)²-rc²
                'x、yはその座標値を求めたい値、s,rcは既知
                'aとbはX、Yの直線傾斜式で変換する、ax+b=y  
                '中学生の根の公式

                '平方根の計算
                judgeD = Math.Sqrt(judgeD)
                '中学の
                s1 = (-1 * (2 * t * (cq - r) - 2 * cx) + judgeD) / (2 * (1 + t ^ 2))
                s2 = (-1 * (2 * t * (cq - r) - 2 * cx) - judgeD) / (2 * (1 + t ^ 2))

                ' Puts each root x back into the bisector equation to get the matching y.
                sauxY1 = t * s1 + cq
                sauxY2 = t * s2 + cq

                'two points are cross
                Dim s1Ang As Double
                Dim s2Ang As Double
                Dim calc As New arcCalc
                ' getvecAngle's result is scaled by 180/pi, so s1Ang and s2Ang are compared in
                ' degrees against s = 90 and e = 180.
                s1Ang = calc.getvecAngle(cx, r, s1, sauxY1) * 180 / pi
                s2Ang = calc.getvecAngle(cx, r, s2, sauxY2) * 180 / pi
                '二つの交点が交線と切断の片方に一つずつ交わる値となった時
                If s1Ang >= s And s1Ang <= e And s2Ang >= s And s2Ang <= e Then
                    sx1 = 0
                    sx2 = 0
                    MessageBox.Show("円と2点で交わってしまいます", "複数交点", MessageBoxButtons.OK)
                Else
                    If s1Ang >= s And s1Ang <= e Then
                        sx1 = s1
                        sx2 = sauxY1
                    ElseIf s2Ang >= s And s2Ang <= e Then
                        sx1 = s2
                        sx2 = sauxY2
                    End If
                End If
            End If
        Next

        If intersectCT > 1 Then
            MessageBox.Show("複数の円と交わっています", "複数交点", MessageBoxButtons.OK)
        End If
    End Function
    Private Function getrootDrive() As String
        ' Joins the root of the drive that holds the executable with a fixed folder name; an
        ' executable on C:\app gives "C:\" followed by that folder.
        Return Path.GetPathRoot(Assembly.GetExecutingAssembly().Location) & "データベース\"
    End Function
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The division count is twice the combo value; with the default 28 that is 56 divisions
        ' and 57 points. CInt runs before the Try block below, so it is not caught there.
        Dim iDevideQty As Integer = CInt(ComboBox1.Text) * 2

        Dim cirL As Double
        Dim xWLen As Double
        Dim radIntv As Double
        Dim arcCollection() As arcData
        Dim aryWork As System.Collections.ArrayList
        Dim j As Integer
        Dim tc As Double
        Dim dispFName As String
        Dim calc As arcCalc
        Dim dxfG As dxfOperate
        Dim fOps As fileOperate
        Dim iPointQty As Integer = iDevideQty + 1
        Dim cntArc As Integer
        Dim Tx As Double
        Dim Ty As Double

        Dim dCal1 As Double         '対角線の長さ
        Dim cLA1 As Double          '対角線とsx0座標とは為した角度

        Try
            ' A blank or non-numeric box makes CDbl throw; the Catch reports it and the handler
            ' stops before any file is touched.
            Tx = CDbl(TextBox1.Text)
            Ty = CDbl(TextBox2.Text)
            tc = CDbl(TextBox3.Text)
        Catch ex As Exception
            MessageBox.Show("必要な数値はすべて入力ください", "計算エラー", MessageBoxButtons.OK)
            Exit Sub
        End Try

        If Tx = 0 Or Ty = 0 Or tc = 0 Then
            MessageBox.Show("寸法に 0 は入力できません", "計算エラー", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' Keeps (Tx - Ty) / tc at most 1 so that Asin below stays defined for that sign of the
        ' difference.
        If Tx - Ty > tc Then
            MessageBox.Show("最高長から最低長を引いたものが直径より大きくなっては作図できません", "計算エラー", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' With tc = 100 and Tx - Ty = 60, Asin(0.6) has cosine 0.8, so dCal1 = 125.
        dCal1 = tc / (Math.Cos(Math.Asin((Tx - Ty) / tc)))
        cLA1 = dCal1 * pi    '対角線とsx0座標とは為した角度

        radIntv = pi * 2 / iDevideQty
        cirL = tc * pi
        ' With tc = 100 and 56 divisions, cirL ≈ 314.16, so the points are about 5.61 apart along
        ' x.
        xWLen = cirL / iDevideQty   '円周の分割長
        Dim k As Integer
        ReDim pointElms(iPointQty - 1)
        'x座標が同じのを引き伸ばせば作図出来るため
        'リスト長が4個で同じ座標のを作ればいい
        '1,2,3があればいい　長さがそれぞれ同じ所、そしてX座標を送ってやればいい
        ' i を x 座標とする ―――――x=0,1, 1, 2,2,3,3,4,4,…………………
        '      　　　   y座標         の場合に行う
        'x=0 の時 0の場合 iが2の倍数の時に Ty + TX * cos(k)があればいい
        For k = 0 To iPointQty - 1
            pointElms(k).x = xWLen * k
            ' The height runs from Tx at k = 0 down to Ty at half the divisions and back to Tx at
            ' the last point. For example, with Tx = 80 and Ty = 20, k = 0 gives 80, k = 14 of 56
            ' gives 50 and k = 28 gives 20.
            pointElms(k).y = (Tx + Ty + (Tx - Ty) * Math.Cos(radIntv * k)) / 2
            System.Windows.Forms.Application.DoEvents()
        Next k

        aryWork = New System.Collections.ArrayList()
        aryWork.Add("CADファイル/dxf")
        aryWork.Add("すべてのファイル/*")
        fOps = New fileOperate
        ' IndexFld(3) supplies the dialog's starting folder; an empty name means the user
        ' cancelled, and nothing is written.
        dispFName = savefileName(aryWork, fOps.IndexFld(3))
        If dispFName = "" Then Exit Sub
        ' The chosen path is stored in the user's registry settings under Variables.regName.
        SaveSetting(Variables.regName, "file1", "column", dispFName)

        dxfG = New dxfOperate
        ' The header must be written before any arc or line, and every write is given the same
        ' file name.
        dxfG.writeHeader(dispFName)
        ' iPointQty - 3 equals divisions - 2, which is even, so the division is exact. There is one
        ' arc per two steps: 56 divisions give 28 arcs, indexes 0 to 27.
        ReDim arcCollection((iPointQty - 3) / 2)
        cntArc = -1
        calc = New arcCalc
        ' j steps 0, 2, …, iPointQty - 3, so j + 2 reaches the last point and each arc starts
        ' where the previous one ended.
        For j = 0 To iPointQty - 3 Step 2
            cntArc += 1
            arcCollection(cntArc) = calc.cir_3point(pointElms(j).x, pointElms(j).y, pointElms(j + 1).x, pointElms(j + 1).y, pointElms(j + 2).x, pointElms(j + 2).y)
            ' The arc's start and end angles are scaled by 180/pi to degrees when they are
            ' written.
            dxfG.writeArc("1", "CONTINUOUS", 1, arcCollection(cntArc).cx, arcCollection(cntArc).cy, arcCollection(cntArc).ra, arcCollection(cntArc).sa * 180 / pi, arcCollection(cntArc).ea * 180 / pi, dispFName)
        Next
        'Tx(Tx)の角度における線分を書く
        dxfG.writeLine("1", "CONTINUOUS", 1, 0, 0, 0, Tx, dispFName)
        'Tx(Tc*pi)の角度における線分を書く
        dxfG.writeLine("1", "CONTINUOUS", 1, cirL, 0, cirL, Tx, dispFName)
        'Tx(Tc * pi)の角度における線分を書く
        dxfG.writeLine("1", "CONTINUOUS", 1, 0, 0, cirL, 0, dispFName)
        ' The footer goes last, after all arcs and lines are written.
        dxfG.writeFooter(dispFName)

    End Sub

    Private Function turnPoints(ByVal originPoints As System.Collections.ArrayList, ByVal turnAng As Double) As System.Collections.ArrayList
        Dim i As Integer
        Dim returnPoints As New System.Collections.ArrayList
        Dim aux As New System.Collections.ArrayList
        aux.Add(123)
        aux.Add(456)
        returnPoints.Add(aux)
        aux.Clear()
        aux.Add(789)
        aux.Add(0.123)
        returnPoints.Add(aux)
        For i = 0 To originPoints.Count - 1

        Next i
        ' turnAng arrives in degrees and is converted to radians here.
        turnAng = turnAng * pi / 180
        Dim c As Double
        Dim GC As Double
        Dim R As Double
        Dim NC As Double
        Dim x3 As Double
        Dim y3 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim x1 As Double
        Dim y1 As Double

        '線分の長さを求める
        R = Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)

        '線分の傾きを求める
        GC = (y2 - y1) / (x2 - x1)

        '傾きから線分と水平線とが為す角度を求める
        If x2 - x1 = 0 Then
            MessageBox.Show("x軸に平行な直線です", "計算エラー", MessageBoxButtons.OK)
            ' A vertical segment has no finite slope, so its angle is set to pi/2 when it points
            ' up and to 3pi/2 when it points down.
            If y2 >= y1 Then
                '第一象限～第二象限の範囲
                c = pi / 2
            ElseIf y2 < y1 Then
                '第3象限~第4象限の範囲
                c = pi * 3 / 2
            End If
        Else
            GC = (y2 - y1) / (x2 - x1)
            c = Math.Atan(GC)
        End If

        '起点である(x1, y1)から水平線と為す角度VolCを求める
        NC = c + turnAng

        '角度が求め得た後は座標を計算すればいい
        '先述した、傾きと座標の関係より導き出した式で計算すればおｋ
        x3 = R * Math.Cos(NC)
        y3 = R * Math.Sin(NC)
    End Function
    '四捨五入処理
    Private Function ToHalfAdjust(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        ' Rounds half away from zero to iDigits places: 1.25 with one digit gives Floor(12.5 +
        ' 0.5) / 10 = 1.3, and -1.25 gives Ceiling(-12.5 - 0.5) / 10 = -1.3.
        Dim dCoef As Double = Math.Pow(10, iDigits)

        If dValue > 0 Then
            Return Math.Floor(dValue * dCoef + 0.5F) / dCoef
        Else
            Return Math.Ceiling(dValue * dCoef - 0.5F) / dCoef
        End If
    End Function

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Fills the shared Variables arrays with twelve fixed x, y pairs and twelve zero
        ' coefficients, then runs Processor with the argument 270.
        ReDim Variables.mSourceX(11)
        Variables.mSourceX(0) = 0
        Variables.mSourceX(1) = 85.46922
        Variables.mSourceX(2) = 191.14026
        Variables.mSourceX(3) = 265.73158
        Variables.mSourceX(4) = 229.98991
        Variables.mSourceX(5) = 208.23411
        Variables.mSourceX(6) = 256.40767
        Variables.mSourceX(7) = 369.84864
        Variables.mSourceX(8) = 414.91423
        Variables.mSourceX(9) = 458.42583
        Variables.mSourceX(10) = 598.28456
        Variables.mSourceX(11) = 758.34511
        ReDim Variables.mSourceY(11)
        Variables.mSourceY(0) = 0
        Variables.mSourceY(1) = 33.19879
        Variables.mSourceY(2) = 54.95459
        Variables.mSourceY(3) = 143.53179
        Variables.mSourceY(4) = 252.3108
        Variables.mSourceY(5) = 354.87386
        Variables.mSourceY(6) = 409.26337
        Variables.mSourceY(7) = 331.56408
        Variables.mSourceY(8) = 207.24521
        Variables.mSourceY(9) = 93.80424
        Variables.mSourceY(10) = 42.5227
        Variables.mSourceY(11) = 33.19879
        ReDim Variables.mCoef(11)
        Variables.mCoef(0) = 0
        Variables.mCoef(1) = 0
        Variables.mCoef(2) = 0
        Variables.mCoef(3) = 0
        Variables.mCoef(4) = 0
        Variables.mCoef(5) = 0
        Variables.mCoef(6) = 0
        Variables.mCoef(7) = 0
        Variables.mCoef(8) = 0
        Variables.mCoef(9) = 0
        Variables.mCoef(10) = 0
        Variables.mCoef(11) = 0
        Dim p As New Processor
        Dim result = p.Execute(270)

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Offers 25 to 50 in steps of one; Button4 doubles the chosen value to get the division
        ' count.
        With ComboBox1
            .Items.Add("25")
            .Items.Add("26")
            .Items.Add("27")
            .Items.Add("28")
            .Items.Add("29")
            .Items.Add("30")
            .Items.Add("31")
            .Items.Add("32")
            .Items.Add("33")
            .Items.Add("34")
            .Items.Add("35")
            .Items.Add("36")
            .Items.Add("37")
            .Items.Add("38")
            .Items.Add("39")
            .Items.Add("40")
            .Items.Add("41")
            .Items.Add("42")
            .Items.Add("43")
            .Items.Add("44")
            .Items.Add("45")
            .Items.Add("46")
            .Items.Add("47")
            .Items.Add("48")
            .Items.Add("49")
            .Items.Add("50")
            'デフォルトのindex番目を選択状態にする
            .SelectedIndex = 3 '25では少ない、50ではたくさん
        End With

    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim aryWork As System.Collections.ArrayList
        Dim fOps As fileOperate
        Dim dispFName As String
        aryWork = New System.Collections.ArrayList()
        aryWork.Add("CADファイル/dxf")
        aryWork.Add("すべてのファイル/*")
        fOps = New fileOperate
        ' The dialog setup is the same as in Button4; the chosen path is saved to the registry and
        ' shown in TextBox1.
        dispFName = savefileName(aryWork, fOps.IndexFld(3))
        If dispFName = "" Then Exit Sub
        SaveSetting(Variables.regName, "file1", "column", dispFName)
        TextBox1.Text = dispFName
    End Sub
    ''' <summary>
    ''' Each list entry must be "label/extension": "CADファイル/dxf" becomes "CADファイル (*.dxf)|*.dxf",
    ''' and entries are joined with "|". An entry without "/" or an empty list throws. Returns "" on
    ''' cancel.
    ''' </summary>
    Private Function getfileName(ByVal fileKind As System.Collections.ArrayList, ByVal initFolder As String) As String
        Dim slFileName As String
        Dim ident As Short
        Dim tKind() As String
        Dim wKind As String = fileKind(0)
        tKind = wKind.Split("/")
        slFileName = tKind(0) & " (*." & tKind(1) & ")|*." & tKind(1)
        For ident = 1 To fileKind.Count - 1 Step 1
            wKind = fileKind(ident)
            tKind = wKind.Split("/")
            slFileName = slFileName & "|" & tKind(0) & " (*." & tKind(1) & ")|*." & tKind(1)
        Next
        Dim dlg As New OpenFileDialog
        dlg.Filter = slFileName
        dlg.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        dlg.RestoreDirectory = True
        dlg.InitialDirectory = initFolder
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return dlg.FileName
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Builds the filter the same way as getfileName, but uses a save dialog with a default file
    ''' name; it does not set RestoreDirectory.
    ''' </summary>
    Private Function savefileName(ByVal fileKind As System.Collections.ArrayList, ByVal initFolder As String) As String
        Dim slFileName As String
        Dim ident As Short
        Dim tKind() As String
        Dim wKind As String = fileKind(0)
        tKind = wKind.Split("/")
        slFileName = tKind(0) & " (*." & tKind(1) & ")|*." & tKind(1)
        For ident = 1 To fileKind.Count - 1 Step 1
            wKind = fileKind(ident)
            tKind = wKind.Split("/")
            slFileName = slFileName & "|" & tKind(0) & " (*." & tKind(1) & ")|*." & tKind(1)
        Next
        Dim dlg As New SaveFileDialog
        dlg.Filter = slFileName
        dlg.FilterIndex = 1
        dlg.InitialDirectory = initFolder
        dlg.FileName = "無題"
        If dlg.ShowDialog() = DialogResult.OK Then
            Return dlg.FileName
        Else
            Return ""
        End If
    End Function
End Class
