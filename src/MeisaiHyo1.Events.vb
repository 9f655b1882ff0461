' Binds the detail report to every row of p_明細 in KOKU-A-DB3.mdb in the application folder, and
' fills the header boxes from the p_明細ヘッダ record read through the shared DB object in Module1, so
' DB must already be open before the report starts. The grand total shows only on the last page.
Option Strict Off
Option Explicit On
Partial Public Class MeisaiHyo1
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private Sub MeisaiHyo1_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        'データベースオープン
        Dim objDataSource As New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim conString As String

        conString = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & Microsoft.VisualBasic.Compatibility.VB6.Support.GetPath & "\" & "KOKU-A-DB3.mdb"
        conString = conString & ";Persist Security Info=False"

        objDataSource.ConnectionString = conString
        objDataSource.SQL = "SELECT * from p_明細"

        DataSource = objDataSource

        Dim rs As DAO.Recordset

        ' Only the current record after opening is read; an empty p_明細ヘッダ leaves no current record
        ' to read.
        rs = DB.OpenRecordset("p_明細ヘッダ")

        tboxMonth.Text = rs.Fields("処理年月").Value
        tboxHAddress.Text = rs.Fields("販売業者住所").Value
        tboxHName.Text = rs.Fields("販売業者氏名").Value

        rs.Close()

        rs = Nothing
    End Sub

    Private Sub PageFooter_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.BeforePrint
        ' Compares the page text with the total-pages text, so the total appears only when the two
        ' strings match, for example on page 3 of 3.
        If tboxPage.Text = tboxSouPage.Text Then
            tboxSoukei.Visible = True
        Else
            tboxSoukei.Visible = False
        End If
    End Sub
End Class
