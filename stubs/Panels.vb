' Stand-ins for the vendor's controls cntFkeyPanel86 (function-key panel with message line and
' progress bar), cntHaedPanel86 (screen header) and NnsTextBox (entry box).

Namespace cntFkeyPanel86
    ''' <summary>
    ''' Keys 1 to 12 are F1 to F12, 13 to 24 the same keys with Shift. A button is shown for each key
    ''' that has a label; an enabled key raises cntFkey_Down when pressed or clicked.
    ''' </summary>
    Public Class cntFkeyPanel86
        Inherits UserControl
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String = ""
        ''' <summary>(0) maximum, (1) value of the progress bar.</summary>
        Public mcntFPintPbar(1) As Integer
        Public Event cntFkey_Down(ByVal e As Integer)

        Private ReadOnly mBtn(24) As Button
        Private ReadOnly mlblMsg As New Label With {.Dock = DockStyle.Top, .Height = 22, .ForeColor = Color.Red, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly mPbar As New ProgressBar With {.Dock = DockStyle.Bottom, .Height = 12}

        Public Sub New()
            Size = New Size(792, 100)
            BackColor = Color.Gainsboro
            For k As Integer = 1 To 24
                Dim n As Integer = k
                mBtn(k) = New Button With {.Size = New Size(64, 30), .Visible = False, .TabStop = False, .Font = New Font(Font.FontFamily, 8),
                    .Location = New Point(4 + ((k - 1) Mod 12) * 65 + ((k - 1) Mod 12) \ 4 * 2, If(k > 12, 24, 56))}
                AddHandler mBtn(k).Click, Sub() cntFkey_Down_Chk(n)
                Controls.Add(mBtn(k))
            Next
            Controls.Add(mlblMsg)
            Controls.Add(mPbar)
            mcntFP_Init()
        End Sub

        Public Sub mcntFP_Init()
            For k As Integer = 0 To 24
                mcntFPintF_FUNC(k) = False
                mcntFPstrL_NAME(k) = ""
                mcntFPstrB_NAME(k) = ""
                mcntFPcolBColor(k) = Color.LightGray
                mcntFPcolFColor(k) = Color.Black
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
            cntsubFP_Disp(5)
            cntsubFP_Disp(6)
        End Sub

        ''' <summary>1 shows the key buttons, 5 the message line, 6 the progress bar.</summary>
        Public Sub cntsubFP_Disp(ByVal n As Integer)
            Select Case n
                Case 1
                    For k As Integer = 1 To 24
                        With mBtn(k)
                            .Text = If(k > 12, "S+", "") & Trim(mcntFPstrL_NAME(k)) & " " & mcntFPstrB_NAME(k)
                            .Visible = mcntFPstrB_NAME(k) <> ""
                            .Enabled = mcntFPintF_FUNC(k)
                            .BackColor = mcntFPcolBColor(k)
                            .ForeColor = mcntFPcolFColor(k)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                Case 6
                    mPbar.Maximum = Math.Max(mcntFPintPbar(0), 0)
                    mPbar.Value = Math.Min(Math.Max(mcntFPintPbar(1), 0), mPbar.Maximum)
            End Select
        End Sub

        ''' <summary>Raises cntFkey_Down(k) when key k is enabled.</summary>
        Public Sub cntFkey_Down_Chk(ByVal k As Integer)
            If k >= 1 AndAlso k <= 24 AndAlso mcntFPintF_FUNC(k) Then RaiseEvent cntFkey_Down(k)
        End Sub
    End Class
End Namespace

Namespace cntHaedPanel86
    ''' <summary>The screen header: 0 title, 1 name, 2 version, 3 to 8 store, terminal and operator, 11 printer.</summary>
    Public Class cntHeadPanel86
        Inherits UserControl
        Public mcntHP_NAME(11) As String
        Private ReadOnly mlbl(11) As Label

        Public Sub New()
            Size = New Size(792, 80)
            BackColor = Color.SteelBlue
            ForeColor = Color.White
            For k As Integer = 0 To 11
                mlbl(k) = New Label With {.AutoSize = True}
                Controls.Add(mlbl(k))
            Next
            mlbl(0).Font = New Font(Font.FontFamily, 16, FontStyle.Bold)
            mlbl(0).Location = New Point(260, 8)
            mlbl(1).Location = New Point(8, 8)
            mlbl(2).Location = New Point(680, 8)
            For k As Integer = 3 To 8
                mlbl(k).Location = New Point(8 + (k - 3) * 90, 54)
            Next
            mlbl(9).Location = New Point(560, 54)
            mlbl(10).Location = New Point(640, 54)
            mlbl(11).Location = New Point(560, 32)
            mcntHP_Init()
        End Sub

        Public Sub mcntHP_Init()
            For k As Integer = 0 To 11
                mcntHP_NAME(k) = ""
            Next
        End Sub

        Public Sub mcntHP_Disp()
            For k As Integer = 0 To 11
                mlbl(k).Text = mcntHP_NAME(k)
            Next
        End Sub
    End Class
End Namespace

Namespace NnsTextBox
    ''' <summary>An entry box of the range dialog.</summary>
    Public Class NnsTextBox
        Inherits TextBox
    End Class
End Namespace
