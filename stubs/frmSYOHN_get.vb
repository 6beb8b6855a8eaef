' SKELETON - to be written
Namespace frmSYOHN_get
    Public Structure udt検索項目
        Dim gintSet As Integer
        Dim mlngInitFrom As Long
        Dim mlngInitTo As Long
    End Structure

    Public Class mFrmSYOHN_Get
        Inherits Form
        Public CommDB As clsCommDB
        Public intInkaisya As Integer
        Public In検索項目() As udt検索項目
        Public intInTENPO As Integer
        Public blnOutFLAG As Boolean
        Public lngOutJAN As Long
    End Class
End Namespace
