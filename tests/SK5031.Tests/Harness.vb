Imports System.IO
Imports System.Reflection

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

    ''' <summary>Starts the program through mFrmSK5031.Main and plays the steps; a step not reached in 30 s fails.</summary>
    Public Sub Run()
        Dim i As Integer = 0
        Dim blnStop As Boolean
        Dim t0 As Date = Now
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 If blnStop Then Exit Sub
                                 If i >= mSteps.Count Then
                                     ' Every form closed: under Mono the loop of a main form closed from
                                     ' its Shown waits for a quit that never comes.
                                     If Application.OpenForms.Count > 0 Then Exit Sub
                                     blnStop = True
                                     Throw New StopApp
                                 End If
                                 Try
                                     If mSteps(i).Key.Invoke() Then
                                         i += 1
                                         t0 = Now
                                         mSteps(i - 1).Value.Invoke()
                                     ElseIf (Now - t0).TotalSeconds > 30 Then
                                         Throw New Exception("step " & i & " not reached")
                                     End If
                                 Catch ex As Exception
                                     If Not TypeOf ex Is StopApp Then Log("error") = ex.ToString
                                     blnStop = True
                                     Throw New StopApp
                                 End Try
                             End Sub
        tmr.Start()
        Try
            mFrmSK5031.Main()
        Catch ex As Exception When blnStop
        End Try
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

    ''' <summary>The text of the message box on top, or Nothing.</summary>
    Public Shared Function MsgText() As String
        Dim f As Form = Top()
        If f Is Nothing OrElse f.GetType().Name <> "MessageBoxForm" Then Return Nothing
        Return f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function
End Class
