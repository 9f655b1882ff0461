' Builds the summary table report by loading its detail rows with an OLE DB query on the p_総括表
' table in KOKU-A-DB3.mdb from the application folder. When the report starts, the header boxes
' are filled from the current record of the DAO recordset p_総括表ヘッダ, which is then closed. Before
' each page footer prints, the grand total box is shown or hidden.
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class SoukatsuHyo1
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Sub SoukatsuHyo1_ReportStart(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles Me.ReportStart
        Dim conString As String
        Dim oleDB As New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim rs As DAO.Recordset
        conString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        'UPGRADE_ISSUE: App プロパティ App.Path はサポートされていません。 ct://A9E4979A-37FA-4718-9994-97DD76ED70A7
        conString = conString & VB6.GetPath & "\KOKU-A-DB3.mdb"
        conString = conString + ";Persist Security Info=False"
        oleDB.ConnectionString = conString
        oleDB.SQL = "SELECT * from p_総括表"
        Me.DataSource = oleDB
        'ﾚﾎﾟｰﾄﾍｯﾀﾞｰ項目設定
        rs = DB.OpenRecordset("p_総括表ヘッダ")
        Me.tboxKenCode.Text = rs.Fields("県コード").Value
        Me.tboxGyouCode.Text = rs.Fields("業者番号").Value
        Me.tboxMotoCode.Text = rs.Fields("元売コード").Value
        Me.tboxMonth.Text = "（ " & rs.Fields("処理年月").Value & "分 ）"
        Me.tboxMotouri.Text = rs.Fields("元売").Value
        ' Only the nearest supplier field is checked for DBNull; when it is null the box stays
        ' empty.
        If IsDBNull(rs.Fields("直近供給先").Value) Then
            tboxCOffice.Text = ""
        Else
            Me.tboxCOffice.Text = rs.Fields("直近供給先").Value
        End If
        Me.tboxHAddress.Text = rs.Fields("販売業者住所").Value
        Me.tboxHName.Text = rs.Fields("販売業者氏名").Value & "　　印"

        rs.Close()
        rs = Nothing
    End Sub

    Private Sub PageFooter_BeforePrint(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles PageFooter.BeforePrint
        '印字制御（グリッドの最後のページ以外は総計は印字しない)
        If tboxPage.Text = tboxSouPage.Text Then
            tboxSoukei.Visible = True
        Else
            tboxSoukei.Visible = False
        End If
    End Sub
End Class
