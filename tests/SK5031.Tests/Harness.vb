
''' <summary>Thrown inside the program's domain to stop it where it stands (also before an End).</summary>
<Serializable>
Public Class StopApp
    Inherits Exception
    Public Sub New()
    End Sub
    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal ctx As Runtime.Serialization.StreamingContext)
        MyBase.New(info, ctx)
    End Sub
End Class

''' <summary>
''' The test database and settings, and the start of the program in an AppDomain of its own, where a
''' WinForms timer plays a script of steps on the open forms (modal ones too).
''' </summary>
Public Class Harness
    Public Shared ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared ReadOnly Port As String = If(Environment.GetEnvironmentVariable("SK5031_TEST_PG_PORT"), "54329")
    Public Shared ReadOnly DefFile As String = Path.Combine(Dir, "INI", "SK5031_品番履歴問合せ.xml")
    Private Shared mDefault As String

    Public Shared Function Conn(Optional ByVal db As String = "sk5031_test") As String
        Return "Host=localhost;Port=" & Port & ";Username=postgres;Database=" & db
    End Function

    ''' <summary>A fresh test database: schema, messages, data.sql and sql.</summary>
    Public Shared Sub LoadDb(Optional ByVal sql As String = "")
        Using c As New Npgsql.NpgsqlConnection(Conn("postgres"))
            c.Open()
            If New Npgsql.NpgsqlCommand("SELECT count(*) FROM pg_database WHERE datname = 'sk5031_test'", c).ExecuteScalar() = 0 Then
                Call New Npgsql.NpgsqlCommand("CREATE DATABASE sk5031_test", c).ExecuteNonQuery()
            End If
        End Using
        Exec(File.ReadAllText(Path.Combine(Dir, "schema.sql")) & File.ReadAllText(Path.Combine(Dir, "messages.sql")) &
             File.ReadAllText(Path.Combine(Dir, "data.sql")) & sql)
    End Sub

    Public Shared Sub Exec(ByVal sql As String)
        Using c As New Npgsql.NpgsqlConnection(Conn())
            c.Open()
            Call New Npgsql.NpgsqlCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The settings file, pointing at the test database, with edit applied.</summary>
    Public Shared Sub WriteIni(Optional ByVal edit As Action(Of clsCommDB.XmlIni) = Nothing)
        Dim ini As New clsCommDB.XmlIni With {.Xml会社 = 1, .Xml店舗 = 1, .Xml名称 = "テスト本部", .Xml端末 = 3, .Xml担当者 = "00007",
            .Xmlオラクル = Conn(), .Xml処理店舗 = 99999, .Xml印刷スプール = "spool"}
        If edit IsNot Nothing Then edit(ini)
        Using sw As New StreamWriter(IniFile, False, Text.Encoding.GetEncoding("Shift_JIS"))
            Call New Xml.Serialization.XmlSerializer(GetType(clsCommDB.XmlIni)).Serialize(sw, ini)
        End Using
    End Sub

    Public Shared ReadOnly Property IniFile As String
        Get
            Return Path.Combine(Dir, "INI", "初期設定.xml")
        End Get
    End Property

    ''' <summary>The screen definition: the built-in defaults (written by a first start) with edit applied.</summary>
    Public Shared Sub Definition(ByVal edit As Func(Of String, String))
        If mDefault Is Nothing Then
            If File.Exists(DefFile) Then File.Delete(DefFile)
            Run(AddressOf StartAndEnd)
            mDefault = File.ReadAllText(DefFile, Text.Encoding.GetEncoding("Shift_JIS"))
        End If
        File.WriteAllText(DefFile, edit(mDefault), Text.Encoding.GetEncoding("Shift_JIS"))
    End Sub

    Private Shared Sub StartAndEnd()
        Dim s As New Script
        s.Wait(AddressOf Script.DialogUp, Sub() Script.Key(gFrmプリント範囲, Keys.F1))
        s.Run()
    End Sub

    ''' <summary>Runs scenario in a new AppDomain and returns what it logged.</summary>
    Public Shared Function Run(ByVal scenario As CrossAppDomainDelegate) As Dictionary(Of String, String)
        Dim d As AppDomain = AppDomain.CreateDomain("SK5031", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            d.DoCallBack(scenario)
            Dim log = CType(d.GetData("log"), Dictionary(Of String, String))
            If log.ContainsKey("error") Then Throw New Exception(log("error"))
            Return log
        Finally
            AppDomain.Unload(d)
        End Try
    End Function
End Class

''' <summary>Steps played by a timer on the program's own thread: each waits for its condition, then acts.</summary>
Public Class Script
    Public Shared ReadOnly Log As New Dictionary(Of String, String)
    Private ReadOnly mSteps As New List(Of KeyValuePair(Of Func(Of Boolean), Action))

    Public Function Wait(ByVal cond As Func(Of Boolean), ByVal act As Action) As Script
        mSteps.Add(New KeyValuePair(Of Func(Of Boolean), Action)(cond, act))
        Return Me
    End Function

    ''' <summary>
    ''' Starts the program through mFrmSK5031.Main and plays the steps. An action is posted, so that a
    ''' modal form it opens leaves the timer free to play the next step in it. A step not reached in
    ''' 30 s, or an action that fails, stops the program: each tick then throws StopApp (from a fresh
    ''' timer, as a tick that throws stays busy) until it leaves Main.
    ''' </summary>
    Public Sub Run()
        Dim i As Integer = 0
        Dim blnStop, blnPending As Boolean
        Dim t0 As Date = Now
        Dim poster As New Control
        poster.CreateControl()
        Dim tmr As Timer = Nothing
        Dim tick As EventHandler = Nothing
        Dim restart As Action = Sub()
                                    If tmr IsNot Nothing Then tmr.Stop()
                                    tmr = New Timer With {.Interval = 100}
                                    AddHandler tmr.Tick, tick
                                    tmr.Start()
                                End Sub
        tick = Sub()
                   If Environment.GetEnvironmentVariable("SK5031_TEST_DEBUG") <> "" Then Console.Error.WriteLine(i & ": " & String.Join(",", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name & "/" & f.Text & "/" & f.Visible)))
                   ' Every form closed: under Mono the loop of a main form closed from its Shown
                   ' waits for a quit that never comes.
                   If i >= mSteps.Count AndAlso Not blnPending AndAlso Application.OpenForms.Count = 0 Then blnStop = True
                   If blnStop Then
                       restart()
                       Throw New StopApp
                   End If
                   If blnPending OrElse i >= mSteps.Count Then Exit Sub
                   If mSteps(i).Key.Invoke() Then
                       Dim act As Action = mSteps(i).Value
                       i += 1
                       t0 = Now
                       blnPending = True
                       poster.BeginInvoke(New MethodInvoker(Sub()
                                                                blnPending = False
                                                                Try
                                                                    act.Invoke()
                                                                Catch ex As Exception
                                                                    If Not blnStop AndAlso Not TypeOf ex Is StopApp Then Log("error") = ex.ToString
                                                                    blnStop = True
                                                                End Try
                                                            End Sub))
                   ElseIf (Now - t0).TotalSeconds > 30 Then
                       Log("error") = "step " & i & " not reached"
                       blnStop = True
                   End If
               End Sub
        restart()
        Try
            mFrmSK5031.Main()
        Catch ex As Exception When blnStop
        End Try
        tmr.Stop()
        If i < mSteps.Count AndAlso Not Log.ContainsKey("error") Then Log("error") = "the program ended at step " & i
        AppDomain.CurrentDomain.SetData("log", Log)
    End Sub

    Public Shared Function DialogUp() As Boolean
        Return gFrmプリント範囲 IsNot Nothing AndAlso gFrmプリント範囲.Visible AndAlso Top() Is gFrmプリント範囲
    End Function

    ''' <summary>The form on top: the last visible one opened.</summary>
    Public Shared Function Top() As Form
        Return Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible)
    End Function

    Public Shared Function IsTop(Of T As Form)() As Boolean
        Return TypeOf Top() Is T
    End Function

    ''' <summary>A key as the form receives it (KeyDown).</summary>
    Public Shared Sub Key(ByVal f As Form, ByVal k As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyEventArgs(k)})
    End Sub

    ''' <summary>Types text into box and leaves it for the next box.</summary>
    Public Shared Sub Enter(ByVal box As TextBox, ByVal text As String)
        box.Focus()
        box.Text = text
        box.FindForm().SelectNextControl(box, True, True, True, True)
    End Sub

    ''' <summary>The control named name on form f.</summary>
    Public Shared Function Ctl(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>The function-key panel of form f.</summary>
    Public Shared Function Panel(ByVal f As Form) As cntFkeyPanel86.cntFkeyPanel86
        Return Ctl(f, "CntFP")
    End Function

    ''' <summary>Adds each message shown on the panel's message line to msgs.</summary>
    Public Shared Sub Messages(ByVal fp As cntFkeyPanel86.cntFkeyPanel86, ByVal msgs As List(Of String))
        Dim lbl As Label = fp.Controls.OfType(Of Label).First()
        AddHandler lbl.TextChanged, Sub() If lbl.Text <> "" Then msgs.Add(lbl.Text)
    End Sub

    ''' <summary>The rows of the history screen's grid.</summary>
    Public Shared Function Grid() As List(Of DataGridViewRow)
        Return CType(Ctl(gFrm履歴表示, "dgvRireki"), DataGridView).Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    ''' <summary>Conditions of an inquiry on the range dialog, then F12.</summary>
    Public Shared Sub Inquiry(ByVal brand As String, ByVal style As String, ByVal dateFrom As String, ByVal dateTo As String)
        With gFrmプリント範囲
            Enter(.txt日付From, dateFrom)
            Enter(.txt日付To, dateTo)
            Enter(.txtメーカーFrom, brand)
            Enter(.txt品番From, style)
            Key(gFrmプリント範囲, Keys.F12)
        End With
    End Sub

    ''' <summary>The history rows: date, type, store, other party, the four quantities and the stock.</summary>
    Public Shared Function Rows() As String
        Return String.Join(";", gdtbMain.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {r("DATE"), r("KUBNNm"), r("TENPO"), r("SUB"),
            CInt(r("S_KOSU")), CInt(r("I_KOSU")), CInt(r("U_KOSU")), CInt(r("R_KOSU")), CInt(r("Z_KOSU"))})))
    End Function

    ''' <summary>Answers the save-file dialog on top with name, or cancels it when name is Nothing.</summary>
    Public Shared Sub SaveAs(ByVal name As String)
        Dim f As Form = Top()
        Dim dlg As Object = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        Dim fld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
        If name IsNot Nothing Then CType(fld("fileNameComboBox"), ComboBox).Text = name
        CType(fld(If(name Is Nothing, "cancelButton", "openSaveButton")), Button).PerformClick()
    End Sub

    Public Shared Function IsFileDialog() As Boolean
        Return Top() IsNot Nothing AndAlso Top().GetType().Name = "DialogForm"
    End Function

    ''' <summary>The text of the message box on top, or Nothing.</summary>
    Public Shared Function MsgText() As String
        Dim f As Form = Top()
        If f Is Nothing OrElse f.GetType().Name <> "MessageBoxForm" Then Return Nothing
        Return f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function
End Class
