' Stand-in for the vendor's shared library clsCommDB: the initial settings file (INI\初期設定.xml,
' Shift_JIS), the database connection (PostgreSQL in place of the Oracle server), the server's
' clock, the message table and the save-file dialog used for exports.

Namespace clsCommDB

    ''' <summary>The initial settings file; XmlSerializer maps each field to an element.</summary>
    Public Class XmlIni
        Public Xml会社 As Integer
        Public Xml店舗 As Integer
        Public Xml名称 As String = ""
        Public Xml端末 As Integer
        Public Xml端末名称 As String = ""
        Public Xml担当者 As String = "0"
        Public Xml複数起動 As Integer
        Public Xmlオラクル As String = ""
        Public XmlCSV_READ_PATH As String = ""
        Public XmlCSV_READ_PATHLast As String = ""
        Public XmlCSV_READ_Last As Integer
        Public XmlCSV_WRITE_PATH As String = ""
        Public XmlCSV_WRITE_PATHLast As String = ""
        Public XmlCSV_WRITE_Last As Integer
        Public XmlEXCEL_PATH As String = ""
        Public XmlPDF_PATH As String = ""
        Public XmlLOG_PATH As String = ""
        Public XmlLOG As String = ""
        Public Xml端末Level As Integer
        Public Xml担当Level As String = "0"
        Public XmlメンテMode As Integer
        Public Xml実行チェック As Boolean
        Public XmlSuperPassWord As Integer
        Public XmlPrintNo As Integer
        Public Xml検索 As Integer
        Public Xml処理店舗 As Integer
        Public Xmlプリンター As String = ""
        Public Xml週開始曜日 As Integer
        Public Xml下代表示 As Integer
        ''' <summary>Folder the print stand-in writes its pages to (this machine has no printer).</summary>
        Public Xml印刷スプール As String = "spool"
    End Class

    Public Class clsCommDB
        Public mstrPATH As String = ""
        Public Xml初期設定 As New XmlIni
        Public mcnnMate As NpgsqlConnection
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mstrMsg_1 As String = ""
        Public mstrMsg_2 As String = ""
        Public mintPrintSEQ_999 As Integer

        Public mstrCSV_Write_Title As String = ""
        Public mstrCSV_Write_Path As String = ""
        Public mstrCSV_Write_Name As String = ""
        Public mstrCSV_Write_Filter As String = ""
        Public mstrCSV_Write_Filter_Chk As String = ""
        Public mstrCSV_Write_File_Name As String = ""
        ''' <summary>0 chosen, 1 cancelled, 2 wrong extension, 9 error.</summary>
        Public mintCSV_Write_Status As Integer

        Private ReadOnly mSerializer As New System.Xml.Serialization.XmlSerializer(GetType(XmlIni))
        Private ReadOnly mEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        Private ReadOnly Property IniFile As String
            Get
                Return System.IO.Path.Combine(mstrPATH, "INI", "初期設定.xml")
            End Get
        End Property

        ''' <summary>Reads the initial settings; False when the file is missing or cannot be read.</summary>
        Public Function pfc共通開始(ByVal frm As Form) As Boolean
            Try
                Using sr As New System.IO.StreamReader(IniFile, mEnc)
                    Xml初期設定 = CType(mSerializer.Deserialize(sr), XmlIni)
                End Using
                DataDynamics.ActiveReports.Document.Document.SpoolFolder = System.IO.Path.Combine(mstrPATH, Xml初期設定.Xml印刷スプール)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Writes the initial settings back.</summary>
        Public Sub psb共通終了()
            Using sw As New System.IO.StreamWriter(IniFile, False, mEnc)
                mSerializer.Serialize(sw, Xml初期設定)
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

        ''' <summary>The database server's date (yyyymmdd) and time (hhmmss).</summary>
        Public Sub pfcGetSysdate()
            Dim dt As DataTable = DB.Query(mcnnMate, "SELECT to_char(localtimestamp,'YYYYMMDD')::int, to_char(localtimestamp,'HH24MISS')::int")
            mintSYSDATE = dt.Rows(0)(0)
            mintSYSDATE_Time = dt.Rows(0)(1)
        End Sub

        ''' <summary>Message a into mstrMsg_1 and message b into mstrMsg_2; True when both are found.</summary>
        Public Function FncGET_MSG(ByVal a As Integer, ByVal b As Integer) As Boolean
            mstrMsg_1 = DB.Scalar(mcnnMate, "SELECT msg FROM m_msg WHERE msg_no = @p0", a)
            mstrMsg_2 = DB.Scalar(mcnnMate, "SELECT msg FROM m_msg WHERE msg_no = @p0", b)
            Return mstrMsg_1 IsNot Nothing AndAlso mstrMsg_2 IsNot Nothing
        End Function

        ''' <summary>Asks for the file to write; the result goes to mstrCSV_Write_File_Name and mintCSV_Write_Status.</summary>
        Public Sub pfcCSV_Write_Main()
            mstrCSV_Write_File_Name = ""
            Try
                Using dlg As New SaveFileDialog
                    dlg.Title = mstrCSV_Write_Title
                    dlg.InitialDirectory = mstrCSV_Write_Path
                    dlg.FileName = mstrCSV_Write_Name
                    dlg.Filter = mstrCSV_Write_Filter
                    dlg.AddExtension = False
                    dlg.OverwritePrompt = False
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 1
                    ElseIf String.Compare(System.IO.Path.GetExtension(dlg.FileName), mstrCSV_Write_Filter_Chk, True) <> 0 Then
                        mintCSV_Write_Status = 2
                    Else
                        mstrCSV_Write_File_Name = dlg.FileName
                        mintCSV_Write_Status = 0
                    End If
                End Using
            Catch ex As Exception
                mintCSV_Write_Status = 9
            End Try
        End Sub
    End Class

End Namespace

''' <summary>Parameterized queries on the shared connection (@p0, @p1 ... in order).</summary>
Friend Module DB
    Friend Function Query(ByVal cnn As NpgsqlConnection, ByVal sql As String, ParamArray prms() As Object) As DataTable
        Using cmd As New NpgsqlCommand(sql, cnn)
            For i As Integer = 0 To prms.Length - 1
                cmd.Parameters.AddWithValue("p" & i, prms(i))
            Next
            Dim dt As New DataTable
            Using rd = cmd.ExecuteReader()
                dt.Load(rd)
            End Using
            Return dt
        End Using
    End Function

    Friend Function Scalar(ByVal cnn As NpgsqlConnection, ByVal sql As String, ParamArray prms() As Object) As Object
        Dim dt As DataTable = Query(cnn, sql, prms)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return Nothing
        Return dt.Rows(0)(0)
    End Function
End Module
