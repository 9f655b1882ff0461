' Registers a new purchaser. CmdNew_Click validates the name, address and phone text boxes, writes
' one row to t_購入者一覧, and writes one row per ListView1 item to t_グループ登録リスト. It then refreshes
' whichever screen opened this form. The shared myForm value picks that screen ("S_hyou",
' "S_hyou2", or otherwise K_List) and is cleared on the way out. CmdReturn_Click follows the same
' routing but saves nothing. KeyPress and Leave handlers on the TxtDetail control array keep the
' phone parts to digits and the text fields within byte-length limits, and column clicks sort
' ListView1 through the nested SortComparer.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

''' <summary>
''' The TxtDetail indices map to fields as follows: 1 is 氏名, 2 is 所在地, 3, 5 and 6 are the three
''' phone parts, 4 is 所属農林漁協等組合名, and 7 is フリガナ.
''' </summary>
Friend Class K_shinki
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first instance becomes the shared default in two cases: when DefInstance is creating it,
    ''' or when this class is the assembly's startup type. A later New K_shinki() therefore does not
    ''' replace an existing default.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any failure while reading the entry point is swallowed, and the instance is
                ' simply not made the default.
                Try
                    'スタートアップ フォームについては、最初に作成されたインスタンスが既定インスタンスになります。
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#Region "アップグレード ウィザードのサポート コード "
    Private Shared m_vb6FormDefInstance As K_shinki
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Lazily creates the form on first use, and creates it again after it has been disposed (for
    ''' example, after Me.Close). The flag lets the constructor register itself while this getter
    ''' runs.
    ''' </summary>
    Public Shared Property DefInstance() As K_shinki
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New K_shinki()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As K_shinki)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Validation runs first, and every failure shows a message, focuses the field and exits before
    ''' any database write. After saving, the value of myForm decides which screen's combo lists are
    ''' rebuilt.
    ''' </summary>
    Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdNew.Click
        Dim i As Short
        Dim strCmb As String
        ' Msg(0) is only a filler, so that Msg(i) lines up with TxtDetail(i). The loop stops at
        ' the first empty field among 1 to 3.
        Dim Msg(3) As Object
        Msg(0) = ""
        Msg(1) = "氏名"
        Msg(2) = "所在地"
        Msg(3) = "電話番号"

        For i = 1 To 3
            If TxtDetail(i).Text = "" Then
                MsgBox(Msg(i) & "が入力されていません。" & Chr(10) & "購入者情報については氏名、所在地、電話番号は入力してください。", , "入力エラー")
                TxtDetail(i).Focus()
                Exit Sub     '処理終了
            End If
        Next i

        ' The length of the area code (TxtDetail(3)) fixes the lengths required of the middle part
        ' (5) and the last part (6). For example, "03" needs 4 and 4, as in 03-1234-5678. Area
        ' codes longer than six digits match none of the branches below and pass without a length
        ' check.
        If Len(TxtDetail(3).Text) = 1 Then
            MsgBox("市外局番が一桁の電話番号はありません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
            TxtDetail(3).Focus()
            Exit Sub     '処理終了
        ElseIf Len(TxtDetail(3).Text) = 2 Then
            ' Not … Or Not … rejects the entry when either part has the wrong length, so both must
            ' match.
            If Not (Len(TxtDetail(5).Text) = 4) Or Not (Len(TxtDetail(6).Text) = 4) Then
                MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                TxtDetail(3).Focus()
                Exit Sub     '処理終了
            Else
            End If
        End If
        If Len(TxtDetail(3).Text) = 3 Then
            ' The 070, 080 and 090 prefixes need the same 4-4 layout as two-digit area codes. Any
            ' other three-digit area code needs 3-4, as in 045-123-4567.
            If TxtDetail(3).Text = "070" Or TxtDetail(3).Text = "080" Or TxtDetail(3).Text = "090" Then
                If Not (Len(TxtDetail(5).Text) = 4) Or Not (Len(TxtDetail(6).Text) = 4) Then
                    MsgBox("電話番号の桁数があっておりません。" & vbLf & "携帯電話の場合は以下の例のように入力ください。" & vbLf & "例）XXX-YYYY-ZZZZ", , "電話番号入力エラー")
                    TxtDetail(3).Focus()
                    Exit Sub     '処理終了
                End If
            Else
                If Not (Len(TxtDetail(5).Text) = 3) Or Not (Len(TxtDetail(6).Text) = 4) Then
                    MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                    TxtDetail(3).Focus()
                    Exit Sub     '処理終了
                End If
            End If
        End If

        If Len(TxtDetail(3).Text) = 4 Then
            ' These two four-digit area codes take a one-digit middle part. Every other four-digit
            ' code takes two digits, as in 0123-45-6789.
            If TxtDetail(3).Text = "0460" Or TxtDetail(3).Text = "0578" Then
                If Not (Len(TxtDetail(5).Text) = 1) Or Not (Len(TxtDetail(6).Text) = 4) Then
                    MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                    TxtDetail(3).Focus()
                    Exit Sub     '処理終了
                End If
            Else
                If Not (Len(TxtDetail(5).Text) = 2) Or Not (Len(TxtDetail(6).Text) = 4) Then
                    MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                    TxtDetail(3).Focus()
                    Exit Sub     '処理終了
                End If
            End If
        End If

        If Len(TxtDetail(3).Text) = 5 Then
            If Not (Len(TxtDetail(5).Text) = 1) Or Not (Len(TxtDetail(6).Text) = 4) Then
                MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                TxtDetail(3).Focus()
                Exit Sub     '処理終了
            Else
            End If
        ElseIf Len(TxtDetail(3).Text) = 6 Then
            ' A six-digit area code must leave the middle box empty, and the saved number then has
            ' only one hyphen (see the save below).
            If Not (Len(TxtDetail(5).Text) = 0) Or Not (Len(TxtDetail(6).Text) = 4) Then
                MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。" & vbLf & "市外局番６桁の場合は以下の例のように入力ください。" & vbLf & vbLf & _
                "例) XXXXXX-ﾌﾞﾗﾝｸ-YYYY", , "電話番号入力エラー")
                TxtDetail(3).Focus()
                Exit Sub     '処理終了
            Else
            End If
        End If

        Dim RS As DAO.Recordset
        Dim NewID As Int16
        Dim strSQL As String
        Dim strCmbNo As String
        Dim cmbGroup_txt As String


        '購入者情報の新規登録
        '----------------------------------------------------------------
        RS = DB.OpenRecordset("t_購入者一覧")
        ' The key is read between AddNew and Update so that the group rows below can reference the
        ' new purchaser.
        RS.AddNew()
        RS.Fields("氏名").Value = TxtDetail(1).Text
        RS.Fields("フリガナ").Value = TxtDetail(7).Text
        RS.Fields("所在地").Value = TxtDetail(2).Text
        ' Builds the stored phone text. For example, 03, 1234 and 5678 become "03-1234-5678",
        ' while a six-digit area code gives "XXXXXX-YYYY" with no middle part.
        If Len(TxtDetail(3).Text) = 6 Then
            RS.Fields("電話番号").Value = TxtDetail(3).Text & "-" & TxtDetail(6).Text
        Else
            RS.Fields("電話番号").Value = TxtDetail(3).Text & "-" & TxtDetail(5).Text & "-" & TxtDetail(6).Text
        End If
        RS.Fields("所属農林漁協等組合名").Value = TxtDetail(4).Text
        NewID = RS.Fields("SEQ_購入者").Value
        RS.Update()
        RS.Close()
        RS = Nothing


        'グループの新規登録
        '----------------------------------------------------------------
        Dim i1 As Short
        RS = DB.OpenRecordset("t_グループ登録リスト")
        ' Adds one group row per ListView1 item, using the item text as the group number. An empty
        ' list adds no rows.
        For i1 = 0 To ListView1.Items.Count - 1
            RS.AddNew()
            RS.Fields("SEQ_購入者").Value = NewID
            RS.Fields("グループ番号").Value = ListView1.Items.Item(i1).Text
            RS.Update()
        Next
        RS.Close()
        RS = Nothing

        MsgBox("新規登録が完了しました。登録番号一覧画面へ戻ります", , "新規登録完了")

        ' myForm is set outside this form and names the screen that opened it. Each branch clears
        ' it before closing, so a later open without it falls to the K_List path.
        If myForm = "S_hyou" Then
            cmbGroup_txt = S_hyou.DefInstance.CmbGroup.SelectedItem      'グループコンボボックスで選択された行

            'グループの再設定
            '-----------------------------------------------------------------------------------------
            If cmbGroup_txt = "" Then

                'グルーピングが指定されていない場合

                '氏名コンボの再設定
                '------------------------------------------------------------------------------------------------------

                strSQL = ""
                ' With no group selected, both lists come from every purchaser except rows whose
                ' フリガナ equals the '★削除データのため一時復活' marker.
                strSQL = strSQL & "SELECT "
                strSQL = strSQL & "SEQ_購入者, 氏名, 所在地, "
                strSQL = strSQL & "電話番号, 所属農林漁協等組合名, フリガナ "
                strSQL = strSQL & "FROM t_購入者一覧 "
                strSQL = strSQL & "WHERE (((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                strSQL = strSQL & "ORDER BY SEQ_購入者"
                strSQL = strSQL & ";"

                RS = DB.OpenRecordset(strSQL)

                strCmbNo = ""

                Do Until RS.EOF
                    ' Builds a FlexGrid ComboList: values joined by "|", with a trailing "|", e.g.
                    ' "1|2|3|". strCmbNo holds field 0 (SEQ_購入者) in ID order, and strCmb holds
                    ' field 1 (氏名) in フリガナ order.
                    strCmbNo = strCmbNo & "" & RS.Fields(0).Value & "|"
                    RS.MoveNext()
                Loop

                RS.Close()
                RS = Nothing

                'フリガナコンボの再設定 ---------------------------------------------------------------------------------------------------

                strSQL = ""
                strSQL = strSQL & "SELECT "
                strSQL = strSQL & "SEQ_購入者, 氏名, 所在地, "
                strSQL = strSQL & "電話番号, 所属農林漁協等組合名, フリガナ "
                strSQL = strSQL & "FROM t_購入者一覧 "
                strSQL = strSQL & "WHERE (((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                strSQL = strSQL & "ORDER BY フリガナ"
                strSQL = strSQL & ";"

                RS = DB.OpenRecordset(strSQL)

                strCmb = ""

                Do Until RS.EOF
                    strCmb = strCmb & "" & RS.Fields(1).Value & "|"
                    RS.MoveNext()
                Loop

                RS.Close()
                RS = Nothing

            Else

                'グルーピングが指定されている場合

                '氏名コンボの再設定
                '------------------------------------------------------------------------------------------------------

                strSQL = ""
                strSQL = strSQL & "SELECT t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名 "
                strSQL = strSQL & "FROM (t_購入者一覧 INNER JOIN t_グループ登録リスト "
                strSQL = strSQL & "ON t_購入者一覧.SEQ_購入者 = t_グループ登録リスト.SEQ_購入者) "
                strSQL = strSQL & "INNER JOIN t_グループ一覧 ON t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
                ' The group name is embedded in the SQL with each single quote doubled, so a name
                ' such as O'Neil stays inside the string literal.
                strSQL = strSQL & "WHERE (((t_グループ一覧.グループ名)='" & Replace(cmbGroup_txt, "'", "''") & "') and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                strSQL = strSQL & "ORDER BY t_購入者一覧.SEQ_購入者;"

                RS = DB.OpenRecordset(strSQL)

                strCmbNo = ""

                Do Until RS.EOF
                    strCmbNo = strCmbNo & "" & RS.Fields(0).Value & "|"
                    RS.MoveNext()
                Loop

                RS.Close()
                RS = Nothing

                'フリガナコンボの再設定 ---------------------------------------------------------------------------------------------------

                strSQL = ""
                strSQL = strSQL & "SELECT t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名 "
                strSQL = strSQL & "FROM (t_購入者一覧 INNER JOIN t_グループ登録リスト "
                strSQL = strSQL & "ON t_購入者一覧.SEQ_購入者 = t_グループ登録リスト.SEQ_購入者) "
                strSQL = strSQL & "INNER JOIN t_グループ一覧 ON t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
                strSQL = strSQL & "WHERE (((t_グループ一覧.グループ名)='" & Replace(cmbGroup_txt, "'", "''") & "') and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                strSQL = strSQL & "ORDER BY t_購入者一覧.フリガナ;"

                RS = DB.OpenRecordset(strSQL)

                strCmb = ""

                Do Until RS.EOF
                    strCmb = strCmb & "" & RS.Fields(1).Value & "|"
                    RS.MoveNext()
                Loop

                RS.Close()
                RS = Nothing
            End If
            '-----------------------------------------------------------------------------------------------------


            With S_hyou.DefInstance
                'グループコンボの再設定
                '-----------------------------------------------------------------------------------------
                RS = DB.OpenRecordset("t_グループ一覧")
                ' Reloads the group combo from t_グループ一覧 field 1, with a leading blank entry that
                ' stands for "no group". The earlier selection is then restored by value.
                .CmbGroup.Items.Clear()
                .CmbGroup.Items.Add("")
                Do Until RS.EOF
                    .CmbGroup.Items.Add(RS.Fields(1).Value)
                    RS.MoveNext()
                Loop
                RS.Close()
                .CmbGroup.SelectedItem = cmbGroup_txt

                ' Grid columns 2 and 3 get the pipe-separated lists built above, so new purchasers
                ' become choosable in S_hyou's grid.
                .grdList.Cols(2).ComboList = strCmbNo      '氏名
                .grdList.Cols(3).ComboList = strCmb        'フリガナ
            End With
            myForm = ""

            Me.Close()

        ElseIf myForm = "S_hyou2" Then
            Dim KTxt As String

            ' The selected purchaser is saved before Items.Clear drops the selection. After the
            ' names are re-added in フリガナ order, it is re-selected by value.
            KTxt = S_hyou2.DefInstance.CmbKounyu.SelectedItem
            S_hyou2.DefInstance.CmbKounyu.Items.Clear()     'コンボボックス

            With S_hyou2.DefInstance.grdList
                strSQL = ""
                strSQL = strSQL & "SELECT "
                strSQL = strSQL & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
                strSQL = strSQL & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
                strSQL = strSQL & "FROM t_購入者一覧 "
                strSQL = strSQL & "WHERE (((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                strSQL = strSQL & "ORDER BY t_購入者一覧.フリガナ"
                strSQL = strSQL & ";"

                RS = DB.OpenRecordset(strSQL)
                Do Until RS.EOF
                    S_hyou2.DefInstance.CmbKounyu.Items.Add(RS.Fields(1).Value)
                    RS.MoveNext()
                Loop

                RS.Close()
                RS = Nothing
            End With

            S_hyou2.DefInstance.CmbKounyu.SelectedItem = KTxt

            cmbGroup_txt = S_hyou2.DefInstance.CmbGroup.SelectedItem      'グループコンボボックスで選択された行

            'グループ一覧の設定
            '-------------------------------------------------------------------------
            RS = DB.OpenRecordset("t_グループ一覧")
            ' Same pattern for the group combo: save the selected text, clear, add a blank plus
            ' every group name, then restore the selection.
            S_hyou2.DefInstance.CmbGroup.Items.Clear()
            S_hyou2.DefInstance.CmbGroup.Items.Add("")
            Do Until RS.EOF
                S_hyou2.DefInstance.CmbGroup.Items.Add(RS.Fields(1).Value)

                RS.MoveNext()
            Loop

            S_hyou2.DefInstance.CmbGroup.SelectedItem = cmbGroup_txt

            RS.Close()
            RS = Nothing

            ' Clearing myForm keeps a later open of this form from refreshing S_hyou2 again.
            myForm = Nothing
            KTxt = Nothing
            cmbGroup_txt = Nothing
            Me.Close()

        Else
            ' When no caller screen is recorded, the form closes and the shared K_List instance is
            ' shown.
            Me.Close()
            K_List.DefInstance.Show()
        End If
    End Sub
	
    ''' <summary>
    ''' Discards the input after a Yes/No confirmation, then refreshes the caller's lists as
    ''' CmdNew_Click does, but without the group filter.
    ''' </summary>
    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Dim Answer As Short
        Dim RS As DAO.Recordset
        Dim strSQL As String
        Dim strCmb As String
        Dim strCmbF As String

        Answer = MsgBox("新規に入力されたデータもしくは修正されたデータがあった場合" & Chr(10) & "保存されませんがよろしいですか？" & Chr(10) & "保存する場合は作成ボタンをクリックしてください。", MsgBoxStyle.YesNo, "一括入力終了の確認")

        ' Answering No leaves the form open with its input intact.
        If Answer = MsgBoxResult.No Then
            Exit Sub
            '処理終了
        End If

        If myForm = "S_hyou" Then

            With S_hyou.DefInstance.grdList
                strSQL = ""
                strSQL = strSQL & "SELECT "
                strSQL = strSQL & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
                strSQL = strSQL & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
                strSQL = strSQL & "FROM t_購入者一覧 "
                strSQL = strSQL & "WHERE (((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                strSQL = strSQL & "ORDER BY t_購入者一覧.フリガナ"
                strSQL = strSQL & ";"

                RS = DB.OpenRecordset(strSQL)
                strCmb = ""
                strCmbF = ""

                Do Until RS.EOF
                    ' Both lists follow the フリガナ order of this query. Column 2 gets the SEQ_購入者
                    ' values and column 3 gets the names.
                    strCmb = strCmb & "" & RS.Fields(0).Value & "|"
                    strCmbF = strCmbF & "" & RS.Fields(1).Value & "|"
                    RS.MoveNext()
                Loop

                RS.Close()
                RS = Nothing

                .Cols(2).ComboList = strCmb        '氏名
                .Cols(3).ComboList = strCmbF       'フリガナ
            End With

            myForm = ""
            Me.Close()

        ElseIf myForm = "S_hyou2" Then

            ' Only the purchaser combo is rebuilt here, and its previous selection is not
            ' restored.
            S_hyou2.DefInstance.CmbKounyu.Items.Clear()

            With S_hyou2.DefInstance.grdList
                strSQL = ""
                strSQL = strSQL & "SELECT "
                strSQL = strSQL & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
                strSQL = strSQL & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
                strSQL = strSQL & "FROM t_購入者一覧 "
                strSQL = strSQL & "WHERE (((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                strSQL = strSQL & "ORDER BY t_購入者一覧.フリガナ"
                strSQL = strSQL & ";"

                RS = DB.OpenRecordset(strSQL)
                Do Until RS.EOF
                    S_hyou2.DefInstance.CmbKounyu.Items.Add(RS.Fields(1).Value)
                    RS.MoveNext()
                Loop

                RS.Close()
                RS = Nothing
            End With

            myForm = ""
            Me.Close()
        Else
            Me.Close()
            K_List.DefInstance.Show()
        End If
    End Sub
	
    ''' <summary>
    ''' Errors are ignored while blanking TxtDetail(1) through the highest index, so a missing index
    ''' in the control array does not stop the form from loading.
    ''' </summary>
    Private Sub K_shinki_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim i As Short
        For i = 1 To TxtDetail.UBound
            TxtDetail(i).Text = ""
        Next i
        On Error GoTo 0
    End Sub
	
    ''' <summary>
    ''' Setting KeyAscii to 0 marks a key as rejected, and EventExitSub turns that into Handled =
    ''' True. Backspace and Enter are always allowed, so a full field can still be edited or left.
    ''' </summary>
    Private Sub Txtdetail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtDetail.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = TxtDetail.GetIndex(eventSender)
        Dim sLenB As Integer
        Select Case Index
            '数値だけを入力可能にする項目
            Case 3, 5, 6 '電話番号
                ' Phone parts accept only the characters 0 to 9. Keys.Back (8) and Keys.Enter (13)
                ' have the same numbers as their character codes.
                If (KeyAscii <> Keys.Back) And (KeyAscii <> Keys.Enter) Then 'BackSpace と Enter を除外
                    If InStr("0123456789", Chr(KeyAscii)) = 0 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
        End Select
        Select Case Index
            '制限文字数を超えて入力できない項目　電話番号以外
            Case 1 '氏名（漢字）-->全角４２文字まで
                If (KeyAscii <> Keys.Back) And (KeyAscii <> Keys.Enter) Then 'BackSpace と Enter を除外
                    sLenB = VBStrings.LenB(TxtDetail(1).Text)
                    ' The check runs before the key is added, so typing stops once the text
                    ' exceeds 82 bytes. A two-byte character typed at 82 bytes reaches 84, the
                    ' Leave limit. Pasted text skips this check, which is why TxtDetail_Leave
                    ' checks again.
                    If sLenB > 82 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
            Case 2 '所在地　-->全角４４文字まで
                If (KeyAscii <> Keys.Back) And (KeyAscii <> Keys.Enter) Then 'BackSpace と Enter を除外
                    sLenB = VBStrings.LenB(TxtDetail(2).Text)
                    If sLenB > 86 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
            Case 7 'フリガナ -->半角５５文字まで
                If (KeyAscii <> Keys.Back) And (KeyAscii <> Keys.Enter) Then 'BackSpace と Enter を除外
                    sLenB = VBStrings.LenB(TxtDetail(7).Text)
                    If sLenB > 54 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
            Case 4 '所属農林　-->全角１８文字まで
                If (KeyAscii <> Keys.Back) And (KeyAscii <> Keys.Enter) Then 'BackSpace と Enter を除外
                    sLenB = VBStrings.LenB(TxtDetail(4).Text)
                    If sLenB > 34 Then
                        KeyAscii = 0
                        GoTo EventExitSub
                    End If
                End If
        End Select
        ' Enter moves focus to the next tab stop (forward, nested, wrapping) instead of being
        ' typed into the box.
        If eventArgs.KeyChar = ControlChars.Cr Then
            '挿入するコード (ここから) ----------------------------------------
            Me.SelectNextControl(CType(eventSender, System.Windows.Forms.Control), True, True, True, True)
            eventArgs.Handled = True
            '挿入するコード (ここまで) ----------------------------------------
        End If
EventExitSub:
        ' Reached both by the GoTo jumps and by normal fall-through. Only rejected keys are
        ' swallowed here.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Re-checks lengths when focus leaves, which catches text that reached the box without going
    ''' through KeyPress. Each limit is twice the character count in its message, for example 42
    ''' characters against 84. After the message, focus returns to the field.
    ''' </summary>
    Private Sub TxtDetail_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtDetail.Leave
        Dim Index As Short = TxtDetail.GetIndex(eventSender)
        Dim sLenB As Integer
        Select Case Index
            '制限文字数オーバーをチェックする項目
            Case 1  '氏名（漢字） -->全角４２文字まで
                sLenB = VBStrings.LenB(TxtDetail(1).Text)
                If sLenB > 84 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角４２文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail(1).Focus()
                End If
            Case 2  '所在地 -->全角４４文字まで
                sLenB = VBStrings.LenB(TxtDetail(2).Text)
                If sLenB > 88 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角４４文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail(2).Focus()
                End If
            Case 4  '農林漁協 -->全角１８文字まで
                sLenB = VBStrings.LenB(TxtDetail(4).Text)
                If sLenB > 36 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角１８文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail(4).Focus()
                End If
            Case 7  'フリガナ -->半角５５文字まで
                sLenB = VBStrings.LenB(TxtDetail(7).Text)
                ' LenB differs from Len only when some character counts as more than one byte, so
                ' this rejects any full-width character before the length check.
                If sLenB <> Len(TxtDetail(7).Text) Then
                    MsgBox("全角の文字が含まれています。" & vbLf & "フリガナは全て半角文字で入力してください。", , "文字型エラー")
                    TxtDetail(7).Focus()
                ElseIf sLenB > 55 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "半角５５文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail(7).Focus()
                End If
        End Select
    End Sub
	
    ''' <summary>
    ''' Shown modally with this form as both owner and Opener, so the handler returns only after the
    ''' dialog closes.
    ''' </summary>
    Private Sub btn_group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_group.Click
        Dim dlg As k_group1
        dlg = New k_group1()
        dlg.Opener = Me
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Starts at -1, so the first click on any column counts as a new column and sorts ascending.
    ''' </summary>
    Private intPrevSortColumn As Integer = -1

    ''' <summary>
    ''' Clicking the same column again flips the order, and a new column starts ascending. Column 0
    ''' is compared as a number and the others as text. Assigning ListViewItemSorter and then
    ''' calling Sort re-orders the items.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        '同じ列をクリックした場合は、並び順を反対にする
        If intPrevSortColumn = e.Column Then
            'クリックされた列が前回と同じときは、並び順を反対にする
            If ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending Then
                ListView1.Sorting = System.Windows.Forms.SortOrder.Descending
            Else
                ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            '違う列をクリックした場合は、昇順にする
            ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending

            '現在選択されている列を覚えておく
            intPrevSortColumn = e.Column
        End If

        'ListViewItemSorterを設定し、ListView1.Sortを呼ぶ
        ListView1.ListViewItemSorter = New SortComparer(e.Column, If(e.Column = 0, SortComparer.DataTypeEnum.Number, SortComparer.DataTypeEnum.String), ListView1.Sorting)
        ListView1.Sort()
    End Sub

    ''' <summary>
    ''' IComparer for ListView items. It compares the text of one subitem according to a chosen data
    ''' type, then applies the sort order.
    ''' </summary>
    Private Class SortComparer
        Implements IComparer

        '[列のインデックス]
        Private m_ColumnIndex As Integer

        '[データ型]
        Private m_DataType As DataTypeEnum

        '[並び順]
        Private m_SortOrder As SortOrder

        '---------------------------------------------------
        '列データの形式
        Public Enum DataTypeEnum As Integer
            [String] = 0       '比較処理: 文字列として比較
            [Number] = 1       '比較処理: 数値として比較
            [Date] = 2         '比較処理: 日付として比較
            [StringIncludedNumber] = 3 '文字列に含まれる数値で比較
        End Enum

        Public Sub New(ByVal ColumnIndex As Integer, ByVal DataType As DataTypeEnum, Optional ByVal SortOrder As SortOrder = SortOrder.Ascending)
            m_ColumnIndex = ColumnIndex
            m_DataType = DataType
            m_SortOrder = SortOrder
        End Sub

        ''' <summary>
        ''' Both arguments are cast to ListViewItem, and the subitem at m_ColumnIndex must exist on
        ''' each item.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim vxColumn As String
            Dim vyColumn As String
            Dim vResult As Integer

            vxColumn = CType(x, ListViewItem).SubItems(m_ColumnIndex).Text
            vyColumn = CType(y, ListViewItem).SubItems(m_ColumnIndex).Text

            Select Case m_DataType
                Case DataTypeEnum.String
                    vResult = String.Compare(vxColumn, vyColumn)
                Case DataTypeEnum.Number
                    ' Text that is not numeric counts as 0, so for example "abc" sorts with "0".
                    ' With Option Strict Off, the string values are converted to Decimal
                    ' implicitly.
                    vResult = Decimal.Compare(IIf(IsNumeric(vxColumn), vxColumn, 0), IIf(IsNumeric(vyColumn), vyColumn, 0))
                Case DataTypeEnum.Date
                    vResult = DateTime.Compare(IIf(IsDate(vxColumn), vxColumn, DateTime.FromOADate(0)), IIf(IsDate(vyColumn), vyColumn, DateTime.FromOADate(0)))
                Case DataTypeEnum.StringIncludedNumber
                    vxColumn = Replace(vxColumn, "これは", "")
                    vxColumn = Replace(vxColumn, "目のアイテム", "")
                    vxColumn = Replace(vxColumn, "番", "")
                    vxColumn = Replace(vxColumn, "行", "")
                    vxColumn = Replace(vxColumn, "第", "")
                    vxColumn = Replace(vxColumn, "つ", "")

                    vyColumn = Replace(vyColumn, "これは", "")
                    vyColumn = Replace(vyColumn, "目のアイテム", "")
                    vyColumn = Replace(vyColumn, "番", "")
                    vyColumn = Replace(vyColumn, "行", "")
                    vyColumn = Replace(vyColumn, "第", "")
                    vyColumn = Replace(vyColumn, "つ", "")

                    Dim vValueX As Integer
                    Dim vValueY As Integer

                    vValueX = IIf(IsNumeric(Replace(vxColumn, "番目のアイテム", "")), Replace(vxColumn, "番目のアイテム", ""), 0)
                    vValueY = IIf(IsNumeric(Replace(vyColumn, "番目のアイテム", "")), Replace(vyColumn, "番目のアイテム", ""), 0)

                    If vValueX < vValueY Then
                        vResult = -1
                    ElseIf vValueX > vValueY Then
                        vResult = 1
                    Else
                        vResult = 0
                    End If
            End Select

            ' Descending negates the ascending result. Any other order, such as None, returns 0,
            ' which makes every pair compare equal.
            If (m_SortOrder = SortOrder.Ascending) Then
                Return vResult
            ElseIf (m_SortOrder = SortOrder.Descending) Then
                Return (vResult * -1)
            Else
                Return 0
            End If
        End Function

    End Class

End Class
