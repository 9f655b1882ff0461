Option Strict Off
Option Explicit On

''' <summary>
''' Lists purchaser records in a grid and acts as a hub: each button opens another form or the
''' report, then closes this one so only one screen stays open.
''' </summary>
Friend Class K_List
    Inherits System.Windows.Forms.Form
	'総括表作成支援システム　～購入者情報一覧～
	' 修正履歴
	'
	' <V0.1>Form/K_List.frm
	'	Label2.FontSize = 14 -> 14.25
	' <V0.2>Form/K_List.frm
	'cmdReturn_Click() を追加
	'フォームのロード時の処理を追加
	' <V0.3>Form/K_List.frm
	'cmdReturn_Click() を変更
	' <V1.0>1.0.0追記
	'出力されないバグを修正
	'修正日：2017.3.28
	' <V1.1>1.1.0変更
	'印刷機能の実装
	'修正日：2023.3.1
	'正規に復活レコードを作る処理に変更の件
	'修正日：2014.02.19
	'
    Public Sub New()
        MyBase.New()
        ' Registers this instance as the shared default only when none exists yet, either because
        ' DefInstance is creating it or because this form type declares the program's entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any exception from the entry-point lookup is swallowed, so the form still builds
                ' without becoming the default instance.
                Try
                    'スタートアップ フォームの場合は、既定のインスタンスとして設定します。
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    Private Sub CmdDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDetail.Click
        ' Row 0 is the fixed header, and a value below zero means no row is selected, so neither
        ' can open the detail form.
        If grdList.Row <= 0 Then Exit Sub
        With DefInstance.grdList
            ' Column 0 holds SEQ_購入者, the first field loaded into each row, so the shared SSNo
            ' passes the record key to the edit form.
            SSNo = DefInstance.grdList(.Row, 0)
        End With
        K_syusei.DefInstance.Show()
        Me.Close()
    End Sub
	
    Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdNew.Click
        K_shinki.DefInstance.Show()
        Me.Close()
    End Sub

    Private Sub CmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrint.Click
        Dim Dlg As New K_view()             '帳票イメージのレポート
        Dim I As Short
        Dim RcPF As DAO.Recordset
        Dim RcTF As DAO.Recordset

        '印刷用テーブル作成
        RcTF = DB.OpenRecordset("t_購入者一覧")
        ' The print table is emptied first so each print holds only the current rows.
        DB.Execute("DELETE * FROM p_購入者一覧;")
        RcPF = DB.OpenRecordset("p_購入者一覧")
        Do Until RcTF.EOF
            ' The counter grows for every source row, including skipped ones, so Print SEQ can
            ' have gaps: if row 2 of 3 is a marker row, the printed rows get 1 and 3.
            I = I + 1
            ' Rows whose フリガナ equals the marker text are left out of the print, while rows with a
            ' Null フリガナ are kept.
            If Not IsDBNull(RcTF!フリガナ) AndAlso RcTF!フリガナ = "★削除データのため一時復活" Then
                'Nothing
            Else
                RcPF.AddNew()
                RcPF.Fields("Print SEQ").Value = I
                RcPF!SEQ_購入者 = RcTF!SEQ_購入者
                ' Mid keeps at most the first 42 characters and leaves shorter names unchanged;
                ' the other text fields are cut the same way to 38, 44 and 18.
                RcPF!氏名 = Mid(RcTF!氏名, 1, 42)
                If Not IsDBNull(RcTF!フリガナ) Then
                    RcPF!フリガナ = Mid(RcTF!フリガナ, 1, 38)
                End If
                RcPF!所在地 = Mid(RcTF!所在地, 1, 44)
                RcPF!電話番号 = RcTF!電話番号
                If Not IsDBNull(RcTF!所属農林漁協等組合名) Then
                    RcPF!所属農林漁協等組合名 = Mid(RcTF!所属農林漁協等組合名, 1, 18)
                End If
                RcPF.Update()
            End If

            RcTF.MoveNext()
        Loop
        RcTF.Close()
        RcPF.Close()

        ' The report opens modally only after both recordsets are closed, so it reads the finished
        ' print table.
        Dlg.ShowDialog() '帳票イメージのレポート
        Dlg.Dispose()
    End Sub

    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        MainMenu.DefInstance.Show()
        Me.Close()
    End Sub

    Private Sub K_List_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim I As Short
        Dim J As Short
        Dim RC As DAO.Recordset
        Dim Sql As String
        Dim V_str As String

        With grdList
            ' Six columns match the six fields selected below, and clearing the rows lets the
            ' header become row 0.
            .Cols.Count = 6
            .Rows.Count = 0

            .Cols.Fixed = 0

            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
            .AutoResize = True
            .AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.None
            '2017.5.20 修正依頼No.1 修正 ｽﾀﾝﾄﾞONLYﾊﾟｰｿﾅﾙが編集できない
            .AllowEditing = True
            '2017.5.20 修正依頼No.1 修正ここまで

            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn

            .ExtendLastCol = True '最後の列の幅を調整
            '全て中央寄せ
            For I = 0 To .Cols.Count - 1
                .Cols(I).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy

            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
            .Cols(1).AllowMerging = False
            .Cols(2).AllowMerging = False

            ' Drawing is suspended while rows are added one by one and resumed after the header is
            ' fixed.
            .Redraw = False

            .ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible Or C1.Win.C1FlexGrid.ScrollFlags.ShowScrollTips

            .AddItem("No" & vbTab & "氏名" & vbTab & "フリガナ" & vbTab & "所在地" & vbTab & "電話番号" & vbTab & "所属農林漁協等組合名")

            'SQL文の生成：ベースとなる部分
            Sql = ""
            Sql = Sql & "SELECT "
            Sql = Sql & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.フリガナ, t_購入者一覧.所在地, "
            Sql = Sql & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名 "
            ' Under SQL comparison rules a Null フリガナ gives Null rather than True, so such rows are
            ' missing from the grid even though printing includes them.
            Sql = Sql & "FROM t_購入者一覧 WHERE (((t_購入者一覧.フリガナ)<>'★削除データのため一時復活'));"

            '表示するデータの取得
            '条件に適合するデータセットの生成
            RC = DB.OpenRecordset(Sql)
            'データがある間繰り返し
            Do Until RC.EOF
                V_str = ""
                For J = 0 To RC.Fields.Count - 1
                    ' Fields are joined with tabs in SELECT order, so AddItem puts each one into
                    ' its own column.
                    V_str = V_str & RC.Fields(J).Value & vbTab
                Next J
                .AddItem(V_str)
                RC.MoveNext()
            Loop
            RC.Close()

            ' The header is fixed only after loading, so sorting a column leaves it at the top.
            .Rows.Fixed = 1 'ヘッダーFix

            .Redraw = True

            ' Columns 0 to 4 are sized to their contents, and ExtendLastCol stretches column 5 to
            ' fill the rest.
            For J = 0 To 4
                .AutoSizeCol(J)
            Next
        End With
    End Sub
	
    Private Sub grdList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdList.DoubleClick
        CmdDetail_Click(CmdDetail, New System.EventArgs())
    End Sub
	
    Private Sub grdList_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles grdList.KeyPress
        ' Enter is turned into a Tab keystroke so it moves focus on.
        If eventArgs.KeyChar = vbCr Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

#Region "Windows フォーム デザイナのサポートに必要なメソッドです。"
    Public Shared Property DefInstance() As K_List
        Get
            ' A closed form is disposed, so the next access builds a new instance instead of
            ' returning the dead one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' This flag makes the constructor store the new form as the default.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New K_List()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As K_List)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    'Windows フォーム デザイナで必要です。
    Private Shared m_vb6FormDefInstance As K_List
    Private Shared m_InitializingDefInstance As Boolean
#End Region 
End Class
