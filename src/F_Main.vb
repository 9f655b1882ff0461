' Moves data between DB and files. btnDownload_Click writes each table named ts_…, plus t_購入者一覧
' and t_登録番号一覧, as a Shift_JIS CSV file in a folder the user picks. btnUpload1_Click and
' btnUpload2_Click stage a CSV in a u_ table and stop at the first bad line. They then run two
' saved duplicate queries and append the staged rows to the t_ table only when both come back
' empty. btnUpload0_Click and btnUpload3_Click copy rows and month tables from a chosen .mdb file
' in fixed passes: every duplicate prompt comes before any write, and the purchaser pass builds
' the SEQ_購入者 map that the month-table copy needs.
Imports System.IO
Imports System.Text

''' <summary>
''' The form holds no fields. Every recordset, reader and array is a local of the handler that uses
''' it, so nothing carries over from one click to the next apart from what is written to DB or to
''' disk.
''' </summary>
Public Class F_Main

    '======================================================
    '　データの出力（csv形式）
    '　　同じフォルダにデータファイル＆アプリケーションファイルが
    '　　ある前提で作成
    '======================================================

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        '=====変数定義=========================================
        Dim strFieldLine As String      '１行文字列
        ' Reused for all three kinds of output. It is rebuilt from the chosen folder before each
        ' file is opened, so each StreamWriter gets its own path.
        Dim strCsvFile As String        'ファイル名（パス）
        ' Set once, before the table loop, and passed to every StreamWriter here, so all files
        ' come out in Shift_JIS. Characters that code page cannot hold are not kept as written.
        Dim enc As Encoding             '文字コード
        ' Reused for every table in turn. Each section opens it, reads it to EOF, closes it and
        ' sets it to Nothing before the next section assigns it again.
        Dim DR1 As DAO.Recordset        'レコードセット
        '=====＜メイン処理＞===================================

        Dim fdlg As New FolderBrowserDialog()
        fdlg.Description = "データを保存するフォルダを指定してください。"
        fdlg.RootFolder = System.Environment.SpecialFolder.Desktop
        ' This is only the dialog's starting selection. The folder the user confirms is read back
        ' from SelectedPath when each file path is built.
        fdlg.SelectedPath = "C:\Windows"
        fdlg.ShowNewFolderButton = True
        ' Nothing is opened or written unless the user confirms a folder. Cancelling only shows
        ' the message in the Else branch.
        If fdlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim cursol As Windows.Forms.Cursor
            ' The cursor in force before the export is kept here. It is put back once all three
            ' sections have finished, just before the closing message.
            cursol = Cursor.Current
            Cursor.Current = Cursors.WaitCursor

            '文字コード（ここを変更してSJISにしている）
            enc = Encoding.GetEncoding("Shift_JIS")

            ' Walks every table definition in DB, but the prefix test below lets through only
            ' names that begin with ts_.
            For Each tdf As DAO.TableDef In DB.TableDefs
                ' Mid(name, 1, 3) returns at most three characters, so a name shorter than three
                ' can never equal ts_. A table named ts_abc is written to <folder>\ts_abc.csv and
                ' replaces any file of that name, because the writer is opened with append set to
                ' False.
                If Mid(tdf.Name, 1, 3) = "ts_" Then

                    ' Opened by table name, so every record and every field of the table is
                    ' exported, in the table's own field order.
                    DR1 = DB.OpenRecordset(tdf.Name)   'OK

                    '■CSVファイル名を作成する
                    strCsvFile = fdlg.SelectedPath & "\" & tdf.Name & ".csv"

                    'Open
                    Dim sw As New StreamWriter(strCsvFile, False, enc)

                    '最終フィールド判定用の定数
                    Dim fieldNum As Integer = DR1.Fields.Count     'フィールド数
                    ' lastIndex is the last field index, and a comma follows field i only while i
                    ' is below it, so no line ends with a comma. With 3 fields, commas follow
                    ' indexes 0 and 1.
                    Dim lastIndex As Integer = fieldNum - 1       '最終フィールドインデックス
                    ' Shared by the header loop and the record loop. Both walk the same field
                    ' indexes 0 to fieldNum - 1, so each data line has as many values as the
                    ' header line.
                    Dim i As Integer

                    '■項目名出力
                    For i = 0 To fieldNum - 1

                        'フィールド項目名
                        strFieldLine = DR1.Fields.Item(i).Name

                        ' A value is quoted when it holds a double quote, comma, CR or LF, or when
                        ' it begins or ends with a space or tab; anything else is written bare.
                        ' Example: the name a,b becomes "a,b", and a name with a leading space
                        ' keeps that space inside the quotes.
                        If strFieldLine.IndexOf(""""c) > -1 OrElse _
                            strFieldLine.IndexOf(","c) > -1 OrElse _
                            strFieldLine.IndexOf(ControlChars.Cr) > -1 OrElse _
                            strFieldLine.IndexOf(ControlChars.Lf) > -1 OrElse _
                            strFieldLine.StartsWith(" ") OrElse strFieldLine.StartsWith(ControlChars.Tab) OrElse _
                            strFieldLine.EndsWith(" ") OrElse strFieldLine.EndsWith(ControlChars.Tab) Then

                            'データを"で囲む。データ内の"は""にする
                            If strFieldLine.IndexOf(""""c) > -1 Then
                                ' Quotes inside the value are doubled before the outer pair is
                                ' added; done the other way round, the outer quotes would be
                                ' doubled too. Example: say "hi" becomes say ""hi"" and then "say
                                ' ""hi""" after wrapping.
                                strFieldLine = strFieldLine.Replace("""", """""")
                            End If
                            strFieldLine = """" & strFieldLine & """"
                        End If

                        '1データ分(フィールド項目名)書込
                        sw.Write(strFieldLine)

                        '最終フィールドでなければテキストバッファに「,」を追加
                        If lastIndex > i Then
                            ' A comma follows each value except the last, and the CR LF written
                            ' after the loop ends the line.
                            sw.Write(","c)
                        End If
                    Next i

                    '改行
                    sw.Write(vbCrLf)

                    '■レコードセットの出力
                    Do Until DR1.EOF
                        ' Each record is written with the same field loop as the header. A Null
                        ' field gives DBNull, whose ToString is an empty string, so it appears as
                        ' nothing between two commas. Numbers and dates are written in their
                        ' ToString form for the current culture.
                        For i = 0 To fieldNum - 1

                            'DataRowのi番目のvalueからDataReaderのデータを取得し、文字列に変換
                            'objValue（System.Object）に格納する
                            Dim objValue As System.Object = DR1.Fields.Item(i).Value

                            'objValueの文字列表現を取得（★ここで仮にString変数にしたが、Objectのままでも可能）
                            strFieldLine = objValue.ToString

                            '仮変数からDataRow(i)に格納されていた文字列を処理に入る
                            If strFieldLine.IndexOf(""""c) > -1 OrElse _
                                strFieldLine.IndexOf(","c) > -1 OrElse _
                                strFieldLine.IndexOf(ControlChars.Cr) > -1 OrElse _
                                strFieldLine.IndexOf(ControlChars.Lf) > -1 OrElse _
                                strFieldLine.StartsWith(" ") OrElse strFieldLine.StartsWith(ControlChars.Tab) OrElse _
                                strFieldLine.EndsWith(" ") OrElse strFieldLine.EndsWith(ControlChars.Tab) Then

                                'データを"で囲む。データ内の"は""にする
                                If strFieldLine.IndexOf(""""c) > -1 Then
                                    ' Same doubling as in the header loop: the value 5" becomes
                                    ' 5"" and then "5""" once wrapped.
                                    strFieldLine = strFieldLine.Replace("""", """""")
                                End If
                                ' Wrapping also covers values quoted only for a space or tab at
                                ' either end, so a value with a leading space is written as " 12"
                                ' and keeps that space for a CSV reader.
                                strFieldLine = """" & strFieldLine & """"
                            End If

                            'テキストバッファに１レコード分のデータを書込
                            sw.Write(strFieldLine)

                            '最終フィールドでなければテキストバッファに「,」を追加
                            If lastIndex > i Then
                                ' The test lastIndex > i is false only for the last index, so a
                                ' table with a single field gets no comma at all.
                                sw.Write(","c)
                            End If
                        Next i

                        '改行
                        sw.Write(vbCrLf)

                        ' Advances to the next record. Without it EOF never becomes true and the
                        ' same record would be written again and again.
                        DR1.MoveNext()
                    Loop

                    'Close
                    sw.Close()
                    ' Closing the writer flushes its buffer, so the file is complete on disk
                    ' before the next ts_ table is opened.
                    DR1.Close()
                    sw = Nothing
                    ' Cleared so the next table in the loop, and the purchaser section after it,
                    ' start from a fresh recordset.
                    DR1 = Nothing

                End If
            Next

            '購入者一覧の出力（csv形式）登録番号・購入者名等変更に備えて。
            DR1 = DB.OpenRecordset("t_購入者一覧")   'OK
            '■CSVファイル名を作成する
            strCsvFile = fdlg.SelectedPath & "\" & "Kounyusya-Jouhou.csv"
            'Open
            Dim sw1 As New StreamWriter(strCsvFile, False, enc)

            '最終フィールド判定用の定数
            Dim fieldNum1 As Integer = DR1.Fields.Count     'フィールド数
            ' t_購入者一覧 is written to the fixed name Kounyusya-Jouhou.csv, the same name
            ' btnUpload2_Click proposes in its open dialog. Its own counters fieldNum1, lastIndex1
            ' and o keep this section apart from the ts_ loop variables.
            Dim lastIndex1 As Integer = fieldNum1 - 1       '最終フィールドインデックス
            Dim o As Integer

            '■項目名出力
            For o = 0 To fieldNum1 - 1

                'フィールド項目名
                strFieldLine = DR1.Fields.Item(o).Name

                '1データ分(フィールド項目名)書込
                If strFieldLine.IndexOf(""""c) > -1 OrElse _
                    strFieldLine.IndexOf(","c) > -1 OrElse _
                    strFieldLine.IndexOf(ControlChars.Cr) > -1 OrElse _
                    strFieldLine.IndexOf(ControlChars.Lf) > -1 OrElse _
                    strFieldLine.StartsWith(" ") OrElse strFieldLine.StartsWith(ControlChars.Tab) OrElse _
                    strFieldLine.EndsWith(" ") OrElse strFieldLine.EndsWith(ControlChars.Tab) Then

                    'データを"で囲む。データ内の"は""にする
                    If strFieldLine.IndexOf(""""c) > -1 Then
                        ' Quotes are doubled before wrapping, as in the ts_ header loop, so a
                        ' field name that contains quotes stays a single CSV value.
                        strFieldLine = strFieldLine.Replace("""", """""")
                    End If
                    strFieldLine = """" & strFieldLine & """"
                End If

                ' Written whether or not it was quoted; the comma test below decides whether a
                ' separator follows.
                sw1.Write(strFieldLine)

                '最終フィールドでなければテキストバッファに「,」を追加
                If lastIndex1 > o Then
                    sw1.Write(","c)
                End If
            Next o

            '改行
            sw1.Write(vbCrLf)

            '■レコードセットの出力
            Do Until DR1.EOF
                ' One CSV line per purchaser record, with values in field order and the same
                ' quoting rules as the header.
                For o = 0 To fieldNum1 - 1

                    'DataRowのi番目のvalueからDataReaderのデータを取得し、文字列に変換
                    'objValue（System.Object）に格納する
                    Dim objValue As System.Object = DR1.Fields.Item(o).Value

                    'objValueの文字列表現を取得（★ここで仮にString変数にしたが、Objectのままでも可能）
                    strFieldLine = objValue.ToString

                    '仮変数からDataRow(i)に格納されていた文字列を処理に入る
                    If strFieldLine.IndexOf(""""c) > -1 OrElse _
                        strFieldLine.IndexOf(","c) > -1 OrElse _
                        strFieldLine.IndexOf(ControlChars.Cr) > -1 OrElse _
                        strFieldLine.IndexOf(ControlChars.Lf) > -1 OrElse _
                        strFieldLine.StartsWith(" ") OrElse strFieldLine.StartsWith(ControlChars.Tab) OrElse _
                        strFieldLine.EndsWith(" ") OrElse strFieldLine.EndsWith(ControlChars.Tab) Then

                        'データを"で囲む。データ内の"は""にする
                        If strFieldLine.IndexOf(""""c) > -1 Then
                            strFieldLine = strFieldLine.Replace("""", """""")
                        End If
                        ' Example: the value 1,200 contains a comma, so it is written as "1,200"
                        ' and stays one column.
                        strFieldLine = """" & strFieldLine & """"
                    End If

                    'テキストバッファに１レコード分のデータを書込
                    sw1.Write(strFieldLine)

                    '最終フィールドでなければテキストバッファに「,」を追加
                    If lastIndex1 > o Then
                        ' Separator only between values; lastIndex1 > o is false for the last
                        ' field.
                        sw1.Write(","c)
                    End If
                Next o

                '改行
                sw1.Write(vbCrLf)

                ' Moves to the next purchaser so the loop can reach EOF.
                DR1.MoveNext()
            Loop

            'Close
            sw1.Close()
            ' The writer is closed before the recordset, so Kounyusya-Jouhou.csv is flushed and
            ' released before the registration table is read.
            DR1.Close()
            sw1 = Nothing
            DR1 = Nothing

            '登録番号一覧の出力（csv形式）
            DR1 = DB.OpenRecordset("t_登録番号一覧")   'OK
            '■CSVファイル名を作成する
            strCsvFile = fdlg.SelectedPath & "\" & "Jigyousya-Jouhou.csv"
            'Open
            Dim sw2 As New StreamWriter(strCsvFile, False, enc)

            '最終フィールド判定用の定数
            Dim fieldNum2 As Integer = DR1.Fields.Count     'フィールド数
            ' t_登録番号一覧 goes to Jigyousya-Jouhou.csv, the default name btnUpload1_Click offers.
            ' lastIndex2 is the last field index, so with 7 fields the commas follow indexes 0 to
            ' 5.
            Dim lastIndex2 As Integer = fieldNum2 - 1       '最終フィールドインデックス
            Dim m As Integer

            '■項目名出力
            For m = 0 To fieldNum2 - 1

                'フィールド項目名
                strFieldLine = DR1.Fields.Item(m).Name

                '1データ分(フィールド項目名)書込
                If strFieldLine.IndexOf(""""c) > -1 OrElse _
                    strFieldLine.IndexOf(","c) > -1 OrElse _
                    strFieldLine.IndexOf(ControlChars.Cr) > -1 OrElse _
                    strFieldLine.IndexOf(ControlChars.Lf) > -1 OrElse _
                    strFieldLine.StartsWith(" ") OrElse strFieldLine.StartsWith(ControlChars.Tab) OrElse _
                    strFieldLine.EndsWith(" ") OrElse strFieldLine.EndsWith(ControlChars.Tab) Then

                    'データを"で囲む。データ内の"は""にする
                    If strFieldLine.IndexOf(""""c) > -1 Then
                        ' Same doubling-then-wrapping as in the other sections.
                        strFieldLine = strFieldLine.Replace("""", """""")
                    End If
                    strFieldLine = """" & strFieldLine & """"
                End If

                ' Header names go out in the table's field order, and the record values below
                ' follow the same order.
                sw2.Write(strFieldLine)

                '最終フィールドでなければテキストバッファに「,」を追加
                If lastIndex2 > m Then
                    sw2.Write(","c)
                End If
            Next m

            '改行
            sw2.Write(vbCrLf)

            '■レコードセットの出力
            Do Until DR1.EOF
                ' One CSV line per registration record.
                For m = 0 To fieldNum2 - 1

                    'DataRowのi番目のvalueからDataReaderのデータを取得し、文字列に変換
                    'objValue（System.Object）に格納する
                    Dim objValue As System.Object = DR1.Fields.Item(m).Value

                    'objValueの文字列表現を取得（★ここで仮にString変数にしたが、Objectのままでも可能）
                    strFieldLine = objValue.ToString

                    '仮変数からDataRow(i)に格納されていた文字列を処理に入る
                    If strFieldLine.IndexOf(""""c) > -1 OrElse _
                        strFieldLine.IndexOf(","c) > -1 OrElse _
                        strFieldLine.IndexOf(ControlChars.Cr) > -1 OrElse _
                        strFieldLine.IndexOf(ControlChars.Lf) > -1 OrElse _
                        strFieldLine.StartsWith(" ") OrElse strFieldLine.StartsWith(ControlChars.Tab) OrElse _
                        strFieldLine.EndsWith(" ") OrElse strFieldLine.EndsWith(ControlChars.Tab) Then

                        'データを"で囲む。データ内の"は""にする
                        If strFieldLine.IndexOf(""""c) > -1 Then
                            strFieldLine = strFieldLine.Replace("""", """""")
                        End If
                        ' A value with a trailing tab, such as an address ending in a tab, is
                        ' wrapped so the tab is kept.
                        strFieldLine = """" & strFieldLine & """"
                    End If

                    'テキストバッファに１レコード分のデータを書込
                    sw2.Write(strFieldLine)

                    '最終フィールドでなければテキストバッファに「,」を追加
                    If lastIndex2 > m Then
                        sw2.Write(","c)
                    End If
                Next m

                '改行
                sw2.Write(vbCrLf)

                ' Next registration record; the loop ends at EOF.
                DR1.MoveNext()
            Loop

            'Close
            sw2.Close()
            ' Closing the writer flushes Jigyousya-Jouhou.csv. Each of the three sections owns its
            ' own writer, and none of them stays open after this.
            DR1.Close()
            sw2 = Nothing
            DR1 = Nothing

            ' The wait cursor is put back only here, after all files are written.
            Cursor.Current = cursol
            MsgBox("処理が終了しました。")

        Else
            ' Cancel path: nothing is written.
            MsgBox("処理を中止します")
        End If

    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        MainMenu.DefInstance.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs its passes in this order: duplicate prompts for registration numbers, purchasers and
    ''' summary rows; a copy of registration numbers; a copy of purchasers followed by the SEQ_購入者
    ''' pairing pass; and a copy of summary rows with their month tables. Every prompt comes before
    ''' the first write, so answering No at any prompt leaves DB as it was. Answering Yes records
    ''' nothing: each copy pass makes its own duplicate test and skips the row there.
    ''' </summary>
    Private Sub btnUpload0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload0.Click
        '前バージョン（Ver1.0）のｍｄｂデータからのアップロード
        Dim dlg As New OpenFileDialog()
        ' The file name, folder and filter point the dialog at one expected file. The filter only
        ' lists files with exactly that name.
        dlg.FileName = "KOKU-A-DB.mdb"
        dlg.InitialDirectory = "C:\Program Files\KOKUASystem\"
        dlg.Filter = "mdbファイル(KOKU-A-DB.mdb)|KOKU-A-DB.mdb"
        dlg.FilterIndex = 1
        dlg.Title = "前バージョン（Ver1.0）のmdbファイルを選択してください"
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing here does not change relative paths.
        dlg.RestoreDirectory = True
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '=====変数定義========================================
            Dim DBid As DAO.Database
            ' DR1 always reads the chosen file and DR2 reads DB. DR4 and DR5 are used only while
            ' one month table is being copied.
            Dim DR1, DR2, DR4, DR5 As DAO.Recordset
            ' i is the number of pairs stored in KeyData so far, starting from 1; j is only a loop
            ' index over those pairs.
            Dim i, j As Integer
            ' Set to 0 before each search and to 999 when a match is found; no other value is
            ' used.
            Dim NoFlag As Short
            ' The registration number after the code rewrite: a number whose characters 9-10 are
            ' 06 gets 02 there, and every other number is kept as it is.
            Dim TourokuNo As String
            ' Row 1 holds the new SEQ_購入者 and row 2 the old one, for pairs 1 to i; index 0 is not
            ' used. The values are stored as strings.
            Dim KeyData(,) As String
            Dim nt As DAO.TableDef
            '=====＜メイン処理＞==================================
            Dim cursol As Windows.Forms.Cursor
            cursol = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            ' DBid is opened on the chosen file. It is closed on the success path and before each
            ' jump to label 10 from a prompt.
            DBid = DAODBEngine_definst.OpenDatabase(dlg.FileName)

            DR1 = DBid.OpenRecordset("t_登録番号一覧")   '登録番号一覧のレコードセット（旧データ）
            DR2 = DB.OpenRecordset("t_登録番号一覧")    '登録番号一覧のレコードセット（新データベース）
            ' The prompts run only when the target table has at least one row. With an empty
            ' target nothing can clash, so no question is asked.
            If DR2.EOF = False Then
                Do Until DR1.EOF = True
                    ' Characters 9-10 of the old number are the code tested here. Example:
                    ' 13-1234-06 becomes 13-1234-02, and the comparison below uses this rewritten
                    ' form.
                    If Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                        TourokuNo = Mid(DR1.Fields("登録番号").Value, 1, 8) & "02"
                    Else
                        TourokuNo = DR1.Fields("登録番号").Value
                    End If
                    ' The previous old row's scan leaves DR2 at EOF, so it has to be rewound
                    ' before each new scan.
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        ' Only the first 10 characters of the number in DB are compared, so an
                        ' existing 13-1234-02-A matches the old 13-1234-02.
                        If Mid(DR2.Fields("登録番号").Value, 1, 10) = TourokuNo Then
                            ' Two prompts share one rule. A row whose number was rewritten gets a
                            ' message that names the rewrite; any other row gets a plain duplicate
                            ' message.
                            If Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                                If MsgBox("登録番号【" & DR1.Fields("登録番号").Value & "】は" & vbCr _
                                & "元売コード自動変換（06→02）後、現在登録済みのものと重複します。" & vbCr _
                                & "このまま続けますか？", MsgBoxStyle.YesNo, "登録番号の重複エラー") = MsgBoxResult.No Then
                                    ' Abort path: DR2 and DBid are closed, the cursor is restored
                                    ' and the handler jumps to label 10 at its end. Nothing has
                                    ' been written by this handler yet.
                                    MsgBox("処理を中止します。")
                                    DR2.Close()
                                    DR2 = Nothing
                                    Cursor.Current = cursol
                                    DBid.Close()
                                    GoTo 10
                                Else
                                    MsgBox("処理を続行します。" & vbCr & "ただし登録番号【" & DR1.Fields("登録番号").Value & "】は追加されません。")
                                    ' Exit Do leaves only the scan of DR2. The outer loop moves on
                                    ' to the next old number, so one duplicate gives one prompt.
                                    Exit Do
                                End If
                            Else
                                If MsgBox("登録番号【" & DR1.Fields("登録番号").Value & "】は重複しています。" & vbCr _
                                & "このまま続けますか？", MsgBoxStyle.YesNo, "登録番号の重複エラー") = MsgBoxResult.No Then
                                    MsgBox("処理を中止します。")
                                    DR2.Close()
                                    DR2 = Nothing
                                    Cursor.Current = cursol
                                    DBid.Close()
                                    GoTo 10
                                Else
                                    MsgBox("処理を続行します。" & vbCr & "ただし登録番号【" & DR1.Fields("登録番号").Value & "】は追加されません。")
                                    Exit Do
                                End If
                            End If
                        End If
                        DR2.MoveNext()
                    Loop
                    DR1.MoveNext()
                Loop
            End If
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            ' Purchasers are matched on three fields, 氏名, 所在地 and 電話番号, and all three must be
            ' equal. The copy pass below uses the same three-field rule.
            DR1 = DBid.OpenRecordset("t_購入者一覧")    '購入者一覧のレコードセット（旧データ）
            DR2 = DB.OpenRecordset("t_購入者一覧")      '購入者一覧のレコードセット（新データベース）
            If DR2.EOF = False Then
                Do Until DR1.EOF = True
                    ' Rewound for each old purchaser, as with the registration numbers.
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        If DR2.Fields("氏名").Value = DR1.Fields("氏名").Value And _
                            DR2.Fields("所在地").Value = DR1.Fields("所在地").Value And _
                            DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value Then
                            ' Yes only lets the prompts go on; whether the purchaser is skipped is
                            ' decided again in the copy pass.
                            If MsgBox("購入者【" & DR1.Fields("氏名").Value & "】は重複しています。" & vbCr _
                            & "このまま続けますか？", MsgBoxStyle.YesNo, "購入者の重複エラー") = MsgBoxResult.No Then
                                MsgBox("処理を中止します。")
                                ' On No, DR2 and DBid are closed, the cursor is restored and
                                ' control jumps to label 10 before any write.
                                DR2.Close()
                                Cursor.Current = cursol
                                DBid.Close()
                                GoTo 10
                            Else
                                MsgBox("処理を続行します。" & vbCr & "ただし購入者【" & DR1.Fields("氏名").Value & "】は追加されません。")
                                Exit Do
                            End If
                        End If
                        DR2.MoveNext()
                    Loop
                    DR1.MoveNext()
                Loop
            End If
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            ' Summary rows match when the first 10 characters of the number in DB equal the old
            ' number and 作成年 and 作成月 are both equal.
            DR1 = DBid.OpenRecordset("t_総括表一覧")    '総括表一覧のレコードセット（旧データ）
            DR2 = DB.OpenRecordset("t_総括表一覧")      '総括表一覧のレコードセット（新データベース）
            If DR2.EOF = False Then
                Do Until DR1.EOF = True
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        If Mid(DR2.Fields("登録番号").Value, 1, 10) = DR1.Fields("登録番号").Value And _
                            DR2.Fields("作成年").Value = DR1.Fields("作成年").Value And _
                            DR2.Fields("作成月").Value = DR1.Fields("作成月").Value Then
                            ' For old numbers with code 02 or 06, a match counts only when the row
                            ' in DB has 新旧フラグ True; with the flag False the scan just goes on.
                            ' Example: old 13-1234-02 for one month against 13-1234-02-A for the
                            ' same month, flag False, gives no prompt.
                            If Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                                If DR2.Fields("新旧フラグ").Value = True Then
                                    If MsgBox("総括表【" & DR1.Fields("登録番号").Value & "（旧コード）】は重複しています。" & vbCr _
                                    & "このまま続けますか？", MsgBoxStyle.YesNo, "総括表の重複エラー") = MsgBoxResult.No Then
                                        MsgBox("処理を中止します。")
                                        DR2.Close()
                                        Cursor.Current = cursol
                                        DBid.Close()
                                        GoTo 10
                                    Else
                                        MsgBox("処理を続行します。" & vbCr & "ただし総括表【" & DR1.Fields("登録番号").Value & "（旧コード）】は追加されません。")
                                        Exit Do
                                    End If
                                End If
                            Else
                                ' Any other code prompts on the first match of number, year and
                                ' month.
                                If MsgBox("総括表【" & DR1.Fields("登録番号").Value & "】は重複しています。" & vbCr _
                                & "このまま続けますか？", MsgBoxStyle.YesNo, "総括表の重複エラー") = MsgBoxResult.No Then
                                    MsgBox("処理を中止します。")
                                    DR2.Close()
                                    Cursor.Current = cursol
                                    DBid.Close()
                                    GoTo 10
                                Else
                                    MsgBox("処理を続行します。" & vbCr & "ただし総括表【" & DR1.Fields("登録番号").Value & "】は追加されません。")
                                    Exit Do
                                End If
                            End If
                        End If
                        DR2.MoveNext()
                    Loop
                    DR1.MoveNext()
                Loop
            End If
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            ' Copy pass for registration numbers, run after every prompt has been answered.
            DR1 = DBid.OpenRecordset("t_登録番号一覧")   '登録番号一覧のレコードセット（旧データ）
            Do Until DR1.EOF = True
                ' Same 06-to-02 rewrite as in the prompt pass, so the test and the stored number
                ' agree.
                If Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                    TourokuNo = Mid(DR1.Fields("登録番号").Value, 1, 8) & "02"
                Else
                    TourokuNo = DR1.Fields("登録番号").Value
                End If
                NoFlag = 0
                ' Reopened for each old row, so numbers appended on earlier iterations of this
                ' loop are part of the search.
                DR2 = DB.OpenRecordset("t_登録番号一覧")
                Do Until DR2.EOF = True
                    ' A hit on the first 10 characters sets NoFlag to 999, and the row is not
                    ' added.
                    If Mid(DR2.Fields("登録番号").Value, 1, 10) = TourokuNo Then
                        NoFlag = 999
                        Exit Do
                    End If
                    DR2.MoveNext()
                Loop
                ' The search recordset is closed, and a fresh one is opened for the insert.
                DR2.Close()
                If NoFlag = 0 Then
                    DR2 = DB.OpenRecordset("t_登録番号一覧")
                    DR2.AddNew()
                    ' Stored with -A appended to the possibly rewritten number. Example: old
                    ' 13-1234-06 is stored as 13-1234-02-A.
                    DR2.Fields("登録番号").Value = TourokuNo & "-A"
                    DR2.Fields("名称").Value = DR1.Fields("名称").Value
                    DR2.Fields("所在地").Value = DR1.Fields("所在地").Value
                    DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value
                    '東燃ゼネラルの商号変更
                    If DR1.Fields("系列名").Value = "東然ゼネラル石油（株）" Then
                        DR2.Fields("系列名").Value = "東燃ゼネラル石油（株）"
                    ElseIf Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Then
                        DR2.Fields("系列名").Value = "ＪＸ日鉱日石エネルギー（株）" 'v1.7 20100401
                    Else
                        DR2.Fields("系列名").Value = DR1.Fields("系列名").Value
                    End If

                    DR2.Fields("直近供給先").Value = DR1.Fields("直近供給先").Value
                    DR2.Fields("二者三者の別").Value = DR1.Fields("二者三者の別").Value
                    ' 新旧フラグ is set True only for code 08; other rows leave the field at whatever
                    ' the table gives a new row.
                    If Mid(DR1.Fields("登録番号").Value, 9, 2) = "08" Then DR2.Fields("新旧フラグ").Value = True
                    ' Update writes the pending AddNew row; closing without it would discard the
                    ' row.
                    DR2.Update()
                    DR2.Close()
                    DR2 = Nothing
                End If

                'v1.7  20100505　旧ﾃﾞｰﾀに02, 06が存在する場合
                If Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Then
                    NoFlag = 0
                    DR2 = DB.OpenRecordset("t_登録番号一覧")
                    Do Until DR2.EOF = True
                        ' The search uses the original number, not TourokuNo, and counts only
                        ' flagged rows. For old 13-1234-02, the unflagged 13-1234-02-A just added
                        ' above does not stop this insert, so two rows with that number result,
                        ' one of them flagged.
                        If Mid(DR2.Fields("登録番号").Value, 1, 10) = DR1.Fields("登録番号").Value And _
                            DR2.Fields("新旧フラグ").Value = True Then
                            NoFlag = 999
                            Exit Do
                        End If
                        DR2.MoveNext()
                    Loop
                    DR2.Close()
                    DR2 = Nothing

                    If NoFlag = 0 Then
                        DR2 = DB.OpenRecordset("t_登録番号一覧")
                        DR2.AddNew()
                        ' TourokuNo is 10 characters long whenever the old number is, and always
                        ' after the 06 rewrite, which builds 8 + 2 characters. Only then is -A
                        ' appended to the original number.
                        If Len(TourokuNo) = 10 Then 'v1.5. 新旧フラグ対応
                            DR2.Fields("登録番号").Value = DR1.Fields("登録番号").Value & "-A"
                        Else
                            DR2.Fields("登録番号").Value = DR1.Fields("登録番号").Value
                        End If
                        DR2.Fields("名称").Value = DR1.Fields("名称").Value
                        DR2.Fields("所在地").Value = DR1.Fields("所在地").Value
                        DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value
                        DR2.Fields("系列名").Value = DR1.Fields("系列名").Value
                        DR2.Fields("直近供給先").Value = DR1.Fields("直近供給先").Value
                        DR2.Fields("二者三者の別").Value = DR1.Fields("二者三者の別").Value
                        ' Always True, so a later import of the same number finds this row in the
                        ' search above and skips it.
                        DR2.Fields("新旧フラグ").Value = True
                        DR2.Update()
                        DR2.Close()
                        DR2 = Nothing
                    End If
                End If

                DR1.MoveNext()
            Loop
            DR1.Close()
            DR1 = Nothing

            ' Copy pass for purchasers, followed by the pass that pairs old and new SEQ_購入者
            ' values.
            DR1 = DBid.OpenRecordset("t_購入者一覧")    '購入者一覧のレコードセット（旧データ）
            DR2 = DB.OpenRecordset("t_購入者一覧")      '購入者一覧のレコードセット（新データベース）

            ' KeyData is resized to 0..2 by 0..10000. A ReDim without Preserve starts every entry
            ' as Nothing.
            ReDim KeyData(2, 10000)
            i = 0
            Do Until DR1.EOF = True
                NoFlag = 0
                ' MoveFirst on an empty recordset raises an error, so it runs only when there is
                ' at least one row.
                If DR2.RecordCount <> 0 Then DR2.MoveFirst()
                If DR2.EOF = False Then
                    Do Until DR2.EOF = True
                        If DR2.Fields("氏名").Value = DR1.Fields("氏名").Value And _
                            DR2.Fields("所在地").Value = DR1.Fields("所在地").Value And _
                            DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value Then
                            ' NoFlag is set but the scan does not stop, so DR2 always ends at EOF
                            ' before the next old row rewinds it.
                            NoFlag = 999
                        End If
                        DR2.MoveNext()
                    Loop
                End If
                If NoFlag = 0 Then
                    ' SEQ_購入者 is not copied from the old row. The pairing pass below records which
                    ' value the new row carries.
                    DR2.AddNew()
                    DR2.Fields("氏名").Value = DR1.Fields("氏名").Value
                    DR2.Fields("所在地").Value = DR1.Fields("所在地").Value
                    DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value
                    DR2.Fields("所属農林漁協等組合名").Value = DR1.Fields("所属農林漁協等組合名").Value
                    DR2.Fields("フリガナ").Value = DR1.Fields("フリガナ").Value
                    DR2.Update()
                End If
                DR1.MoveNext()
            Loop
            DB.TableDefs.Refresh()

            'SEQのみを入れ替える場合
            DR1.MoveFirst()
            ' Pairing pass: for every old purchaser, each row in DB that matches on the three
            ' fields adds one pair, so KeyData also covers purchasers that existed before the
            ' copy. Example: old SEQ 5 matching a row in DB with SEQ 120 gives KeyData(1, 1) =
            ' "120" and KeyData(2, 1) = "5". When several rows match, several pairs share the old
            ' value, and lookups use the first.
            Do Until DR1.EOF = True
                DR2.MoveFirst()
                Do Until DR2.EOF = True
                    If DR2.Fields("氏名").Value = DR1.Fields("氏名").Value And _
                        DR2.Fields("所在地").Value = DR1.Fields("所在地").Value And _
                        DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value Then
                        ' i counts pairs across this pass. It keeps growing when placeholder
                        ' purchasers are added during the month-table copy.
                        i = i + 1
                        KeyData(1, i) = DR2.Fields("SEQ_購入者").Value  '新しいフィールドの値（SEQ_購入者）
                        KeyData(2, i) = DR1.Fields("SEQ_購入者").Value  '古いフィールドの値（SEQ_購入者）
                    End If
                    DR2.MoveNext()
                Loop
                DR1.MoveNext()
            Loop
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            '総括表一覧の更新 v1.7 20100505
            DR1 = DBid.OpenRecordset("t_総括表一覧")
            ' Copy pass for summary rows. Each row not found in DB is added together with a copy
            ' of its month table.
            DR2 = DB.OpenRecordset("t_総括表一覧")
            Do Until DR1.EOF = True
                NoFlag = 0
                ' When DR2 has no rows the search is skipped and NoFlag stays 0, so the row is
                ' added.
                If DR2.RecordCount <> 0 Then
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        ' Same match rule as in the prompt pass: the first 10 characters of the
                        ' number, plus year and month.
                        If Mid(DR2.Fields("登録番号").Value, 1, 10) = DR1.Fields("登録番号").Value And _
                            DR2.Fields("作成年").Value = DR1.Fields("作成年").Value And _
                            DR2.Fields("作成月").Value = DR1.Fields("作成月").Value Then
                            ' For code 02 or 06 only a flagged row in DB blocks the copy; for any
                            ' other code the first match does.
                            If Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                                If DR2.Fields("新旧フラグ").Value = True Then
                                    NoFlag = 999
                                    Exit Do
                                End If
                            Else
                                NoFlag = 999
                                Exit Do
                            End If
                        End If
                        DR2.MoveNext()
                    Loop
                End If
                If NoFlag = 0 Then
                    DR2.AddNew()
                    DR2.Fields("作成年").Value = DR1.Fields("作成年").Value
                    DR2.Fields("作成月").Value = DR1.Fields("作成月").Value
                    ' Both the number and the month-table name get -A, so the copied summary row
                    ' points at the new table created below. Example: number 13-1234-02 with a
                    ' table named X becomes 13-1234-02-A with X-A.
                    DR2.Fields("登録番号").Value = DR1.Fields("登録番号").Value & "-A"
                    DR2.Fields("入力担当者").Value = DR1.Fields("入力担当者").Value
                    DR2.Fields("テーブル名").Value = DR1.Fields("テーブル名").Value & "-A"
                    ' 明細 is set to 0, and the 明細 fields of the copied month rows are left empty;
                    ' this handler copies no detail data.
                    DR2.Fields("明細").Value = 0
                    ' Codes 02, 06 and 08 get 新旧フラグ True, which is the flag the match test above
                    ' looks for.
                    If Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "08" Then
                        DR2.Fields("新旧フラグ").Value = True
                    End If
                    DR2.Update()
                    ' A table named after the old month table plus -A is created with eleven
                    ' fields. If that name already exists in DB, Append raises an error.
                    nt = DB.CreateTableDef(DR1.Fields("テーブル名").Value & "-A")
                    With nt
                        ' 日付 and SEQ_購入者 are 16-bit dbInteger fields and 購入数量 a 32-bit dbLong. The
                        ' four 明細 text fields are part of the layout but get no values in this
                        ' copy.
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
                    DB.TableDefs.Append(nt)
                    ' The new table is appended and the collection refreshed before it is opened
                    ' by name on the next line.
                    DB.TableDefs.Refresh()
                    DR4 = DB.OpenRecordset(DR1.Fields("テーブル名").Value & "-A") '各月データの新旧レイアウト対応テーブル
                    ' The source is the old file's table under its original name, without -A.
                    DR5 = DBid.OpenRecordset(DR1.Fields("テーブル名").Value)    '各月データのレコードセット
                    ' Every row of the old month table is copied. SEQ_購入者 is remapped, and the 明細
                    ' fields are not copied.
                    Do Until DR5.EOF = True
                        DR4.AddNew()
                        DR4.Fields("日付").Value = DR5.Fields("日付").Value
                        DR4.Fields("氏名").Value = DR5.Fields("氏名").Value
                        DR4.Fields("所在地").Value = DR5.Fields("所在地").Value
                        DR4.Fields("電話番号").Value = DR5.Fields("電話番号").Value
                        DR4.Fields("所属農林漁協等組合名").Value = DR5.Fields("所属農林漁協等組合名").Value
                        DR4.Fields("購入数量").Value = DR5.Fields("購入数量").Value

                        '失われたSEQ_購入者の復元 v1.7 20100512
                        Do
                            ' Lookup-or-create loop. The For searches KeyData for the old SEQ_購入者;
                            ' a hit sets the new value, and Exit Do leaves this retry loop, not
                            ' the row loop. On a miss, a placeholder purchaser is added from the
                            ' month row, and every purchaser matching it on the three fields is
                            ' paired with the old SEQ. The loop then runs again and finds the
                            ' pair. Example: old SEQ 42 with i = 10 adds a row, say with SEQ 300.
                            ' KeyData(1, 11) becomes "300" and KeyData(2, 11) becomes "42", and
                            ' the second pass sets 300.
                            For j = 1 To i
                                If DR5.Fields("SEQ_購入者").Value = KeyData(2, j) Then
                                    DR4.Fields("SEQ_購入者").Value = KeyData(1, j)
                                    Exit Do
                                End If
                            Next
                            ' A new recordset is opened on each miss and closed at the end of the
                            ' same pass.
                            Dim SOZOKU As DAO.Recordset '追加分を記録（購入者一覧テーブル更新用）
                            SOZOKU = DB.OpenRecordset("t_購入者一覧")
                            SOZOKU.AddNew()
                            SOZOKU.Fields("氏名").Value = DR5.Fields("氏名").Value
                            SOZOKU.Fields("所在地").Value = DR5.Fields("所在地").Value
                            SOZOKU.Fields("電話番号").Value = DR5.Fields("電話番号").Value
                            ' Only the union name is guarded against Null; the other three fields
                            ' are copied as they are.
                            If IsDBNull(DR5.Fields("所属農林漁協等組合名").Value) = False Then
                                SOZOKU.Fields("所属農林漁協等組合名").Value = DR5.Fields("所属農林漁協等組合名").Value
                            End If
                            ' Placeholder rows carry this fixed フリガナ text instead of a reading.
                            SOZOKU.Fields("フリガナ").Value = "★削除データのため一時復活"
                            SOZOKU.Update()
                            DB.TableDefs.Refresh()
                            ' The scan starts from the first row and pairs every match, including
                            ' the row just added.
                            SOZOKU.MoveFirst()
                            Do Until SOZOKU.EOF = True
                                If SOZOKU.Fields("氏名").Value = DR5.Fields("氏名").Value And _
                                    SOZOKU.Fields("所在地").Value = DR5.Fields("所在地").Value And _
                                    SOZOKU.Fields("電話番号").Value = DR5.Fields("電話番号").Value Then
                                    i = i + 1
                                    KeyData(1, i) = SOZOKU.Fields("SEQ_購入者").Value   '新しいフィールドの値（SEQ_購入者）
                                    KeyData(2, i) = DR5.Fields("SEQ_購入者").Value      '古いフィールドの値（SEQ_購入者）
                                End If
                                SOZOKU.MoveNext()
                            Loop
                            SOZOKU.Close()
                        Loop

                        ' The copied row is written only once SEQ_購入者 has been resolved.
                        DR4.Update()
                        DR5.MoveNext()
                    Loop
                    ' Both month-table recordsets are closed before the next summary row; DR1 and
                    ' DR2 stay open for the outer loop.
                    DR4.Close()
                    DR5.Close()
                    DR4 = Nothing
                    DR5 = Nothing

                End If

                DR1.MoveNext()

            Loop
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            ' The chosen file is closed only after every pass. Then the wait cursor is restored
            ' and the end message shown.
            DBid.Close()
            Cursor.Current = cursol
            MsgBox("処理が終了しました。")
        Else
            ' Cancelled dialog: nothing is opened.
            MsgBox("処理を中止します")
        End If
10:
    End Sub

    ''' <summary>
    ''' Takes a CSV chosen by the user and stages it in u_登録番号一覧. It is copied to t_登録番号一覧 only when
    ''' every line passes its checks and both duplicate queries find nothing. The first failing line
    ''' stops the run with a message that names that line.
    ''' </summary>
    Private Sub btnUpload1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload1.Click
        '事業所情報(登録番号一覧)のアップロード

        Dim StReader As StreamReader    'csvファイル
        ' 1-based number of the line being checked, shown in every error message.
        Dim RecSU As Integer            'csvファイルのレコード数

        Dim DS As String                '行データの格納場所

        Dim dlg As New OpenFileDialog()
        ' Jigyousya-Jouhou.csv is the file name the export writes for t_登録番号一覧.
        dlg.FileName = "Jigyousya-Jouhou.csv"
        dlg.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        dlg.FilterIndex = 1
        dlg.Title = "事業者情報のCSVファイルを選択してください"
        dlg.RestoreDirectory = True
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim cursol As Windows.Forms.Cursor
            cursol = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Dim DR1, DR2 As DAO.Recordset       'レコードセット
            '■csvのstreamreader作成
            StReader = New StreamReader(dlg.FileName, System.Text.Encoding.Default)

            '■Reaedlineへの入力
            DS = "#"        '何も入っていない状態

            ' The staging table is emptied first, so the duplicate queries below see only this
            ' file's lines. Rows left staged by an earlier stopped run are removed here.
            DB.Execute("DELETE * FROM u_登録番号一覧;")
            DR1 = DB.OpenRecordset("u_登録番号一覧") 'レコードセット
            RecSU = 0
            ' DS starts as # only so that the While test passes on entry; the real end test is
            ' inside the loop.
            Do While Not (DS Is Nothing)
                ' The reader decodes with Encoding.Default, which on .NET Framework is the system
                ' ANSI code page, while the export writes Shift_JIS. The two agree where that code
                ' page is Shift_JIS.
                DS = StReader.ReadLine()        '1行分の文字列取得
                ' In VB, = Nothing on a String is also true for an empty string. Reading therefore
                ' stops at the end of the file or at the first blank line, and lines after a blank
                ' line are not read.
                If DS = Nothing Then Exit Do    'レコードなしの場合は処理を抜ける
                RecSU = RecSU + 1               'レコードナンバーをカウント
                ' This is a plain comma split. A line with fewer than six fields is refused, and
                ' extra fields are ignored.
                Dim tokens As String() = DS.Split(","c)
                If UBound(tokens) < 5 Then
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "項目の数が足りません。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "項目数エラー")
                    ' Each stop in this loop closes the reader and the staging recordset, restores
                    ' the cursor and jumps to label 10. Lines staged before the bad one stay in
                    ' u_登録番号一覧 but never reach t_登録番号一覧, and the next run deletes them first.
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If

                ' Widths are converted before any check, so lengths are counted on the converted
                ' text. The number and phone go to half-width, and the name, address, 直近供給先 and
                ' 二者三者の別 go to full-width; each is then trimmed. Example: full-width digits １３
                ' become 13. Empty fields are left as they are.
                If tokens(0) <> "" Then          '全角→半角変換
                    tokens(0) = Trim(StrConv(tokens(0), VbStrConv.Narrow))
                End If
                If tokens(1) <> "" Then          '半角→全角変換
                    tokens(1) = Trim(StrConv(tokens(1), VbStrConv.Wide))
                End If
                If tokens(2) <> "" Then          '半角→全角変換
                    tokens(2) = Trim(StrConv(tokens(2), VbStrConv.Wide))
                End If
                If tokens(3) <> "" Then          '全角→半角変換
                    tokens(3) = Trim(StrConv(tokens(3), VbStrConv.Narrow))
                End If
                If tokens(4) <> "" Then          '半角→全角変換
                    tokens(4) = Trim(StrConv(tokens(4), VbStrConv.Wide))
                End If

                '二者三者の別
                If tokens(5) <> "" Then
                    tokens(5) = Trim(StrConv(tokens(5), VbStrConv.Wide))
                End If

                'v1.5. 20100316 登録番号のチェック
                If Mid(tokens(0), 3, 1) <> "-" Or _
                    Mid(tokens(0), 8, 1) <> "-" Or _
                    Mid(tokens(0), 11, 1) <> "-" Or _
                    Not IsNumeric(Mid(tokens(0), 1, 2)) Or Not IsNumeric(Mid(tokens(0), 9, 2)) Then
                    ' The number must have '-' at characters 3, 8 and 11, e.g. 13-1234-02-A, and
                    ' numbers in slices 1-2 and 9-10. This check runs before the CInt checks, so
                    ' they read only numbers.
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "登録番号が規定の形式ではありません。" & vbCr & "ご確認ください。" & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "登録番号エラー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If

                ' Characters 1-2 must be a number from 1 to 47. Example: 13 passes, while 00 and
                ' 48 stop the run.
                If CInt(Mid(tokens(0), 1, 2)) < 1 Or CInt(Mid(tokens(0), 1, 2)) > 47 Then
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "登録番号（県コード）の数値が違います。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "登録番号（県コード）エラー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If

                ' Characters 9-10 must lie in 1 to 15 and must not be 9 or 12; the tests below
                ' also refuse 6 and 8. What passes is 1, 2, 3, 4, 5, 7, 10, 11, 13, 14 and 15,
                ' exactly the cases of the Select Case that sets 系列名, so every stored row gets a
                ' 系列名.
                If CInt(Mid(tokens(0), 9, 2)) < 1 Or CInt(Mid(tokens(0), 9, 2)) > 15 Or _
                    CInt(Mid(tokens(0), 9, 2)) = 9 Or CInt(Mid(tokens(0), 9, 2)) = 12 Then 'v1.5 9, 12は該当元売ないため削除。
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "登録番号（元売コード）の数値が違います。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "登録番号（元売コード）エラー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                Else
                    ' Code 6 lies inside the allowed range, so it needs this separate test.
                    If CInt(Mid(tokens(0), 9, 2)) = 6 Then     'v1.5. 20100316 元売コード06（旧ジャパン）はNG
                        MsgBox("このデータは事業所情報ですか？" & vbCr & "登録番号内（元売コード）の数値６は登録できません。" & vbCr & "このコードに該当する元売は、旧（株）ジャパンエナジーです。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "登録番号（元売コード）エラー")
                        StReader.Close()
                        DR1.Close()
                        Cursor.Current = cursol
                        GoTo 10
                    End If
                End If

                ' Code 8 is refused the same way, in a separate check after the range test.
                If CInt(Mid(tokens(0), 9, 2)) = 8 Then '2010/3/5 登録番号【元売コード＝８】入力不可
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "登録番号（元売コード）の数値８は登録できません。" & vbCr & "このコードに該当する元売は、旧九州石油（株）です。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "登録番号（元売コード）エラー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If

                '************************v1.5. 20100308
                If Len(tokens(0)) <> 12 Then
                    ' The dash tests already require at least 11 characters; this test refuses
                    ' anything but exactly 12. Example: 13-1234-02-AB, with 13 characters, stops
                    ' here.
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "登録番号の桁数が違います。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "登録番号桁オーバー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                ' Length is counted in characters after conversion to full-width, so the limit is
                ' 30 full-width characters.
                If Len(tokens(1)) > 30 Then
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "事業所名称が３０文字を越えています。" & vbCr & "全角３０文字以内でお願いします。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "事業所名称の文字数オーバー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                ' Address limit: 44 characters after conversion.
                If Len(tokens(2)) > 44 Then
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "事業所住所が４４文字を越えています。" & vbCr & "全角４４文字以内でお願いします。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "事業所住所の文字数オーバー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                ' 直近供給先 limit: 18 characters. The phone number in tokens(3) has no length check.
                If Len(tokens(4)) > 18 Then
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "直近供給先が１８文字を越えています。" & vbCr & "全角１８文字以内でお願いします。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "直近供給先の文字数オーバー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                ' After the Wide conversion tokens(5) must be exactly one of three words; an empty
                ' field fails too.
                If tokens(5) <> "二者" And tokens(5) <> "三者" And tokens(5) <> "四者" Then
                    MsgBox("このデータは事業所情報ですか？" & vbCr & "二者、三者、四者以外の言葉が入っています。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "二者三者四者の別エラー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                '************************

                DR1.AddNew()
                DR1.Fields("登録番号").Value = tokens(0)
                DR1.Fields("名称").Value = tokens(1)
                DR1.Fields("所在地").Value = tokens(2)
                DR1.Fields("電話番号").Value = tokens(3)
                ' For 二者 rows, 直近供給先 is not stored even when the file has a value, so the field
                ' keeps whatever the table gives a new row.
                If tokens(5) <> "二者" Then     'v1.7 20100331（黄色参照）
                    DR1.Fields("直近供給先").Value = tokens(4)
                End If
                DR1.Fields("二者三者の別").Value = tokens(5)   'v1.5-2. 20100401
                ' Chooses 系列名 from the numeric value of characters 9-10. Case 2 uses the same
                ' fixed name that the .mdb copies give numbers with code 02 or 06.
                Select Case CInt(Mid(tokens(0), 9, 2))
                    Case 1
                        DR1.Fields("系列名").Value = "出光興産（株）"
                    Case 2       '東燃ゼネ商号変更 20100401 TGから7月頃ＪＸに商号変更のため追加。
                        DR1.Fields("系列名").Value = "ＪＸ日鉱日石エネルギー（株）"
                    Case 3
                        DR1.Fields("系列名").Value = "太陽石油（株）"
                    Case 4
                        DR1.Fields("系列名").Value = "富士興産（株）"
                    Case 5
                        DR1.Fields("系列名").Value = "コスモ石油（株）"
                    Case 7
                        DR1.Fields("系列名").Value = "キグナス石油（株）"
                    Case 10
                        DR1.Fields("系列名").Value = "昭和シェル石油（株）"
                    Case 11
                        DR1.Fields("系列名").Value = "エクソンモービル（有）"
                    Case 13
                        DR1.Fields("系列名").Value = "東燃ゼネラル石油（株）"
                    Case 14
                        DR1.Fields("系列名").Value = "三井石油（株）"
                    Case 15
                        DR1.Fields("系列名").Value = "南西石油（株）"

                End Select
                ' Update commits the staged row; a later stop leaves it in the staging table only.
                DR1.Update()
            Loop
            DR1.Close()
            DR1 = Nothing
            '※以降は「２テーブル削除クエリ」にて実施
            'ユーザーが入れたデータの中でダブりがある場合を処理
            DR2 = DB.OpenRecordset("u_登録番号一覧の重複チェック")        'クエリで重複しているKEYを抽出
            ' A saved query: any row it returns stops the run, and the 登録番号 values it returns are
            ' listed in the message.
            If DR2.EOF = False Then                                  '重複しているKEYがある場合の処理
                Dim YobiName As String
                Dim YobiName2 As String
                YobiName = ""
                YobiName2 = ""
                Do Until DR2.EOF = True
                    ' YobiName2 holds the number last added, so consecutive rows with the same
                    ' number are listed once. Example: rows A, A, B list A and B; a repeat that is
                    ' not adjacent is listed again.
                    If DR2.Fields("登録番号").Value <> YobiName2 Then
                        YobiName = YobiName & "　" & DR2.Fields("登録番号").Value & vbCr
                        YobiName2 = DR2.Fields("登録番号").Value
                    End If
                    DR2.MoveNext()
                Loop
                MsgBox("新規データ内でダブりがあります。" & vbCr & "ご確認ください。" & vbCr & vbCr & _
                    "エラーとなった登録番号：" & vbCr & YobiName & vbCr & _
                    "作業を中止します。", , "登録番号のダブりエラー")
                ' The staged rows stay in u_登録番号一覧; t_登録番号一覧 is left unchanged.
                StReader.Close()
                DR2.Close()
                DR2 = Nothing
                Cursor.Current = cursol
            Else
                '新規と既存のデータとの間に重複がある場合を処理
                DR2.Close()
                DR2 = Nothing
                ' Second saved query, run only when the first returns nothing. It has the same
                ' listing and stop rule.
                DR2 = DB.OpenRecordset("u_登録番号一覧と既存データの重複チェック")        'クエリで重複しているKEYを抽出
                If DR2.EOF = False Then         '重複しているKEYがある場合の処理
                    Dim YobiName As String
                    Dim YobiName2 As String
                    YobiName = ""
                    YobiName2 = ""
                    Do Until DR2.EOF = True
                        If DR2.Fields("登録番号").Value <> YobiName2 Then
                            YobiName = YobiName & "　" & DR2.Fields("登録番号").Value & vbCr
                            YobiName2 = DR2.Fields("登録番号").Value
                        End If
                        DR2.MoveNext()
                    Loop
                    MsgBox("新規と既存のデータとの間に登録番号のダブりがあります。" & vbCr & "ご確認ください。" & vbCr & vbCr & _
                        "エラーとなった登録番号：" & vbCr & YobiName & vbCr & _
                        "作業を中止します。", , "登録番号のダブりエラー")
                    StReader.Close()
                    DR2.Close()
                    DR2 = Nothing
                    Cursor.Current = cursol
                Else
                    DR2.Close()
                    DR2 = Nothing
                    ' The reader is closed before the insert, and all staged rows are appended in
                    ' one statement.
                    StReader.Close()
                    ' Each staged number is stored as given: it already carries its tier letter
                    ' (12 characters). INSERT ... SELECT maps columns by position, so the alias
                    ' has no effect.
                    DB.Execute("INSERT INTO t_登録番号一覧 ( 登録番号, 名称, 所在地, 電話番号, 系列名, 直近供給先, 二者三者の別 ) " & _
                    "SELECT [登録番号] AS 登録番号12, u_登録番号一覧.名称, u_登録番号一覧.所在地, u_登録番号一覧.電話番号, u_登録番号一覧.系列名, u_登録番号一覧.直近供給先, u_登録番号一覧.二者三者の別 " & _
                    "FROM u_登録番号一覧;")
                    Cursor.Current = cursol
                    MsgBox("処理が終了しました。")
                End If
            End If
        Else
            MsgBox("処理を中止します")
        End If
10:
    End Sub

    ''' <summary>
    ''' Same staged flow as btnUpload1_Click, for purchasers. Lines go to u_購入者一覧, are checked one
    ''' by one, and are appended to t_購入者一覧 only when both duplicate queries come back empty.
    ''' </summary>
    Private Sub btnUpload2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload2.Click
        '購入者情報(購入者一覧)のアップロード

        Dim StReader As StreamReader    'csvファイル
        ' 1-based line number shown in each error message.
        Dim RecSU As Integer            'csvファイルのレコード数

        Dim DS As String                '行データの格納場所

        Dim dlg As New OpenFileDialog()
        ' Kounyusya-Jouhou.csv is the file name the export writes for t_購入者一覧.
        dlg.FileName = "Kounyusya-Jouhou.csv"
        dlg.Filter = "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*"
        dlg.FilterIndex = 1
        dlg.Title = "購入者情報のCSVファイルを選択してください"
        dlg.RestoreDirectory = True
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim cursol As Windows.Forms.Cursor
            cursol = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Dim DR1, DR2 As DAO.Recordset       'レコードセット
            '■csvのstreamreader作成
            StReader = New StreamReader(dlg.FileName, System.Text.Encoding.Default)
            '■Reaedlineへの入力
            DS = "#"        '何も入っていない状態

            ' Emptied first so the duplicate queries see only this file's lines.
            DB.Execute("DELETE * FROM u_購入者一覧;")
            DR1 = DB.OpenRecordset("u_購入者一覧") 'レコードセット

            RecSU = 0

            Do While Not (DS Is Nothing)
                DS = StReader.ReadLine()        '1行分の文字列取得
                ' As in btnUpload1_Click, a blank line ends the read, because an empty String
                ' equals Nothing in VB.
                If DS = Nothing Then Exit Do    'レコードなしの場合は処理を抜ける
                RecSU = RecSU + 1               'レコードナンバーをカウント
                ' A line with fewer than five fields is refused.
                Dim tokens As String() = DS.Split(","c)
                If UBound(tokens) < 4 Then
                    MsgBox("このデータは購入者情報ですか？" & vbCr & "項目の数が足りません。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "項目数エラー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If

                ' Columns in the file are, in order, 氏名, フリガナ, 所在地, 電話番号 and 所属農林漁協等組合名. 氏名, the
                ' address and the union name go to full-width, and フリガナ and the phone to
                ' half-width; each is trimmed before the length checks.
                If tokens(0) <> "" Then          '半角→全角変換
                    tokens(0) = Trim(StrConv(tokens(0), VbStrConv.Wide))
                End If
                If tokens(1) <> "" Then          '全角→半角変換
                    tokens(1) = Trim(StrConv(tokens(1), VbStrConv.Narrow))
                End If
                If tokens(2) <> "" Then          '半角→全角変換
                    tokens(2) = Trim(StrConv(tokens(2), VbStrConv.Wide))
                End If
                If tokens(3) <> "" Then          '全角→半角変換
                    tokens(3) = Trim(StrConv(tokens(3), VbStrConv.Narrow))
                End If
                If tokens(4) <> "" Then          '半角→全角変換
                    tokens(4) = Trim(StrConv(tokens(4), VbStrConv.Wide))
                End If

                '************************v1.5. 20100308ここから
                If Len(tokens(0)) > 42 Then
                    ' 氏名 limit: 42 characters after conversion.
                    MsgBox("このデータは購入者情報ですか？" & vbCr & "購入者の氏名が４２文字を越えています。" & vbCr & "全角４２文字以内でお願いします。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "氏名の文字数オーバー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                ' フリガナ is half-width after conversion, so the limit of 55 counts half-width
                ' characters.
                If Len(tokens(1)) > 55 Then
                    MsgBox("このデータは購入者情報ですか？" & vbCr & "フリガナが５５文字を越えています。" & vbCr & "半角５５文字以内でお願いします。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "フリガナの文字数オーバー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                ' Address limit: 44 characters.
                If Len(tokens(2)) > 44 Then
                    MsgBox("このデータは購入者情報ですか？" & vbCr & "購入者の住所が４４文字を越えています。" & vbCr & "全角４４文字以内でお願いします。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "住所の文字数オーバー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                ' Union-name limit: 18 characters. The phone number has no length check.
                If Len(tokens(4)) > 18 Then
                    MsgBox("このデータは購入者情報ですか？" & vbCr & "所属農林漁協等組合名が１８文字を越えています。" & vbCr & "全角１８文字以内でお願いします。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラー行：" & RecSU & "行目" & vbCr & vbCr & "作業を中止します。", , "所属農林漁協当組合名の文字数オーバー")
                    StReader.Close()
                    DR1.Close()
                    Cursor.Current = cursol
                    GoTo 10
                End If
                '************************v1.5. 20100308ここまで

                DR1.AddNew()
                DR1.Fields("氏名").Value = tokens(0)
                DR1.Fields("フリガナ").Value = tokens(1)
                DR1.Fields("所在地").Value = tokens(2)
                DR1.Fields("電話番号").Value = tokens(3)
                DR1.Fields("所属農林漁協等組合名").Value = tokens(4)
                ' Update commits the staged purchaser.
                DR1.Update()
            Loop
            DR1.Close()
            '※以降は「２テーブル削除クエリ」にて実施
            'ユーザーが入れたデータの中でダブりがある場合を処理
            DR2 = DB.OpenRecordset("u_購入者一覧の重複チェック") 'クエリで重複しているKEYを抽出
            ' A saved query: any row it returns stops the run, and its 氏名 values are listed in the
            ' message.
            If DR2.EOF = False Then                          '重複しているKEYがある場合の処理
                Dim YobiName As String
                Dim YobiName2 As String
                YobiName = ""
                YobiName2 = ""
                Do Until DR2.EOF = True
                    ' Adjacent rows with the same 氏名 are listed once.
                    If DR2.Fields("氏名").Value <> YobiName2 Then
                        YobiName = YobiName & "　" & DR2.Fields("氏名").Value & vbCr
                        YobiName2 = DR2.Fields("氏名").Value
                    End If
                    DR2.MoveNext()
                Loop
                MsgBox("新規データ内でダブりがあります。" & vbCr & "ご確認ください。" & vbCr & vbCr & _
                    "エラーとなった購入者：" & vbCr & YobiName & vbCr & _
                    "作業を中止します。", , "購入者のダブりエラー")
                ' Stops with t_購入者一覧 unchanged; the staged rows stay until the next run deletes
                ' them.
                StReader.Close()
                DR2.Close()
                Cursor.Current = cursol
            Else
                '新規と既存のデータとの間に重複がある場合を処理
                DR2.Close()
                ' Checks the staged rows against the purchasers already in DB.
                DR2 = DB.OpenRecordset("u_購入者一覧と既存データの重複チェック") 'クエリで重複しているKEYを抽出
                If DR2.EOF = False Then                          '重複しているKEYがある場合の処理
                    Dim YobiName As String
                    Dim YobiName2 As String
                    YobiName = ""
                    YobiName2 = ""
                    Do Until DR2.EOF = True
                        If DR2.Fields("氏名").Value <> YobiName2 Then
                            YobiName = YobiName & "　" & DR2.Fields("氏名").Value & vbCr
                            YobiName2 = DR2.Fields("氏名").Value
                        End If
                        DR2.MoveNext()
                    Loop
                    MsgBox("新規と既存のデータとの間にダブりがあります。" & vbCr & "ご確認ください。" & vbCr & vbCr & _
                        "エラーとなった購入者：" & vbCr & YobiName & vbCr & _
                        "作業を中止します。", , "購入者のダブりエラー")
                    StReader.Close()
                    DR2.Close()
                    Cursor.Current = cursol
                Else
                    DR2.Close()
                    StReader.Close()
                    ' SEQ_購入者 is not in the column list, so no value for it is taken from the
                    ' file.
                    DB.Execute("INSERT INTO t_購入者一覧 ( 氏名, 所在地, 電話番号, 所属農林漁協等組合名, フリガナ ) " & _
                    "SELECT u_購入者一覧.氏名, u_購入者一覧.所在地, u_購入者一覧.電話番号, u_購入者一覧.所属農林漁協等組合名, u_購入者一覧.フリガナ " & _
                    "FROM u_購入者一覧;")
                    Cursor.Current = cursol
                    MsgBox("処理が終了しました。")
                End If
            End If
        Else
            MsgBox("処理を中止します")
        End If
10:
    End Sub

    ''' <summary>
    ''' Copies from a chosen .mdb file like btnUpload0_Click, with these differences. Numbers are
    ''' compared and stored whole, without adding -A, and the 06-to-02 rewrite keeps any suffix.
    ''' Group names and group membership are merged with their numbers remapped, and detail tables
    ''' named in month rows are copied after the month tables. All prompts still come before the
    ''' first write.
    ''' </summary>
    Private Sub btnUpload3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload3.Click
        '前バージョン（Ver2.0）のｍｄｂデータからのアップロード
        Dim dlg As New OpenFileDialog()
        '=====変数定義========================================
        Dim DBid As DAO.Database
        Dim DR1, DR2, DR4, DR5 As DAO.Recordset
        ' g counts KeyData2 pairs, h counts queued detail-table names and k counts distinct
        ' membership pairs; n and j are loop indexes.
        Dim i, j, g, h, k, n, DaburiFlag As Integer
        Dim NoFlag As Short
        Dim TourokuNo As String
        Dim nt As DAO.TableDef
        ' KeyData4 queues detail table names from index 1, growing with each name.
        Dim KeyData4(1000) As String
        Dim cursol As Windows.Forms.Cursor
        ' The cursor is saved before the dialog opens. It is restored on every path that ends the
        ' run after the wait cursor is set.
        cursol = Cursor.Current
        ' Same layout as in btnUpload0_Click: row 1 is the new SEQ_購入者 and row 2 the old one, for
        ' pairs 1 to i, with a fixed upper bound of 10000.
        Dim KeyData(2, 10000) As String
        ' Group-number pairs: row 1 is the number in DB and row 2 the number in the chosen file,
        ' for pairs 1 to g.
        Dim KeyData2(2, 10000) As String
        ' Replaced by a ReDim sized from the membership row count before it is used.
        Dim KeyData3(2, 1000) As Integer
        dlg.FileName = "KOKU-A-DB2.mdb"
        dlg.InitialDirectory = "C:\KOKU-A2\"
        dlg.Filter = "mdbファイル(KOKU-A-DB2.mdb)|KOKU-A-DB2.mdb"
        dlg.FilterIndex = 1
        dlg.Title = "前バージョン（Ver2.0）のmdbファイルを選択してください"
        dlg.RestoreDirectory = True
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '=====＜メイン処理＞==================================
            Cursor.Current = Cursors.WaitCursor
            DBid = DAODBEngine_definst.OpenDatabase(dlg.FileName)

            DR1 = DBid.OpenRecordset("t_登録番号一覧")   '登録番号一覧のレコードセット（旧データ）
            DR2 = DB.OpenRecordset("t_登録番号一覧")    '登録番号一覧のレコードセット（新データベース）
            If DR2.EOF = False Then
                Do Until DR1.EOF = True
                    If Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                        ' The 06 rewrite keeps the tail of the number. Example: for 13-1234-06-A,
                        ' 13-1234- gets 02 plus Mid from position 11 for 12 - 10 = 2 characters,
                        ' giving 13-1234-02-A. A 10-character number gets an empty tail.
                        TourokuNo = Mid(DR1.Fields("登録番号").Value, 1, 8) & "02" & Mid(DR1.Fields("登録番号").Value, 11, Len(DR1.Fields("登録番号").Value) - 10)
                    Else
                        TourokuNo = DR1.Fields("登録番号").Value
                    End If
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        ' Whole numbers are compared here, unlike the 10-character test in
                        ' btnUpload0_Click.
                        If DR2.Fields("登録番号").Value = TourokuNo Then
                            If Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                                If MsgBox("登録番号【" & DR1.Fields("登録番号").Value & "】は" & vbCr _
                                & "元売コード自動変換（06→02）後、現在登録済みのものと重複します。" & vbCr _
                                & "このまま続けますか？", MsgBoxStyle.YesNo, "登録番号の重複エラー") = MsgBoxResult.No Then
                                    MsgBox("処理を中止します。")
                                    DR2.Close()
                                    Cursor.Current = cursol
                                    DBid.Close()
                                    GoTo 10
                                Else
                                    MsgBox("処理を続行します。" & vbCr & "ただし登録番号【" & DR1.Fields("登録番号").Value & "】は追加されません。")
                                    Exit Do
                                End If
                            Else
                                If MsgBox("登録番号【" & DR1.Fields("登録番号").Value & "】は重複しています。" & vbCr _
                                & "このまま続けますか？", MsgBoxStyle.YesNo, "登録番号の重複エラー") = MsgBoxResult.No Then
                                    MsgBox("処理を中止します。")
                                    DR2.Close()
                                    Cursor.Current = cursol
                                    DBid.Close()
                                    GoTo 10
                                Else
                                    MsgBox("処理を続行します。" & vbCr & "ただし登録番号【" & DR1.Fields("登録番号").Value & "】は追加されません。")
                                    Exit Do
                                End If
                            End If
                        End If
                        DR2.MoveNext()
                    Loop
                    DR1.MoveNext()
                Loop
            End If
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            DR1 = DBid.OpenRecordset("t_購入者一覧")    '購入者一覧のレコードセット（旧データ）
            DR2 = DB.OpenRecordset("t_購入者一覧")      '購入者一覧のレコードセット（新データベース）
            If DR2.EOF = False Then
                Do Until DR1.EOF = True
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        If DR2.Fields("氏名").Value = DR1.Fields("氏名").Value And _
                            DR2.Fields("所在地").Value = DR1.Fields("所在地").Value And _
                            DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value Then
                            If MsgBox("購入者【" & DR1.Fields("氏名").Value & "】は重複しています。" & vbCr _
                            & "このまま続けますか？", MsgBoxStyle.YesNo, "購入者の重複エラー") = MsgBoxResult.No Then
                                MsgBox("処理を中止します。")
                                DR2.Close()
                                Cursor.Current = cursol
                                DBid.Close()
                                GoTo 10
                            Else
                                MsgBox("処理を続行します。" & vbCr & "ただし購入者【" & DR1.Fields("氏名").Value & "】は追加されません。")
                                Exit Do
                            End If
                        End If
                        DR2.MoveNext()
                    Loop
                    DR1.MoveNext()
                Loop
            End If
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            DR1 = DBid.OpenRecordset("t_総括表一覧")    '総括表一覧のレコードセット（旧データ）
            DR2 = DB.OpenRecordset("t_総括表一覧")      '総括表一覧のレコードセット（新データベース）
            If DR2.EOF = False Then
                Do Until DR1.EOF = True
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        ' Matches on the whole number, year and month.
                        If DR2.Fields("登録番号").Value = DR1.Fields("登録番号").Value And _
                            DR2.Fields("作成年").Value = DR1.Fields("作成年").Value And _
                            DR2.Fields("作成月").Value = DR1.Fields("作成月").Value Then
                            ' As in btnUpload0_Click, codes 02 and 06 clash only with a flagged
                            ' row in DB.
                            If Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                                If DR2.Fields("新旧フラグ").Value = True Then
                                    ' The message includes 作成年 and 作成月, so the clashing month is
                                    ' named.
                                    If MsgBox("総括表【" & DR1.Fields("登録番号").Value & "（旧コード）】" & DR1.Fields("作成年").Value & "年" & DR1.Fields("作成月").Value & "月分は重複しています。" & vbCr _
                                    & "このまま続けますか？", MsgBoxStyle.YesNo, "総括表の重複エラー") = MsgBoxResult.No Then
                                        MsgBox("処理を中止します。")
                                        DR2.Close()
                                        Cursor.Current = cursol
                                        DBid.Close()
                                        GoTo 10
                                    Else
                                        MsgBox("処理を続行します。" & vbCr & "ただし総括表【" & DR1.Fields("登録番号").Value & "（旧コード）】" & DR1.Fields("作成年").Value & "年" & DR1.Fields("作成月").Value & "月分は追加されません。")
                                        Exit Do
                                    End If
                                End If
                            Else
                                If MsgBox("総括表【" & DR1.Fields("登録番号").Value & "】" & DR1.Fields("作成年").Value & "年" & DR1.Fields("作成月").Value & "月分は重複しています。" & vbCr _
                                & "このまま続けますか？", MsgBoxStyle.YesNo, "総括表の重複エラー") = MsgBoxResult.No Then
                                    MsgBox("処理を中止します。")
                                    DR2.Close()
                                    Cursor.Current = cursol
                                    DBid.Close()
                                    GoTo 10
                                Else
                                    MsgBox("処理を続行します。" & vbCr & "ただし総括表【" & DR1.Fields("登録番号").Value & "】" & DR1.Fields("作成年").Value & "年" & DR1.Fields("作成月").Value & "月分は追加されません。")
                                    Exit Do
                                End If
                            End If
                        End If
                        DR2.MoveNext()
                    Loop
                    DR1.MoveNext()
                Loop
            End If
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            ' Copy pass for registration numbers. A fresh recordset for each search includes
            ' numbers added earlier in this loop.
            DR1 = DBid.OpenRecordset("t_登録番号一覧")   '登録番号一覧のレコードセット（旧データ）
            Do Until DR1.EOF = True
                If Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                    TourokuNo = Mid(DR1.Fields("登録番号").Value, 1, 8) & "02" & Mid(DR1.Fields("登録番号").Value, 11, Len(DR1.Fields("登録番号").Value) - 10)
                Else
                    TourokuNo = DR1.Fields("登録番号").Value
                End If
                NoFlag = 0
                DR2 = DB.OpenRecordset("t_登録番号一覧")
                Do Until DR2.EOF = True
                    If DR2.Fields("登録番号").Value = TourokuNo Then
                        NoFlag = 999
                        Exit Do
                    End If
                    DR2.MoveNext()
                Loop
                DR2.Close()
                DR2 = Nothing
                If NoFlag = 0 Then
                    DR2 = DB.OpenRecordset("t_登録番号一覧")
                    DR2.AddNew()
                    ' Stored as TourokuNo, without adding -A.
                    DR2.Fields("登録番号").Value = TourokuNo
                    DR2.Fields("名称").Value = DR1.Fields("名称").Value
                    DR2.Fields("所在地").Value = DR1.Fields("所在地").Value
                    DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value
                    '東燃ゼネラルの商号変更
                    If DR1.Fields("系列名").Value = "東然ゼネラル石油（株）" Then
                        DR2.Fields("系列名").Value = "東燃ゼネラル石油（株）"
                    ElseIf Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Then
                        DR2.Fields("系列名").Value = "ＪＸ日鉱日石エネルギー（株）"
                    Else
                        DR2.Fields("系列名").Value = DR1.Fields("系列名").Value
                    End If
                    DR2.Fields("直近供給先").Value = DR1.Fields("直近供給先").Value
                    DR2.Fields("二者三者の別").Value = DR1.Fields("二者三者の別").Value
                    ' Code 08 rows get 新旧フラグ True on this first insert.
                    If Mid(DR1.Fields("登録番号").Value, 9, 2) = "08" Then DR2.Fields("新旧フラグ").Value = True
                    DR2.Update()
                    DR2.Close()
                    DR2 = Nothing
                End If

                '旧コードの取り扱い追加
                If Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Then
                    NoFlag = 0
                    DR2 = DB.OpenRecordset("t_登録番号一覧")
                    Do Until DR2.EOF = True
                        ' Only a flagged row with the same original number stops the second
                        ' insert.
                        If DR2.Fields("登録番号").Value = DR1.Fields("登録番号").Value And _
                            DR2.Fields("新旧フラグ").Value = True Then
                            NoFlag = 999
                            Exit Do
                        End If
                        DR2.MoveNext()
                    Loop
                    DR2.Close()
                    DR2 = Nothing

                    If NoFlag = 0 Then
                        DR2 = DB.OpenRecordset("t_登録番号一覧")
                        DR2.AddNew()
                        DR2.Fields("登録番号").Value = DR1.Fields("登録番号").Value
                        DR2.Fields("名称").Value = DR1.Fields("名称").Value
                        DR2.Fields("所在地").Value = DR1.Fields("所在地").Value
                        DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value
                        DR2.Fields("系列名").Value = DR1.Fields("系列名").Value
                        DR2.Fields("直近供給先").Value = DR1.Fields("直近供給先").Value
                        DR2.Fields("二者三者の別").Value = DR1.Fields("二者三者の別").Value
                        DR2.Fields("新旧フラグ").Value = True
                        DR2.Update()
                        DR2.Close()
                        DR2 = Nothing
                    End If
                End If

                DR1.MoveNext()
            Loop
            DR1.Close()
            DR1 = Nothing

            DR1 = DBid.OpenRecordset("t_購入者一覧")    '購入者一覧のレコードセット（旧データ）
            DR2 = DB.OpenRecordset("t_購入者一覧")      '購入者一覧のレコードセット（新データベース）

            i = 0
            ' With no purchasers in the file, both passes are skipped and KeyData stays empty (i =
            ' 0).
            If DR1.EOF = False Then
                Do Until DR1.EOF = True
                    NoFlag = 0
                    ' MoveFirst is guarded because it raises an error on an empty recordset.
                    If DR2.RecordCount <> 0 Then DR2.MoveFirst()
                    If DR2.EOF = False Then
                        DR2.MoveFirst()
                        Do Until DR2.EOF = True
                            If DR2.Fields("氏名").Value = DR1.Fields("氏名").Value And _
                                DR2.Fields("所在地").Value = DR1.Fields("所在地").Value And _
                                DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value Then
                                NoFlag = 999
                            End If
                            DR2.MoveNext()
                        Loop
                    End If
                    If NoFlag = 0 Then
                        DR2.AddNew()
                        DR2.Fields("氏名").Value = DR1.Fields("氏名").Value
                        DR2.Fields("所在地").Value = DR1.Fields("所在地").Value
                        DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value
                        DR2.Fields("所属農林漁協等組合名").Value = DR1.Fields("所属農林漁協等組合名").Value
                        DR2.Fields("フリガナ").Value = DR1.Fields("フリガナ").Value
                        DR2.Update()
                    End If
                    DB.TableDefs.Refresh()
                    DR1.MoveNext()
                Loop
                DB.TableDefs.Refresh()

                'SEQのみを入れ替える場合（すべて）
                DR1.MoveFirst()
                ' Same pairing pass as in btnUpload0_Click: every row in DB that matches an old
                ' purchaser on the three fields adds a new/old SEQ_購入者 pair.
                Do Until DR1.EOF = True
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        If DR2.Fields("氏名").Value = DR1.Fields("氏名").Value And _
                            DR2.Fields("所在地").Value = DR1.Fields("所在地").Value And _
                            DR2.Fields("電話番号").Value = DR1.Fields("電話番号").Value Then
                            i = i + 1
                            KeyData(1, i) = DR2.Fields("SEQ_購入者").Value  '新しいフィールドの値（SEQ_購入者）
                            KeyData(2, i) = DR1.Fields("SEQ_購入者").Value  '古いフィールドの値（SEQ_購入者）
                        End If
                        DR2.MoveNext()
                    Loop
                    DR1.MoveNext()
                Loop
            End If
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            'グループ一覧の組み換え(追加)
            DR1 = DBid.OpenRecordset("t_グループ一覧")
            ' Group merge: groups are matched by グループ名. A match records the pair (number in DB,
            ' number in the file). An unmatched group is added with its old number kept in
            ' 旧グループ番号.
            DR2 = DB.OpenRecordset("t_グループ一覧")
            g = 0
            If DR1.EOF = False Then
                Do Until DR1.EOF = True
                    NoFlag = 0
                    ' An empty table in DB has nothing to match, so every group in the file is
                    ' added.
                    If DR2.EOF = True Then
                    Else
                        DR2.MoveFirst()
                        Do Until DR2.EOF = True
                            If DR2.Fields("グループ名").Value = DR1.Fields("グループ名").Value Then
                                NoFlag = 999
                                g = g + 1
                                KeyData2(1, g) = DR2.Fields("グループ番号").Value
                                KeyData2(2, g) = DR1.Fields("グループ番号").Value
                                ' Exit Do stops at the first group with the same name, so this
                                ' scan yields at most one pair per old group.
                                Exit Do
                            End If
                            DR2.MoveNext()
                        Loop
                    End If

                    If NoFlag = 0 Then
                        DR2.AddNew()
                        DR2.Fields("グループ名").Value = DR1.Fields("グループ名").Value
                        ' グループ番号 itself is not set here; the pass below reads whatever value the
                        ' new row holds.
                        DR2.Fields("旧グループ番号").Value = DR1.Fields("グループ番号").Value
                        DR2.Update()
                    End If
                    DR1.MoveNext()
                Loop
                DB.TableDefs.Refresh()
                DR2.MoveFirst()
                ' After the merge, every group in DB is paired with its 旧グループ番号, or with 0 when
                ' that is Null. These pairs come after the name matches, so a lookup of an old
                ' number meets a name match first. Example: old group 5 added as a row numbered 12
                ' gives the pair (12, 5) from this scan.
                Do Until DR2.EOF = True
                    g = g + 1
                    KeyData2(1, g) = DR2.Fields("グループ番号").Value
                    If IsDBNull(DR2.Fields("旧グループ番号").Value) = True Then
                        KeyData2(2, g) = 0
                    Else
                        KeyData2(2, g) = DR2.Fields("旧グループ番号").Value
                    End If
                    DR2.MoveNext()
                Loop

            End If

            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            '各グループへの登録者のSEQ差し替え
            DR1 = DBid.OpenRecordset("t_グループ登録リスト")
            ' Every membership row in the file is added to DB, with SEQ_購入者 and グループ番号 each
            ' replaced by the first matching pair. A value with no pair is left unset in the new
            ' row.
            DR2 = DB.OpenRecordset("t_グループ登録リスト")
            ' h is reset here; it counts the detail-table names queued later in KeyData4.
            h = 0
            If DR1.EOF = False Then
                Do Until DR1.EOF = True
                    DR2.AddNew()
                    ' Searches pairs 1 to i; Exit For keeps the first match.
                    For j = 1 To i
                        If DR1.Fields("SEQ_購入者").Value = KeyData(2, j) Then
                            DR2.Fields("SEQ_購入者").Value = KeyData(1, j)
                            Exit For
                        End If
                    Next
                    ' Searches group pairs 1 to g the same way.
                    For j = 1 To g
                        If DR1.Fields("グループ番号").Value = KeyData2(2, j) Then
                            DR2.Fields("グループ番号").Value = KeyData2(1, j)
                            Exit For
                        End If
                    Next
                    DR2.Update()
                    DR1.MoveNext()
                Loop
            End If

            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            'グループ登録リスト重複削除
            DB.TableDefs.Refresh()
            ' Collapses t_グループ登録リスト to distinct (SEQ_購入者, グループ番号) pairs: collect them, delete
            ' every row, then insert them again. KeyData3 is sized by the row count, which no
            ' number of distinct pairs exceeds.
            DR2 = DB.OpenRecordset("t_グループ登録リスト")
            If DR2.RecordCount <> 0 Then
                DR2.MoveFirst()
                k = 0
                KeyData3 = Nothing
                ' Resized to 0..2 by 0..RecordCount; k counts the distinct pairs stored from index
                ' 1.
                ReDim KeyData3(2, DR2.RecordCount)
                Do Until DR2.EOF = True
                    DaburiFlag = 0
                    ' Linear search of the pairs kept so far. A repeat sets DaburiFlag and is not
                    ' stored again.
                    If k <> 0 Then
                        For j = 1 To k
                            If KeyData3(1, j) = DR2.Fields("SEQ_購入者").Value And _
                                KeyData3(2, j) = DR2.Fields("グループ番号").Value Then
                                DaburiFlag = 999
                                Exit For
                            End If
                        Next
                    End If
                    If DaburiFlag = 0 Then
                        k = k + 1
                        KeyData3(1, k) = DR2.Fields("SEQ_購入者").Value
                        KeyData3(2, k) = DR2.Fields("グループ番号").Value
                    End If
                    DR2.MoveNext()
                Loop


                ' The table is emptied by SQL while DR2 stays open, and DR2 then adds the distinct
                ' pairs back.
                DB.Execute("DELETE * FROM t_グループ登録リスト;")
                For j = 1 To k
                    ' Comparing an Integer with Nothing compares it with 0, so a pair whose
                    ' SEQ_購入者 is 0 is not written back.
                    If KeyData3(1, j) <> Nothing Then
                        DR2.AddNew()
                        DR2.Fields("SEQ_購入者").Value = KeyData3(1, j)
                        DR2.Fields("グループ番号").Value = KeyData3(2, j)
                        DR2.Update()
                    End If
                Next
            End If
            DR2.Close()

            '総括表一覧の更新
            DR1 = DBid.OpenRecordset("t_総括表一覧")
            ' Copy pass for summary rows and their month tables.
            DR2 = DB.OpenRecordset("t_総括表一覧")

            Do Until DR1.EOF = True
                NoFlag = 0
                If DR2.RecordCount <> 0 Then
                    DR2.MoveFirst()
                End If
                If DR2.EOF = False Then
                    DR2.MoveFirst()
                    Do Until DR2.EOF = True
                        ' Number, year and month must all match; for codes 02 and 06 only a
                        ' flagged row blocks the copy.
                        If DR2.Fields("登録番号").Value = DR1.Fields("登録番号").Value And _
                            DR2.Fields("作成年").Value = DR1.Fields("作成年").Value And _
                            DR2.Fields("作成月").Value = DR1.Fields("作成月").Value Then
                            If Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Then
                                If DR2.Fields("新旧フラグ").Value = True Then
                                    NoFlag = 999
                                    Exit Do
                                End If
                            Else
                                NoFlag = 999
                                Exit Do
                            End If
                        End If
                        DR2.MoveNext()
                    Loop
                End If
                If NoFlag = 0 Then
                    DR2.AddNew()
                    DR2.Fields("作成年").Value = DR1.Fields("作成年").Value
                    DR2.Fields("作成月").Value = DR1.Fields("作成月").Value
                    ' The number and the month-table name are copied unchanged, and so is 明細,
                    ' unlike in btnUpload0_Click.
                    DR2.Fields("登録番号").Value = DR1.Fields("登録番号").Value
                    DR2.Fields("入力担当者").Value = DR1.Fields("入力担当者").Value
                    DR2.Fields("テーブル名").Value = DR1.Fields("テーブル名").Value
                    DR2.Fields("明細").Value = DR1.Fields("明細").Value
                    ' 系列名 is set from characters 9-10 as text. This list has cases for 06 and 08,
                    ' which the CSV upload refuses, and gives 02 a different name than the CSV
                    ' upload does. Codes with no case, such as 09 or 12, leave 系列名 unset.
                    Select Case Mid(DR1.Fields("登録番号").Value, 9, 2)
                        Case "01"
                            DR2.Fields("系列名").Value = "出光興産（株）"
                        Case "02"
                            DR2.Fields("系列名").Value = "新日本石油（株）"
                        Case "03"
                            DR2.Fields("系列名").Value = "太陽石油（株）"
                        Case "04"
                            DR2.Fields("系列名").Value = "富士興産（株）"
                        Case "05"
                            DR2.Fields("系列名").Value = "コスモ石油（株）"
                        Case "06"
                            DR2.Fields("系列名").Value = "ジャパンエナジー（株）"
                        Case "07"
                            DR2.Fields("系列名").Value = "キグナス石油（株）"
                        Case "08"
                            DR2.Fields("系列名").Value = "九州石油（株）"
                        Case "10"
                            DR2.Fields("系列名").Value = "昭和シェル石油（株）"
                        Case "11"
                            DR2.Fields("系列名").Value = "エクソンモービル（有）"
                        Case "13"
                            DR2.Fields("系列名").Value = "東燃ゼネラル石油（株）"
                        Case "14"
                            DR2.Fields("系列名").Value = "三井石油（株）"
                        Case "15"
                            DR2.Fields("系列名").Value = "南西石油（株）"
                    End Select
                    ' Codes 02, 06 and 08 get 新旧フラグ True.
                    If Mid(DR1.Fields("登録番号").Value, 9, 2) = "02" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "06" Or Mid(DR1.Fields("登録番号").Value, 9, 2) = "08" Then
                        DR2.Fields("新旧フラグ").Value = True
                    End If
                    DR2.Update()
                    ' The month table is created in DB under its name in the file. If DB already
                    ' has a table of that name, Append raises an error.
                    nt = DB.CreateTableDef(DR1.Fields("テーブル名").Value)
                    With nt
                        ' Same eleven-field layout as in btnUpload0_Click; here the four 明細 fields
                        ' are filled when the detail table exists in the file.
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
                    DB.TableDefs.Append(nt)
                    DB.TableDefs.Refresh()
                    DR4 = DB.OpenRecordset(DR1.Fields("テーブル名").Value) '各月データの新旧レイアウト対応テーブル
                    DR5 = DBid.OpenRecordset(DR1.Fields("テーブル名").Value)    '各月データのレコードセット

                    ' Copies every row of the old month table and remaps SEQ_購入者 below.
                    Do Until DR5.EOF = True
                        DR4.AddNew()
                        DR4.Fields("日付").Value = DR5.Fields("日付").Value
                        DR4.Fields("氏名").Value = DR5.Fields("氏名").Value
                        DR4.Fields("所在地").Value = DR5.Fields("所在地").Value
                        DR4.Fields("電話番号").Value = DR5.Fields("電話番号").Value
                        DR4.Fields("所属農林漁協等組合名").Value = DR5.Fields("所属農林漁協等組合名").Value
                        DR4.Fields("購入数量").Value = DR5.Fields("購入数量").Value
                        ' A non-Null 明細の有無 makes the code look up 明細テーブル名 among the file's table
                        ' definitions. Only when that table exists are the four 明細 fields copied
                        ' and the name queued, so references to absent tables leave those fields
                        ' empty.
                        If IsDBNull(DR5.Fields("明細の有無").Value) = False Then
                            Dim findmei As DAO.TableDef
                            Dim findFlag As Integer
                            findFlag = 0
                            For Each findmei In DBid.TableDefs
                                If findmei.Name = DR5.Fields("明細テーブル名").Value Then
                                    findFlag = 999
                                    Exit For
                                End If
                            Next

                            If findFlag = 999 Then
                                DR4.Fields("明細の有無").Value = DR5.Fields("明細の有無").Value
                                DR4.Fields("明細テーブル名").Value = DR5.Fields("明細テーブル名").Value
                                DR4.Fields("明細氏名").Value = DR5.Fields("明細氏名").Value
                                DR4.Fields("明細住所").Value = DR5.Fields("明細住所").Value
                                If IsDBNull(DR5.Fields("明細テーブル名").Value) = False Then
                                    h = h + 1
                                    ' ReDim Preserve sets the upper bound to h and keeps entries 1
                                    ' to h - 1; the first call shrinks the array from 1000 to 1.
                                    ReDim Preserve KeyData4(h)
                                    KeyData4(h) = DR5.Fields("明細テーブル名").Value
                                End If
                            End If
                        End If

                        '失われたSEQ_購入者の復元
                        Do
                            ' Same lookup-or-create loop as in btnUpload0_Click. A miss adds a
                            ' placeholder purchaser and pairs it with the old SEQ_購入者, and the
                            ' next pass of the loop finds that pair and exits.
                            For j = 1 To i
                                If DR5.Fields("SEQ_購入者").Value = KeyData(2, j) Then
                                    DR4.Fields("SEQ_購入者").Value = KeyData(1, j)
                                    Exit Do
                                End If
                            Next
                            Dim SOZOKU As DAO.Recordset '追加分を記録（購入者一覧テーブル更新用）
                            SOZOKU = DB.OpenRecordset("t_購入者一覧")
                            SOZOKU.AddNew()
                            SOZOKU.Fields("氏名").Value = DR5.Fields("氏名").Value
                            SOZOKU.Fields("所在地").Value = DR5.Fields("所在地").Value
                            SOZOKU.Fields("電話番号").Value = DR5.Fields("電話番号").Value
                            If IsDBNull(DR5.Fields("所属農林漁協等組合名").Value) = False Then
                                SOZOKU.Fields("所属農林漁協等組合名").Value = DR5.Fields("所属農林漁協等組合名").Value
                            End If
                            ' Placeholder purchasers carry this fixed フリガナ text.
                            SOZOKU.Fields("フリガナ").Value = "★削除データのため一時復活"
                            SOZOKU.Update()
                            DB.TableDefs.Refresh()
                            SOZOKU.MoveFirst()
                            Do Until SOZOKU.EOF = True
                                If SOZOKU.Fields("氏名").Value = DR5.Fields("氏名").Value And _
                                    SOZOKU.Fields("所在地").Value = DR5.Fields("所在地").Value And _
                                    SOZOKU.Fields("電話番号").Value = DR5.Fields("電話番号").Value Then
                                    i = i + 1
                                    KeyData(1, i) = SOZOKU.Fields("SEQ_購入者").Value   '新しいフィールドの値（SEQ_購入者）
                                    KeyData(2, i) = DR5.Fields("SEQ_購入者").Value      '古いフィールドの値（SEQ_購入者）
                                End If
                                SOZOKU.MoveNext()
                            Loop
                            SOZOKU.Close()
                        Loop

                        ' The copied row is written once its SEQ_購入者 and 明細 fields are set.
                        DR4.Update()
                        DR5.MoveNext()
                    Loop
                    DR4.Close()
                    DR5.Close()
                    DR4 = Nothing
                    DR5 = Nothing
                End If
                DR1.MoveNext()
            Loop
            DR1.Close()
            DR2.Close()
            DR1 = Nothing
            DR2 = Nothing

            '明細テーブルの作成
            For j = 1 To h
                ' Each queued name becomes a table in DB with six fields. 日付 is text here, while
                ' the month tables store it as dbInteger.
                nt = DB.CreateTableDef(KeyData4(j))
                With nt
                    .Fields.Append(.CreateField("日付", DAO.DataTypeEnum.dbText, 255))
                    .Fields.Append(.CreateField("SEQ_購入者", DAO.DataTypeEnum.dbInteger))
                    .Fields.Append(.CreateField("氏名", DAO.DataTypeEnum.dbText, 255))
                    .Fields.Append(.CreateField("所在地", DAO.DataTypeEnum.dbText, 255))
                    .Fields.Append(.CreateField("電話番号", DAO.DataTypeEnum.dbText, 20))
                    .Fields.Append(.CreateField("購入数量", DAO.DataTypeEnum.dbLong))
                End With
                ' Appended, then refreshed, before the new table is opened by name.
                DB.TableDefs.Append(nt)

                DB.TableDefs.Refresh()
                ' DR1 and DR2 are reused here: DR1 writes the new detail table and DR2 reads the
                ' table of the same name in the file.
                DR1 = DB.OpenRecordset(KeyData4(j)) '明細データの新テーブル
                DR2 = DBid.OpenRecordset(KeyData4(j))    '明細データのレコードセット
                Do Until DR2.EOF = True
                    DR1.AddNew()
                    DR1.Fields("日付").Value = DR2.Fields("日付").Value
                    DR1.Fields("氏名").Value = DR2.Fields("氏名").Value
                    DR1.Fields("所在地").Value = DR2.Fields("所在地").Value
                    DR1.Fields("電話番号").Value = DR2.Fields("電話番号").Value
                    DR1.Fields("購入数量").Value = DR2.Fields("購入数量").Value
                    ' KeyData holds strings, so Int converts each stored value before comparing.
                    ' Example: KeyData(2, n) = "42" gives 42, and a match writes Int(KeyData(1,
                    ' n)) as the new SEQ_購入者. Unlike the month tables, a miss adds no placeholder
                    ' and leaves the field unset.
                    For n = 1 To i
                        If DR2.Fields("SEQ_購入者").Value = Int(KeyData(2, n)) Then
                            DR1.Fields("SEQ_購入者").Value = Int(KeyData(1, n))
                            Exit For
                        End If
                    Next

                    DR1.Update()
                    DR2.MoveNext()
                Loop
                DR1.Close()
                DR2.Close()
                DR1 = Nothing
                DR2 = Nothing

            Next

            ' The file is closed after the detail tables; then the cursor is restored and the end
            ' message shown.
            DBid.Close()
            Cursor.Current = cursol
            MsgBox("処理が終了しました。")
        Else
            ' Cancelled dialog: nothing is opened.
            MsgBox("処理を中止します")
        End If
10:
    End Sub

End Class
