' Stand-in for the suite's shared item structures: the screen definition slots that the program
' and the print-range dialog share, and the parameters of the aggregation dialogs.

''' <summary>One field of the print-range screen (gudt項目Data(0..23)).</summary>
Public Structure udt項目Data
    Dim mstrName As String
    Dim mintFlag As Integer
    Dim mintKey As Integer
    Dim mintPosX As Integer
    Dim mintPosY As Integer
    Dim mintIndex As Integer
    Dim mintTabStop As Integer
    Dim mintHome As Integer
    Dim mintOrder As Integer
    Dim mintNoteFlag As Integer
    Dim mstrNoteContents As String
    Dim mintToTxtFlag As Integer
    Dim mlngInitFrom As Long
    Dim mlngInitTo As Long
    Dim mstrInitFrom As String
    Dim mstrInitTo As String
    Dim mintNnsMaxByte As Integer
    Dim mintCopyFlag As Integer
    Dim mstrMemo1 As String
    Dim mstrMemo2 As String
End Structure

''' <summary>A check group or a radio group of up to six buttons.</summary>
Public Structure udtボックス項目Data
    Dim mintFlag As Integer
    Dim mstrGbxNm As String
    Dim mintLocationX As Integer
    Dim mintLocationY As Integer
    Dim mintSizeWidth As Integer
    Dim mintSizeHeight As Integer
    Dim mblnchkNm1Flag As Boolean
    Dim mintchkNm1_X As Integer
    Dim mintchkNm1_Y As Integer
    Dim mstrchkNm1 As String
    Dim mblnchkNm1_Chk As Boolean
    Dim mblnchkNm2Flag As Boolean
    Dim mintchkNm2_X As Integer
    Dim mintchkNm2_Y As Integer
    Dim mstrchkNm2 As String
    Dim mblnchkNm2_Chk As Boolean
    Dim mblnchkNm3Flag As Boolean
    Dim mintchkNm3_X As Integer
    Dim mintchkNm3_Y As Integer
    Dim mstrchkNm3 As String
    Dim mblnchkNm3_Chk As Boolean
    Dim mblnchkNm4Flag As Boolean
    Dim mintchkNm4_X As Integer
    Dim mintchkNm4_Y As Integer
    Dim mstrchkNm4 As String
    Dim mblnchkNm4_Chk As Boolean
    Dim mblnchkNm5Flag As Boolean
    Dim mintchkNm5_X As Integer
    Dim mintchkNm5_Y As Integer
    Dim mstrchkNm5 As String
    Dim mblnchkNm5_Chk As Boolean
    Dim mblnchkNm6Flag As Boolean
    Dim mintchkNm6_X As Integer
    Dim mintchkNm6_Y As Integer
    Dim mstrchkNm6 As String
    Dim mblnchkNm6_Chk As Boolean
End Structure

Public Structure udtCommandData
    Dim mstrConnand As String
End Structure

Public Structure udt帳票ヘッダー項目Data
    Dim mstrHeaderNm1, mstrHeaderNm2, mstrHeaderNm3, mstrHeaderNm4, mstrHeaderNm5 As String
    Dim mstrHeaderNm6, mstrHeaderNm7, mstrHeaderNm8, mstrHeaderNm9, mstrHeaderNm10 As String
    Dim mstrHeaderNm11, mstrHeaderNm12, mstrHeaderNm13, mstrHeaderNm14, mstrHeaderNm15 As String
    Dim mstrHeaderNm16, mstrHeaderNm17, mstrHeaderNm18, mstrHeaderNm19, mstrHeaderNm20 As String
    Dim mstrHeaderNm21, mstrHeaderNm22, mstrHeaderNm23, mstrHeaderNm24, mstrHeaderNm25 As String
    Dim mstrHeaderNm26, mstrHeaderNm27, mstrHeaderNm28, mstrHeaderNm29, mstrHeaderNm30 As String
End Structure

''' <summary>A filter of an aggregation dialog; intGroup is the grouping order, -1 when not grouped.</summary>
Public Structure udtPara基本
    Dim blnWhereFlag As Boolean
    Dim lngFrom As Long
    Dim lngTo As Long
    Dim intGroup As Integer
End Structure

''' <summary>A value an aggregation dialog is asked for.</summary>
Public Structure udtPara取得
    Dim blnGetFlag As Boolean
    Dim intTotal41 As Integer
End Structure

''' <summary>One entry of a pick list.</summary>
Public Structure udt選択Data
    Dim intCd As Integer
    Dim blnSEL As Boolean
    Dim blnTSEL As Boolean
    Dim blnBSEL As Boolean
End Structure
