''' <summary>
''' Dialog that lets the user select and rate eight extra cost items, then returns them as a table.
''' The caller sets dtMain, KOUJIHI and KOUKI before the form loads. On load, each item already
''' present and not deleted in dtMain is pre-checked and shown with its stored ratio as a
''' percentage. btnKYOTU_Click derives three of the percentages from the cost and the numKOKI value,
''' and each stage enlarges the cost used by the next. btnADD_Click rebuilds retDT with one row per
''' item found among the controls, turning percentages back into ratios.
''' </summary>
Public Class frmADD_Keihi

    ''' <summary>
    ''' Rows are rebuilt on every add, and the columns are created once, by the first SET_DATA call.
    ''' </summary>
    Private _returnDT As New DataTable
    ''' <summary>
    ''' Rows are matched by ZID, and a row counts only when DELMARK is null or empty.
    ''' </summary>
    Private _dtMain As DataTable

    ''' <summary>
    ''' These only seed txtKOUJIHI and numKOKI on load, and later calculations read the controls
    ''' instead.
    ''' </summary>
    Private _KOUJIHI As New Decimal
    Private _KOUKI As New Decimal

    Public ReadOnly Property retDT() As DataTable
        Get
            Return _returnDT
        End Get
    End Property

    Public WriteOnly Property dtMain() As DataTable
        Set(ByVal value As DataTable)
            _dtMain = value
        End Set
    End Property

    Public WriteOnly Property KOUJIHI() As Decimal
        Set(ByVal value As Decimal)
            _KOUJIHI = value
        End Set
    End Property

    Public WriteOnly Property KOUKI() As Decimal
        Set(ByVal value As Decimal)
            _KOUKI = value
        End Set
    End Property

    Private Sub frmADD_Keihi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sWhere As String = ""

        'チェックボックスフォームへの追加データチェック処理
        For R As Integer = 0 To 7
            Dim chk As CheckBox = Nothing
            Dim num As NumericUpDown = Nothing
            ' The index picks an item code, and the same eight codes are used, in the same order,
            ' by the controls chosen below and by the SET_DATA calls in btnADD_Click.
            Select Case R
                Case 0
                    sWhere = "ZID='9000'"
                Case 1
                    sWhere = "ZID='9010'"
                Case 2
                    sWhere = "ZID='9020'"
                Case 3
                    sWhere = "ZID='9030'"
                Case 4
                    sWhere = "ZID='9900'"
                Case 5
                    sWhere = "ZID='9910'"
                Case 6
                    sWhere = "ZID='9920'"
                Case 7
                    sWhere = "ZID='9930'"
            End Select
            ' 1.0 is displayed when a row exists but URINER is not numeric; URINER holds a ratio,
            ' so 0.125 is shown as 12.5.
            Dim rtu As Decimal = 1.0
            Dim DR() As DataRow
            ' Only the first matching row is used if several match.
            DR = _dtMain.Select(sWhere & " AND (DELMARK IS NULL OR DELMARK='')")
            If DR.Length > 0 Then
                '初期設定。
                '２回目の追加以降用の処理。
                If IsNumeric(DR(0).Item("URINER").ToString) Then
                    '表示用にセットする。
                    rtu = CDec(DR(0).Item("URINER").ToString)
                    rtu *= 100
                End If
                Select Case R
                    Case 0
                        num = num9000
                        chk = chk9000
                    Case 1
                        num = num9010
                        chk = chk9010
                    Case 2
                        num = num9020
                        chk = chk9020
                    Case 3
                        num = num9030
                        chk = chk9030
                    Case 4
                        num = num9900
                        chk = chk9900
                    Case 5
                        num = num9910
                        chk = chk9910
                    Case 6
                        num = num9920
                        chk = chk9920
                    Case 7
                        num = num9930
                        chk = chk9930
                End Select
                If Not num Is Nothing Then
                    num.Value = rtu
                    chk.Checked = True
                End If
            End If
        Next
        ' Set after the loop so the cost and the numKOKI value appear whether or not any item was
        ' found.
        numKOKI.Value = _KOUKI
        txtKOUJIHI.Text = PTS.CKanmaI(_KOUJIHI)

    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click

        ' Only OK is offered, so this warns but cannot cancel the overwrite.
        Dim s As String = "すでに登録されている追加項目がある場合は上書きになります。"
        s &= vbCrLf & "チェックの無い項目は消去します。"
        MessageBox.Show(s, "登録確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

        '戻り値設定用データテーブル初期化
        _returnDT.Clear()

        ' Rows are appended in this fixed order, and the Clear above removes earlier rows but
        ' keeps the columns.
        Call SET_DATA("9000")
        Call SET_DATA("9010")
        Call SET_DATA("9020")
        Call SET_DATA("9030")
        Call SET_DATA("9900")
        Call SET_DATA("9910")
        Call SET_DATA("9920")
        Call SET_DATA("9930")

        ' Closing is optional; pressing the button again rebuilds retDT from the current controls.
        If MessageBox.Show("登録しました。ウインドウを閉じますか？" & vbCrLf _
                           & "※追加した内容は「掛率を登録する」を実行するまでサーバーに登録されません。", "追加項目登録終了", MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If

    End Sub

    Private Sub SET_DATA(ByVal No As String)

        '同様の処理繰り返し
        If _returnDT.Columns.Count = 0 Then
            _returnDT.Columns.Add("BUNRUICD")
            _returnDT.Columns.Add("CHK")
            _returnDT.Columns.Add("NAMAE")
            _returnDT.Columns.Add("RITSU")
        End If

        Dim KAMOKUCD As String = ""
        Dim CHK As String = ""
        Dim NAMAE As String = ""
        ' Stays 0 when no num control matches, so RITSU would be 0.
        Dim URINER As Decimal = Nothing

        Dim sCHKNAME As String = "chk" & No
        Dim sNUMNAME As String = "num" & No

        '直接工事費
        For Each C As Control In Me.GroupBox1.Controls
            ' Both group boxes are searched because the items are split between them, and the box
            ' holding the matching names supplies the values.
            If C.Name = sCHKNAME Then
                Dim pr As CheckBox = CType(C, CheckBox)
                ' The code is the text between the first and second '.' with ')' removed, and the
                ' name is the text before the first '(', so a caption like Name(xx.1234) gives
                ' code 1234 and name Name.
                KAMOKUCD = pr.Text.Split(".").GetValue(1).ToString.Replace(")", "")
                If pr.Checked Then CHK = "1" Else CHK = "0"
                NAMAE = pr.Text.Split("(").GetValue(0)
            ElseIf C.Name = sNUMNAME Then
                Dim pr As NumericUpDown = CType(C, NumericUpDown)
                URINER = pr.Value
            End If
        Next

        '共通費項目 ------------------------------------------
        For Each C As Control In Me.GroupBox2.Controls
            If C.Name = sCHKNAME Then
                Dim pr As CheckBox = CType(C, CheckBox)
                KAMOKUCD = pr.Text.Split(".").GetValue(1).ToString.Replace(")", "")
                If pr.Checked Then CHK = "1" Else CHK = "0"
                NAMAE = pr.Text.Split("(").GetValue(0)
            ElseIf C.Name = sNUMNAME Then
                Dim pr As NumericUpDown = CType(C, NumericUpDown)
                URINER = pr.Value
            End If
        Next
        '-----------------------------------------------------
        '最後に1行追加
        '1行追加（この１カラムのみが戻り値のデータテーブルとなる）
        If KAMOKUCD <> "" Then
            ' Unchecked items still get a row, with CHK "0"; only an item whose check box is not
            ' found gets no row.
            Dim DR As DataRow = _returnDT.NewRow
            DR.Item("BUNRUICD") = KAMOKUCD
            DR.Item("CHK") = CHK
            DR.Item("NAMAE") = NAMAE
            ' Percent back to ratio, so 12.5 becomes 0.125.
            DR.Item("RITSU") = Convert.ToDouble(URINER) * 0.01
            _returnDT.Rows.Add(DR)

        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills num9900, num9910 and num9920 with percentages in three chained stages. Each stage adds
    ''' its percentage of the running cost to KOUJI before the next stage runs, so later rates
    ''' depend on earlier ones.
    ''' </summary>
    Private Sub btnKYOTU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKYOTU.Click
        Dim SKOUJI As Decimal = 0
        Dim A As Decimal = 2.289
        Dim B As Decimal = -0.2462
        Dim C As Decimal = 0.41
        Dim KZJJYOU As Decimal
        Dim KZJMAX As Single = 7.19
        Dim KZJMIN As Single = 3.9
        Dim KZJA As Single = 16.73
        Dim KZJB As Single = 9.08
        Dim KZJC As Single = -0.0992
        Dim KOUKI As Decimal = numKOKI.Value
        Dim KOUJI As Decimal = 0

        ' A non-numeric cost stops the whole calculation after a message and leaves all three
        ' fields unchanged.
        If IsNumeric(txtKOUJIHI.Text) Then
            KOUJI = txtKOUJIHI.Text
        Else

            Call PTS.ShowMsg(5, "工事費を数字で入力してください。", "共通費計算処理エラー", "", "")

            Exit Sub

        End If

        ' Below 5,000,000 the cost term is fixed at 5000 and the result is clamped to 3.9–7.19;
        ' with numKOKI at 6 the formula gives about 0.59, which is raised to 3.9.
        If KOUJI < 5000000 Then
            SKOUJI = 5000
            KZJJYOU = PTS.CKanmaDEC(A * SKOUJI ^ B * KOUKI ^ C, "", 3, 1)
            If KZJJYOU < KZJMIN Then
                KZJJYOU = KZJMIN
            End If
            If KZJJYOU > KZJMAX Then
                KZJJYOU = KZJMAX
            End If
        Else
            ' Otherwise the cost is scaled to thousands and the bounds shrink as cost grows: at
            ' 10,000,000, S is 10000 and S^-0.0992 is about 0.401, so the bounds are near 3.64 and
            ' 6.71.
            SKOUJI = KOUJI * 0.001
            KZJJYOU = PTS.CKanmaDEC(A * SKOUJI ^ B * KOUKI ^ C, "", 3, 1)
            If KZJJYOU < KZJB * SKOUJI ^ KZJC Then
                KZJJYOU = KZJB * SKOUJI ^ KZJC
            End If
            If KZJJYOU > KZJA * SKOUJI ^ KZJC Then
                KZJJYOU = KZJA * SKOUJI ^ KZJC
            End If

        End If
        KZJJYOU = PTS.CKanmaDEC(KZJJYOU, "", 3, 1)
        num9900.Value = KZJJYOU

        Dim KZKJI As Decimal = 0
        Dim KAA As Decimal = 35.148
        Dim KAB As Decimal = -0.3528
        Dim KAC As Decimal = 0.3524
        Dim KAMAX As Single = 38.6
        Dim KAMIN As Single = 22.91
        Dim KAC3MAX As Single = 263.03
        Dim KAC3MIN As Single = 156.07
        Dim KACN As Single = -0.2253

        ' Adds the first percentage to the cost, so 10,000,000 at 5% becomes 10,500,000 for the
        ' next stage.
        KOUJI = KOUJI + PTS.CKanmaDEC(KOUJI * (KZJJYOU * 0.01), "", 1, 2)

        ' Same shape as the first stage with its own constants: 22.91–38.6 below the threshold,
        ' otherwise between 156.07 and 263.03 times S^-0.2253.
        If KOUJI < 5000000 Then
            SKOUJI = 5000
            KZKJI = PTS.CKanmaDEC(KAA * SKOUJI ^ KAB * KOUKI ^ KAC, "", 3, 1)
            If KZKJI < KAMIN Then
                KZKJI = KAMIN
            End If
            If KZKJI > KAMAX Then
                KZKJI = KAMAX
            End If
        Else
            SKOUJI = KOUJI * 0.001
            KZKJI = PTS.CKanmaDEC(KAA * SKOUJI ^ KAB * KOUKI ^ KAC, "", 3, 1)
            If KZKJI < KAC3MIN * SKOUJI ^ KACN Then
                KZKJI = KAC3MIN * SKOUJI ^ KACN
            End If
            If KZKJI > KAC3MAX * SKOUJI ^ KACN Then
                KZKJI = KAC3MAX * SKOUJI ^ KACN
            End If

        End If

        KZKJI = PTS.CKanmaDEC(KZKJI, "", 3, 1)
        num9910.Value = KZKJI

        Dim KANJIT As Decimal = 0
        Dim KAJIHA As Decimal = 17.286
        Dim KAJIHB As Decimal = 1.577
        Dim KJHMAX As Single = 7.35
        Dim KJTMAX As Single = 11.8

        ' The cost grows again by the second percentage before the third stage.
        KOUJI = KOUJI + PTS.CKanmaDEC(KOUJI * (KZKJI * 0.01), "", 1, 0)

        ' Three bands: a flat 11.8 under 3,000,000, a flat 7.35 from 2,000,000,000, and between
        ' them 17.286 − 1.577 × log10(cost in thousands); at 10,000,000 that is 17.286 − 6.308,
        ' about 10.98.
        If KOUJI < 3000000 Then
            KANJIT = KJTMAX
        ElseIf KOUJI >= 3000000 And KOUJI < 2000000000 Then
            KANJIT = PTS.CKanmaDEC(KAJIHA - KAJIHB * Math.Log10(KOUJI * 0.001), "", 3, 1)
        Else
            KANJIT = KJHMAX
        End If
        KANJIT = PTS.CKanmaDEC(KANJIT, "", 3, 1)
        num9920.Value = KANJIT

    End Sub

    Private Sub txtKOUJIHI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKOUJIHI.KeyDown
        ' Enter moves on to numKOKI instead of staying in the cost box.
        If e.KeyCode = Keys.Enter Then
            numKOKI.Focus()

        End If

    End Sub

    Private Sub txtKOUJIHI_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKOUJIHI.Leave
        ' Reformats the cost on leaving the box; btnKYOTU_Click reads this formatted text back
        ' through IsNumeric.
        txtKOUJIHI.Text = PTS.CKanmaI(txtKOUJIHI.Text)
    End Sub

    Private Sub txtKOUJIHI_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKOUJIHI.TextChanged

    End Sub
End Class
