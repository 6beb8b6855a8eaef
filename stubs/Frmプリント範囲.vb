' SKELETON - to be written: stand-in for the suite's print-range dialog.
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

    Public Sub subFkey_Function()
    End Sub
End Class

Public Class Frm店舗選択
    Inherits Form
    Public mintTenpo_Max As Integer
    Public mudtTENPO_SET() As udt選択Data
End Class
Public Class Frm部門選択
    Inherits Form
    Public mintBumon_Max As Integer
    Public mudtBUMON_SET() As udt選択Data
End Class
Public Class Frm仕入選択
    Inherits Form
    Public mintSiire_Max As Integer
    Public mudtSiire_SET() As udt選択Data
End Class
Public Class Frmメーカー選択
    Inherits Form
    Public mintmaker_Max As Integer
    Public mudtmaker_SET() As udt選択Data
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
