' Form for starting a new summary table. On load it fills ListView1 with rows from t_登録番号一覧 whose
' 新旧フラグ is False, and fills CmbMonth with 01 to 12. CmdOK_Click then validates the year, month and
' inputter, rejects a year and month already listed in t_総括表一覧, adds a list row, creates an empty
' ts_ table with a fixed field set and opens S_hyou. The selected row and inputs are copied into
' outer variables (myTouroku, myYear, myTable and others) before S_hyou is shown. Key handlers
' turn Enter into Tab, and a nested comparer sorts ListView1 when a column header is clicked.
Imports Microsoft.VisualBasic.Compatibility
Friend Class S_shinki
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        ' Registers this instance as the shared default only if none exists yet. That happens
        ' either when DefInstance is building it or when this form's type declares the assembly
        ' entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' The empty Catch means any failure while reading the entry point leaves the
                ' default instance unset instead of aborting construction.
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

#Region "Static Instance of This Form"
    Private Shared m_vb6FormDefInstance As S_shinki
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Lazily creates the form the first time it is read, or again after the previous instance was
    ''' disposed. The flag is raised around New so the constructor stores the new object as the
    ''' default.
    ''' </summary>
    Public Shared Property DefInstance() As S_shinki
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New S_shinki()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As S_shinki)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub CmbMonth_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CmbMonth.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Keys.Return is 13, the same value as the carriage-return character, so pressing Enter
        ' moves focus to the next control. Setting KeyAscii to 0 then marks the key as handled so
        ' no character is inserted.
        If KeyAscii = Keys.Return Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub CmbTouroku_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = Keys.Return Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only closes this form; nothing entered here is saved.
    ''' </summary>
    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReturn.Click
        Me.Close()
    End Sub

    Private Sub CmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOK.Click
        Dim RcSzk As DAO.Recordset
        Dim TbDefSzk As DAO.TableDef
        Dim myTable1 As String
        Dim TbDef As DAO.TableDef
        ' With nothing selected, the handler stops before any outer variable is overwritten.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("登録番号を選択してください。")
            Exit Sub
        Else
            ' Columns 0 to 3 of the selected item hold the number, 名称, 二者三者の別 and 直近供給先, in the
            ' order Form_Load adds them.
            myTouroku = ListView1.SelectedItems(0).Text
            myJigyousyo = ListView1.SelectedItems(0).SubItems(1).Text
            myNisya = ListView1.SelectedItems(0).SubItems(2).Text
            myKyoukyu = ListView1.SelectedItems(0).SubItems(3).Text
            myNewOldFlag = False
            ' The checks run in order and stop at the first failure. For example, year "5" passes
            ' all three year checks, while "2023" fails the length check because only a one- or
            ' two-digit era year is accepted.
            If myTouroku = "" Then
                MsgBox("登録番号が未選択です。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "入力エラー")
                Exit Sub
            ElseIf TxtYear.Text = "" Then
                MsgBox("作成年が未入力です。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "入力エラー")
                Exit Sub
            ElseIf IsNumeric(TxtYear.Text) = False Then
                MsgBox("作成年の欄に文字が含まれています。" & vbLf & "半角の数値だけで入力してください。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "入力エラー")
                Exit Sub
            ElseIf Len(TxtYear.Text) > 2 Then
                MsgBox("作成年が和暦以外（西暦？）で書かれていませんか？" & vbLf & "入力は和暦でお願いします。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "入力エラー")
                Exit Sub
            ElseIf CmbMonth.Text = "" Then
                MsgBox("作成月が未選択です。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "入力エラー")
                Exit Sub
            ElseIf IsNumeric(CmbMonth.Text) = False Then
                MsgBox("作成月の欄に文字が含まれています。" & vbLf & "半角の数値だけで入力してください。", MsgBoxStyle.OKOnly, "入力エラー")
                Exit Sub
            ElseIf CmbMonth.Text > 12 Or CmbMonth.Text < 1 Then
                MsgBox("作成月が1～12以外の数値で書かれています。" & vbLf & "ご確認ください。", MsgBoxStyle.OKOnly, "入力エラー")
                Exit Sub
            ElseIf TxtInputer.Text = "" Then
                MsgBox("担当者が入力されていません。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "入力エラー")
                Exit Sub
            Else
                ' Scans every list entry and compares its stored table name with the one that
                ' would be built. A match shows a duplicate error and jumps to GoSaikai, so
                ' nothing is deleted or created.
                RcSzk = DB.OpenRecordset("t_総括表一覧")
                Do While Not RcSzk.EOF
                    ' When characters 17–18 of a stored name are "06", the name is rebuilt with
                    ' "02" in that position before the comparison. Such an entry therefore counts
                    ' as a duplicate of the "02" form of the same name.
                    If Mid(RcSzk.Fields("テーブル名").Value, 17, 2) = "06" Then
                        myTable1 = (Mid(RcSzk.Fields("テーブル名").Value, 1, 16) & "02" & Mid(RcSzk.Fields("テーブル名").Value, 19, Len(RcSzk.Fields("テーブル名").Value) - 10))
                    Else
                        myTable1 = (RcSzk.Fields("テーブル名").Value)
                    End If
                    ' VB6.Format pads to two digits, so year "5", month "3" and number X give
                    ' "ts_0503_X". This matches the name written at 139 and created at 170.
                    If myTable1 = "ts_" & VB6.Format(TxtYear.Text, "00") & VB6.Format(CmbMonth.Text, "00") & "_" & myTouroku Then
                        MsgBox("登録番号、作成年月ともに同じデータが存在します。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "総括表データの重複エラー")
                        RcSzk.Close()
                        GoTo GoSaikai
                    End If
                    RcSzk.MoveNext()
                Loop
                RcSzk.Close()
                RcSzk = Nothing

                ' Removes an existing table with the target name that has no list entry. This
                ' happens before the confirmation below, so answering No leaves such a table
                ' removed.
                For Each TbDef In DB.TableDefs
                    If TbDef.Name = "ts_" & VB6.Format(TxtYear.Text, "00") & VB6.Format(CmbMonth.Text, "00") & "_" & myTouroku Then
                        DB.TableDefs.Delete(TbDef.Name)
                        Exit For
                    End If
                Next

                If MsgBox("登録番号【" & myTouroku & "】の" & vbLf & TxtYear.Text & "年" & CmbMonth.Text & "月" & "分総括表の作成を開始します。" & vbLf & "よろしいですか？", MsgBoxStyle.YesNo, "新規総括表作成の確認") = MsgBoxResult.No Then
                    GoTo GoSaikai
                Else
                    ' A second pass over t_総括表一覧 opens it for appending the list row for the new
                    ' table.
                    RcSzk = DB.OpenRecordset("t_総括表一覧")
                    RcSzk.AddNew()
                    RcSzk.Fields("作成年").Value = TxtYear.Text
                    RcSzk.Fields("作成月").Value = CmbMonth.Text
                    RcSzk.Fields("登録番号").Value = myTouroku
                    RcSzk.Fields("入力担当者").Value = TxtInputer.Text
                    RcSzk.Fields("テーブル名").Value = "ts_" & VB6.Format(TxtYear.Text, "00") & VB6.Format(CmbMonth.Text, "00") & "_" & myTouroku
                    ' The new entry starts with 明細 at 0 and 作成Ver at 3.
                    RcSzk.Fields("明細").Value = 0
                    RcSzk.Fields("作成Ver").Value = 3
                    ' Characters 9–10 of the registration number select a fixed 系列名 text. A code
                    ' not listed leaves 系列名 unassigned.
                    Select Case Mid(RcSzk.Fields("登録番号").Value, 9, 2)
                        Case "01"
                            RcSzk.Fields("系列名").Value = "出光興産（株）"
                        Case "02"
                            RcSzk.Fields("系列名").Value = "ＪＸ日鉱日石エネルギー（株）"
                        Case "03"
                            RcSzk.Fields("系列名").Value = "太陽石油（株）"
                        Case "04"
                            RcSzk.Fields("系列名").Value = "富士興産（株）"
                        Case "05"
                            RcSzk.Fields("系列名").Value = "コスモ石油（株）"
                        Case "07"
                            RcSzk.Fields("系列名").Value = "キグナス石油（株）"
                        Case "10"
                            RcSzk.Fields("系列名").Value = "昭和シェル石油（株）"
                        Case "11"
                            RcSzk.Fields("系列名").Value = "エクソンモービル（有）"
                        Case "13"
                            RcSzk.Fields("系列名").Value = "東燃ゼネラル石油（株）"
                        Case "14"
                            RcSzk.Fields("系列名").Value = "三井石油（株）"
                        Case "15"
                            RcSzk.Fields("系列名").Value = "南西石油（株）"
                    End Select
                    ' Update must run before Close, or the added row is discarded.
                    RcSzk.Update()
                    RcSzk.Close()
                    RcSzk = Nothing

                    ' The detail table gets the same name as the list entry. Appending it to
                    ' TableDefs is what actually creates it in the database.
                    TbDefSzk = DB.CreateTableDef("ts_" & VB6.Format(TxtYear.Text, "00") & VB6.Format(CmbMonth.Text, "00") & "_" & myTouroku)
                    With TbDefSzk
                        .Fields.Append(.CreateField("日付", DAO.DataTypeEnum.dbInteger))
                        .Fields.Append(.CreateField("SEQ_購入者", DAO.DataTypeEnum.dbInteger))
                        .Fields.Append(.CreateField("氏名", DAO.DataTypeEnum.dbText, 255))
                        .Fields.Append(.CreateField("所在地", DAO.DataTypeEnum.dbText, 255))
                        .Fields.Append(.CreateField("電話番号", DAO.DataTypeEnum.dbText, 20))
                        .Fields.Append(.CreateField("所属農林漁協等組合名", DAO.DataTypeEnum.dbText, 255))
                        .Fields.Append(.CreateField("購入数量", DAO.DataTypeEnum.dbLong))
                        .Fields.Append(.CreateField("明細の有無", DAO.DataTypeEnum.dbText, 255))
                        .Fields.Append(.CreateField("明細テーブル名", DAO.DataTypeEnum.dbText, 255))
                        .Fields.Append(.CreateField("明細氏名", DAO.DataTypeEnum.dbText, 255))
                        .Fields.Append(.CreateField("明細住所", DAO.DataTypeEnum.dbText, 255))
                    End With
                    DB.TableDefs.Append(TbDefSzk)

                    ' These values are set before S_hyou is shown so they are already in place
                    ' when that form loads.
                    myYear = TxtYear.Text
                    myMonth = CmbMonth.Text
                    myInputer = TxtInputer.Text
                    myTable = "ts_" & VB6.Format(TxtYear.Text, "00") & VB6.Format(CmbMonth.Text, "00") & "_" & myTouroku
                    myMeisai = 0
                    myMeisai2 = 0

                    ' S_hyou is opened through its shared default instance before this form closes
                    ' itself.
                    S_hyou.DefInstance.Show()
                    Me.Close()
' Shared exit point for the duplicate case and for a No answer. Both leave the form open so the
' user can change the inputs.
GoSaikai:
                End If
            End If
        End If
    End Sub

    Private Sub S_shinki_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim RcTouroku As DAO.Recordset
        RcTouroku = DB.OpenRecordset("t_登録番号一覧")
        Dim i As Short
        i = 0
        ' i counts only the items actually added, so ListView1.Items(i) always refers to the item
        ' just added even when rows with 新旧フラグ True are skipped.
        While RcTouroku.EOF = False
            If RcTouroku.Fields("新旧フラグ").Value = False Then
                ListView1.Items.Add(RcTouroku.Fields("登録番号").Value)
                ListView1.Items(i).SubItems.Add(RcTouroku.Fields("名称").Value)
                ListView1.Items(i).SubItems.Add(RcTouroku.Fields("二者三者の別").Value)
                ' A null 直近供給先 becomes an empty subitem, so every item always has four columns for
                ' CmdOK_Click to read.
                If IsDBNull(RcTouroku.Fields("直近供給先").Value) Then
                    ListView1.Items(i).SubItems.Add("")
                Else
                    ListView1.Items(i).SubItems.Add(RcTouroku.Fields("直近供給先").Value)
                End If
                i = i + 1
            End If
            RcTouroku.MoveNext()
        End While
        RcTouroku.Close()
        RcTouroku = Nothing

        Dim col As ColumnHeader
        For Each col In ListView1.Columns
            ' A width of -1 sizes each column to its longest item text.
            col.Width = -1

        Next col

        TxtYear.Text = ""
        TxtInputer.Text = ""

        Dim M As Short
        For M = 1 To 12
            ' Month entries are padded, for example "01", which IsNumeric and the 1–12 check in
            ' CmdOK_Click accept.
            CmbMonth.Items.Add(VB6.Format(M, "00"))
        Next

    End Sub

    Private Sub TxtInputer_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtInputer.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = Keys.Return Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TxtYear_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtYear.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only digits, Backspace and Enter pass. Any other character, including full-width digits,
        ' sets KeyAscii to 0 and is swallowed.
        If KeyAscii <> Keys.Back And KeyAscii <> Keys.Return Then
            If InStr("0123456789", Chr(KeyAscii)) = 0 Then
                KeyAscii = 0
            End If
        ElseIf KeyAscii = Keys.Return Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Repeats the year checks on leaving the box, for text that reached it without passing through
    ''' the KeyPress filter. It clears the box and returns focus on failure, while an empty box is
    ''' left for CmdOK_Click to report.
    ''' </summary>
    Private Sub TxtYear_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtYear.Leave
        With TxtYear
            If .Text = "" Then
                '正常
            ElseIf IsNumeric(.Text) = False Then
                MsgBox("作成年の欄に文字が含まれています。" & vbLf & "半角の数値だけで入力してください。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "入力エラー")
                .Text = ""
                .Focus()
            ElseIf Len(.Text) > 2 Then
                MsgBox("作成年が和暦以外（西暦？）で書かれていませんか？" & vbLf & "入力は和暦でお願いします。" & vbLf & "ご確認ください", MsgBoxStyle.OKOnly, "入力エラー")
                .Text = ""
                .Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Compares two ListViewItems by the text of one subitem, interpreted according to the chosen
    ''' data type and then flipped for descending order.
    ''' </summary>
    Private Class SortComparer
        Implements IComparer

        ' 列の何をもとにソートするかの定数を用意しておきます
        ' (必ずしも必要ではありませんが、この方法を推奨します)
        Public Enum DataTypeEnum
            [String]
            Number
            [Date]
            StringIncludedNumber
        End Enum

        ' コンストラクタ
        Public Sub New(ByVal ColumnIndex As Integer, ByVal DataType As DataTypeEnum, Optional ByVal SortOrder As SortOrder = SortOrder.Ascending)
            m_ColumnIndex = ColumnIndex
            m_DataType = DataType
            m_SortOrder = SortOrder
        End Sub

        ' これがIComparerインターフェイスに必要なメソッドです
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' 設定されているデータの型に応じて（正順ならば順に、逆順ならば
            ' 反対の応答を返すように）値を返します
            Dim sx As String = DirectCast(x, ListViewItem).SubItems(m_ColumnIndex).Text
            Dim sy As String = DirectCast(y, ListViewItem).SubItems(m_ColumnIndex).Text
            Dim ret As Integer
            Select Case m_DataType
                Case DataTypeEnum.String
                    ' 文字列として比較します
                    ret = String.Compare(sx, sy)
                Case DataTypeEnum.Number
                    ' まず数値かどうかチェックするのがお約束です
                    Dim dx As Decimal
                    ' In numeric mode, text that is not numeric sorts as 0, so "abc" ties with
                    ' "0".
                    If IsNumeric(sx) Then dx = CDec(sx) Else dx = 0
                    Dim dy As Decimal
                    If IsNumeric(sy) Then dy = CDec(sy) Else dy = 0
                    ret = Decimal.Compare(dx, dy)
                Case DataTypeEnum.Date
                    ' こちらもチェックが必要です
                    Dim dx As Date
                    ' In date mode, unparsable text becomes the OLE Automation zero date and sorts
                    ' before ordinary dates.
                    If IsDate(sx) Then dx = CDate(sx) Else dx = Date.FromOADate(0)
                    Dim dy As Date
                    If IsDate(sy) Then dy = CDate(sy) Else dy = Date.FromOADate(0)
                    ret = Date.Compare(dx, dy)
                Case DataTypeEnum.StringIncludedNumber
                    ' 文字列と数字が入り混じっているような場合
                    ' 単純に比べるとソート結果がおかしくなるので
                    ' 数字をなるべく正確に比較するようにします

                    ' 例として「これは5つ目のアイテムではないここは12つ目」といった
                    ' 数字を含む文字列がParentListView.Item(0)のSubItem(1).Text
                    ' であるような場合を考えます。ここからは漢数字、アラビア数字が
                    ' 様々に入り混じったテキストを単純な数値データに変換して比較できる
                    ' ようにします

                    ' ここではサンプルの例にあったテキストだけをカットして数字に変換します
                    ' お手持ちのデータに応じて適宜カットする条件を追加してください
                    ' 正規表現を使うとさらに精度、汎用性が上がります
                    sx = Replace(sx, "これは", "")
                    ' In mixed mode, fixed fragments are stripped so that, for example,
                    ' "これは5つ目のアイテム" becomes "5". The remainder is then compared as an integer, and
                    ' anything still non-numeric counts as 0.
                    sx = Replace(sx, "目のアイテム", "")
                    sx = Replace(sx, "番", "")
                    sx = Replace(sx, "行", "")
                    sx = Replace(sx, "第", "")
                    sx = Replace(sx, "つ", "")
                    sy = Replace(sy, "これは", "")
                    sy = Replace(sy, "目のアイテム", "")
                    sy = Replace(sy, "番", "")
                    sy = Replace(sy, "行", "")
                    sy = Replace(sy, "第", "")
                    sy = Replace(sy, "つ", "")
                    ' 一応数字に直そうとしたテキストのチェックだけは行います
                    Dim ix As Integer
                    If IsNumeric(Replace(sx, "番目のアイテム", "")) Then
                        ix = CInt(Replace(sx, "番目のアイテム", ""))
                    Else
                        ix = 0
                    End If
                    Dim iy As Integer
                    If IsNumeric(Replace(sy, "番目のアイテム", "")) Then
                        iy = CInt(Replace(sy, "番目のアイテム", ""))
                    Else
                        iy = 0
                    End If
                    If ix < iy Then
                        ret = -1
                    ElseIf ix > iy Then
                        ret = 1
                    Else
                        ret = 0
                    End If
            End Select
            ' 逆順ならば結果は逆にします
            If m_SortOrder = SortOrder.Ascending Then
                Return ret
            ElseIf m_SortOrder = SortOrder.Descending Then
                Return -ret
            Else
                ' SortOrder.None makes every pair compare equal.
                Return 0
            End If
        End Function

        ' ローカル変数
        Private m_ColumnIndex As Integer
        Private m_DataType As DataTypeEnum
        Private m_SortOrder As SortOrder

    End Class

    ''' <summary>
    ''' Starts at -1, which no real column index has, so the first header click always takes the
    ''' new-column branch.
    ''' </summary>
    Dim intPrevSortColumn As Integer = -1

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' 前回クリックした列の番号を記録しておくローカル変数intPrevSortColumn
        ' をスコープの大きな場所で宣言しておきます
        If intPrevSortColumn = e.Column Then
            ' 前回のクリックと同じ列ならばソートを逆順にします
            If ListView1.Sorting = SortOrder.Ascending Then
                ListView1.Sorting = SortOrder.Descending
            Else
                ListView1.Sorting = SortOrder.Ascending
            End If
        Else
            ' 前回のクリックと違う列ならば常に正順に
            ListView1.Sorting = SortOrder.Ascending
            intPrevSortColumn = e.Column
        End If
        ' Sortプロパティで順番を設定後、SortComparerのコンストラクタ内で
        ' SortOrderプロパティに反映することも可能です
        ListView1.ListViewItemSorter = New SortComparer(e.Column, SortComparer.DataTypeEnum.String, ListView1.Sorting)
        ListView1.Sort()
    End Sub


End Class
