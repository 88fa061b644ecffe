' Stand-in for the maker's common library (clsCommDB): settings file, database connection, messages, log and CSV/PDF file dialog.
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Oracle.DataAccess.Client

Namespace clsCommDB

    Public Class clsCommDB

        ''' <summary>The program's folder; set before pfc共通開始.</summary>
        Public mstrPATH As String = ""
        ''' <summary>The settings read by pfc共通開始 and written back by psb共通終了.</summary>
        Public Xml初期設定 As New XmlInitData()
        Public gintSYS_TYPE As Integer
        Public mstrSYSTEM_DIR As String = ""
        Public mcnnMate As New OracleConnection()
        Public mstrMsg_1 As String = ""
        Public mbln起動終了No_Log As Boolean

        ' CSV/PDF save dialog: inputs, then the picked file and the status
        ' (0 ready, 1 cancelled, 2 wrong extension, 9 I/O error).
        Public mstrCSV_Write_Title As String = ""
        Public mstrCSV_Write_Path As String = ""
        Public mstrCSV_Write_Name As String = ""
        Public mstrCSV_Write_Filter As String = ""
        Public mstrCSV_Write_Filter_Chk As String = ""
        Public mstrCSV_Write_File_Name As String = ""
        Public mintCSV_Write_Status As Integer

        Private mblnSettingsRead As Boolean
        Private Shared ReadOnly SettingsSerializer As New XmlSerializer(GetType(XmlInitData))

        Private ReadOnly Property SettingsFile As String
            Get
                Return mstrPATH & "\INI\初期設定.xml"
            End Get
        End Property

        ''' <summary>Reads the settings file and prepares the log folder. False when the file is missing or unreadable.</summary>
        Public Function pfc共通開始(ByVal objForm As Object) As Boolean
            Try
                Using stream As New FileStream(SettingsFile, FileMode.Open, FileAccess.Read)
                    Xml初期設定 = CType(SettingsSerializer.Deserialize(stream), XmlInitData)
                End Using
                mblnSettingsRead = True
                gintSYS_TYPE = CInt(Val(Xml初期設定.XmlSYS_TYPE))
                mstrSYSTEM_DIR = If(Xml初期設定.XmlSYSTEM_DIR, "")
                Directory.CreateDirectory(mstrPATH & "\LOG\")
                Return True
            Catch ex As Exception
                psbログ出力ERR("clsCommDB", "初期設定ファイル読込み異常 " & SettingsFile, ex)
                Return False
            End Try
        End Function

        ''' <summary>Writes the settings back (when they were read) and ends the log.</summary>
        Public Sub psb共通終了()
            If Not mblnSettingsRead Then Return
            Try
                Using writer As New StreamWriter(SettingsFile, False, New UTF8Encoding(False))
                    SettingsSerializer.Serialize(writer, Xml初期設定)
                End Using
            Catch ex As Exception
                psbログ出力ERR("clsCommDB", "初期設定ファイル書込み異常 " & SettingsFile, ex)
            End Try
        End Sub

        ''' <summary>Opens mcnnMate with XmlDB接続 (True when it is already open). False on failure, which is logged.</summary>
        Public Function pfcDBOpen() As Boolean
            Try
                If mcnnMate.State = ConnectionState.Open Then Return True
                mcnnMate.ConnectionString = Xml初期設定.XmlDB接続
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                psbログ出力ERR("clsCommDB", "データベース接続異常", ex)
                Return False
            End Try
        End Function

        ''' <summary>Looks up a message in table MSG; True with mstrMsg_1 set when found.</summary>
        Public Function FncGET_MSG(ByVal intMsgNo As Integer, ByVal intSubNo As Integer) As Boolean
            If mcnnMate Is Nothing OrElse mcnnMate.State <> ConnectionState.Open Then Return False
            Try
                Dim cmd As New OracleCommand("SELECT MSG FROM MSG WHERE MSGNO = :MSGNO AND SUBNO = :SUBNO", mcnnMate)
                cmd.BindByName = True
                cmd.Parameters.Add("MSGNO", intMsgNo)
                cmd.Parameters.Add("SUBNO", intSubNo)
                Dim value As Object = cmd.ExecuteScalar()
                If value Is Nothing OrElse IsDBNull(value) Then Return False
                mstrMsg_1 = CStr(value).TrimEnd()
                Return True
            Catch ex As Exception
                psbログ出力ERR("clsCommDB", "メッセージ取得異常 " & intMsgNo & "-" & intSubNo, ex)
                Return False
            End Try
        End Function

        ''' <summary>Appends a time-stamped line to LOG\yyyyMMdd.log. Never throws.</summary>
        Public Sub psbログ出力(ByVal strMsg As String)
            Try
                File.AppendAllText(mstrPATH & "\LOG\" & Now.ToString("yyyyMMdd") & ".log",
                                   Now.ToString("yyyy/MM/dd HH:mm:ss") & ", " & strMsg & vbCrLf, Encoding.UTF8)
            Catch
                ' A log that cannot be written must not stop the program.
            End Try
        End Sub

        Public Sub psbログ出力ERR(ByVal strPGM As String, ByVal strMsg As String, ByVal ex As Exception)
            psbログ出力("ERR, " & strPGM & ", " & strMsg & If(ex Is Nothing, "", ", " & ex.ToString()))
        End Sub

        ''' <summary>Asks for the file to write with a save dialog and creates it empty; sets mintCSV_Write_Status.</summary>
        Public Sub pfcCSV_Write_Main()
            mstrCSV_Write_File_Name = ""
            Using dialog As New SaveFileDialog()
                dialog.Title = mstrCSV_Write_Title
                dialog.Filter = mstrCSV_Write_Filter
                dialog.FileName = mstrCSV_Write_Name
                dialog.OverwritePrompt = False
                If Not String.IsNullOrEmpty(mstrCSV_Write_Path) AndAlso Directory.Exists(mstrCSV_Write_Path) Then
                    dialog.InitialDirectory = mstrCSV_Write_Path
                End If
                If dialog.ShowDialog() <> DialogResult.OK Then
                    mintCSV_Write_Status = 1
                    Return
                End If
                If Not String.Equals(Path.GetExtension(dialog.FileName), mstrCSV_Write_Filter_Chk, StringComparison.OrdinalIgnoreCase) Then
                    mintCSV_Write_Status = 2
                    Return
                End If
                Try
                    Using created As New FileStream(dialog.FileName, FileMode.Create, FileAccess.Write)
                    End Using
                    mstrCSV_Write_File_Name = dialog.FileName
                    mstrCSV_Write_Path = Path.GetDirectoryName(dialog.FileName)
                    mintCSV_Write_Status = 0
                Catch ex As Exception
                    psbログ出力ERR("clsCommDB", "ファイル作成異常 " & dialog.FileName, ex)
                    mintCSV_Write_Status = 9
                End Try
            End Using
        End Sub

        ''' <summary>Appends strText (and CRLF when blnNewLine) to the picked file in Shift_JIS. False when it cannot write.</summary>
        Public Function pfcCSV_Write_Item(ByVal strPGM As String, ByVal blnNewLine As Boolean, ByVal strText As String) As Boolean
            Try
                File.AppendAllText(mstrCSV_Write_File_Name, strText & If(blnNewLine, vbCrLf, ""), Encoding.GetEncoding("Shift_JIS"))
                Return True
            Catch ex As Exception
                psbログ出力ERR(strPGM, "ファイル書込み異常 " & mstrCSV_Write_File_Name, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
