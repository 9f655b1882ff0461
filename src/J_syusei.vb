' Lets the user edit or delete one row of t_登録番号一覧, the row whose SEQ_登録番号 equals SSNo.
' J_syusei_Load reads that row, splits the registration number and phone number across several
' TxtDetail boxes and keeps the original 名称, 所在地 and 電話番号 in myUpmae. CmdUpdate_Click checks the
' boxes, writes them back, then may copy the changed values to other rows that share the first ten
' characters of the number. CmdDelete_Click removes the row and the 総括表 tables linked to that
' number. Every way of closing the form shows J_List's default instance again.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class J_syusei
	Inherits System.Windows.Forms.Form
	
	'２０００．１．２４変更
	Private myUpmae(3) As String

    ''' <summary>
    ''' Shared default instance returned by DefInstance. It is replaced whenever it is Nothing or
    ''' disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As J_syusei
    ''' <summary>
    ''' Set only while DefInstance is building a new form, so the constructor can tell that call
    ''' apart from a plain New.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Registers itself as the default instance only if none exists and either DefInstance is
    ''' creating it or this form's type declares the assembly's entry point. Errors from that
    ''' entry-point lookup are swallowed.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Get builds a fresh form if the stored one is missing or disposed, so callers always receive
    ''' a usable instance. Set replaces it directly.
    ''' </summary>
    Public Shared Property DefInstance() As J_syusei
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New J_syusei
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As J_syusei)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' After confirmation, deletes the t_登録番号一覧 row first. Next, for each t_総括表一覧 row carrying the
    ''' composed number, it drops every detail table listed in that row's header table, then the
    ''' header table, then the 総括表 row itself.
    ''' </summary>
    Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click
        Dim strTourokuNo As String
        Dim rdoT_Tourokubangou As DAO.Recordset
        Dim rdoT_Soukatsuhyou As DAO.Recordset
        Dim rdoTD_Soukatsuhyou As DAO.Recordset
        Dim rdoTable As DAO.TableDef

        If MsgBox("表示されている登録番号を削除すると" & vbLf & _
                        "総括表も一緒に削除されます。" & vbLf & _
                        "登録番号を削除してもよろしいですか？", MsgBoxStyle.YesNo, "登録番号の削除") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Rebuilt from the boxes as typed, without the zero padding used in CmdUpdate_Click, so it
        ' must match the stored 登録番号 text exactly.
        strTourokuNo = TxtDetail.Item(1).Text & "-" & TxtDetail.Item(7).Text & _
                        "-" & TxtDetail.Item(8).Text & "-" & _TxtDetail_11.Text

        '登録番号一覧テーブルレコードセット定義
        rdoT_Tourokubangou = DB.OpenRecordset("t_登録番号一覧")
        ' Linear scan that deletes the first row whose key equals SSNo and stops there.
        Do Until rdoT_Tourokubangou.EOF
            If rdoT_Tourokubangou.Fields("SEQ_登録番号").Value = SSNo Then
                rdoT_Tourokubangou.Delete()
                Exit Do
            End If
            rdoT_Tourokubangou.MoveNext()
        Loop
        rdoT_Tourokubangou.Close()
        rdoT_Tourokubangou = Nothing

        rdoT_Soukatsuhyou = DB.OpenRecordset("t_総括表一覧")

        Do Until rdoT_Soukatsuhyou.EOF
            If rdoT_Soukatsuhyou.Fields("登録番号").Value = strTourokuNo Then
                '総括表明細見出しテーブルレコードセット定義
                rdoTD_Soukatsuhyou = DB.OpenRecordset(rdoT_Soukatsuhyou.Fields("テーブル名").Value)
                ' The header table is read to the end before it is dropped below, because its
                ' 明細テーブル名 column is the only source of the detail table names.
                Do Until rdoTD_Soukatsuhyou.EOF
                    If Not IsDBNull(rdoTD_Soukatsuhyou.Fields("明細テーブル名").Value) Then
                        ' Refreshed so the loop sees the current table list after earlier
                        ' deletions. Rows whose detail name is null are skipped.
                        DB.TableDefs.Refresh()
                        For Each rdoTable In DB.TableDefs
                            '明細テーブル名を総括表から取得してき、存在するテーブル名なら削除
                            If rdoTable.Name = rdoTD_Soukatsuhyou.Fields("明細テーブル名").Value Then
                                DB.TableDefs.Delete(rdoTable.Name)
                            End If
                        Next
                    End If
                    rdoTD_Soukatsuhyou.MoveNext()
                Loop
                rdoTD_Soukatsuhyou.Close()
                '見出しテーブル削除
                DB.TableDefs.Refresh()
                ' The header recordset is closed above, before its own table is dropped here.
                For Each rdoTable In DB.TableDefs
                    '見出しテーブル削除
                    If rdoTable.Name = rdoT_Soukatsuhyou.Fields("テーブル名").Value Then
                        DB.TableDefs.Delete(rdoTable.Name)
                    End If
                Next
                ' The 総括表 row is deleted only after its tables are gone. The scan then continues,
                ' so several 総括表 rows with the same number are all handled.
                rdoT_Soukatsuhyou.Delete()
            End If
            rdoT_Soukatsuhyou.MoveNext()
        Loop
        rdoT_Soukatsuhyou.Close()
        ' Closing fires J_syusei_Closed, which shows the list form again.
        Me.Close()
    End Sub

    ''' <summary>
    ''' After confirmation, validates the boxes and the phone digit pattern, writes the edited
    ''' values to the SSNo row, and then offers to copy 名称, 所在地 and 電話番号 to the other rows sharing
    ''' the first ten characters of 登録番号.
    ''' </summary>
    Private Sub CmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdUpdate.Click
        Dim i As Short
        Dim rdoT_Tourokubangou As DAO.Recordset
        Dim strWK_Tel As String
        Dim strTourokuNo As String
        Dim MojiList As Object

        If MsgBox("表示されている登録番号の内容を修正します。" & vbLf & "よろしいですか？", MsgBoxStyle.YesNo, "登録番号の内容の修正") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Entries are indexed like TxtDetail, so MojiList(i) names the box that failed.
        MojiList = New Object() {"", _
                                    "登録番号（県コード）", _
                                    "名称", _
                                    "所在地", _
                                    "電話番号", _
                                    "系列名", _
                                    "直近供給先会社名", _
                                    "登録番号（業者番号）", _
                                    "登録番号（元売コード）"}

        '入力チェック
        For i = 1 To 8
            ' Index 6 is not checked through TxtDetail. It needs one radio button chosen, and
            ' _TxtDetail_6 must be filled unless 二者 is chosen, since that box is cleared and
            ' disabled for 二者.
            If i = 6 Then
                If Not RadioButton1.Checked And Not RadioButton2.Checked And Not RadioButton3.Checked Then
                    MsgBox("二者三者四者の別が選択されていません。" & vbLf & "二者・三者・四者のいずれかを必ず選択してください。", , "入力エラー")
                    RadioButton1.Focus()
                    Exit Sub
                End If
                If Not RadioButton1.Checked AndAlso _TxtDetail_6.Text = "" Then
                    MsgBox(MojiList(i) & "が入力されていません。" & vbLf & "登録番号情報については全て入力してください。", , "入力エラー")
                    TxtDetail.Item(i).Focus()
                    Exit Sub
                End If
            ElseIf TxtDetail.Item(i).Text = "" Then
                MsgBox(MojiList(i) & "が入力されていません。" & vbLf & "登録番号情報については全て入力してください。", , "入力エラー")
                TxtDetail.Item(i).Focus()
                Exit Sub
            End If
        Next

        ' Area code and middle part together must total 6 digits, with a 4-digit last part: 2+4,
        ' 3+3, 4+2, 5+1, or a 6-digit area code with the middle box empty. A 1-digit area code is
        ' rejected outright.
        If Len(TxtDetail.Item(4).Text) = 1 Then
            MsgBox("市外局番が一桁の電話番号はありません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
            TxtDetail.Item(4).Focus()
            Exit Sub
        ElseIf Len(TxtDetail.Item(4).Text) = 2 AndAlso (Len(TxtDetail.Item(9).Text) <> 4 Or Len(TxtDetail.Item(10).Text) <> 4) Then
            MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
            TxtDetail.Item(4).Focus()
            Exit Sub
        ElseIf Len(TxtDetail.Item(4).Text) = 3 AndAlso (Len(TxtDetail.Item(9).Text) <> 3 Or Len(TxtDetail.Item(10).Text) <> 4) Then
            MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
            TxtDetail.Item(4).Focus()
            Exit Sub
        ElseIf Len(TxtDetail.Item(4).Text) = 4 AndAlso (Len(TxtDetail.Item(9).Text) <> 2 Or Len(TxtDetail.Item(10).Text) <> 4) Then
            MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
            TxtDetail.Item(4).Focus()
            Exit Sub
        ElseIf Len(TxtDetail.Item(4).Text) = 5 AndAlso (Len(TxtDetail.Item(9).Text) <> 1 Or Len(TxtDetail.Item(10).Text) <> 4) Then
            MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
            TxtDetail.Item(4).Focus()
            Exit Sub
        ElseIf Len(TxtDetail.Item(4).Text) = 6 AndAlso (TxtDetail.Item(9).Text <> "" Or Len(TxtDetail.Item(10).Text) <> 4) Then
            MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。" & vbLf & "ex) xxxxxxx-ﾌﾞﾗﾝｸ-xxxx", , "電話番号入力エラー")
            TxtDetail.Item(4).Focus()
            Exit Sub
        End If


        rdoT_Tourokubangou = DB.OpenRecordset("t_登録番号一覧")
        ' Edits only the first row whose SEQ_登録番号 equals SSNo.
        Do Until rdoT_Tourokubangou.EOF
            If rdoT_Tourokubangou.Fields("SEQ_登録番号").Value = SSNo Then
                rdoT_Tourokubangou.Edit()

                For i = 2 To 5
                    'ループの４回目は電話番号（TxtDetail.Item(4)+TxtDetail.Item(9)+TxtDetail.Item(10)）
                    If i = 4 Then
                        ' Stored phone text is area-middle-last, for example "03-1234-5678". With
                        ' a 6-digit area code the middle is omitted, giving "xxxxxx-xxxx".
                        ' J_syusei_Load parses exactly these two shapes.
                        If Len(TxtDetail.Item(4).Text) <> 6 Then
                            strWK_Tel = TxtDetail.Item(4).Text & "-" & TxtDetail.Item(9).Text & "-" & TxtDetail.Item(10).Text
                        Else
                            strWK_Tel = TxtDetail.Item(4).Text & "-" & TxtDetail.Item(10).Text
                        End If
                        rdoT_Tourokubangou.Fields(i).Value = strWK_Tel
                    Else
                        rdoT_Tourokubangou.Fields(i).Value = TxtDetail.Item(i).Text
                    End If
                Next

                ' If no button were checked the field would keep its old value, but the checks
                ' above already require one.
                If RadioButton1.Checked = True Then
                    rdoT_Tourokubangou.Fields("二者三者の別").Value = "二者"
                ElseIf RadioButton2.Checked = True Then
                    rdoT_Tourokubangou.Fields("二者三者の別").Value = "三者"
                ElseIf RadioButton3.Checked = True Then
                    rdoT_Tourokubangou.Fields("二者三者の別").Value = "四者"
                End If

                ' Column 6 is filled from _TxtDetail_6, which is empty for 二者.
                rdoT_Tourokubangou.Fields(6).Value = _TxtDetail_6.Text
                rdoT_Tourokubangou.Update()
                Exit Do
            End If
            rdoT_Tourokubangou.MoveNext()
        Loop
        rdoT_Tourokubangou.Close()
        rdoT_Tourokubangou = Nothing

        MsgBox("登録番号データの修正が完了しました。" & vbLf & "登録番号一覧表へ戻ります", , "登録番号の修正完了")
        ' Zero-padded to the stored layout: boxes "13", "25", "5" give "13-0025-05", ten
        ' characters, matching the Mid(...,1,10) comparison below.
        strTourokuNo = VB6.Format(TxtDetail.Item(1).Text, "00") & "-" & VB6.Format(TxtDetail.Item(7).Text, "0000") & "-" & VB6.Format(TxtDetail.Item(8).Text, "00")

        ' Selects every row whose registration number starts with those ten characters, including
        ' the row just edited. The quotes are doubled so that apostrophes in the input stay inside
        ' the SQL literal.
        rdoT_Tourokubangou = DB.OpenRecordset("SELECT t_登録番号一覧.* FROM t_登録番号一覧 WHERE (Mid([t_登録番号一覧]![登録番号],1,10)='" & Replace(strTourokuNo, "'", "''") & "');")
        ' Moving to the end makes RecordCount reflect all matching rows. More than one means
        ' sibling rows share the prefix.
        rdoT_Tourokubangou.MoveLast()
        If rdoT_Tourokubangou.RecordCount > 1 Then
            If Len(TxtDetail.Item(4).Text) <> 6 Then
                strWK_Tel = TxtDetail.Item(4).Text & "-" & TxtDetail.Item(9).Text & "-" & TxtDetail.Item(10).Text
            Else
                strWK_Tel = TxtDetail.Item(4).Text & "-" & TxtDetail.Item(10).Text
                '２０００年２月１４日ここから

            End If
            ' myUpmae(3) is the raw stored phone text, so it compares directly with the rebuilt
            ' strWK_Tel. Any one of the three values differing triggers the prompt.
            If myUpmae(1) <> TxtDetail.Item(2).Text Or myUpmae(2) <> TxtDetail.Item(3).Text Or myUpmae(3) <> strWK_Tel Then
                If MsgBox("名称、所在地、電話番号についてその他に登録されているデータと異なります。" & vbCr & "その他の登録済みのデータについても更新しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Overwrites all matching rows, the edited one included, with the same three
                    ' values.
                    rdoT_Tourokubangou.MoveFirst()
                    Do Until rdoT_Tourokubangou.EOF
                        rdoT_Tourokubangou.Edit()
                        rdoT_Tourokubangou.Fields("名称").Value = TxtDetail.Item(2).Text
                        rdoT_Tourokubangou.Fields("所在地").Value = TxtDetail.Item(3).Text
                        rdoT_Tourokubangou.Fields("電話番号").Value = strWK_Tel
                        rdoT_Tourokubangou.Update()
                        rdoT_Tourokubangou.MoveNext()
                    Loop
                Else
                    MsgBox("その他の登録済みデータは更新されませんでした。" & vbLf & "登録番号一覧表へ戻ります", , "登録番号の修正完了")
                End If
            End If
        End If
        rdoT_Tourokubangou.Close()
        rdoT_Tourokubangou = Nothing
        Me.Close()
        '２０００年２月１４日ここまで
    End Sub

    ''' <summary>
    ''' Clears the boxes, then fills them from the SSNo row and sets the radio buttons from 二者三者の別.
    ''' Errors are ignored while filling, so null or absent fields leave their boxes blank instead
    ''' of stopping the load.
    ''' </summary>
    Private Sub J_syusei_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim rdoT_Tourokubangou As DAO.Recordset
        Dim strSQL As String
        Dim intStart As Short
        Dim intLast As Short

        ' Any failure while clearing an index is skipped so the remaining boxes are still cleared.
        On Error Resume Next
        For i = 1 To 11 '２０００年２月２２日（　Text1.Item.UBound　⇒　11　）
            TxtDetail.Item(i).Text = ""
        Next
        On Error GoTo 0

        '２０００年２月１７日（Javaセレクトに変更）ここから
        strSQL = ""
        strSQL = strSQL & "SELECT "
        strSQL = strSQL & "t_登録番号一覧.SEQ_登録番号, t_登録番号一覧.登録番号, t_登録番号一覧.名称, "
        strSQL = strSQL & "t_登録番号一覧.所在地, t_登録番号一覧.電話番号, t_登録番号一覧.系列名, t_登録番号一覧.直近供給先 , t_登録番号一覧.二者三者の別 "
        strSQL = strSQL & "FROM t_登録番号一覧 "
        strSQL = strSQL & "WHERE ("
        ' SSNo is placed into the SQL as a bare value, so it is compared as a number.
        strSQL = strSQL & "(t_登録番号一覧.SEQ_登録番号)=" & SSNo & ")"
        strSQL = strSQL & ";"
        rdoT_Tourokubangou = DB.OpenRecordset(strSQL)

        ' Field positions follow the SELECT list: 1 登録番号, 2 名称, 3 所在地, 4 電話番号, 5 系列名, 6 直近供給先, 7
        ' 二者三者の別.
        On Error Resume Next
        For i = 1 To 5
            If i = 1 Then
                ' 登録番号 is split at fixed positions: "13-0025-05-1" gives "13", "0025", "05" and
                ' "1". Positions 3, 8 and 11 hold the separators.
                TxtDetail.Item(1).Text = Mid(rdoT_Tourokubangou.Fields(i).Value, 1, 2)
                TxtDetail.Item(7).Text = Mid(rdoT_Tourokubangou.Fields(i).Value, 4, 4)
                TxtDetail.Item(8).Text = Mid(rdoT_Tourokubangou.Fields(i).Value, 9, 2)
                _TxtDetail_11.Text = Mid(rdoT_Tourokubangou.Fields(i).Value, 12, 1)
            ElseIf i = 4 Then
                intStart = InStr(1, rdoT_Tourokubangou.Fields(4).Value, "-", CompareMethod.Text)
                ' A first hyphen at position 7 means a 6-digit area code with no middle part:
                ' "123456-7890" fills the area code box and the last four digits, and leaves the
                ' middle box empty.
                If intStart = 7 Then
                    TxtDetail.Item(4).Text = Mid(rdoT_Tourokubangou.Fields(4).Value, 1, intStart - 1)
                    TxtDetail.Item(9).Text = vbNullString
                    TxtDetail.Item(10).Text = Strings.Right(rdoT_Tourokubangou.Fields(4).Value, 4)
                Else
                    ' Otherwise the middle part lies between the two hyphens. For "03-1234-5678",
                    ' intStart is 3 and intLast is 8, so Mid takes 4 characters from position 4,
                    ' giving "1234".
                    TxtDetail.Item(4).Text = Mid(rdoT_Tourokubangou.Fields(4).Value, 1, intStart - 1)
                    intLast = InStr(intStart + 1, rdoT_Tourokubangou.Fields(4).Value, "-", CompareMethod.Text)
                    TxtDetail.Item(9).Text = Mid(rdoT_Tourokubangou.Fields(4).Value, intStart + 1, intLast - intStart - 1)
                    TxtDetail.Item(10).Text = Strings.Right(rdoT_Tourokubangou.Fields(4).Value, 4)
                End If
            Else
                TxtDetail.Item(i).Text = rdoT_Tourokubangou.Fields(i).Value
            End If
        Next

        ' Keeps the unsplit stored values for the comparison in CmdUpdate_Click.
        myUpmae(1) = rdoT_Tourokubangou.Fields(2).Value
        myUpmae(2) = rdoT_Tourokubangou.Fields(3).Value
        myUpmae(3) = rdoT_Tourokubangou.Fields(4).Value
        '２０００年２月１４日ここまで

        If rdoT_Tourokubangou.Fields(7).Value = "二者" Then
            RadioButton1.Checked = True
        ElseIf rdoT_Tourokubangou.Fields(7).Value = "三者" Then
            RadioButton2.Checked = True
            _TxtDetail_6.Text = rdoT_Tourokubangou.Fields(6).Value
        ElseIf rdoT_Tourokubangou.Fields(7).Value = "四者" Then
            RadioButton3.Checked = True
            _TxtDetail_6.Text = rdoT_Tourokubangou.Fields(6).Value
        End If
        On Error GoTo 0
        rdoT_Tourokubangou.Close()
        rdoT_Tourokubangou = Nothing

        ' Puts the form in the state RadioButton1_CheckedChanged produces, so a 二者 record starts
        ' with the supplier box empty and disabled.
        If RadioButton1.Checked = True Then
            _TxtDetail_6.Text = ""
            _TxtDetail_6.Enabled = False
            _Label1_12.Enabled = False
            _Label1_13.Enabled = False
        End If
        '２０００．１．１８変更　変更終わり

    End Sub

    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs however the form closes, whether by Return, Update or Delete, and shows the list form
    ''' again.
    ''' </summary>
    Private Sub J_syusei_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        J_List.DefInstance.Show()
    End Sub

    ''' <summary>
    ''' Filters keys per box: digits only for the number and phone boxes, and a byte cap for the
    ''' three text boxes. Enter moves focus to the next control.
    ''' </summary>
    Private Sub Txtdetail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtDetail.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Dim intIndex As Short = TxtDetail.GetIndex(eventSender)
        Dim ByteCount As Integer
        Select Case intIndex
            ' Backspace and Enter pass so that editing and Enter navigation still work. Any other
            ' non-digit is discarded.
            Case 1, 4, 7, 8, 9, 10
                '入力が0～9以外なら、キー入力を無効にする
                If KeyAscii <> Keys.Back And KeyAscii <> Keys.Return AndAlso InStr("0123456789", Chr(KeyAscii)) = 0 Then
                    KeyAscii = 0
                    GoTo EventExitSub
                End If
        End Select
        Select Case intIndex
            ' The length is measured before the pressed key is added, and each cap sits two below
            ' the limit TxtDetail_Leave reports (58/60, 86/88, 46/48).
            Case 2 '名称
                If KeyAscii <> Keys.Back And KeyAscii <> Keys.Return Then
                    ByteCount = VBStrings.LenB(TxtDetail.Item(2).Text)
                    If ByteCount > 58 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
            Case 3 '所在地
                If KeyAscii <> Keys.Back And KeyAscii <> Keys.Return Then
                    ByteCount = VBStrings.LenB(TxtDetail.Item(3).Text)
                    If ByteCount > 86 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
            Case 6 '直近供給先
                If KeyAscii <> Keys.Back And KeyAscii <> Keys.Return Then
                    ByteCount = VBStrings.LenB(TxtDetail.Item(6).Text)
                    If ByteCount > 46 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
        End Select
        ' Marked handled so the Enter itself is not kept in the box after focus moves on.
        If eventArgs.KeyChar = ControlChars.Cr Then
            SelectNextControl(eventSender, True, True, True, True)
            eventArgs.Handled = True
        End If
EventExitSub:
        ' A zeroed key is discarded by marking the event handled.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    '２０００年２月１４日（文字数のチェック追加）
    Private Sub TxtDetail_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtDetail.Leave

        ' Checks the final text on leaving the box, which also catches text that did not arrive
        ' through KeyPress. Focus is sent back to the over-long box after the message.
        Dim intIndex As Short = TxtDetail.GetIndex(eventSender)
        Dim ByteCount As Integer
        Select Case intIndex
            Case 2 '名称
                ByteCount = VBStrings.LenB(TxtDetail.Item(2).Text)
                If ByteCount > 60 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角３０文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail.Item(2).Focus()
                End If
            Case 3 '所在地
                ByteCount = VBStrings.LenB(TxtDetail.Item(3).Text)
                If ByteCount > 88 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角４４文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail.Item(3).Focus()
                End If
            Case 6 '直近供給先
                ByteCount = VBStrings.LenB(TxtDetail.Item(6).Text)
                If ByteCount > 48 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角２４文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail.Item(6).Focus()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' 二者 has no supplier entry, so the box is cleared and disabled along with its labels.
    ''' Validation and saving rely on it being empty.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            _TxtDetail_6.Text = ""
            _TxtDetail_6.Enabled = False
            _Label1_12.Enabled = False
            _Label1_13.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 三者 re-enables the supplier box and labels. The previous text is not restored.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            _TxtDetail_6.Enabled = True
            _Label1_12.Enabled = True
            _Label1_13.Enabled = True
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            _TxtDetail_6.Enabled = True
            _Label1_12.Enabled = True
            _Label1_13.Enabled = True
        End If
    End Sub
End Class
