''' <summary>The product field: the name lookup on leaving it, and F11 商品検索.</summary>
<TestFixture>
Public Class ProductFieldTests
    Inherits ProgramTest

    ''' <summary>
    ''' Leaving the field the way SetRange does fires the name lookup.
    ''' </summary>
    Private Shared Sub LeaveProduct(ByVal strSyohn As String)
        With gFrmプリント範囲
            .txt商品From.Text = strSyohn
            .txt商品From.Select()
            .txt日付From.Select()
        End With
    End Sub

    <Test>
    Public Sub LeavingTheProductFieldFillsItsNamesFromTheStoreOrTheCompanyRecord()
        RunProgram(
            Sub()
                With gFrmプリント範囲
                    LeaveProduct(JobTests.C_商品)
                    Assert.That(.lbl商品NmFrom.Text, [Is].EqualTo("ベーシックＴシャツ 白 Ｍ"))
                    ' One lookup fills the maker, item number, colour and size fields with their
                    ' names.
                    Assert.That({ .txtメーカーFrom.Text, .lblメーカーNmFrom.Text, .txt品番From.Text, .lbl品番NmFrom.Text},
                                [Is].EqualTo({"5001", "ブランドＡ", "TS-100", "ベーシックＴシャツ"}))
                    Assert.That({ .txtカラーFrom.Text, .lblカラーNmFrom.Text, .txtサイズFrom.Text, .lblサイズNmFrom.Text},
                                [Is].EqualTo({"1", "ホワイト", "2", "Ｍ"}))
                    ' With store 2 alone in the range, store 2's own record is used, and its name
                    ' carries the store in brackets.
                    .txt店舗From.Text = "2"
                    .txt店舗To.Text = "2"
                    LeaveProduct(JobTests.C_商品)
                    Assert.That(.lbl商品NmFrom.Text, [Is].EqualTo("ベーシックＴシャツ 白 Ｍ（駅前店）"))
                    ' Product 0 leaves the names shown as they were.
                    LeaveProduct("0")
                    Assert.That(.lbl商品NmFrom.Text, [Is].EqualTo("ベーシックＴシャツ 白 Ｍ（駅前店）"))
                    ' An unknown code shows 商品未登録 in place of a name.
                    LeaveProduct("4900000000999")
                    Assert.That(.lbl商品NmFrom.Text, [Is].EqualTo("商品未登録"))
                End With
            End Sub,
            Sub() PressKey(1))
    End Sub

    ''' <summary>The list of the search screen, once it is up.</summary>
    Private Shared Function SearchList() As DataGridView
        Dim frm As Form = TopForm()
        WaitUntil(TypeOf frm Is frmSYOHN_get.mFrmSYOHN_Get)
        Return frm.Controls.OfType(Of DataGridView).Single()
    End Function

    <Test>
    Public Sub F11PicksAProductIntoTheField_AndEscapeLeavesItAsItWas()
        RunProgram(
            Sub()
                gFrmプリント範囲.txt商品From.Select()
                PressKey(11)
            End Sub,
            Sub()
                Dim dgv As DataGridView = SearchList()
                ' The search screen's query returns three products for this company and store
                ' range.
                Assert.That(dgv.Rows.Count, [Is].EqualTo(3))
                dgv.CurrentCell = dgv.Rows(2).Cells(0)
                ' SendKey goes through PreProcessMessage to the search screen's ProcessCmdKey, so
                ' Enter picks the current row 2, which is 4900000000035.
                SendKey(dgv, Keys.Enter)
            End Sub,
            Sub()
                WaitUntil(TypeOf TopForm() Is Frmプリント範囲)
                Assert.That(gFrmプリント範囲.txt商品From.Text, [Is].EqualTo("4900000000035"))
                Assert.That(gFrmプリント範囲.lbl商品NmFrom.Text, [Is].EqualTo("ブラウス 白 Ｓ"))
                PressKey(11)
            End Sub,
            Sub()
                Dim dgv As DataGridView = SearchList()
                dgv.CurrentCell = dgv.Rows(0).Cells(0)
                ' Escape closes the screen without setting its out flag, so the field keeps the
                ' earlier pick.
                SendKey(dgv, Keys.Escape)
            End Sub,
            Sub()
                WaitUntil(TypeOf TopForm() Is Frmプリント範囲)
                Assert.That(gFrmプリント範囲.txt商品From.Text, [Is].EqualTo("4900000000035"))
                PressKey(1)
            End Sub)
    End Sub

End Class
