' Stand-in for the maker's common class clsCommDB: the settings file INI\COMMON.XML, the database
' connection, the database clock, the messages of table MSG and the error log.
Imports System.Data.OracleClient
Imports System.Xml.Serialization

Namespace clsCommDB

    ''' <summary>The settings file's root; one element per field.</summary>
    Public Class XmlCommon
        Public Xml会社 As Integer
        Public Xml店舗 As Integer
        Public Xml名称 As String
        Public Xml端末 As Integer
        Public Xml端末名称 As String
        Public Xml担当者 As String
        Public Xml複数起動 As Integer
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As Integer
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As Integer
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        Public XmlLOG_PATH As String
        Public XmlLOG As String
        Public Xml端末Level As Integer
        Public Xml担当Level As String
        Public XmlメンテMode As Integer
        Public Xml実行チェック As Boolean
        Public XmlSuperPassWord As Integer
        Public XmlPrintNo As Integer
        Public Xml検索 As Integer
        Public Xml処理店舗 As Integer
    End Class

    Public Class mclsCommDB
        Public Xml初期設定 As New XmlCommon
        ''' <summary>The program folder, which holds INI\COMMON.XML.</summary>
        Public mstrPATH As String
        Public mcnnMate As New OracleConnection
        Public mcmdMate As New OracleCommand
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mstrMsg_1 As String
        Public mstrMsg_2 As String

        Private Shared ReadOnly Serializer As New XmlSerializer(GetType(XmlCommon))

        Private Function SettingsFile() As String
            Return IO.Path.Combine(mstrPATH, "INI", "COMMON.XML")
        End Function

        ''' <summary>Reads the settings file into Xml初期設定. The screen passes Nothing.</summary>
        Public Function pfc共通開始(ByVal objArg As Object) As Boolean
            Try
                Using reader As New IO.StreamReader(SettingsFile())
                    Xml初期設定 = CType(Serializer.Deserialize(reader), XmlCommon)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Sets mintSYSDATE (yyyymmdd) and mintSYSDATE_Time (hhmmss) from the database clock.</summary>
        Public Sub pfcGetSysdate()
            Dim cmd As New OracleCommand With {.Connection = mcnnMate,
                .CommandText = "SELECT to_char(LOCALTIMESTAMP, 'YYYYMMDDHH24MISS')"}
            Dim strNow As String = CStr(cmd.ExecuteScalar())
            mintSYSDATE = CInt(strNow.Substring(0, 8))
            mintSYSDATE_Time = CInt(strNow.Substring(8))
        End Sub

        ''' <summary>Sets mstrMsg_1 and mstrMsg_2 to the messages numbered intMsg1 and intMsg2; 0 gives "".</summary>
        Public Sub FncGET_MSG(ByVal intMsg1 As Integer, ByVal intMsg2 As Integer)
            mstrMsg_1 = GetMsg(intMsg1)
            mstrMsg_2 = GetMsg(intMsg2)
        End Sub

        Private Function GetMsg(ByVal intMsgNo As Integer) As String
            If intMsgNo = 0 Then Return ""
            Dim cmd As New OracleCommand With {.Connection = mcnnMate,
                .CommandText = "SELECT MSG FROM MSG WHERE MSGNO = :MSGNO"}
            cmd.Parameters.AddWithValue(":MSGNO", intMsgNo)
            Return Convert.ToString(cmd.ExecuteScalar())
        End Function

        ''' <summary>
        ''' Appends one line to ERR_yyyyMMdd.LOG in the folder XmlLOG_PATH (under mstrPATH unless
        ''' rooted): date and time, program id, SQL and, when given, the exception's message.
        ''' </summary>
        Public Sub psbログ出力ERR(ByVal strPGMID As String, ByVal strSQL As String, ByVal ex As Exception)
            Dim dtmNow As Date = Now
            Dim strFolder As String = Xml初期設定.XmlLOG_PATH
            If Not IO.Path.IsPathRooted(strFolder) Then strFolder = IO.Path.Combine(mstrPATH, strFolder)
            IO.Directory.CreateDirectory(strFolder)

            Dim strLine As String = Format(dtmNow, "yyyy/MM/dd HH:mm:ss") & vbTab & strPGMID & vbTab & strSQL
            If ex IsNot Nothing Then strLine &= vbTab & ex.Message
            ' The SQL is built over several lines; the log keeps one line per entry.
            strLine = Replace(Replace(strLine, vbCrLf, " "), vbLf, " ")
            IO.File.AppendAllText(IO.Path.Combine(strFolder, "ERR_" & Format(dtmNow, "yyyyMMdd") & ".LOG"), strLine & vbCrLf)
        End Sub

        ''' <summary>Writes Xml初期設定 back to the settings file.</summary>
        Public Sub psb共通終了()
            Using writer As New IO.StreamWriter(SettingsFile(), False)
                Serializer.Serialize(writer, Xml初期設定)
            End Using
        End Sub
    End Class

End Namespace
