''' <summary>
''' Shows one buyer record, selected by SSNo, for editing or deletion, together with the groups it
''' belongs to. Load reads the buyer row from t_購入者一覧, splits the stored phone number into three
''' boxes, and fills ListView1 with the buyer's group numbers and names from a join. Update checks
''' the required boxes and the phone digit counts, edits the buyer row, and then rewrites the group
''' rows: it deletes them all and adds one row for each list item. Delete removes the group rows and
''' then the buyer row. Any close shows K_List again, and the KeyPress and Leave handlers limit what
''' the text boxes accept.
''' </summary>
Friend Class K_syusei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared default instance. DefInstance creates it on first use and creates it again after the
    ''' form is disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As K_syusei
    ''' <summary>
    ''' True only while DefInstance is constructing a form, so that the constructor adopts that form
    ''' as the default.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Column of the last header click, with -1 meaning none. The first click on any column
    ''' therefore sorts ascending.
    ''' </summary>
    Private intPrevSortColumn As Integer = -1

    Public Sub New()
        MyBase.New()
        ' Only a form built while no default exists can become the default. A later New gives a
        ' separate form, and the Catch ignores a missing entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'スタートアップ フォームの場合は、最初のインスタンスを既定のインスタンスにする
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As K_syusei
        Get
            ' A closed form is disposed, so a new one is built here, and callers always get a live
            ' form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New K_syusei()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As K_syusei)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click

        '============================================
        '  データの削除
        '============================================
        If MsgBox("表示されている購入者を削除してもよろしいですか？", MsgBoxStyle.YesNo, "登録番号の削除") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The whole group table is scanned without stopping at the first match, because one buyer
        ' can have many group rows. Every row whose key equals SSNo is deleted.
        Dim R_Group As DAO.Recordset
        R_Group = DB.OpenRecordset("t_グループ登録リスト")
        If Not R_Group.EOF Then
            Do Until R_Group.EOF
                If R_Group.Fields("SEQ_購入者").Value = SSNo Then
                    R_Group.Delete()
                End If
                R_Group.MoveNext()
            Loop
        End If
        R_Group.Close()
        R_Group = Nothing

        Dim R_shu As DAO.Recordset
        ' This loop stops at the first matching row, so at most one buyer row is removed.
        R_shu = DB.OpenRecordset("t_購入者一覧")
        Do Until R_shu.EOF
            If R_shu.Fields("SEQ_購入者").Value = SSNo Then
                R_shu.Delete()
                Exit Do
            End If
            R_shu.MoveNext()
        Loop

        R_shu.Close()
        R_shu = Nothing
        ' Closing raises K_syusei_Closed, which shows the list form again.
        Close()
    End Sub

    Private Sub CmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdUpdate.Click

        Dim i As Short
        Dim j As Short
        Dim Syuusei As Object
        'データの修正
        If MsgBox("表示されている購入者の内容を修正します。" & vbLf & "よろしいですか？", MsgBoxStyle.YesNo, "登録番号の内容の修正") = MsgBoxResult.No Then
        Else
            ' Index j matches TxtDetail(j), so the entries give the names used in the messages.
            ' Boxes 4 to 6 are skipped: 4 may be empty, and 5 and 6 hold phone parts that are
            ' checked below.
            Syuusei = New Object() {"", "氏名", "所在地", "電話番号", "", "", "", "フリガナ"}
            For j = 1 To 7
                If j >= 4 And j <= 6 Then
                ElseIf TxtDetail(j).Text = "" Then
                    MsgBox(Syuusei(j) & "が入力されていません。" & vbLf & "購入者情報については氏名、フリガナ、所在地、電話番号は必ず入力してください。", , "入力エラー")
                    TxtDetail(j).Focus()
                    Exit Sub
                End If
            Next j

            '電話番号チェック
            If Len(TxtDetail(3).Text) = 1 Then
                MsgBox("市外局番が一桁の電話番号はありません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                TxtDetail(3).Focus()
                Exit Sub
            ElseIf Len(TxtDetail(3).Text) = 2 Then
                ' `Len(x) = 4 = False` is read as `(Len(x) = 4) = False`, so it is true when the
                ' length is not 4. For example, "03", "1234", "5678" passes this check.
                If Len(TxtDetail(5).Text) = 4 = False Or Len(TxtDetail(6).Text) = 4 = False Then
                    MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。" & vbLf & "ex) xx-xxxx-xxxx", , "電話番号入力エラー")
                    TxtDetail(3).Focus()
                    Exit Sub
                End If
            End If
            ' Three-digit codes 070, 080 and 090 need a four-digit middle part. Any other
            ' three-digit code needs a three-digit middle part, for example "045", "123", "4567".
            If Len(TxtDetail(3).Text) = 3 Then
                If TxtDetail(3).Text = "070" Or TxtDetail(3).Text = "080" Or TxtDetail(3).Text = "090" Then
                    If Len(TxtDetail(5).Text) = 4 = False Or Len(TxtDetail(6).Text) = 4 = False Then
                        MsgBox("電話番号の桁数があっておりません。" & vbLf & "携帯電話の場合は以下の例のように入力ください。" & vbLf & "例）XXX-YYYY-ZZZZ", , "電話番号入力エラー")
                        TxtDetail(3).Focus()
                        Exit Sub
                    End If
                Else
                    If Len(TxtDetail(5).Text) = 3 = False Or Len(TxtDetail(6).Text) = 4 = False Then
                        MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                        TxtDetail(3).Focus()
                        Exit Sub
                    End If
                End If
            End If
            If Len(TxtDetail(3).Text) = 4 Then
                ' The codes 0460 and 0578 need a one-digit middle part. Every other four-digit
                ' code needs a two-digit middle part, and the last part is always four digits.
                If TxtDetail(3).Text = "0460" Or TxtDetail(3).Text = "0578" Then
                    If Len(TxtDetail(5).Text) = 1 = False Or Len(TxtDetail(6).Text) = 4 = False Then
                        MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                        TxtDetail(3).Focus()
                        Exit Sub
                    End If
                Else
                    If Len(TxtDetail(5).Text) = 2 = False Or Len(TxtDetail(6).Text) = 4 = False Then
                        MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。", , "電話番号入力エラー")
                        TxtDetail(3).Focus()
                        Exit Sub
                    End If
                End If
            End If
            If Len(TxtDetail(3).Text) = 5 Then
                If Len(TxtDetail(5).Text) = 1 = False Or Len(TxtDetail(6).Text) = 4 = False Then
                    MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。" & vbLf & "ex) xxxxx-x-xxxx", , "電話番号入力エラー")
                    TxtDetail(3).Focus()
                    Exit Sub
                End If
            End If
            ' A six-digit code needs an empty middle box. The required-box loop skips box 5, so an
            ' empty middle reaches this check. Area codes longer than six digits meet no digit
            ' check.
            If Len(TxtDetail(3).Text) = 6 Then
                If Len(TxtDetail(5).Text) = 0 = False Or Len(TxtDetail(6).Text) = 4 = False Then
                    MsgBox("電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。" & vbLf & "市外局番６桁の場合は以下の例のように入力ください。" & vbLf & vbLf & "例) XXXXXX-ﾌﾞﾗﾝｸ-YYYY", , "電話番号入力エラー")
                    TxtDetail(3).Focus()
                    Exit Sub
                End If
            End If

            'データベースのカラムにデータのAddNew

            Dim wtxt As String
            Dim R_kounyu As DAO.Recordset
            '---------------------------
            'テーブル　t_購入者一覧
            R_kounyu = DB.OpenRecordset("t_購入者一覧")
            'カラムのインデックスを指定
            Do Until R_kounyu.EOF
                ' Only the row whose key equals SSNo is edited, and the loop ends after it is
                ' saved.
                If R_kounyu.Fields("SEQ_購入者").Value = SSNo Then
                    With R_kounyu
                        .Edit()
                        ' Fields are written by position: 1, 2 and 4 from the box with the same
                        ' number, 3 from the joined phone number, and 5 from box 7. Field 0 and
                        ' any field after 5 are left unchanged.
                        For i = 1 To .Fields.Count - 1
                            Select Case i
                                Case 3
                                    If Len(TxtDetail(3).Text) = 6 Then
                                        ' A six-digit code is saved with a single hyphen, for
                                        ' example "012345-6789". Other codes are saved in three
                                        ' parts, for example "03-1234-5678".
                                        wtxt = TxtDetail(3).Text & "-" & TxtDetail(6).Text
                                    Else
                                        wtxt = TxtDetail(3).Text & "-" & TxtDetail(5).Text & "-" & TxtDetail(6).Text
                                    End If
                                    .Fields(i).Value = wtxt

                                Case 5
                                    .Fields(5).Value = TxtDetail(7).Text

                                Case 1, 2, 4
                                    .Fields(i).Value = TxtDetail(i).Text
                            End Select
                        Next i
                    End With
                    R_kounyu.Update()
                    Exit Do
                End If
                R_kounyu.MoveNext()
            Loop
            R_kounyu.Close()
            R_kounyu = Nothing
            ' Removes every existing group row for this buyer, so that the loop below leaves
            ' exactly the groups shown in the list. The key comes from box 0, which Load filled
            ' and disabled; CLng raises if that box is not numeric.
            DB.Execute("DELETE t_グループ登録リスト.SEQ_購入者 FROM(t_グループ登録リスト) WHERE t_グループ登録リスト.SEQ_購入者=" & CLng(TxtDetail(0).Text) & ";")
            '---------------------------
            R_kounyu = DB.OpenRecordset("t_グループ登録リスト")
            With R_kounyu
                ' Adds one row for each list item, with the item text as the group number. An
                ' empty list leaves the buyer with no groups, and duplicate items become duplicate
                ' rows.
                For i = 0 To ListView1.Items.Count - 1
                    .AddNew()
                    '------------------------------------------       
                    'カラムのインデックス,カラム名を指定
                    '------------------------------------------
                    .Fields("SEQ_購入者").Value = TxtDetail(0).Text
                    .Fields("グループ番号").Value = ListView1.Items(i).Text
                    '------------------------------------------
                    .Update()
                    '------------------------------------------
                Next i
            End With
            R_kounyu.Close()
            R_kounyu = Nothing
            '------------------
            MsgBox("購入者情報の修正が終了しました。" & vbCr & "購入者一覧に戻ります。")
            ' Closing shows the list form again through K_syusei_Closed.
            Close()
        End If
    End Sub

    Private Sub K_syusei_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim T_Kounyu As DAO.Recordset
        Dim T_Group As DAO.Recordset

        Dim i As Short
        Dim wSTr As String
        Dim pos1, pos2 As Short

        ' Clearing ignores errors, so an index missing from the control array is skipped silently.
        On Error Resume Next
        For i = 1 To TxtDetail.ubound
            TxtDetail(i).Text = ""
        Next i
        On Error GoTo 0

        wSTr = ""
        wSTr = wSTr & "SELECT "
        wSTr = wSTr & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, "
        wSTr = wSTr & "t_購入者一覧.所在地, t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
        wSTr = wSTr & "FROM t_購入者一覧 "
        wSTr = wSTr & "WHERE ("
        ' The key is added to the SQL text without quotes, so it is compared as a number.
        wSTr = wSTr & "(t_購入者一覧.SEQ_購入者)=" & SSNo & ")"
        wSTr = wSTr & ";"

        T_Kounyu = DB.OpenRecordset(wSTr)
        ' Errors are ignored in this loop. A Null field, or a phone number with no hyphen (pos1 =
        ' 0 gives Mid a length of -1, which raises), leaves that box empty.
        On Error Resume Next
        For i = 0 To T_Kounyu.Fields.Count - 1
            Select Case i
                Case 3
                    ' A hyphen at position 7 means a six-digit area code with no middle part, as
                    ' saved by CmdUpdate_Click. For "03-1234-5678" the hyphens are at 3 and 8, giving "03",
                    ' "1234" and "5678". The last part is always the right four characters.
                    pos1 = InStr(1, T_Kounyu.Fields(3).Value, "-")
                    If pos1 = 7 Then
                        TxtDetail(3).Text = Mid(T_Kounyu.Fields(3).Value, 1, pos1 - 1)
                        TxtDetail(5).Text = vbNullString
                        TxtDetail(6).Text = Strings.Right(T_Kounyu.Fields(3).Value, 4)
                    Else
                        TxtDetail(3).Text = Mid(T_Kounyu.Fields(3).Value, 1, pos1 - 1)
                        pos2 = InStr(pos1 + 1, T_Kounyu.Fields(3).Value, "-")
                        TxtDetail(5).Text = Mid(T_Kounyu.Fields(3).Value, pos1 + 1, pos2 - pos1 - 1)
                        TxtDetail(6).Text = Strings.Right(T_Kounyu.Fields(3).Value, 4)
                    End If
                ' Fields 0, 1, 2 and 4 go to the box with the same number. Field 5 goes to box 7,
                ' because boxes 5 and 6 hold the phone parts.
                Case 0, 1, 2, 4
                    TxtDetail(i).Text = T_Kounyu.Fields(i).Value
                Case 5
                    TxtDetail(7).Text = T_Kounyu.Fields(5).Value

            End Select
        Next i
        On Error GoTo 0

        ' Box 0 holds the key that the group rows are saved under in CmdUpdate_Click, so it must not
        ' be edited.
        TxtDetail(0).Enabled = False

        '----------------------------

        wSTr = ""
        wSTr = wSTr & "SELECT t_グループ一覧.グループ番号, t_グループ一覧.グループ名 "
        wSTr = wSTr & "FROM t_グループ登録リスト INNER JOIN t_グループ一覧 ON "
        wSTr = wSTr & "t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
        wSTr = wSTr & "WHERE t_グループ登録リスト.SEQ_購入者=" & SSNo & ";"

        ' The join reads the group names from t_グループ一覧 for each group number the buyer is
        ' registered under.
        T_Group = DB.OpenRecordset(wSTr)

        ' C starts at 0 and follows the index of the item just added, so its sub-item receives the
        ' name. Column 0 holds the number, which ColumnClick sorts as a number.
        Dim C As Short
        Do Until T_Group.EOF
            ListView1.Items.Add(T_Group.Fields("グループ番号").Value)
            ListView1.Items(C).SubItems.Add(T_Group.Fields("グループ名").Value)
            C = C + 1
            T_Group.MoveNext()
        Loop

        T_Group.Close()
        T_Group = Nothing
        T_Kounyu.Close()
        T_Kounyu = Nothing
    End Sub

    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs however the form closes, whether by delete, update or return, and always shows K_List's
    ''' default instance.
    ''' </summary>
    Private Sub K_syusei_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        K_List.DefInstance.Show()
    End Sub

    Private Sub Txtdetail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtDetail.KeyPress
        ' Setting KeyAscii to 0 marks the key as rejected, and the end of the handler then sets
        ' Handled.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim index As Short = TxtDetail.GetIndex(eventSender)
        Dim sLenB As Integer
        Select Case index
            ' Phone boxes take only the digits 0 to 9. Backspace and Enter always pass, since
            ' Keys.Back and Keys.Enter equal their character codes 8 and 13.
            Case 3, 5, 6 : '半角数値
                If (KeyAscii = Keys.Back) Or (KeyAscii = Keys.Enter) Then
                Else
                    If InStr("0123456789", Chr(KeyAscii)) = 0 Then : KeyAscii = 0
                    End If
                End If
        End Select
        Select Case index
            Case 1
                If (KeyAscii = Keys.Back) Or (KeyAscii = Keys.Enter) Then
                Else
                    sLenB = VBStrings.LenB(TxtDetail(1).Text)
                    ' The limit here is two below the limit in TxtDetail_Leave. Text at 82 still accepts
                    ' one full-width character and reaches 84, which the message counts as 42
                    ' full-width characters.
                    If sLenB > 82 Then
                        KeyAscii = 0
                    End If
                End If
            Case 2
                If (KeyAscii = Keys.Back) Or (KeyAscii = Keys.Enter) Then
                Else
                    sLenB = VBStrings.LenB(TxtDetail(2).Text)
                    ' Typing stops above 86 bytes, and Leave rejects text above 88 bytes.
                    If sLenB > 86 Then
                        KeyAscii = 0
                    End If
                End If
            Case 4
                If (KeyAscii = Keys.Back) Or (KeyAscii = Keys.Enter) Then
                Else
                    sLenB = VBStrings.LenB(TxtDetail(4).Text)
                    ' Typing stops above 34 bytes, and Leave rejects text above 36 bytes.
                    If sLenB > 34 Then
                        KeyAscii = 0
                    End If
                End If
            Case 7
                If (KeyAscii = Keys.Back) Or (KeyAscii = Keys.Enter) Then
                Else
                    sLenB = VBStrings.LenB(TxtDetail(7).Text)
                    ' Typing stops above 54 bytes, one below the limit of 55 that Leave checks for
                    ' this box.
                    If sLenB > 54 Then
                        KeyAscii = 0
                    End If
                End If
        End Select
        ' Enter moves focus to the next control and is then swallowed, so it works like Tab.
        If eventArgs.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(eventSender, True, True, True, True)
            eventArgs.Handled = True
        End If

SkipKey:
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only shows a message and puts focus back. CmdUpdate_Click does not check these lengths
    ''' again.
    ''' </summary>
    Private Sub TxtDetail_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtDetail.Leave
        Dim index As Short = TxtDetail.GetIndex(eventSender)
        Dim sLenB As Integer

        Select Case index
            Case 1
                sLenB = VBStrings.LenB(TxtDetail(1).Text)
                If sLenB > 84 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角４２文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail(1).Focus()
                End If
            Case 2
                sLenB = VBStrings.LenB(TxtDetail(2).Text)
                If sLenB > 88 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角４４文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail(2).Focus()
                End If
            Case 4
                sLenB = VBStrings.LenB(TxtDetail(4).Text)
                If sLenB > 36 Then
                    MsgBox("制限文字数を超えています。" & vbLf & "全角１８文字以内で入力してください。", , "文字数オーバー")
                    TxtDetail(4).Focus()
                End If
            Case 7
                sLenB = VBStrings.LenB(TxtDetail(7).Text)
                ' A LenB that differs from Len is taken to mean that the text contains a
                ' full-width character.
                If sLenB <> Len(TxtDetail(7).Text) Then
                    MsgBox("全角の文字が含まれています。" & vbLf & "フリガナは全て半角文字で入力してください。", , "文字型エラー")
                    TxtDetail(7).Focus()
                Else
                    If sLenB > 55 Then
                        MsgBox("制限文字数を超えています。" & vbLf & "半角５５文字以内で入力してください。", , "文字数オーバー")
                        TxtDetail(7).Focus()
                    End If
                End If
        End Select
    End Sub


    Private Sub btn_group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_group.Click
        '------------------------
        '   グループ登録へ
        '------------------------
        Dim F As New k_group1
        ' The form passes itself as Opener, waits while the group dialog is open, and disposes the
        ' dialog afterwards.
        F.Opener = Me
        F.ShowDialog(Me)
        F.Dispose()
    End Sub


#Region "リストビューの項目ソート"
    ''' <summary>
    ''' リストビューのヘッダカラムクリックでソートを行う
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        '前回と同じカラムの場合は、昇順・降順を切り替える
        If Me.intPrevSortColumn = e.Column Then
            If Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending Then
                '昇順の場合は、降順に切り替える
                Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Descending

            Else
                '降順の場合は、昇順に切り替える
                Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending

            End If
        Else
            ' A new column always starts ascending and becomes the remembered column. Column 0
            ' gets a Number comparer and every other column gets a String comparer.
            Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
            Me.intPrevSortColumn = e.Column

        End If
        '項目の並べ替えを行うためのクラスを作成する
        Me.ListView1.ListViewItemSorter = _
            New SortComparer(e.Column, If(e.Column = 0, SortComparer.DataTypeEnum.Number, SortComparer.DataTypeEnum.String), Me.ListView1.Sorting)

        '並べ替えを行う
        Me.ListView1.Sort()
    End Sub

    'ListViewControlの項目(ListViewItem)の並べ替えを行うためのクラス
    Private Class SortComparer
        Implements System.Collections.IComparer

        '並べ替えの対象になる、ListViewの列インデックス
        Private m_ColumnIndex As Integer
        'データの種類
        Private m_DataType As DataTypeEnum
        '整列順序(昇順/降順)
        Private m_SortOrder As System.Windows.Forms.SortOrder

        '並べ替えるデータの種類
        Public Enum DataTypeEnum
            [String]
            Number
            [Date]
            ''' <summary>
            ''' Removes fixed words from the text and compares the number that remains.
            ''' </summary>
            StringIncludedNumber    '文字＋番号 の場合の並び替え
        End Enum


        '昇順/降順を指定して初期化(省略時は昇順)
        Public Sub New(ByVal ColumnIndex As Integer, ByVal DataType As DataTypeEnum, Optional ByVal SortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending)
            ' SortOrder decides the sign of every result from Compare.
            Me.m_ColumnIndex = ColumnIndex
            Me.m_DataType = DataType
            Me.m_SortOrder = SortOrder
        End Sub

        ''' <summary>
        ''' Both arguments are ListViewItems, and each must have a sub-item at m_ColumnIndex.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim retval As Integer

            Dim objx, objy As String

            'X,Yに該当するオブジェクトを取得する
            objx = CType(x, System.Windows.Forms.ListViewItem).SubItems(Me.m_ColumnIndex).Text
            objy = CType(y, System.Windows.Forms.ListViewItem).SubItems(Me.m_ColumnIndex).Text
            'X,Yを比較して比較結果を変数に設定する
            Select Case Me.m_DataType
                Case DataTypeEnum.String

                    ' Uses String.Compare's default culture-sensitive, case-sensitive comparison.
                    retval = String.Compare(objx, objy)

                Case DataTypeEnum.Number

                    Dim fx, fy As Decimal

                    ' Text that is not numeric counts as 0, so "abc" and "0" compare as equal.
                    If IsNumeric(objx) Then fx = CType(objx, Decimal) Else fx = 0
                    If IsNumeric(objy) Then fy = CType(objy, Decimal) Else fy = 0
                    retval = Decimal.Compare(fx, fy)


                Case DataTypeEnum.Date

                    Dim dtx, dty As DateTime

                    ' Text that is not a date becomes the OLE Automation base date, so all invalid
                    ' values sort together as one value.
                    If IsDate(objx) Then dtx = CType(objx, DateTime) Else dtx = DateTime.FromOADate(0)
                    If IsDate(objy) Then dty = CType(objy, DateTime) Else dty = DateTime.FromOADate(0)
                    retval = DateTime.Compare(dtx, dty)
                Case DataTypeEnum.StringIncludedNumber
                    '文字列＋数字を数値として比較する場合
                    '----------------------------
                    objx = Replace(objx, "これは", "")
                    objx = Replace(objx, "目のアイテム", "")
                    objx = Replace(objx, "番", "")
                    objx = Replace(objx, "行", "")           '2007/07/23 v1.0.35 追加
                    objx = Replace(objx, "第", "")           '2007/07/23 v1.0.35 追加
                    objx = Replace(objx, "つ", "")           '2007/07/23 v1.0.35 追加

                    objy = Replace(objy, "これは", "")
                    objy = Replace(objy, "目のアイテム", "")
                    objy = Replace(objy, "番", "")
                    objy = Replace(objy, "行", "")           '2007/07/23 v1.0.35 追加
                    objy = Replace(objy, "第", "")           '2007/07/23 v1.0.35 追加
                    objy = Replace(objy, "つ", "")           '2007/07/23 v1.0.35 追加


                    Dim intx As Integer
                    Dim inty As Integer
                    ' Text that still is not numeric counts as 0, and the two integers are
                    ' compared to give -1, 0 or 1.
                    If IsNumeric(Replace(objx, "番目のアイテム", "")) Then
                        intx = Replace(objx, "番目のアイテム", "")
                    Else
                        intx = 0
                    End If
                    If IsNumeric(Replace(objy, "番目のアイテム", "")) Then
                        inty = Replace(objy, "番目のアイテム", "")
                    Else
                        inty = 0
                    End If
                    If intx < inty Then
                        retval = -1
                    ElseIf intx > inty Then
                        retval = 1
                    Else
                        retval = 0
                    End If
            End Select

            '降順なら、比較結果に-1 をかけて返す
            If Me.m_SortOrder = Windows.Forms.SortOrder.Ascending Then
                Compare = retval
            ElseIf Me.m_SortOrder = Windows.Forms.SortOrder.Descending Then
                Compare = retval * -1
            Else
                Compare = 0
            End If
        End Function
    End Class
#End Region

End Class
