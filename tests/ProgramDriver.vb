Imports System.IO

''' <summary>
''' Starts MT5032 in this process the way its own start does (My.Application's main form) and
''' plays the given steps on the UI thread, one at a time from a timer, while its screens are up.
''' A step that opens a modal screen returns only when that screen closes; the next steps run
''' inside it. A step that begins with WaitUntil waits for the screen it needs.
''' </summary>
Public Module ProgramDriver

    Private Const C_WaitTicks As Integer = 60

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
        Dim queue As New List(Of Action)(steps)
        Dim failure As Exception = Nothing
        Dim blnRunning As Boolean = False
        Dim waitTicks As Integer = 0
        Dim timer As New Timer With {.Interval = 300}
        Dim poster As New Control
        AddHandler timer.Tick,
            Sub()
                waitTicks += 1
                If waitTicks > C_WaitTicks Then timer.Stop() : CloseAll() : Return
                If blnRunning OrElse queue.Count = 0 OrElse failure IsNot Nothing Then Return
                ' Posted, so that the timer (which Mono does not re-enter) ticks on inside a screen the step opens.
                blnRunning = True    'until the posted step starts
                poster.BeginInvoke(New MethodInvoker(
                    Sub()
                        blnRunning = False
                        Dim stepNow As Action = queue(0)
                        Try
                            queue.RemoveAt(0)
                            stepNow()
                            waitTicks = 0
                        Catch ex As NotReadyException
                            queue.Insert(0, stepNow)
                        Catch ex As Exception
                            If failure Is Nothing Then failure = ex
                            CloseAll()
                        End Try
                    End Sub))
            End Sub
        poster.CreateControl()
        timer.Start()
        Application.Run(MT5032.My.MyProject.Forms.mFrmMT5032)
        timer.Stop()
        If failure IsNot Nothing Then Throw New Exception("step failed: " & failure.Message, failure)
        Assert.That(queue.Count, [Is].EqualTo(0), "the program ended before every step ran, or a step waited in vain")
        Assert.That(waitTicks, [Is].LessThanOrEqualTo(C_WaitTicks), "the program was still open after the last step")
    End Sub

    Private Class NotReadyException
        Inherits Exception
    End Class

    ''' <summary>As a step's first line: the step waits for a later tick until blnReady holds.</summary>
    Public Sub WaitUntil(ByVal blnReady As Boolean)
        If Not blnReady Then Throw New NotReadyException
    End Sub

    ''' <summary>The last form opened that is up.</summary>
    Public Function TopForm() As Form
        Return Application.OpenForms.Cast(Of Form).Last(Function(frm) frm.Visible)
    End Function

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

    ''' <summary>A key pressed in ctl, as the message loop hands it on before the control sees it.</summary>
    Public Sub SendKey(ByVal ctl As Control, ByVal key As Keys)
        Dim msg As Message = Message.Create(ctl.Handle, &H100, New IntPtr(key), IntPtr.Zero)    'WM_KEYDOWN
        ctl.PreProcessMessage(msg)
    End Sub

    ''' <summary>A function key as a click on the print-range screen's key panel.</summary>
    Public Sub PressKey(ByVal intKey As Integer)
        gFrmプリント範囲.CntFP.cntFkey_Down_Chk(intKey)
    End Sub

End Module

''' <summary>Each test starts from the default screen definition and leaves none behind.</summary>
<Apartment(Threading.ApartmentState.STA)>
Public MustInherit Class ProgramTest

    <SetUp, TearDown>
    Public Sub RemoveDefinition()
        If File.Exists(DefinitionFile) Then File.Delete(DefinitionFile)
    End Sub

End Class
