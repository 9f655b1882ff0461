' Runs the form that registers a new registration number, built as prefecture code, vendor number,
' primary-supplier code and tier code, in table t_登録番号一覧. Leaving the prefecture, vendor or
' supplier field looks up rows that share the first three parts, copies the first row's name,
' address and phone into the form, snapshots them in myUpmae, and offers only the tier codes not
' yet used. CmdNew_Click validates every field, rejects an exact duplicate, and appends the row.
' If the name, address or phone differ from the snapshot, it can also rewrite them on every row
' with the same first three parts. Closing the form shows the list form again.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class J_shinki
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the name (1), address (2) and formatted phone (3) of the first existing row with the
    ''' same 10-character prefix; element 0 is unused. The lookup handlers blank all three and
    ''' refill them only when that prefix already has rows, so a non-empty element 1 tells
    ''' CmdNew_Click that sibling rows exist.
    ''' </summary>
    Dim myUpmae(3) As String

#Region "アップグレード サポート "
    Private Shared m_vb6FormDefInstance As J_shinki
    ''' <summary>
    ''' True only while DefInstance is constructing a new form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Lazily creates the shared form and creates it again whenever it is Nothing or has been
    ''' disposed, so callers always receive a usable instance.
    ''' </summary>
    Public Shared Property DefInstance() As J_shinki
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New J_shinki()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As J_shinki)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub CmbMotouri_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbMotouri.SelectedIndexChanged

        '元売コード　選択後の動作
        Dim RecMotouri As DAO.Recordset
        'データベースオープン
        RecMotouri = DB.OpenRecordset("t_元売M")
        ' Linear scan of the primary-supplier master that stops at the first row whose code (field
        ' 0) equals the combo text. If no row matches, TxtDetail(5) keeps its previous value.
        Do Until RecMotouri.EOF
            '元売コードマスタのデータと合っていればテキストボックス５に元売名を表示
            If RecMotouri.Fields(0).Value = CmbMotouri.Text Then
                TxtDetail(5).Text = RecMotouri.Fields(1).Value
                Exit Do
            End If
            RecMotouri.MoveNext()
        Loop
        RecMotouri.Close()
        RecMotouri = Nothing
    End Sub

    ''' <summary>
    ''' Turns Enter into a Tab so focus moves on. Setting KeyAscii to 0 only marks the key as
    ''' handled; it does not change eventArgs.KeyChar.
    ''' </summary>
    Private Sub CmbMotouri_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CmbMotouri.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = Keys.Return Then
            SendKeys.Send("{TAB}")
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates in a fixed order: required fields, numeric ranges, phone digit pattern, then tier
    ''' code. It stops at the first failure with a message. Only after all checks pass does it scan
    ''' for a duplicate, insert the row, offer to sync sibling rows, and close the form.
    ''' </summary>
    Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdNew.Click
        '新規の登録番号を登録する
        Dim i As Short
        Dim MojiList As Object


        Dim UpmaeBusyo As String
        Dim UpmaeDenname As String

        'マスター
        Dim rec As DAO.Recordset

        'エラーチェックとエラーメッセージ用の変数
        '（メッセージ用が全角なので対応しました）
        MojiList = New Object() {"", "登録番号（県コード）", "名称", "所在地", "電話番号", "系列名", "直近供給先会社名", "登録番号（業者番号）"}

        ' MojiList(i) is the label for TxtDetail(i), with index 0 unused. Slot 5 is checked
        ' through the supplier combo, because TxtDetail(5) is only filled from that combo's master
        ' lookup. Slot 6 is required only for three- and four-party entries.
        For i = 1 To 7
            ' The radio-button check happens here, at the sixth pass, so a missing party type is
            ' reported only after fields 1 to 5 pass.
            If i = 6 Then
                '直近供給先の入力は三者四者の時のみ判定する
                If Not RadioButton1.Checked And Not RadioButton2.Checked And Not RadioButton3.Checked Then
                    MsgBox("二者三者四者の別が選択されていません。" & vbLf & "二者・三者・四者のいずれかを必ず選択してください。", 0 + 0, "入力エラー")
                    RadioButton1.Focus()
                    Exit Sub
                ElseIf Not RadioButton1.Checked Then
                    ' This branch runs for the three- or four-party choice. RadioButton1 has
                    ' already cleared field 6, so a two-party entry passes with it empty.
                    If TxtDetail(6).Text = "" Then
                        MsgBox(MojiList(i) & "が入力されていません。" & vbLf & "登録番号情報については全て入力してください。", 0 + 0, "入力エラー")
                        TxtDetail(i).Focus()
                        Exit Sub
                    End If
                End If
            ElseIf i = 5 Then
                '元売コードのみコンボボックスで入力されるので判定を入れる
                If CmbMotouri.Text = "" Then
                    MsgBox("登録番号（元売コード）が入力されていません。" & vbLf & "登録番号情報については全て入力してください。", 0 + 0, "入力エラー")
                    CmbMotouri.Focus()
                    Exit Sub
                End If

            Else
                '全ての項目（６を除く）が入力されているかどうかのチェック
                If TxtDetail(i).Text = "" Then
                    MsgBox(MojiList(i) & "が入力されていません。" & vbLf & "登録番号情報については全て入力してください。", 0 + 0, "入力エラー")
                    TxtDetail(i).Focus()
                    Exit Sub
                End If
            End If
        Next

        '県コード・業者番号の値のを判定する
        '数字に変換
        If Not IsNumeric(TxtDetail(1).Text) Then
            MsgBox("登録番号（県コード）に数値以外の文字が含まれています。" & vbLf & "ご確認ください", 0 + 0, "入力エラー")
            Exit Sub
        ElseIf CDbl(TxtDetail(1).Text) < 1 Or CDbl(TxtDetail(1).Text) > 47 Then
            MsgBox("登録番号（県コード）にコード番号以外の数値が含まれています。" & vbLf & "ご確認ください", 0 + 0, "入力エラー")
            Exit Sub
        ElseIf Not IsNumeric(TxtDetail(7).Text) Then
            MsgBox("登録番号（業者番号）に数値以外の文字が含まれています。" & vbLf & "ご確認ください", 0 + 0, "入力エラー")
            Exit Sub
        ElseIf CDbl(TxtDetail(7).Text) < 1 Or CDbl(TxtDetail(7).Text) > 9999 Then
            MsgBox("登録番号（業者番号）に番号以外の数値が含まれています。" & vbLf & "ご確認ください", 0 + 0, "入力エラー")
            Exit Sub

            '電話番号の桁数を判定する
        ElseIf Len(TxtDetail(4).Text) = 1 Then
            MsgBox("市外局番が一桁の電話番号はありません。" & vbLf & "正しく入力してください。", 0 + 0, "電話番号入力エラー")
            TxtDetail(4).Focus()
            Exit Sub
        ElseIf Len(TxtDetail(4).Text) = 2 Then
            If Not Len(TxtDetail(9).Text) = 4 Or Not Len(TxtDetail(10).Text) = 4 Then
                MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", 0 + 0, "電話番号入力エラー")
                TxtDetail(4).Focus()
                Exit Sub
            End If
        ElseIf Len(TxtDetail(4).Text) = 3 Then
            If Not Len(TxtDetail(9).Text) = 3 Or Not Len(TxtDetail(10).Text) = 4 Then
                MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", 0 + 0, "電話番号入力エラー")
                TxtDetail(4).Focus()
                Exit Sub
            End If
        ElseIf Len(TxtDetail(4).Text) = 4 Then
            If Not Len(TxtDetail(9).Text) = 2 Or Not Len(TxtDetail(10).Text) = 4 Then
                MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", 0 + 0, "電話番号入力エラー")
                TxtDetail(4).Focus()
                Exit Sub
            End If
        ElseIf Len(TxtDetail(4).Text) = 5 Then
            If Not Len(TxtDetail(9).Text) = 1 Or Not Len(TxtDetail(10).Text) = 4 Then
                MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", 0 + 0, "電話番号入力エラー")
                TxtDetail(4).Focus()
                Exit Sub
            End If
        ElseIf Len(TxtDetail(4).Text) = 6 Then
            If Not TxtDetail(9).Text = "" Or Not Len(TxtDetail(10).Text) = 4 Then
                MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。" & vbLf & "ex) xxxxxxx-ﾌﾞﾗﾝｸ-xxxx", 0 + 0, "電話番号入力エラー")
                TxtDetail(4).Focus()
                Exit Sub
            End If
        End If


        ' The tier list is empty when every tier of this base number is already registered.
        If cmbNisya.Text = "" Then
            MsgBox("登録番号（二者三者コード）が入力されていません。" & vbLf & "登録番号情報については全て入力してください。", 0 + 0, "入力エラー")
            cmbNisya.Focus()
            Exit Sub
        End If

        'すでに登録されていないかどうかをチェック
        rec = DB.OpenRecordset("t_登録番号一覧")
        ' Compares the complete number, tier included, against every row. For prefecture 3, vendor
        ' 12 and supplier 5, the prefix is "03-0012-05", followed by a hyphen and the tier code. A
        ' match closes the recordset and aborts before any insert.
        Do Until rec.EOF
            If rec.Fields("登録番号").Value = VB6.Format(TxtDetail(1).Text, ("00")) & "-" & VB6.Format(TxtDetail(7).Text, ("0000")) & "-" & VB6.Format(CmbMotouri.Text, ("00")) & "-" & cmbNisya.Text Then
                MsgBox("登録番号『" & rec.Fields("登録番号").Value & "』は既に登録がされています。", 0 + 0, "登録エラー")
                TxtDetail(1).Focus()
                rec.Close()
                Exit Sub
            Else
                rec.MoveNext()
            End If
        Loop
        ' The scan left the same table recordset at EOF, so AddNew appends on it directly.
        rec.AddNew()
        rec.Fields("登録番号").Value = VB6.Format(TxtDetail(1).Text, ("00")) & "-" & VB6.Format(TxtDetail(7).Text, ("0000")) & "-" & VB6.Format(CmbMotouri.Text, ("00")) & "-" & cmbNisya.Text
        rec.Fields("名称").Value = TxtDetail(2).Text
        rec.Fields("所在地").Value = TxtDetail(3).Text
        ' This rebuilds the phone in the same shape that the lookup handlers later split. They
        ' detect the 6-digit case by the first hyphen being at position 7.
        If Not Len(TxtDetail(4).Text) = 6 Then
            rec.Fields("電話番号").Value = TxtDetail(4).Text & "-" & TxtDetail(9).Text & "-" & TxtDetail(10).Text
        Else
            rec.Fields("電話番号").Value = TxtDetail(4).Text & "-" & TxtDetail(10).Text
        End If

        rec.Fields("系列名").Value = TxtDetail(5).Text
        rec.Fields("直近供給先").Value = TxtDetail(6).Text

        ' The earlier validation guarantees that one of the three is checked, so the party type is
        ' always written.
        If RadioButton1.Checked = True Then
            rec.Fields("二者三者の別").Value = "二者"
        ElseIf RadioButton2.Checked = True Then
            rec.Fields("二者三者の別").Value = "三者"
        ElseIf RadioButton3.Checked = True Then
            rec.Fields("二者三者の別").Value = "四者"
        End If

        rec.Update()
        rec.Close()
        rec = Nothing

        MsgBox("新たに登録番号が登録されました。")


        '登録済みのデータから、登録番号を除いた同じ番号のデータを持つものを選択し更新する
        If myUpmae(1) <> "" Then

            ' Sibling sync runs only when a lookup found existing rows. UpmaeDenname is rebuilt in
            ' the stored phone format so it can be compared with myUpmae(3) as a string.
            If Not Len(TxtDetail(4).Text) = 6 Then

                UpmaeDenname = TxtDetail(4).Text & "-" & TxtDetail(9).Text & "-" & TxtDetail(10).Text

            Else

                UpmaeDenname = TxtDetail(4).Text & "-" & TxtDetail(10).Text
            End If

            ' A difference in any one of name, address or phone triggers the prompt. If all three
            ' match, nothing further is written.
            If (myUpmae(1) <> TxtDetail(2).Text) Or (myUpmae(2) <> TxtDetail(3).Text) Or (myUpmae(3) <> UpmaeDenname) Then

                If MsgBox("名称、所在地、電話番号について登録済みのものと異なります。" & Chr(13) & "登録済みのデータについても更新しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    ' UpmaeBusyo is the 10-character prefix, for example "03-0012-05". The query
                    ' matches it with Jet's Mid on the first 10 characters.
                    UpmaeBusyo = VB6.Format(TxtDetail(1).Text, ("00")) & "-" & VB6.Format(TxtDetail(7).Text, ("0000")) & "-" & VB6.Format(CmbMotouri.Text, ("00"))

                    ' Quotes are doubled so the prefix cannot end the SQL string literal early.
                    rec = DB.OpenRecordset("SELECT t_登録番号一覧.* FROM t_登録番号一覧 WHERE (Mid([t_登録番号一覧]![登録番号],1,10)=" & "'" & Replace(UpmaeBusyo, "'", "''") & "'" & ");")

                    ' The row just inserted has the same prefix, so it is rewritten here too with
                    ' the same values.
                    Do Until rec.EOF
                        rec.Edit()
                        rec.Fields("名称").Value = TxtDetail(2).Text
                        rec.Fields("所在地").Value = TxtDetail(3).Text
                        rec.Fields("電話番号").Value = UpmaeDenname
                        rec.Update()
                        rec.MoveNext()
                    Loop
                    rec.Close()
                    rec = Nothing

                    MsgBox("その他の登録番号のデータの更新が完了いたしました。")

                End If

            End If

        End If

        ' Closing raises J_shinki_Closed, which brings the list form back.
        Me.Close()

    End Sub

    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Clears every detail box, then loads the supplier codes into the combo. The combo is
    ''' populated only here, so selections always come from the master.
    ''' </summary>
    Private Sub J_shinki_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ''初期化
        On Error Resume Next
        Dim i As Short
        ' With On Error Resume Next, a failure on any index in 1 to UBound is skipped and the loop
        ' continues.
        For i = 1 To TxtDetail.UBound
            TxtDetail(i).Text = ""
        Next
        On Error GoTo 0

        '元売コードマスタ読込でコンボボックスに値をセット
        Dim RecMotouri As DAO.Recordset
        ' Only the code column (field 0) is listed. The matching name is fetched later by
        ' CmbMotouri_SelectedIndexChanged.
        RecMotouri = DB.OpenRecordset("t_元売M")
        Do Until RecMotouri.EOF
            CmbMotouri.Items.Add(RecMotouri.Fields(0).Value)
            RecMotouri.MoveNext()
        Loop
        RecMotouri.Close()
    End Sub

    ''' <summary>
    ''' Whether the form closes through CmdNew or through return, the list form is shown again.
    ''' </summary>
    Private Sub J_shinki_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        J_List.DefInstance.Show()
    End Sub

    ''' <summary>
    ''' Filters keystrokes per box. Backspace and Enter always pass. Any other key that is refused
    ''' jumps to EventExitSub, where it is marked handled and never reaches the box.
    ''' </summary>
    Private Sub Txtdetail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtDetail.KeyPress

        Dim Index As Short = TxtDetail.GetIndex(eventSender)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim varBytes As Integer


        Select Case Index
            ' These boxes accept digits only. Anything outside the string 0123456789 is dropped.
            Case 1, 4, 7, 8, 9, 10 '登録番号イ,ロ,ハ・電話番号
                If Not KeyAscii = Keys.Back And Not KeyAscii = Keys.Return Then
                    If InStr("0123456789", Chr(KeyAscii)) = 0 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
        End Select

        Select Case Index
            Case 1 '登録番号イ
                If Not KeyAscii = Keys.Back And Not KeyAscii = Keys.Return Then
                    ' The check uses the length before the key is applied, so a third digit is
                    ' refused once two are present. The limit is two digits for the prefecture
                    ' code and four for the vendor number.
                    If Len(TxtDetail(1).Text) > 1 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If

            Case 7 '登録番号ハ
                If Not KeyAscii = Keys.Back And Not KeyAscii = Keys.Return Then
                    If Len(TxtDetail(7).Text) > 3 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If

            Case 2 '名称
                If Not KeyAscii = Keys.Back And Not KeyAscii = Keys.Return Then
                    ' Each keypress limit is 2 below the matching Leave limit (58/60, 86/88,
                    ' 46/48). A key is refused only once the LenB value already exceeds the lower
                    ' figure. For example, at 58 one more character is still accepted.
                    varBytes = VBStrings.LenB(TxtDetail(2).Text)
                    If varBytes > 58 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If

                End If
            Case 3 '所在地
                If Not KeyAscii = Keys.Back And Not KeyAscii = Keys.Return Then
                    varBytes = VBStrings.LenB(TxtDetail(3).Text)
                    If varBytes > 86 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If

                End If


            Case 6 '業者名
                If Not KeyAscii = Keys.Back And Not KeyAscii = Keys.Return Then
                    varBytes = VBStrings.LenB(TxtDetail(6).Text)
                    If varBytes > 46 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If

                End If
        End Select

        ' After the filters, Enter moves focus forward with wrap-around, and the key is consumed
        ' so the box does not beep.
        If eventArgs.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(eventSender, True, True, True, True)
            eventArgs.Handled = True
        End If

EventExitSub:
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Rechecks the length limits when focus leaves. This also catches text that never went through
    ''' KeyPress, such as pasted text, and puts focus back on the offending box.
    ''' </summary>
    Private Sub TxtDetail_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtDetail.Leave
        Dim Index As Short = TxtDetail.GetIndex(eventSender)
        Dim varBytes As Integer
        Select Case Index
            Case 2 'ロ名称
                varBytes = VBStrings.LenB(TxtDetail(2).Text)
                If varBytes > 60 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角３０文字以内で入力してください。", 0 + 0, "文字数オーバー")
                    TxtDetail(2).Focus()
                    Exit Sub
                End If

            Case 3 'ハ所在地
                varBytes = VBStrings.LenB(TxtDetail(3).Text)
                If varBytes > 88 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角４４文字以内で入力してください。", 0 + 0, "文字数オーバー")
                    TxtDetail(3).Focus()
                    Exit Sub
                End If

            Case 6 '業者名
                varBytes = VBStrings.LenB(TxtDetail(6).Text)
                If varBytes > 48 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角２４文字以内で入力してください。", 0 + 0, "文字数オーバー")
                    TxtDetail(6).Focus()
                    Exit Sub
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Choosing two-party clears and disables the latest-supplier box and its two labels. This is
    ''' why field 6 is saved empty for two-party rows.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

        '二者を選択した場合

        If RadioButton1.Checked = True Then
            '直近供給先の入力をできなくする
            TxtDetail(6).Text = ""
            TxtDetail(6).Enabled = False
            Label1(12).Enabled = False
            Label1(13).Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Re-enables the latest-supplier box and labels, but keeps whatever text is in the box.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

        '三者を選択した場合

        If RadioButton2.Checked = True Then
            TxtDetail(6).Enabled = True
            Label1(12).Enabled = True
            Label1(13).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Looks up existing rows for the current prefecture, vendor and supplier. This runs only when
    ''' all three are filled, so leaving any one of them re-runs the lookup. The three LostFocus
    ''' handlers do identical work.
    ''' </summary>
    Private Sub _TxtDetail_1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _TxtDetail_1.LostFocus

        Dim TourokuNisya(26) As String
        Dim FindBangou As String

        Dim L As Short
        Dim RecItem As Short
        Dim x As Short
        Dim recNisya As Short
        Dim Nisya As String
        Dim Findnisya As Short

        Dim rec1, rec2 As DAO.Recordset

        '2重登録のチェックをする

        '以前の対比用削除
        myUpmae(1) = ""
        myUpmae(2) = ""
        myUpmae(3) = ""

        If Not _TxtDetail_1.Text = "" And Not _TxtDetail_7.Text = "" And Not CmbMotouri.Text = "" Then

            FindBangou = VB6.Format(TxtDetail(1).Text, ("00")) & "-" & VB6.Format(TxtDetail(7).Text, ("0000")) & "-" & VB6.Format(CmbMotouri.Text, ("00"))

            ' Returns every row whose first 10 characters equal the prefix, that is, every tier
            ' already registered for this base number.
            rec1 = DB.OpenRecordset("SELECT t_登録番号一覧.* FROM t_登録番号一覧 WHERE (Mid([t_登録番号一覧]![登録番号],1,10)=" & "'" & Replace(FindBangou, "'", "''") & "'" & ");")

            ' In DAO, RecordCount is non-zero as soon as any row exists, so this works like the
            ' EOF tests in the other two handlers.
            If Not rec1.RecordCount <= 0 Then

                ' The phone is in column 4. A first hyphen at position 7 means a 6-digit area code
                ' stored as area-last. Otherwise the text between the two hyphens is the middle
                ' part. The last four characters are always the final part.
                x = InStr(1, rec1.Fields(4).Value, "-", CompareMethod.Text)
                If x = 7 Then
                    TxtDetail(4).Text = Mid(rec1.Fields(4).Value, 1, x - 1)
                    TxtDetail(9).Text = Nothing
                    TxtDetail(10).Text = Microsoft.VisualBasic.Right(rec1.Fields(4).Value, 4)
                Else
                    TxtDetail(4).Text = Mid(rec1.Fields(4).Value, 1, x - 1)
                    RecItem = InStr(x + 1, rec1.Fields(4).Value, "-", CompareMethod.Text)
                    TxtDetail(9).Text = Mid(rec1.Fields(4).Value, x + 1, RecItem - x - 1)
                    TxtDetail(10).Text = Microsoft.VisualBasic.Right(rec1.Fields(4).Value, 4)
                End If


                ' Columns 2, 3 and 5 are read by position as name, address and series name,
                ' matching the order that CmdNew_Click writes them.
                TxtDetail(2).Text = rec1.Fields(2).Value
                TxtDetail(3).Text = rec1.Fields(3).Value
                TxtDetail(5).Text = rec1.Fields(5).Value

                ' Snapshots the first row's values so CmdNew_Click can detect later edits to them.
                myUpmae(1) = rec1.Fields(2).Value
                myUpmae(2) = rec1.Fields(3).Value
                myUpmae(3) = rec1.Fields(4).Value

                rec1.MoveFirst()

                L = 0
                ' Collects the tier character at position 12 of each number. In "03-0012-05-" plus
                ' the tier code, position 11 is the hyphen.
                Do Until rec1.EOF
                    L = L + 1
                    TourokuNisya(L) = Mid(rec1.Fields("登録番号").Value, 12, 1)
                    rec1.MoveNext()
                Loop

                '三者四者コードの定義を取得する
                '事前にコンボボックスを綺麗にする
                cmbNisya.Items.Clear()

                ' Rebuilds the tier combo with only the codes in t_二者三者コード that no existing row
                ' uses.
                rec2 = DB.OpenRecordset("t_二者三者コード")

                recNisya = 0
                Do Until rec2.EOF

                    ' The flag is reset for each code, and the code is marked used if any
                    ' collected tier equals it.
                    Findnisya = 0
                    For x = 1 To L

                        If TourokuNisya(x) = rec2.Fields(0).Value Then

                            Findnisya = 1

                        End If

                    Next x


                    If Findnisya = 0 Then

                        recNisya = recNisya + 1

                        ' The first unused code found becomes the default selection. If every code
                        ' is used, Nisya stays Nothing and the combo text ends up blank.
                        If recNisya = 1 Then

                            Nisya = rec2.Fields(0).Value

                        End If

                        cmbNisya.Items.Add(rec2.Fields(0).Value)

                    End If

                    rec2.MoveNext()

                Loop

                rec2.Close()
                rec2 = Nothing

                cmbNisya.Text = Nisya

            Else

                'コンボボックスに何も表示されていない場合はフリー
                If cmbNisya.Text = "" Then

                    ' With no existing rows, the full code list is offered only when no tier is
                    ' chosen yet. An existing choice and list are left untouched.
                    cmbNisya.Items.Clear()

                    rec2 = DB.OpenRecordset("t_二者三者コード")

                    recNisya = 0
                    Do Until rec2.EOF

                        recNisya = recNisya + 1

                        If recNisya = 1 Then

                            Nisya = rec2.Fields(0).Value

                        End If

                        cmbNisya.Items.Add(rec2.Fields(0).Value)

                        rec2.MoveNext()

                    Loop

                    rec2.Close()
                    rec2 = Nothing

                    cmbNisya.Text = Nisya

                End If


            End If

            rec1.Close()
            rec1 = Nothing

        End If

    End Sub


    ''' <summary>
    ''' Same lookup as the prefecture-box handler, triggered by leaving the vendor-number box. It
    ''' tests EOF directly to see whether any rows came back.
    ''' </summary>
    Private Sub _TxtDetail_7_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _TxtDetail_7.LostFocus


        Dim TourokuNisya(26) As String
        Dim FindBangou As String
        Dim L As Short
        Dim RecItem As Short
        Dim x As Short
        Dim Nisya As String
        Dim Findnisya As Short
        Dim recNisya As Short
        Dim rec1, rec2 As DAO.Recordset

        '2重登録のチェックをする

        '以前の対比用削除
        myUpmae(1) = ""
        myUpmae(2) = ""
        myUpmae(3) = ""

        If Not _TxtDetail_1.Text = "" And Not _TxtDetail_7.Text = "" And Not CmbMotouri.Text = "" Then

            FindBangou = VB6.Format(TxtDetail(1).Text, ("00")) & "-" & VB6.Format(TxtDetail(7).Text, ("0000")) & "-" & VB6.Format(CmbMotouri.Text, ("00"))

            rec1 = DB.OpenRecordset("SELECT t_登録番号一覧.* FROM t_登録番号一覧 WHERE (Mid([t_登録番号一覧]![登録番号],1,10)=" & "'" & Replace(FindBangou, "'", "''") & "'" & ");")

            ' EOF right after opening means the prefix has no rows yet.
            If Not rec1.EOF Then

                x = InStr(1, rec1.Fields(4).Value, "-", CompareMethod.Text)
                If x = 7 Then
                    TxtDetail(4).Text = Mid(rec1.Fields(4).Value, 1, x - 1)
                    TxtDetail(9).Text = Nothing
                    TxtDetail(10).Text = Microsoft.VisualBasic.Right(rec1.Fields(4).Value, 4)
                Else
                    TxtDetail(4).Text = Mid(rec1.Fields(4).Value, 1, x - 1)
                    RecItem = InStr(x + 1, rec1.Fields(4).Value, "-", CompareMethod.Text)
                    TxtDetail(9).Text = Mid(rec1.Fields(4).Value, x + 1, RecItem - x - 1)
                    TxtDetail(10).Text = Microsoft.VisualBasic.Right(rec1.Fields(4).Value, 4)
                End If

                TxtDetail(2).Text = rec1.Fields(2).Value
                TxtDetail(3).Text = rec1.Fields(3).Value
                TxtDetail(5).Text = rec1.Fields(5).Value

                myUpmae(1) = rec1.Fields(2).Value
                myUpmae(2) = rec1.Fields(3).Value
                myUpmae(3) = rec1.Fields(4).Value

                rec1.MoveFirst()

                L = 0
                Do Until rec1.EOF
                    L = L + 1
                    TourokuNisya(L) = Mid(rec1.Fields("登録番号").Value, 12, 1)
                    rec1.MoveNext()
                Loop


                '三者四者コードの定義を取得する
                '事前にコンボボックスを綺麗にする
                cmbNisya.Items.Clear()

                rec2 = DB.OpenRecordset("t_二者三者コード")

                recNisya = 0
                Do Until rec2.EOF

                    Findnisya = 0
                    For x = 1 To L

                        If TourokuNisya(x) = rec2.Fields(0).Value Then

                            Findnisya = 1

                        End If

                    Next x


                    If Findnisya = 0 Then

                        recNisya = recNisya + 1

                        If recNisya = 1 Then

                            Nisya = rec2.Fields(0).Value

                        End If

                        cmbNisya.Items.Add(rec2.Fields(0).Value)

                    End If

                    rec2.MoveNext()

                Loop

                rec2.Close()
                rec2 = Nothing

                cmbNisya.Text = Nisya

            Else

                'コンボボックスに何も表示されていない場合は
                If cmbNisya.Text = "" Then

                    cmbNisya.Items.Clear()

                    rec2 = DB.OpenRecordset("t_二者三者コード")

                    recNisya = 0
                    Do Until rec2.EOF

                        recNisya = recNisya + 1

                        If recNisya = 1 Then

                            Nisya = rec2.Fields(0).Value

                        End If

                        cmbNisya.Items.Add(rec2.Fields(0).Value)

                        rec2.MoveNext()

                    Loop

                    rec2.Close()
                    rec2 = Nothing

                    cmbNisya.Text = Nisya

                End If


            End If

            rec1.Close()
            rec1 = Nothing


        End If

    End Sub

    ''' <summary>
    ''' Same lookup again, triggered by leaving the supplier combo. This runs even when the text was
    ''' typed rather than picked from the list.
    ''' </summary>
    Private Sub CmbMotouri_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbMotouri.LostFocus


        Dim TourokuNisya(26) As String
        Dim FindBangou As String

        Dim L As Short
        Dim RecItem As Short
        Dim x As Short

        Dim recNisya As Short
        Dim Nisya As String
        Dim Findnisya As Short

        Dim rec1, rec2 As DAO.Recordset

        '2重登録のチェックをする

        '以前の対比用削除
        myUpmae(1) = ""
        myUpmae(2) = ""
        myUpmae(3) = ""
        If Not _TxtDetail_1.Text = "" And Not _TxtDetail_7.Text = "" And Not CmbMotouri.Text = "" Then

            FindBangou = VB6.Format(TxtDetail(1).Text, ("00")) & "-" & VB6.Format(TxtDetail(7).Text, ("0000")) & "-" & VB6.Format(CmbMotouri.Text, ("00"))

            rec1 = DB.OpenRecordset("SELECT t_登録番号一覧.* FROM t_登録番号一覧 WHERE (Mid([t_登録番号一覧]![登録番号],1,10)=" & "'" & Replace(FindBangou, "'", "''") & "'" & ");")

            If Not rec1.EOF Then

                x = InStr(1, rec1.Fields(4).Value, "-", CompareMethod.Text)
                If x = 7 Then
                    TxtDetail(4).Text = Mid(rec1.Fields(4).Value, 1, x - 1)
                    TxtDetail(9).Text = Nothing
                    TxtDetail(10).Text = Microsoft.VisualBasic.Right(rec1.Fields(4).Value, 4)
                Else
                    TxtDetail(4).Text = Mid(rec1.Fields(4).Value, 1, x - 1)
                    RecItem = InStr(x + 1, rec1.Fields(4).Value, "-", CompareMethod.Text)
                    TxtDetail(9).Text = Mid(rec1.Fields(4).Value, x + 1, RecItem - x - 1)
                    TxtDetail(10).Text = Microsoft.VisualBasic.Right(rec1.Fields(4).Value, 4)
                End If

                TxtDetail(2).Text = rec1.Fields(2).Value
                TxtDetail(3).Text = rec1.Fields(3).Value
                TxtDetail(5).Text = rec1.Fields(5).Value

                myUpmae(1) = rec1.Fields(2).Value
                myUpmae(2) = rec1.Fields(3).Value
                myUpmae(3) = rec1.Fields(4).Value

                rec1.MoveFirst()

                L = 0
                Do Until rec1.EOF
                    L = L + 1
                    TourokuNisya(L) = Mid(rec1.Fields("登録番号").Value, 12, 1)
                    rec1.MoveNext()
                Loop


                '三者四者コードの定義を取得する
                '事前にコンボボックスを綺麗にする
                cmbNisya.Items.Clear()

                rec2 = DB.OpenRecordset("t_二者三者コード")

                recNisya = 0
                Do Until rec2.EOF

                    Findnisya = 0
                    For x = 1 To L

                        If TourokuNisya(x) = rec2.Fields(0).Value Then

                            Findnisya = 1

                        End If

                    Next x


                    If Findnisya = 0 Then

                        recNisya = recNisya + 1

                        If recNisya = 1 Then

                            Nisya = rec2.Fields(0).Value

                        End If

                        cmbNisya.Items.Add(rec2.Fields(0).Value)

                    End If

                    rec2.MoveNext()

                Loop

                rec2.Close()
                rec2 = Nothing

                cmbNisya.Text = Nisya

            Else

                'コンボボックスに何も表示されていない場合はフリー
                If cmbNisya.Text = "" Then

                    cmbNisya.Items.Clear()

                    rec2 = DB.OpenRecordset("t_二者三者コード")

                    recNisya = 0
                    Do Until rec2.EOF

                        recNisya = recNisya + 1

                        If recNisya = 1 Then

                            Nisya = rec2.Fields(0).Value

                        End If

                        cmbNisya.Items.Add(rec2.Fields(0).Value)

                        rec2.MoveNext()

                    Loop

                    rec2.Close()
                    rec2 = Nothing

                    cmbNisya.Text = Nisya

                End If


            End If

            rec1.Close()
            rec1 = Nothing


        End If

    End Sub

    ''' <summary>
    ''' The four-party choice enables the same box and labels as three-party, so the latest supplier
    ''' becomes required again.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        '四者を選択した場合
        If RadioButton3.Checked = True Then
            TxtDetail(6).Enabled = True
            Label1(12).Enabled = True
            Label1(13).Enabled = True
        End If
    End Sub

End Class
