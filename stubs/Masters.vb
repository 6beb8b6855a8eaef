' Stand-ins for the suite's master classes (gobjTenpo … gobjSyohn): each reads its table of
' the stand-in database (db/schema.sql) through mcnnMate.

''' <summary>Common part of the masters: the connection, the common object and one-value look-ups.</summary>
Public MustInherit Class clsMasterBase
    Public mcnnMate As NpgsqlConnection
    Public mobjcommDB As clsCommDB

    ''' <summary>Runs sql with the parameters given in pairs (name, value); the first row or Nothing.</summary>
    Protected Function fncRow(ByVal sql As String, ByVal ParamArray para() As Object) As DataRow
        Dim dtb As DataTable = fncTable(sql, para)
        If dtb.Rows.Count = 0 Then Return Nothing
        Return dtb.Rows(0)
    End Function

    ''' <summary>The nm of the first row into strNm, "" when there is none; True when found.</summary>
    Protected Function fncName(ByRef strNm As String, ByVal sql As String, ByVal ParamArray para() As Object) As Boolean
        Dim row As DataRow = fncRow(sql, para)
        strNm = If(row Is Nothing, "", CStr(row("nm")))
        Return row IsNot Nothing
    End Function

    Protected Function fncTable(ByVal sql As String, ByVal ParamArray para() As Object) As DataTable
        Dim dtb As New DataTable
        Using cmd As New NpgsqlCommand(sql, mcnnMate)
            For i As Integer = 0 To para.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(para(i)), para(i + 1))
            Next
            Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                dtb.Load(rdr)
            End Using
        End Using
        Return dtb
    End Function
End Class

''' <summary>Code and name lists (stores, suppliers) into a table with columns CD and NM.</summary>
Public MustInherit Class clsCodeNameList
    Inherits clsMasterBase
    Public mintKAISYA As Integer
    Protected MustOverride ReadOnly Property mstrTable As String

    Public Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
        For Each row As DataRow In fncTable("SELECT cd, nm FROM " & mstrTable & " WHERE kaisya = @k ORDER BY cd", "k", mintKAISYA).Rows
            dtb.Rows.Add(row("cd"), row("nm"))
        Next
        Return dtb.Rows.Count > 0
    End Function
End Class

Public Class clsTenpo
    Inherits clsCodeNameList
    Protected Overrides ReadOnly Property mstrTable As String
        Get
            Return "tenpo"
        End Get
    End Property
End Class

Public Class clsSiire
    Inherits clsCodeNameList
    Protected Overrides ReadOnly Property mstrTable As String
        Get
            Return "siire"
        End Get
    End Property
End Class

Public Class clsTanto
    Inherits clsMasterBase
End Class

Public Class clsBumon
    Inherits clsMasterBase
    Public mintKaisya As Integer
    Public mintCd As Integer
    Public mstrBumon_Name As String

    Public Function fncBumon_Check() As Boolean
        Return fncName(mstrBumon_Name, "SELECT nm FROM bumon WHERE kaisya = @k AND cd = @c", "k", mintKaisya, "c", mintCd)
    End Function
End Class

Public Class clsMaker
    Inherits clsMasterBase
    Public mintKaisya As Integer
    Public mintCd As Long
    Public mstrMaker_Name As String

    Public Function fncMaker_Check() As Boolean
        Return fncName(mstrMaker_Name, "SELECT nm FROM maker WHERE kaisya = @k AND cd = @c", "k", mintKaisya, "c", mintCd)
    End Function
End Class

Public Class clsKmf
    Inherits clsMasterBase
    Public mintKaisya As Integer
    Public mlngCd As Long
    Public mstrKmf_Name As String

    Public Function fncKmf_Check() As Boolean
        Return fncName(mstrKmf_Name, "SELECT nm FROM kmf WHERE kaisya = @k AND cd = @c", "k", mintKaisya, "c", mlngCd)
    End Function
End Class

Public Class clsHinban
    Inherits clsMasterBase
    Public mintKAISYA As Integer
    Public mintMAKER As Long
    Public mstrHINBAN As String
    Public mstrHINBAN_NM As String

    Public Function Fnc品番_Check() As Boolean
        Return fncName(mstrHINBAN_NM, "SELECT nm FROM hinban WHERE kaisya = @k AND maker = @m AND hinban = @h",
                       "k", mintKAISYA, "m", mintMAKER, "h", If(mstrHINBAN, ""))
    End Function
End Class

Public Structure udtSNAME
    Dim mintKAISYA As Integer
    Dim mintMAIN As Integer
    Dim mlngSUB As Long
    Dim mdecVALUE1 As Decimal
End Structure

''' <summary>その他名: names by main and sub code (8 colours, 6 sizes) and the 999 switches.</summary>
Public Class clsSname
    Inherits clsMasterBase
    Public mudtSNAME(0) As udtSNAME
    Public mintKaisya As Integer
    Public mintMain As Integer
    Public mlngSub As Long
    Public mstrSname_Name As String

    Public Function fncその他名_get() As Boolean
        With mudtSNAME(0)
            Dim row As DataRow = fncRow("SELECT value1 FROM sname WHERE kaisya = @k AND main = @m AND sub = @s",
                                        "k", .mintKAISYA, "m", .mintMAIN, "s", .mlngSUB)
            If row Is Nothing Then Return False
            .mdecVALUE1 = CDec(row("value1"))
        End With
        Return True
    End Function

    Public Function fncSname_Check() As Boolean
        Return fncName(mstrSname_Name, "SELECT nm FROM sname WHERE kaisya = @k AND main = @m AND sub = @s",
                       "k", mintKaisya, "m", mintMain, "s", mlngSub)
    End Function
End Class

Public Structure udtSYSTM
    Dim mintKAISYA As Integer
    Dim mintHAJIME As Integer
    Dim mintSIME As Integer
End Structure

Public Class clsSystm
    Inherits clsMasterBase
    Public mudtSYSTM(0) As udtSYSTM

    Public Sub subシステム_Clear_All()
        mudtSYSTM(0) = New udtSYSTM
    End Sub

    Public Function fncシステム_get() As Boolean
        Dim row As DataRow = fncRow("SELECT hajime, sime FROM systm WHERE kaisya = @k", "k", mudtSYSTM(0).mintKAISYA)
        If row Is Nothing Then Return False
        mudtSYSTM(0).mintHAJIME = CInt(row("hajime"))
        mudtSYSTM(0).mintSIME = CInt(row("sime"))
        Return True
    End Function
End Class

Public Structure udtSYOHN
    Dim mintKAISYA As Integer
    Dim mintTENPO As Integer
    Dim mlngCD As Long
    Dim mstrNM As String
    Dim mintBUMON As Integer
    Dim mintMAKER As Long
    Dim mstrHINBAN As String
    Dim mintCOLONO As Integer
    Dim mintSIZENO As Integer
    Dim mdecDKIN As Decimal
    Dim mdecUKIN As Decimal
End Structure

Public Class clsSyohn
    Inherits clsMasterBase
    Public mudtSYOHN(0) As udtSYOHN
    ''' <summary>1: a store's own product record only; else the store record, or the store-0 record when it has none.</summary>
    Public mintSyohnTenpoLock As Integer

    Public Sub sub商品_Clear_All()
        mudtSYOHN(0) = New udtSYOHN
    End Sub

    Public Function fnc商品_get() As Boolean
        Dim sql As String = "SELECT * FROM syohn WHERE kaisya = @k AND cd = @c AND "
        If mintSyohnTenpoLock = 1 OrElse mudtSYOHN(0).mintTENPO = 0 Then
            sql &= "tenpo = @t"
        Else
            sql &= "tenpo IN (0, @t) ORDER BY tenpo DESC"
        End If
        Dim row As DataRow = fncRow(sql, "k", mudtSYOHN(0).mintKAISYA, "c", mudtSYOHN(0).mlngCD, "t", mudtSYOHN(0).mintTENPO)
        If row Is Nothing Then Return False
        With mudtSYOHN(0)
            .mstrNM = CStr(row("nm"))
            .mintBUMON = CInt(row("bumon"))
            .mintMAKER = CLng(row("maker"))
            .mstrHINBAN = CStr(row("hinban"))
            .mintCOLONO = CInt(row("colono"))
            .mintSIZENO = CInt(row("sizeno"))
            .mdecDKIN = CDec(row("dkin"))
            .mdecUKIN = CDec(row("ukin"))
        End With
        Return True
    End Function
End Class
