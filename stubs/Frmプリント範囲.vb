' Stand-in for the vendor's range dialog Frmプリント範囲: lays itself out from the screen definition
' the host hands it (condition rows, check and radio groups), checks each entry when it is left,
' and hands the function keys and the entry events to the host.

Namespace Frmプリント範囲
    ''' <summary>
    ''' Row r of gudt項目Data owns fields 2r-1 (From box) and 2r (To box). F3 中止 and Shift+F1 担当者
    ''' are handled here; every other enabled key is raised as Frmプリント範囲_Out.
    ''' </summary>
    Public Class Frmプリント範囲
        Inherits Form
        Public Event Frmプリント範囲_ShownGo()
        Public Event Frmプリント範囲_Disp_New_Go()
        Public Event Frmプリント範囲_Out(ByVal e As Integer)
        Public Event Frmプリント範囲_TxtIn(ByVal e As Integer)
        Public Event Frmプリント範囲_Lost(ByVal e As Integer)
        Public Event Frmプリント範囲_Got(ByVal e As Integer)
        Public Event Frmプリント範囲_Txtchg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn2Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Rbn3Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk1Chg(ByVal e As Integer)
        Public Event Frmプリント範囲_Chk2chg(ByVal e As Integer)

        Public mstr画面定義_File As String
        Public gudtCommandData() As udtCommandData
        Public gudtチェックボックス項目Data() As udtチェック項目Data
        Public gudtラジオボックス項目Data() As udtチェック項目Data
        Public gudt項目Data() As udt項目Data
        Public WithEvents CntHP As New cntHaedPanel86.cntHeadPanel86 With {.Dock = DockStyle.Top}
        Public WithEvents CntFP As New cntFkeyPanel86.cntFkeyPanel86 With {.Dock = DockStyle.Bottom}
        Public Fkey(24) As Boolean
        Public mblnChk_Cancel As Boolean
        Public mblnERR_On As Boolean
        Public glngIni担当者 As Long
        Public mcnnMate As NpgsqlConnection
        Public gobjCommDB As clsCommDB.clsCommDB
        Public gFrm店舗選択 As New Frm店舗選択.Frm店舗選択
        Public gFrm部門選択 As New Frm部門選択.Frm部門選択
        Public gFrm仕入選択 As New Frm仕入先選択.Frm仕入先選択
        Public gFrmメーカー選択 As New Frmメーカー選択.Frmメーカー選択
        Public gFrm季節選択 As New Frm季節選択.Frm季節選択

        Public txt店舗From, txt店舗To, txt年月From, txt年月To, txt日付From, txt日付To, txt大分類From, txt大分類To As New NnsTextBox.NnsTextBox
        Public txt分類From, txt分類To, txt部門From, txt部門To, txt仕入先From, txt仕入先To, txtメーカーFrom, txtメーカーTo As New NnsTextBox.NnsTextBox
        Public txt商品From, txt商品To, txt得意先From, txt得意先To, txt担当者From, txt担当者To, txtクラスFrom, txtクラスTo As New NnsTextBox.NnsTextBox
        Public txt委託From, txt委託To, txtレポートFrom, txtレポートTo, txtレジFrom, txtレジTo, txt品番From, txt品番To As New NnsTextBox.NnsTextBox
        Public txtカラーFrom, txtカラーTo, txtサイズFrom, txtサイズTo, txt季節From, txt季節To, txt年月日From, txt年月日To As New NnsTextBox.NnsTextBox
        Public txt年月日２From, txt年月日２To, txt年月日３From, txt年月日３To, txt年月日４From, txt年月日４To As New NnsTextBox.NnsTextBox
        Public lbl店舗, lbl年月, lbl日付, lblメーカー, lbl品番, lblカラー, lblサイズ As Label
        Public lbl店舗NmFrom, lbl店舗NmTo, lblメーカーNmFrom, lbl品番NmFrom, lblカラーNmFrom, lblカラーNmTo, lblサイズNmFrom, lblサイズNmTo, lbl商品NmFrom As Label

        Private Const C_ROWS As Integer = 23
        Private ReadOnly mTxt(2 * C_ROWS) As NnsTextBox.NnsTextBox
        Private ReadOnly mNm(2 * C_ROWS) As Label
        Private ReadOnly mLbl(C_ROWS) As Label
        Private ReadOnly mErr(2 * C_ROWS) As Boolean

        Public Sub New()
            KeyPreview = True
            ClientSize = New Size(792, 720)
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedSingle
            MaximizeBox = False
            Dim txtF() As NnsTextBox.NnsTextBox = {txt店舗From, txt年月From, txt日付From, txt大分類From, txt分類From, txt部門From, txt仕入先From, txtメーカーFrom, txt商品From, txt得意先From, txt担当者From, txtクラスFrom,
                txt委託From, txtレポートFrom, txtレジFrom, txt品番From, txtカラーFrom, txtサイズFrom, txt季節From, txt年月日From, txt年月日２From, txt年月日３From, txt年月日４From}
            Dim txtT() As NnsTextBox.NnsTextBox = {txt店舗To, txt年月To, txt日付To, txt大分類To, txt分類To, txt部門To, txt仕入先To, txtメーカーTo, txt商品To, txt得意先To, txt担当者To, txtクラスTo,
                txt委託To, txtレポートTo, txtレジTo, txt品番To, txtカラーTo, txtサイズTo, txt季節To, txt年月日To, txt年月日２To, txt年月日３To, txt年月日４To}
            For r As Integer = 1 To C_ROWS
                mLbl(r) = New Label With {.TextAlign = ContentAlignment.MiddleRight, .Visible = False}
                mTxt(2 * r - 1) = txtF(r - 1)
                mTxt(2 * r) = txtT(r - 1)
                Controls.Add(mLbl(r))
                For n As Integer = 2 * r - 1 To 2 * r
                    Dim fld As Integer = n
                    mNm(n) = New Label With {.AutoSize = True, .Visible = False}
                    mTxt(n).Visible = False
                    AddHandler mTxt(n).Enter, Sub() RaiseEvent Frmプリント範囲_Got(fld)
                    AddHandler mTxt(n).Leave, Sub() subLost(fld)
                    AddHandler mTxt(n).TextChanged, Sub() RaiseEvent Frmプリント範囲_Txtchg(fld)
                    AddHandler mTxt(n).KeyDown, Sub(s, e) subKeyEnter(fld, e)
                    Controls.Add(mTxt(n))
                    Controls.Add(mNm(n))
                Next
            Next
            lbl店舗 = mLbl(1) : lbl年月 = mLbl(2) : lbl日付 = mLbl(3) : lblメーカー = mLbl(8) : lbl品番 = mLbl(16) : lblカラー = mLbl(17) : lblサイズ = mLbl(18)
            lbl店舗NmFrom = mNm(1) : lbl店舗NmTo = mNm(2) : lblメーカーNmFrom = mNm(15) : lbl商品NmFrom = mNm(17) : lbl品番NmFrom = mNm(31)
            lblカラーNmFrom = mNm(33) : lblカラーNmTo = mNm(34) : lblサイズNmFrom = mNm(35) : lblサイズNmTo = mNm(36)
            Controls.Add(CntHP)
            Controls.Add(CntFP)
        End Sub

        Private ReadOnly Property fncTenpoFixed As Boolean
            Get
                Return gobjCommDB.Xml初期設定.Xml処理店舗 <> 99999
            End Get
        End Property

        Private Sub Frmプリント範囲_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            glngIni担当者 = Val(gobjCommDB.Xml初期設定.Xml担当者)
            subLayout()
            subInit()
        End Sub

        ''' <summary>
        ''' The host keeps itself disabled while this dialog is its screen, and Mono neither closes a
        ''' disabled form nor ends the message loop of a main form closed before that loop runs: when the
        ''' dialog closes, the host is enabled and closed from its own message loop.
        ''' </summary>
        Private Sub Frmプリント範囲_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
            Dim host As Form = Application.OpenForms(0)
            host.BeginInvoke(New MethodInvoker(Sub()
                                                   host.Enabled = True
                                                   host.Close()
                                               End Sub))
        End Sub

        Private Sub Frmプリント範囲_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
            SelectNextControl(CntHP, True, True, True, True)
            RaiseEvent Frmプリント範囲_ShownGo()
        End Sub

        ''' <summary>Places label, boxes and name labels of every shown row, and the check and radio groups.</summary>
        Private Sub subLayout()
            For r As Integer = 1 To C_ROWS
                Dim d As udt項目Data = gudt項目Data(r)
                Dim blnFree As Boolean = d.mintFlag = 10 OrElse d.mintFlag = 11
                If d.mintFlag <> 1 AndAlso Not blnFree Then Continue For
                mLbl(r).Text = Trim(d.mstrName)
                mLbl(r).SetBounds(d.mintPosX - 170, d.mintPosY, 165, 20)
                mLbl(r).Visible = True
                If blnFree Then
                    Dim btn As New Button With {.Text = "自由選択", .Location = New Point(d.mintPosX, d.mintPosY - 2), .Size = New Size(90, 24), .TabIndex = d.mintIndex * 2}
                    Dim picker As Frm選択Base = fncPicker(r)
                    AddHandler btn.Click, Sub() subPicker(picker)
                    Controls.Add(btn)
                    Continue For
                End If
                Dim w As Integer = 12 + 8 * If(d.mintKey = 1, 10, Math.Max(d.mintNnsMaxByte, 2))
                Dim x As Integer = d.mintPosX
                For n As Integer = 2 * r - 1 To 2 * r
                    mTxt(n).SetBounds(x, d.mintPosY, w, 20)
                    mTxt(n).MaxLength = If(d.mintKey = 1, 10, Math.Max(d.mintNnsMaxByte, 1))
                    mTxt(n).TabIndex = d.mintIndex * 2 + n Mod 2
                    mTxt(n).TabStop = d.mintTabStop = 1
                    mTxt(n).Visible = n Mod 2 = 1 OrElse (d.mintToTxtFlag = 1 AndAlso Not (r = 1 AndAlso fncTenpoFixed))
                    mNm(n).Location = New Point(x + w + 4, d.mintPosY + 3)
                    mNm(n).Visible = mTxt(n).Visible
                    x += w + 150
                Next
            Next
            For g As Integer = 1 To 2
                subGroup(gudtチェックボックス項目Data, g, False)
            Next
            For g As Integer = 1 To 3
                subGroup(gudtラジオボックス項目Data, g, True)
            Next
        End Sub

        Private Sub subGroup(ByVal arr() As udtチェック項目Data, ByVal g As Integer, ByVal blnRadio As Boolean)
            If arr(g).mintFlag <> 1 Then Exit Sub
            Dim gb As New GroupBox With {.Text = Trim(arr(g).mstrGbxNm), .Location = New Point(arr(g).mintLocationX, arr(g).mintLocationY), .Size = New Size(arr(g).mintSizeWidth, arr(g).mintSizeHeight)}
            For k As Integer = 1 To 8
                Dim o() As Object = arr(g).Opt(k)
                If Not CBool(o(0)) Then Continue For
                Dim opt As ButtonBase = If(blnRadio, CType(New RadioButton With {.Checked = o(4)}, ButtonBase), New CheckBox With {.Checked = o(4)})
                opt.Text = Trim(o(3))
                opt.Location = New Point(o(1), o(2))
                opt.AutoSize = True
                Dim kk As Integer = k
                AddHandler opt.Click, Sub() subOptChg(arr, g, kk, blnRadio, opt)
                gb.Controls.Add(opt)
            Next
            Controls.Add(gb)
        End Sub

        Private Sub subOptChg(ByVal arr() As udtチェック項目Data, ByVal g As Integer, ByVal k As Integer, ByVal blnRadio As Boolean, ByVal opt As ButtonBase)
            If blnRadio Then
                For j As Integer = 1 To 8
                    arr(g).SetChk(j, j = k)
                Next
                Select Case g
                    Case 1 : RaiseEvent Frmプリント範囲_Rbn1Chg(k)
                    Case 2 : RaiseEvent Frmプリント範囲_Rbn2Chg(k)
                    Case Else : RaiseEvent Frmプリント範囲_Rbn3Chg(k)
                End Select
            Else
                arr(g).SetChk(k, CType(opt, CheckBox).Checked)
                If g = 1 Then RaiseEvent Frmプリント範囲_Chk1Chg(k) Else RaiseEvent Frmプリント範囲_Chk2chg(k)
            End If
        End Sub

        Private Function fncPicker(ByVal r As Integer) As Frm選択Base
            Select Case r
                Case 1 : Return gFrm店舗選択
                Case 6 : Return gFrm部門選択
                Case 7 : Return gFrm仕入選択
                Case 8 : Return gFrmメーカー選択
                Case Else : Return gFrm季節選択
            End Select
        End Function

        Private Sub subPicker(ByVal picker As Frm選択Base)
            picker.mcnnMate = mcnnMate
            picker.mintKAISYA = gobjCommDB.Xml初期設定.Xml会社
            picker.ShowDialog(Me)
        End Sub

        ''' <summary>Every box back to its initial value (row 16 as text, dates at the system date).</summary>
        Private Sub subInit()
            Dim strToday As String = Format(gobjCommDB.mintSYSDATE, "0000/00/00")
            For r As Integer = 1 To C_ROWS
                With gudt項目Data(r)
                    If r = 16 Then
                        mTxt(2 * r - 1).Text = .mstrInitFrom
                        mTxt(2 * r).Text = .mstrInitTo
                    ElseIf .mintKey = 1 Then
                        mTxt(2 * r - 1).Text = strToday
                        mTxt(2 * r).Text = strToday
                    Else
                        mTxt(2 * r - 1).Text = CStr(.mlngInitFrom)
                        mTxt(2 * r).Text = CStr(.mlngInitTo)
                    End If
                End With
            Next
            If fncTenpoFixed Then
                txt店舗From.Text = CStr(gobjCommDB.Xml初期設定.Xml処理店舗)
                txt店舗To.Text = txt店舗From.Text
                txt店舗From.ReadOnly = True
                subName(1)
            End If
            For n As Integer = 1 To 2 * C_ROWS
                If Not (fncTenpoFixed AndAlso n <= 2) Then mNm(n).Text = ""
                mErr(n) = False
            Next
            mblnERR_On = False
        End Sub

        ''' <summary>Checks field n against its row's range, fills store and brand names, then raises Lost.</summary>
        Private Sub subLost(ByVal n As Integer)
            Dim r As Integer = (n + 1) \ 2
            Dim d As udt項目Data = gudt項目Data(r)
            Dim txt As NnsTextBox.NnsTextBox = mTxt(n)
            Dim strV As String = Trim(txt.Text)
            Dim blnErr As Boolean = False
            If r = 16 OrElse Not txt.Visible Then
            ElseIf d.mintKey = 1 Then
                Dim dt As Date
                Dim strD As String = Replace(strV, "/", "")
                blnErr = Not Date.TryParseExact(strD, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dt) OrElse CLng(strD) < d.mlngInitFrom OrElse CLng(strD) > d.mlngInitTo
                If Not blnErr Then txt.Text = Format(dt, "yyyy/MM/dd")
            Else
                blnErr = Not IsNumeric(strV) OrElse strV.Contains(".") OrElse Val(strV) < d.mlngInitFrom OrElse Val(strV) > d.mlngInitTo
            End If
            mErr(n) = blnErr
            mblnERR_On = mErr.Contains(True)
            If blnErr Then
                CntFP.mcntFPstrMsg = Trim(d.mstrMemo1)
            ElseIf Not mblnERR_On Then
                CntFP.mcntFPstrMsg = ""
            End If
            CntFP.cntsubFP_Disp(5)
            If Not blnErr Then subName(n)
            RaiseEvent Frmプリント範囲_Lost(n)
        End Sub

        ''' <summary>The store (fields 1, 2) or brand (15) name beside its box.</summary>
        Private Sub subName(ByVal n As Integer)
            Dim sql As String
            Select Case n
                Case 1, 2 : sql = "SELECT nm FROM m_tenpo WHERE kaisya = @p0 AND cd = @p1"
                Case 15 : sql = "SELECT nm FROM m_maker WHERE kaisya = @p0 AND cd = @p1"
                Case Else : Exit Sub
            End Select
            mNm(n).Text = If(DB.Scalar(mcnnMate, sql, gobjCommDB.Xml初期設定.Xml会社, CLng(mTxt(n).Text)), "")
        End Sub

        Private Sub subKeyEnter(ByVal n As Integer, ByVal e As KeyEventArgs)
            If e.KeyCode <> Keys.Enter Then Exit Sub
            e.SuppressKeyPress = True
            RaiseEvent Frmプリント範囲_TxtIn(n)
            SelectNextControl(mTxt(n), True, True, True, True)
        End Sub

        ''' <summary>Copies Fkey to the function-key panel and shows it.</summary>
        Public Sub subFkey_Function()
            For k As Integer = 1 To 24
                CntFP.mcntFPintF_FUNC(k) = Fkey(k)
            Next
            CntFP.cntsubFP_Disp(1)
        End Sub

        Private Sub Frmプリント範囲_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F12 Then
                e.Handled = True
                subFkey(e.KeyCode - Keys.F1 + 1 + If(e.Shift, 12, 0))
            End If
        End Sub

        Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
            subFkey(e)
        End Sub

        Private Sub subFkey(ByVal k As Integer)
            If Not Fkey(k) Then Exit Sub
            Select Case k
                Case 3  '中止
                    mblnChk_Cancel = True
                    subInit()
                    SelectNextControl(CntHP, True, True, True, True)
                    RaiseEvent Frmプリント範囲_Disp_New_Go()
                    mblnChk_Cancel = False
                Case 13 '担当者
                    subTanto()
                Case Else
                    RaiseEvent Frmプリント範囲_Out(k)
            End Select
        End Sub

        ''' <summary>Asks for the operator code; a number becomes glngIni担当者 and goes to the header.</summary>
        Private Sub subTanto()
            Using frm As New Form With {.Text = "担当者", .ClientSize = New Size(260, 80), .FormBorderStyle = FormBorderStyle.FixedDialog,
                                        .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False, .MaximizeBox = False, .MinimizeBox = False}
                Dim txt As New NnsTextBox.NnsTextBox With {.Location = New Point(100, 12), .Width = 80, .MaxLength = 5, .Text = Format(glngIni担当者, "0")}
                Dim ok As New Button With {.Text = "OK", .Location = New Point(100, 44), .DialogResult = DialogResult.OK}
                frm.Controls.AddRange({New Label With {.Text = "担当者コード", .Location = New Point(8, 15), .AutoSize = True}, txt, ok})
                frm.AcceptButton = ok
                If frm.ShowDialog(Me) = DialogResult.OK AndAlso IsNumeric(txt.Text) AndAlso Not txt.Text.Contains(".") Then
                    glngIni担当者 = CLng(txt.Text)
                    CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
                    CntHP.mcntHP_Disp()
                End If
            End Using
        End Sub
    End Class
End Namespace
