' Stand-ins for the suite's function-key panel, header panel and text box.
Namespace cntFkeyPanel86
    ''' <summary>24 function keys (F1–F12 above, the Shift row 13–24 below), a message line and a progress bar.</summary>
    Public Class cntFkeyPanel86
        Inherits UserControl
        Public Event cntFkey_Down(ByVal e As Integer)
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String
        Public mcntFPintPbar(1) As Integer

        Private mlblKey(24) As Label
        Private mlblMsg As New Label With {.Location = New Point(4, 2), .Size = New Size(596, 20), .TextAlign = ContentAlignment.MiddleLeft, .BackColor = Color.White, .BorderStyle = BorderStyle.FixedSingle}
        Private mpbr As New ProgressBar With {.Location = New Point(604, 3), .Size = New Size(184, 18)}

        Public Sub New()
            Size = New Size(792, 100)
            TabStop = False
            Controls.Add(mlblMsg)
            Controls.Add(mpbr)
            ' 上段 F1–F12、下段 Shift(ライト)、4キー毎に間隔
            For n As Integer = 1 To 24
                Dim intX As Integer = (n - 1) Mod 12
                mlblKey(n) = New Label With {.Tag = n, .BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.MiddleCenter,
                    .Location = New Point(4 + intX * 64 + (intX \ 4) * 8, If(n <= 12, 25, 71)), .Size = New Size(62, If(n <= 12, 44, 26))}
                If n > 12 Then mlblKey(n).Font = New Font(Font.FontFamily, 8)
                AddHandler mlblKey(n).Click, Sub(s, e) cntFkey_Down_Chk(CInt(CType(s, Label).Tag))
                Controls.Add(mlblKey(n))
            Next
            cntsubFP_Disp(1)
        End Sub

        Public Sub mcntFP_Init()
            Array.Clear(mcntFPintF_FUNC, 0, 25)
            Array.Clear(mcntFPstrL_NAME, 0, 25)
            Array.Clear(mcntFPstrB_NAME, 0, 25)
            Array.Clear(mcntFPcolBColor, 0, 25)
            Array.Clear(mcntFPcolFColor, 0, 25)
            mcntFPstrMsg = ""
            mlblMsg.Text = ""
        End Sub

        ''' <summary>1 the keys, 5 the message line, 6 the progress bar; painted at once.</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1
                    For n As Integer = 1 To 24
                        With mlblKey(n)
                            .Text = mcntFPstrL_NAME(n) & If(n <= 12, vbLf, " ") & mcntFPstrB_NAME(n)
                            .Enabled = mcntFPintF_FUNC(n)
                            .BackColor = If(.Enabled, mcntFPcolBColor(n), Color.Gainsboro)
                            .ForeColor = If(.Enabled, mcntFPcolFColor(n), Color.DarkGray)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                Case 6
                    mpbr.Maximum = Math.Max(mcntFPintPbar(0), 1)
                    mpbr.Value = Math.Min(mcntFPintPbar(1), mpbr.Maximum)
            End Select
            Refresh()
        End Sub

        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If mcntFPintF_FUNC(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub
    End Class
End Namespace

Namespace cntHaedPanel86
    ''' <summary>The screen header: 0 title, 1 name, 2 version, 3–8 store/terminal/staff, 11 printer.</summary>
    Public Class cntHeadPanel86
        Inherits UserControl
        Public mcntHP_NAME(11) As String

        Private mlbl(11) As Label

        Public Sub New()
            Size = New Size(792, 80)
            TabStop = False
            BackColor = Color.MidnightBlue
            ForeColor = Color.White
            ' X,Y of each item
            Dim intPos() As Integer = {8, 30, 8, 6, 680, 58, 420, 6, 482, 6, 540, 6, 602, 6, 660, 6, 710, 6, 0, 0, 0, 0, 420, 58}
            For i As Integer = 0 To 11
                mlbl(i) = New Label With {.AutoSize = True, .Location = New Point(intPos(i * 2), intPos(i * 2 + 1))}
                Controls.Add(mlbl(i))
            Next
            mlbl(0).Font = New Font(Font.FontFamily, 18, FontStyle.Bold)
        End Sub

        Public Sub mcntHP_Init()
            Array.Clear(mcntHP_NAME, 0, 12)
            mcntHP_Disp()
        End Sub

        Public Sub mcntHP_Disp()
            For i As Integer = 0 To 11
                mlbl(i).Text = mcntHP_NAME(i)
            Next
        End Sub
    End Class
End Namespace

Namespace NnsTextBox
    Public Class NnsTextBox
        Inherits TextBox
    End Class
End Namespace
