' Stand-in for the suite's print-range dialog (gFrmプリント範囲) and its pick lists.
Imports System.Globalization

''' <summary>
''' Builds its fields from gudt項目Data(1..23) and its check and radio groups when it loads; the
''' caller fills the header, the key panel and the arrays before ShowDialog.
''' </summary>
Public Class Frmプリント範囲
    Inherits Form
    Public Event Frmプリント範囲_ShownGo()
    Public Event Frmプリント範囲_Disp_New_Go()
    Public Event Frmプリント範囲_Out(ByVal e As Integer)
    Public Event Frmプリント範囲_TxtIn(ByVal e As Integer)
    Public Event Frmプリント範囲_Lost(ByVal e As Integer)
    Public Event Frmプリント範囲_Got(ByVal e As Integer)
    Public Event Frmプリント範囲_Txtchg(ByVal e As Integer)
    Public Event Frmプリント範囲_Rbn1Chg(ByVal e As Integer)
    Public Event Frmプリント範囲_Rbn2Chg(ByVal e As Integer)
    Public Event Frmプリント範囲_Rbn3Chg(ByVal e As Integer)
    Public Event Frmプリント範囲_Chk1Chg(ByVal e As Integer)
    Public Event Frmプリント範囲_Chk2chg(ByVal e As Integer)

    Public mcnnMate As NpgsqlConnection
    Public gobjCommDB As clsCommDB
    Public mstr画面定義_File As String
    Public gudtCommandData() As udtCommandData
    Public gudtチェックボックス項目Data() As udtボックス項目Data
    Public gudtラジオボックス項目Data() As udtボックス項目Data
    Public gudt項目Data() As udt項目Data
    Public WithEvents CntHP As New cntHaedPanel86.cntHeadPanel86
    Public WithEvents CntFP As New cntFkeyPanel86.cntFkeyPanel86
    Public Fkey(24) As Boolean
    Public mblnChk_Cancel As Boolean
    Public mblnERR_On As Boolean
    Public glngIni担当者 As Long

    Public gFrm店舗選択 As New Frm店舗選択
    Public gFrm部門選択 As New Frm部門選択
    Public gFrm仕入選択 As New Frm仕入選択
    Public gFrmメーカー選択 As New Frmメーカー選択
    Public gFrm季節選択 As New Frm季節選択

    Public txt店舗From, txt店舗To, txt年月From, txt年月To, txt日付From, txt日付To As New NnsTextBox.NnsTextBox
    Public txt大分類From, txt大分類To, txt分類From, txt分類To, txt部門From, txt部門To As New NnsTextBox.NnsTextBox
    Public txt仕入先From, txt仕入先To, txtメーカーFrom, txtメーカーTo, txt商品From, txt商品To As New NnsTextBox.NnsTextBox
    Public txt得意先From, txt得意先To, txt担当者From, txt担当者To, txtクラスFrom, txtクラスTo As New NnsTextBox.NnsTextBox
    Public txt委託From, txt委託To, txtレポートFrom, txtレポートTo, txtレジFrom, txtレジTo As New NnsTextBox.NnsTextBox
    Public txt品番From, txt品番To, txtカラーFrom, txtカラーTo, txtサイズFrom, txtサイズTo As New NnsTextBox.NnsTextBox
    Public txt季節From, txt季節To, txt年月日From, txt年月日To As New NnsTextBox.NnsTextBox
    Public lbl店舗NmFrom, lbl店舗NmTo, lbl商品NmFrom, lblメーカーNmFrom, lbl品番NmFrom As New Label
    Public lblカラーNmFrom, lblカラーNmTo, lblサイズNmFrom, lblサイズNmTo As New Label
    Public chk1_1, chk1_2, chk1_3, chk1_4 As New CheckBox
    Public rbn1_1, rbn1_2 As New RadioButton

    '項目毎の From(0)/To(1) と名称ラベル（名前付きのもののみ）
    Private mtxt(23, 1) As NnsTextBox.NnsTextBox
    Private mlblNm(23, 1) As Label
    Private msngK As Single = 1
    Private mstrEnter As String    '入った時の値
    Private mintKaisya As Integer

    Public Sub New()
        Dim txt() As NnsTextBox.NnsTextBox = {txt店舗From, txt店舗To, txt年月From, txt年月To, txt日付From, txt日付To,
            txt大分類From, txt大分類To, txt分類From, txt分類To, txt部門From, txt部門To, txt仕入先From, txt仕入先To,
            txtメーカーFrom, txtメーカーTo, txt商品From, txt商品To, txt得意先From, txt得意先To, txt担当者From, txt担当者To,
            txtクラスFrom, txtクラスTo, txt委託From, txt委託To, txtレポートFrom, txtレポートTo, txtレジFrom, txtレジTo,
            txt品番From, txt品番To, txtカラーFrom, txtカラーTo, txtサイズFrom, txtサイズTo, txt季節From, txt季節To,
            txt年月日From, txt年月日To}
        For i As Integer = 1 To 23
            For j As Integer = 0 To 1
                mtxt(i, j) = If(i <= 20, txt(i * 2 - 2 + j), New NnsTextBox.NnsTextBox)
                mtxt(i, j).Tag = i * 2 - 1 + j
                mtxt(i, j).Visible = False
            Next
        Next
        mlblNm(1, 0) = lbl店舗NmFrom
        mlblNm(1, 1) = lbl店舗NmTo
        mlblNm(8, 0) = lblメーカーNmFrom
        mlblNm(9, 0) = lbl商品NmFrom
        mlblNm(16, 0) = lbl品番NmFrom
        mlblNm(17, 0) = lblカラーNmFrom
        mlblNm(17, 1) = lblカラーNmTo
        mlblNm(18, 0) = lblサイズNmFrom
        mlblNm(18, 1) = lblサイズNmTo

        KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen
        BackColor = Color.FromArgb(224, 224, 224)
        ClientSize = New Size(792, 620)
        CntFP.Location = New Point(0, 520)
        Controls.Add(CntHP)
        Controls.Add(CntFP)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        glngIni担当者 = CLng(Val(gobjCommDB.Xml初期設定.Xml担当者))
        mintKaisya = CInt(gobjCommDB.Xml初期設定.Xml会社)

        '縦位置の圧縮率（キーパネルの上に収める）
        For i As Integer = 1 To 23
            If gudt項目Data(i).mintFlag <> 0 Then subK(gudt項目Data(i).mintPosY, 25)
        Next
        For g As Integer = 1 To 3
            If g <= 2 AndAlso gudtチェックボックス項目Data(g).mintFlag = 1 Then subK(gudtチェックボックス項目Data(g).mintLocationY, gudtチェックボックス項目Data(g).mintSizeHeight)
            If gudtラジオボックス項目Data(g).mintFlag = 1 Then subK(gudtラジオボックス項目Data(g).mintLocationY, gudtラジオボックス項目Data(g).mintSizeHeight)
        Next

        For i As Integer = 1 To 23
            Dim udt As udt項目Data = gudt項目Data(i)
            Dim strFmt As String = fncFmt(i)
            '非表示の項目も初期値を持つ
            For j As Integer = 0 To 1
                mtxt(i, j).MaxLength = If(strFmt = "", udt.mintNnsMaxByte, strFmt.Length)
                If strFmt <> "" Then
                    mtxt(i, j).Text = Today.ToString(strFmt, CultureInfo.InvariantCulture)
                ElseIf i = 16 Then
                    mtxt(i, j).Text = If(j = 0, udt.mstrInitFrom, udt.mstrInitTo)
                Else
                    mtxt(i, j).Text = CStr(If(j = 0, udt.mlngInitFrom, udt.mlngInitTo))
                End If
            Next
            If udt.mintFlag = 0 Then Continue For

            Dim y As Integer = fncY(udt.mintPosY)
            Dim x As Integer = udt.mintPosX
            Controls.Add(New Label With {.Text = Replace(udt.mstrName, "*", " ").Trim, .AutoSize = True, .Location = New Point(24, y + 3)})

            '店舗・部門・メーカーの選択リスト
            If (i = 1 Or i = 6 Or i = 8) And (udt.mintFlag = 10 Or udt.mintFlag = 11) Then
                Dim frm As Frm選択 = If(i = 1, CType(gFrm店舗選択, Frm選択), If(i = 6, CType(gFrm部門選択, Frm選択), gFrmメーカー選択))
                frm.sub読込(mcnnMate, mintKaisya)
                Dim lbl As New Label With {.Text = frm.fnc選択名(), .AutoSize = True, .Location = New Point(x + 84, y + 3)}
                Dim btn As New Button With {.Text = "選択...", .Location = New Point(x, y), .Size = New Size(80, 23), .TabIndex = udt.mintIndex * 2}
                AddHandler btn.Click, Sub()
                                          frm.sub選択()
                                          lbl.Text = frm.fnc選択名()
                                      End Sub
                Controls.Add(btn)
                Controls.Add(lbl)
                Continue For
            End If

            For j As Integer = 0 To If(udt.mintToTxtFlag = 1, 1, 0)
                If j = 1 Then
                    Controls.Add(New Label With {.Text = "～", .AutoSize = True, .Location = New Point(x, y + 3)})
                    x += 22
                End If
                With mtxt(i, j)
                    .Location = New Point(x, y)
                    .Width = If(strFmt = "", Math.Max(udt.mintNnsMaxByte, 3), strFmt.Length) * 9 + 12
                    .TabIndex = udt.mintIndex * 2 + j
                    .Visible = True
                    AddHandler .Enter, AddressOf txt_Enter
                    AddHandler .Leave, AddressOf txt_Leave
                    AddHandler .KeyPress, AddressOf txt_KeyPress
                    AddHandler .TextChanged, AddressOf txt_TextChanged
                    x = .Right + 4
                End With
                Controls.Add(mtxt(i, j))
                If mlblNm(i, j) IsNot Nothing Then
                    mlblNm(i, j).Bounds = New Rectangle(x, y + 3, If(udt.mintToTxtFlag = 1, 110, 320), 18)
                    Controls.Add(mlblNm(i, j))
                    x += mlblNm(i, j).Width
                End If
            Next
        Next

        For g As Integer = 1 To 3
            If g <= 2 Then subGroup(gudtチェックボックス項目Data(g), g, False)
            subGroup(gudtラジオボックス項目Data(g), g, True)
        Next

        sub店舗名()
        sub入力Chk()
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        SelectNextControl(Nothing, True, True, True, True)
        RaiseEvent Frmプリント範囲_ShownGo()
    End Sub

    Private Sub subK(ByVal intY As Integer, ByVal intH As Integer)
        msngK = Math.Min(msngK, (CntFP.Top - 90 - intH) / Math.Max(1, intY - 85))
    End Sub

    Private Function fncY(ByVal intY As Integer) As Integer
        Return 85 + CInt((intY - 85) * msngK)
    End Function

    '日付項目の書式
    Private Function fncFmt(ByVal i As Integer) As String
        Return If(gudt項目Data(i).mintNoteFlag = 2, "yyyy/MM/dd", "")
    End Function

    ''' <summary>A check group (blnRadio False) or a radio group; named controls keep their initial state even when hidden.</summary>
    Private Sub subGroup(ByVal udt As udtボックス項目Data, ByVal g As Integer, ByVal blnRadio As Boolean)
        Dim gbx As New GroupBox With {.Text = udt.mstrGbxNm.Trim, .TabIndex = 100 + g,
            .Bounds = New Rectangle(udt.mintLocationX, fncY(udt.mintLocationY), Math.Min(udt.mintSizeWidth, 788 - udt.mintLocationX), udt.mintSizeHeight)}
        For k As Integer = 1 To 6
            Dim intK As Integer = k
            Dim o As Object
            If blnRadio Then
                o = If(g = 1 And k <= 2, {rbn1_1, rbn1_2}(k - 1), New RadioButton)
            Else
                o = If(g = 1 And k <= 4, {chk1_1, chk1_2, chk1_3, chk1_4}(k - 1), New CheckBox)
            End If
            o.Checked = fncBox(udt, "mblnchkNm#_Chk", k)
            If blnRadio Then
                AddHandler CType(o, RadioButton).CheckedChanged, Sub() If o.Checked Then subBoxChg(g + 10, intK)
            Else
                AddHandler CType(o, CheckBox).CheckedChanged, Sub() subBoxChg(g, intK)
            End If
            If udt.mintFlag = 1 And fncBox(udt, "mblnchkNm#Flag", k) Then
                '座標は枠の幅に合わせて縮める
                o.Text = fncBox(udt, "mstrchkNm#", k).Trim
                o.AutoSize = True
                o.TabIndex = k
                o.Location = New Point(CInt(fncBox(udt, "mintchkNm#_X", k) * gbx.Width / udt.mintSizeWidth), fncBox(udt, "mintchkNm#_Y", k))
                gbx.Controls.Add(o)
            End If
        Next
        If udt.mintFlag = 1 Then Controls.Add(gbx)
    End Sub

    Private Function fncBox(ByVal udt As udtボックス項目Data, ByVal strNm As String, ByVal k As Integer) As Object
        Return GetType(udtボックス項目Data).GetField(Replace(strNm, "#", CStr(k))).GetValue(udt)
    End Function

    Private Sub subBoxChg(ByVal intG As Integer, ByVal k As Integer)
        Select Case intG
            Case 1 : RaiseEvent Frmプリント範囲_Chk1Chg(k)
            Case 2 : RaiseEvent Frmプリント範囲_Chk2chg(k)
            Case 11 : RaiseEvent Frmプリント範囲_Rbn1Chg(k)
            Case 12 : RaiseEvent Frmプリント範囲_Rbn2Chg(k)
            Case 13 : RaiseEvent Frmプリント範囲_Rbn3Chg(k)
        End Select
    End Sub

    Private Sub txt_Enter(ByVal sender As Object, ByVal e As EventArgs)
        sender.SelectAll()
        mstrEnter = sender.Text
        CntFP.mcntFPstrMsg = gudt項目Data((sender.Tag + 1) \ 2).mstrMemo1.Trim
        CntFP.cntsubFP_Disp(5)
        RaiseEvent Frmプリント範囲_Got(sender.Tag)
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As EventArgs)
        '必須項目（名称に "*"）は空のままにしない
        If sender.Text = "" And InStr(gudt項目Data((sender.Tag + 1) \ 2).mstrName, "*") > 0 Then sender.Text = mstrEnter
        If sender.Tag <= 2 And Not mblnChk_Cancel Then sub店舗名()
        RaiseEvent Frmプリント範囲_Lost(sender.Tag)
    End Sub

    '数値項目は数字のみ、日付項目は数字と "/"、品番は自由入力
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim i As Integer = (sender.Tag + 1) \ 2
        If i = 16 Or Char.IsControl(e.KeyChar) Then Exit Sub
        e.Handled = Not e.KeyChar Like If(fncFmt(i) = "", "[0-9]", "[0-9/]")
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        sub入力Chk()
        RaiseEvent Frmプリント範囲_Txtchg(sender.Tag)
    End Sub

    ''' <summary>mblnERR_On: a shown field that is not a number in its range (a date); 品番 is free text.</summary>
    Private Sub sub入力Chk()
        Dim lng As Long
        Dim dat As Date
        Dim blnOK As Boolean
        mblnERR_On = False
        For i As Integer = 1 To 23
            For j As Integer = 0 To 1
                If mtxt(i, j).Parent Is Nothing Or i = 16 Then Continue For
                With gudt項目Data(i)
                    If fncFmt(i) <> "" Then
                        blnOK = Date.TryParseExact(mtxt(i, j).Text, fncFmt(i), CultureInfo.InvariantCulture, DateTimeStyles.None, dat)
                    Else
                        '上限は初期値Toと桁数の大きい方（商品の初期値Toは１２桁）
                        blnOK = Long.TryParse(mtxt(i, j).Text, lng) AndAlso lng >= .mlngInitFrom AndAlso lng <= Math.Max(.mlngInitTo, 10 ^ .mintNnsMaxByte - 1)
                    End If
                End With
                mtxt(i, j).BackColor = If(blnOK, Color.White, Color.Pink)
                mblnERR_On = mblnERR_On Or Not blnOK
            Next
        Next
    End Sub

    Private Sub sub店舗名()
        lbl店舗NmFrom.Text = fnc店舗名(txt店舗From.Text)
        lbl店舗NmTo.Text = fnc店舗名(txt店舗To.Text)
    End Sub

    Private Function fnc店舗名(ByVal strCd As String) As String
        Dim intCd As Integer
        If Not Integer.TryParse(strCd, intCd) Then Return ""
        Using cmd As New NpgsqlCommand("SELECT nm FROM tenpo WHERE kaisya = @k AND cd = @c", mcnnMate)
            cmd.Parameters.AddWithValue("k", mintKaisya)
            cmd.Parameters.AddWithValue("c", intCd)
            Return CStr(If(cmd.ExecuteScalar(), ""))
        End Using
    End Function

    Private Sub Frmプリント範囲_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
            e.SuppressKeyPress = True
        ElseIf e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            subOut(e.KeyCode - Keys.F1 + If(e.Shift, 13, 1))
            e.Handled = True
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        subOut(e)
    End Sub

    ''' <summary>Key n when Fkey(n); 終了 skips the lost-focus check, other keys first finish the field being typed.</summary>
    Private Sub subOut(ByVal n As Integer)
        If Not Fkey(n) Then Exit Sub
        If n = 1 Then
            mblnChk_Cancel = True
        ElseIf TypeOf ActiveControl Is NnsTextBox.NnsTextBox Then
            txt_Leave(ActiveControl, Nothing)
        End If
        RaiseEvent Frmプリント範囲_Out(n)
    End Sub

    Public Sub subFkey_Function()
        Array.Copy(Fkey, 1, CntFP.mcntFPintF_FUNC, 1, 24)
        CntFP.cntsubFP_Disp(1)
    End Sub
End Class

''' <summary>Common pick list: the company's codes of one table; the checked ones are picked, all at first.</summary>
Public MustInherit Class Frm選択
    Inherits Form
    Private mstrTable As String
    Private mclb As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private mudt() As udt選択Data

    Protected Sub New(ByVal strTable As String, ByVal strTitle As String)
        mstrTable = strTable
        Text = strTitle
        ClientSize = New Size(280, 320)
        StartPosition = FormStartPosition.CenterParent
        Dim btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Text = "取消(Esc)", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel}
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange({mclb, btnOK, btnCancel})
    End Sub

    Protected MustOverride Sub subSet(ByVal udt() As udt選択Data)

    Public Sub sub読込(ByVal cnn As NpgsqlConnection, ByVal intKaisya As Integer)
        Dim dtb As New DataTable
        Using cmd As New NpgsqlCommand("SELECT cd, nm FROM " & mstrTable & " WHERE kaisya = @k ORDER BY cd", cnn)
            cmd.Parameters.AddWithValue("k", intKaisya)
            Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                dtb.Load(rdr)
            End Using
        End Using
        ReDim mudt(dtb.Rows.Count - 1)
        For i As Integer = 0 To mudt.Length - 1
            mudt(i).intCd = dtb.Rows(i)("cd")
            mclb.Items.Add(dtb.Rows(i)("cd") & " " & dtb.Rows(i)("nm"), True)
        Next
        sub確定()
    End Sub

    Public Sub sub選択()
        For i As Integer = 0 To mudt.Length - 1
            mclb.SetItemChecked(i, mudt(i).blnSEL)
        Next
        If ShowDialog() = DialogResult.OK Then sub確定()
    End Sub

    Private Sub sub確定()
        For i As Integer = 0 To mudt.Length - 1
            mudt(i).blnSEL = mclb.GetItemChecked(i)
            mudt(i).blnTSEL = mudt(i).blnSEL
            mudt(i).blnBSEL = mudt(i).blnSEL
        Next
        subSet(mudt)
    End Sub

    Public Function fnc選択名() As String
        Return String.Join(",", mclb.CheckedItems.Cast(Of String))
    End Function
End Class

Public Class Frm店舗選択
    Inherits Frm選択
    Public mintTenpo_Max As Integer
    Public mudtTENPO_SET() As udt選択Data
    Public Sub New()
        MyBase.New("tenpo", "店舗選択")
    End Sub
    Protected Overrides Sub subSet(ByVal udt() As udt選択Data)
        mintTenpo_Max = udt.Length
        mudtTENPO_SET = udt
    End Sub
End Class
Public Class Frm部門選択
    Inherits Frm選択
    Public mintBumon_Max As Integer
    Public mudtBUMON_SET() As udt選択Data
    Public Sub New()
        MyBase.New("bumon", "部門選択")
    End Sub
    Protected Overrides Sub subSet(ByVal udt() As udt選択Data)
        mintBumon_Max = udt.Length
        mudtBUMON_SET = udt
    End Sub
End Class
Public Class Frm仕入選択
    Inherits Form
    Public mintSiire_Max As Integer
    Public mudtSiire_SET() As udt選択Data
End Class
Public Class Frmメーカー選択
    Inherits Frm選択
    Public mintmaker_Max As Integer
    Public mudtmaker_SET() As udt選択Data
    Public Sub New()
        MyBase.New("maker", "メーカー選択")
    End Sub
    Protected Overrides Sub subSet(ByVal udt() As udt選択Data)
        mintmaker_Max = udt.Length
        mudtmaker_SET = udt
    End Sub
End Class
Public Class Frm季節選択
    Inherits Form
    Public mintKisetu_Max As Integer
    Public mudtKISETU_SET() As udt選択Data
End Class

''' <summary>Stand-in for the suite's gFrmMs_Get; the program only hands it the connection.</summary>
Public Class FrmMs_Get
    Public mcnnMate As NpgsqlConnection
End Class
