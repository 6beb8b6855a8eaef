' Stand-in for the suite's common object (gobjCommDB): the settings file, the database
' connection, the message table, the server date and the save-file dialog.
Imports System.IO
Imports System.Xml.Serialization

Public Structure Xml初期設定Data
    Dim Xml会社 As String
    Dim Xml店舗 As String
    Dim Xml名称 As String
    Dim Xml端末 As String
    Dim Xml端末名称 As String
    Dim Xml担当者 As String
    Dim Xml複数起動 As String
    Dim Xmlオラクル As String
    Dim XmlCSV_READ_PATH As String
    Dim XmlCSV_READ_PATHLast As String
    Dim XmlCSV_READ_Last As String
    Dim XmlCSV_WRITE_PATH As String
    Dim XmlCSV_WRITE_PATHLast As String
    Dim XmlCSV_WRITE_Last As String
    Dim XmlEXCEL_PATH As String
    Dim XmlPDF_PATH As String
    Dim XmlLOG_PATH As String
    Dim XmlLOG As String
    Dim Xml端末Level As String
    Dim Xml担当Level As String
    Dim XmlメンテMode As String
    Dim Xml実行チェック As String
    Dim XmlSuperPassWord As String
    Dim XmlPrintNo As String
    Dim Xml検索 As String
    Dim Xml処理店舗 As String
    Dim Xmlプリンター As String
    Dim Xml週開始曜日 As String
    Dim Xml下代表示 As String
End Structure

Public Class clsCommDB

    Public Const mstrIniFile As String = "\INI\初期設定.xml"

    Public mstrPATH As String
    Public Xml初期設定 As New Xml初期設定Data
    Public mcnnMate As New NpgsqlConnection

    Public mstrMsg_1 As String
    Public mstrMsg_2 As String

    Public mintSYSDATE As Integer
    Public mintSYSDATE_Time As Integer

    Public mstrCSV_Write_Title As String
    Public mstrCSV_Write_Path As String
    Public mstrCSV_Write_Name As String
    Public mstrCSV_Write_Filter As String
    Public mstrCSV_Write_Filter_Chk As String
    Public mstrCSV_Write_File_Name As String
    Public mintCSV_Write_Status As Integer

    Private serializer As New XmlSerializer(GetType(Xml初期設定Data))

    Public Function pfc共通開始() As Boolean
        Try
            Using reader As New StreamReader(mstrPATH & mstrIniFile)
                Xml初期設定 = CType(serializer.Deserialize(reader), Xml初期設定Data)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub psb共通終了()
        Using writer As New StreamWriter(mstrPATH & mstrIniFile, False)
            serializer.Serialize(writer, Xml初期設定)
        End Using
    End Sub

    Public Function pfcDBOpen() As Boolean
        Try
            mcnnMate = New NpgsqlConnection(Xml初期設定.Xmlオラクル)
            mcnnMate.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Messages a and b into mstrMsg_1 and mstrMsg_2; True when both are found.</summary>
    Public Function FncGET_MSG(ByVal a As Integer, ByVal b As Integer) As Boolean
        mstrMsg_1 = fncMsg(a)
        mstrMsg_2 = fncMsg(b)
        Return mstrMsg_1 IsNot Nothing AndAlso mstrMsg_2 IsNot Nothing
    End Function

    Private Function fncMsg(ByVal intNo As Integer) As String
        Try
            Using cmd As New NpgsqlCommand("SELECT msg FROM msg WHERE no = @no", mcnnMate)
                cmd.Parameters.AddWithValue("no", intNo)
                Return CType(cmd.ExecuteScalar(), String)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub pfcGetSysdate()
        Using cmd As New NpgsqlCommand("SELECT to_char(localtimestamp, 'YYYYMMDDHH24MISS')", mcnnMate)
            Dim strNow As String = CStr(cmd.ExecuteScalar())
            mintSYSDATE = CInt(strNow.Substring(0, 8))
            mintSYSDATE_Time = CInt(strNow.Substring(8))
        End Using
    End Sub

    ''' <summary>Status 0 chosen, 1 cancelled, 2 the name does not end in mstrCSV_Write_Filter_Chk, 9 an error.</summary>
    Public Sub pfcCSV_Write_Main()
        Try
            Using dlg As New SaveFileDialog
                dlg.Title = mstrCSV_Write_Title
                dlg.InitialDirectory = mstrCSV_Write_Path
                dlg.FileName = mstrCSV_Write_Name
                dlg.Filter = mstrCSV_Write_Filter
                dlg.AddExtension = False
                mstrCSV_Write_File_Name = ""
                If dlg.ShowDialog() <> DialogResult.OK Then
                    mintCSV_Write_Status = 1
                Else
                    mstrCSV_Write_File_Name = dlg.FileName
                    If dlg.FileName.EndsWith(mstrCSV_Write_Filter_Chk, StringComparison.OrdinalIgnoreCase) Then
                        mintCSV_Write_Status = 0
                    Else
                        mintCSV_Write_Status = 2
                    End If
                End If
            End Using
        Catch ex As Exception
            mintCSV_Write_Status = 9
        End Try
    End Sub

End Class
