Imports System.IO

<TestFixture>
Public Class StartTests
    Inherits ProgramTest

    <Test>
    Public Sub Start_ShowsThePrintRangeScreenOfTheDefinition_AndF1EndsKeepingTheStaff()
        RunProgram(
            Sub()
                With gFrmプリント範囲
                    Assert.That(.Visible, [Is].True)
                    Assert.That(.Text, [Is].EqualTo("MT5032商品履歴問合せ"))
                    ' Header items 4 and 6 come out as 1, and item 8 shows staff 00001, the value
                    ' the initial settings file keeps.
                    Assert.That(.CntHP.mcntHP_NAME(4), [Is].EqualTo("1"))
                    Assert.That(.CntHP.mcntHP_NAME(6), [Is].EqualTo("1"))
                    Assert.That(.CntHP.mcntHP_NAME(8), [Is].EqualTo("00001"))
                    Assert.That(.CntHP.mcntHP_NAME(2), Does.StartWith("Ver."))
                    ' These keys are enabled on this screen, while F5 is not.
                    For Each intKey As Integer In {1, 11, 12, 13, 17}
                        Assert.That(.CntFP.mcntFPintF_FUNC(intKey), [Is].True, "key " & intKey)
                    Next
                    Assert.That(.CntFP.mcntFPintF_FUNC(5), [Is].False)
                    Assert.That(.CntFP.mcntFPstrB_NAME(17), [Is].EqualTo("設定"))
                    For Each txt As Control In {.txt店舗From, .txt店舗To, .txt年月From, .txt日付From, .txt日付To, .txt商品From}
                        Assert.That(txt.Visible, [Is].True, txt.Name)
                    Next
                    ' The default definition hides the department field.
                    Assert.That(.txt部門From.Visible, [Is].False)
                    Assert.That(.txt店舗To.Text, [Is].EqualTo("99999"))
                    ' The start date defaults to today in yyyy/MM/dd.
                    Assert.That(.txt日付From.Text, [Is].EqualTo(Date.Today.ToString("yyyy/MM/dd")))
                    Assert.That({ .chk1_1.Checked, .chk1_2.Checked, .chk1_3.Checked, .chk1_4.Checked}, [Is].All.True)
                    ' The default mode is rbn1_2, which gives day totals.
                    Assert.That(.rbn1_2.Checked And Not .rbn1_1.Checked, [Is].True)
                    Assert.That(.mblnERR_On, [Is].False)
                End With
            End Sub,
            Sub() PressKey(1))
        ' The SetUp removed the definition file, so this run wrote a new one.
        Assert.That(File.Exists(DefinitionFile), [Is].True)
        ' Ending with F1 keeps the staff code in 初期設定.xml.
        Assert.That(File.ReadAllText(Path.Combine(AplPath, "INI", "初期設定.xml")), Does.Contain("<Xml担当者>00001</Xml担当者>"))
    End Sub

End Class
