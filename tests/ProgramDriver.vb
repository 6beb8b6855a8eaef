Imports System.IO

''' <summary>
''' Starts MT5032 in this process the way its own start does (My.Application's main form) and
''' plays the given steps on the UI thread, one per timer tick, while its screens are up. A step
''' that opens a modal screen returns only when that screen closes; the next steps run inside it.
''' </summary>
Public Module ProgramDriver

    Public ReadOnly Property AplPath As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    Public ReadOnly Property DefinitionFile As String
        Get
            Return Path.Combine(AplPath, "INI", "MT5032_商品履歴問合せ.xml")
        End Get
    End Property

    Public Sub RunProgram(ParamArray steps() As Action)
        ResetGlobals()
        Dim queue As New Queue(Of Action)(steps)
        Dim failure As Exception = Nothing
        Dim idleTicks As Integer = 0
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                If queue.Count = 0 OrElse failure IsNot Nothing Then
                    idleTicks += 1
                    If idleTicks > 20 Then timer.Stop() : CloseAll()
                    Return
                End If
                Dim stepNow As Action = queue.Dequeue()
                Try
                    stepNow()
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                    CloseAll()
                End Try
            End Sub
        timer.Start()
        Application.Run(MT5032.My.MyProject.Forms.mFrmMT5032)
        timer.Stop()
        If failure IsNot Nothing Then Throw New Exception("step failed: " & failure.Message, failure)
        Assert.That(queue.Count, [Is].EqualTo(0), "the program ended before every step ran")
        Assert.That(idleTicks, [Is].LessThanOrEqualTo(20), "the program was still open after the last step")
    End Sub

    Private Sub CloseAll()
        For Each frm As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            frm.Close()
        Next
    End Sub

    ''' <summary>The program's shared instances, as the global module first creates them.</summary>
    Private Sub ResetGlobals()
        mcnnMate = New NpgsqlConnection
        gobjCommDB = New clsCommDB
        gobjTenpo = New clsTenpo
        gobjBUMON = New clsBumon
        gobjTanto = New clsTanto
        gobjMaker = New clsMaker
        gobjSystm = New clsSystm
        gobjHinban = New clsHinban
        gobjSname = New clsSname
        gobjSiire = New clsSiire
        gobjKmf = New clsKmf
        gobjSyohn = New clsSyohn
        gFrmMs_Get = New FrmMs_Get
        gFrm集計明細 = New Frm集計明細
        gFrmモニター明細 = New Frmモニター明細
        gFrmプリント範囲 = New Frmプリント範囲
        gFrm履歴表示 = New FrmMT5032_履歴表示
        gdtbMain = New DataTable
        gdtbTenpo = New DataTable
        gdtbSiire = New DataTable
    End Sub

    ''' <summary>The text of a message box (Mono draws it, so it is no control's text).</summary>
    Public Function MessageText(ByVal box As Form) As String
        Dim fld = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(fld Is Nothing, box.Text, CStr(fld.GetValue(box)))
    End Function

    ''' <summary>A function key as a click on the screen's key panel.</summary>
    Public Sub PressKey(ByVal intKey As Integer)
        gFrmプリント範囲.CntFP.cntFkey_Down_Chk(intKey)
    End Sub

End Module
