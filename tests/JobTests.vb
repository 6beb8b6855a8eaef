''' <summary>F12 実行: the product history through the print-range screen, the aggregation dialogs and the history screen.</summary>
<TestFixture>
Public Class JobTests
    Inherits ProgramTest

    ''' <summary>
    ''' The sample product, whose history gives the counts worked out below; PrintTests and
    ''' ProductFieldTests reuse it.
    ''' </summary>
    Public Const C_商品 As String = "4900000000011"

    ''' <summary>Fills the range with dates 2026/11/01 to 2026/12/14 and the product, as typed and left.</summary>
    Public Shared Sub SetRange(ByVal strSyohn As String, Optional ByVal strTenpoFrom As String = "0", Optional ByVal strTenpoTo As String = "99999")
        ' The defaults 0 to 99999 take every store.
        With gFrmプリント範囲
            .txt店舗From.Text = strTenpoFrom
            .txt店舗To.Text = strTenpoTo
            .txt日付From.Text = "2026/11/01"
            .txt日付To.Text = "2026/12/14"
            .txt商品From.Text = strSyohn
            ' Selecting the product field and then the date field makes the product field lose
            ' focus, which fires the name lookup a user's Tab would fire.
            .txt商品From.Select()
            .txt日付From.Select()
        End With
    End Sub

    ''' <summary>
    ''' Matches on a prefix, so 仕入 finds the dated purchase rows and 移動 finds both 移動出 and 移動入.
    ''' </summary>
    Private Shared Function Rows(ByVal strKubnNm As String) As DataRow()
        Return gdtbMain.Select("KUBNNm LIKE '" & strKubnNm & "%'")
    End Function

    ''' <summary>
    ''' Z_KOSU is the running balance after each row, so the last row holds the closing stock.
    ''' </summary>
    Private Shared Function LastBalance() As Decimal
        Return CDec(gdtbMain.Rows(gdtbMain.Rows.Count - 1)("Z_KOSU"))
    End Function

    <Test>
    Public Sub F12ListsEachSlipWithTheRunningStock_AndASecondRunListsTheOtherProduct()
        RunProgram(
            Sub()
                SetRange(C_商品)
                gFrmプリント範囲.rbn1_1.Checked = True    '日明細
                PressKey(12)
            End Sub,
            Sub()
                ' This is the step's first line, so the step is retried on later ticks until the
                ' history screen, which F12 opens modally, is up.
                WaitUntil(gFrm履歴表示.Visible)
                Assert.That(gFrm履歴表示.lblSyohnNm.Text, [Is].EqualTo("ベーシックＴシャツ 白 Ｍ"))
                Assert.That(gFrm履歴表示.lblBumonNm.Text, [Is].EqualTo("紳士衣料"))
                ' The grid shows exactly the rows of gdtbMain.
                Assert.That(gFrm履歴表示.dgvRireki.Rows.Count, [Is].EqualTo(gdtbMain.Rows.Count))
                ' 24 brought forward; purchases 30 - 3 + 12, transfers -5 + 5 - 2 + 2, sales 44 + 2 - 1, count -2
                Assert.That(gdtbMain.Rows(0)("KUBNNm"), [Is].EqualTo("前残"))
                Assert.That(gdtbMain.Rows(0)("Z_KOSU"), [Is].EqualTo(24))
                ' Worked through: 24 + 39 + 0 - 45 - 2 gives a closing stock of 16.
                Assert.That(LastBalance(), [Is].EqualTo(24 + 39 + 0 - 45 - 2))
                Assert.That(Rows("仕入(2026/11/01)").Single()("S_KOSU"), [Is].EqualTo(30))
                ' SUB names the slip's other party: here the supplier of the return, below the
                ' other store of each transfer.
                Assert.That(Rows("返品(2026/11/05)").Single()("SUB"), [Is].EqualTo("東京衣料"))
                ' EquivalentTo ignores order, since only the two destinations are known, not the
                ' order of their rows.
                Assert.That(Rows("移動出").Select(Function(r) r("SUB")), [Is].EquivalentTo({"駅前店", "郊外店"}))
                Assert.That(Rows("移動入").Length, [Is].EqualTo(2))
                Assert.That(gdtbMain.Select("DENP = 3101").Single()("SUB"), [Is].EqualTo("山田商事"))
                Assert.That(Rows("売上").Length + Rows("返品").Length, [Is].EqualTo(47))
                Assert.That(Rows("棚卸差分").Single()("R_KOSU"), [Is].EqualTo(-2))
                Dim row As DataRow = gdtbMain.Select("DENP = 1101").Single()
                ' 24 - 1 + 30 = 53, so on the first day both the sale and the purchase come at or
                ' before slip 1101.
                Assert.That(row("Z_KOSU"), [Is].EqualTo(24 - 1 + 30), "after the sale of 11/01 and the purchase")
                ' F1 closes the history screen, which lets the F12 call of the first step return,
                ' so the next step runs on the print-range screen.
                gFrm履歴表示.CntFP.cntFkey_Down_Chk(1)
            End Sub,
            Sub()
                Assert.That(gFrm履歴表示.Visible, [Is].False)
                ' The second product has nothing before the range, which checks that the balance
                ' starts from zero.
                SetRange("4900000000028")
                PressKey(12)
            End Sub,
            Sub()
                WaitUntil(gFrm履歴表示.Visible)
                ' nothing lies before the range: the 前残 row starts the balance at 0
                Assert.That(gFrm履歴表示.lblSyohnNm.Text, [Is].EqualTo("ベーシックＴシャツ 紺 Ｌ"))
                Assert.That(gFrm履歴表示.dgvRireki.Rows.Count, [Is].EqualTo(3))
                Assert.That(gdtbMain.Rows(0)("KUBNNm"), [Is].EqualTo("前残"))
                ' The balances 0, 8, 5 mean the two rows after 前残 move the stock by +8 and then by
                ' -3.
                Assert.That(gdtbMain.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("Z_KOSU"))), [Is].EqualTo({0D, 8D, 5D}))
                gFrm履歴表示.CntFP.cntFkey_Down_Chk(1)
            End Sub,
            Sub() PressKey(1))
    End Sub

    <Test>
    Public Sub DayTotalsGiveOneSalesRowPerDayAndStore_AndAnUncheckedSourceIsLeftOut()
        RunProgram(
            Sub()
                ' Store 1 alone, in the default mode rbn1_2, which gives day totals rather than
                ' slips.
                SetRange(C_商品, "1", "1")
                gFrmプリント範囲.chk1_1.Checked = False    '仕入
                gFrmプリント範囲.chk1_2.Checked = False    '移動
                PressKey(12)
            End Sub,
            Sub()
                WaitUntil(gFrm履歴表示.Visible)
                Assert.That(Rows("仕入").Length + Rows("移動").Length, [Is].EqualTo(0))
                ' The range spans 44 days, so store 1 has one sales total on each of them.
                Assert.That(Rows("売上(日合計)").Length, [Is].EqualTo(44))
                ' DATE holds the day as a yyyymmdd number, and here that day's sales add up to 3
                ' pieces.
                Assert.That(gdtbMain.Select("DATE = 20261115").Single()("U_KOSU"), [Is].EqualTo(3))
                ' store 1 alone: 20 - 5 - 1 brought forward, 45 sold, -2 counted
                Assert.That(gdtbMain.Rows(0)("Z_KOSU"), [Is].EqualTo(14))
                ' 14 - 45 - 2 = -33, with purchases and transfers left out.
                Assert.That(LastBalance(), [Is].EqualTo(14 - 45 - 2))
                gFrm履歴表示.CntFP.cntFkey_Down_Chk(1)
            End Sub,
            Sub() PressKey(1))
    End Sub

    <Test>
    Public Sub ProductZeroOrAFieldInErrorShowsItsMessageAndDoesNotRun()
        Dim strMsg0 As String = "", strMsgErr As String = ""
        RunProgram(
            Sub()
                ' Each message is read right after its own F12, because the next key overwrites
                ' the key panel's message.
                SetRange("0")
                PressKey(12)
                strMsg0 = gFrmプリント範囲.CntFP.mcntFPstrMsg
                SetRange(C_商品)
                ' Month 13 makes the date field fail its check.
                gFrmプリント範囲.txt日付To.Text = "2026/13/01"
                PressKey(12)
                strMsgErr = gFrmプリント範囲.CntFP.mcntFPstrMsg
                Assert.That(gFrm履歴表示.Visible, [Is].False)
            End Sub,
            Sub() PressKey(1))
        Assert.That(strMsg0, [Is].EqualTo("商品コードを入力してください。"))
        Assert.That(strMsgErr, [Is].EqualTo("入力内容に誤りがあります。確認してください。"))
        ' Neither refused F12 put a row into the result table.
        Assert.That(gdtbMain.Rows.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub ACancelInAnAggregationDialogShowsMessage3AndNoList()
        Dim strShown As String = ""
        RunProgram(
            Sub()
                ' Each time the aggregation dialog shows, its only button is clicked, and the
                ' test's name takes that button as the cancel.
                AddHandler gFrm集計明細.VisibleChanged,
                    Sub(sender, e) If gFrm集計明細.Visible Then gFrm集計明細.Controls.OfType(Of Button).Single().PerformClick()
                SetRange(C_商品)
                PressKey(12)
            End Sub,
            Sub()
                Dim box As Form = TopForm()
                ' Retried until a screen other than the print-range one, the message box, is on
                ' top.
                WaitUntil(Not TypeOf box Is Frmプリント範囲)
                strShown = MessageText(box)
                box.Close()
            End Sub,
            Sub()
                Assert.That(gFrm履歴表示.Visible, [Is].False)
                PressKey(1)
            End Sub)
        Assert.That(strShown, [Is].EqualTo("処理を中止しました。"))
    End Sub

    <Test>
    Public Sub WithAStorePickListOnlyThePickedStoresCount()
        RunProgram(Sub() PressKey(1))
        Dim enc As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
        Dim strXml As String = IO.File.ReadAllText(DefinitionFile, enc)
        ' The search text has to match the padding in the file exactly; with 0010 in place of
        ' 0001, the screen's only button opens the store pick list.
        IO.File.WriteAllText(DefinitionFile, strXml.Replace("店舗コード*:   ,0001,", "店舗コード*:   ,0010,"), enc)
        RunProgram(
            Sub() gFrmプリント範囲.Controls.OfType(Of Button).Single().PerformClick(),
            Sub()
                Dim frm As Form = TopForm()
                WaitUntil(TypeOf frm Is Frm店舗選択)
                Dim clb As CheckedListBox = frm.Controls.OfType(Of CheckedListBox).Single()
                ' The checks below rely on store 1, item 0, being the only store left checked.
                clb.SetItemChecked(1, False)
                clb.SetItemChecked(2, False)
                frm.AcceptButton.PerformClick()
            End Sub,
            Sub()
                WaitUntil(TypeOf TopForm() Is Frmプリント範囲)
                SetRange(C_商品)
                gFrmプリント範囲.rbn1_1.Checked = True
                PressKey(12)
            End Sub,
            Sub()
                WaitUntil(gFrm履歴表示.Visible)
                ' store 1 alone: 20 - 5 - 1 brought forward, its own transfer out only
                Assert.That(gdtbMain.Rows(0)("Z_KOSU"), [Is].EqualTo(14))
                ' TENPOCD <> 1 also matches the 前残 row, which belongs to no store, hence the count
                ' of 1.
                Assert.That(gdtbMain.Select("TENPOCD <> 1").Length, [Is].EqualTo(1), "only the 前残 row has no store")
                Assert.That(Rows("移動").Single()("KUBNNm"), [Is].EqualTo("移動出"))
                gFrm履歴表示.CntFP.cntFkey_Down_Chk(1)
            End Sub,
            Sub() PressKey(1))
    End Sub

End Class
