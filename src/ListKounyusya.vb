Imports Microsoft.VisualBasic.Compatibility

' 購入者一覧リスト (K_view): one line per row of p_購入者一覧, in print order.
Partial Public Class ListKounyusya
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Designer で必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' ReportStart fires before any rows are fetched, so the OleDB data source set here decides
    ''' what the report prints.
    ''' </summary>
    Private Sub ListKounyusya_ReportStart(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles Me.ReportStart
        Dim conString As String
        Dim oleDB As New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        conString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        ' The database path is built from the application's folder, the same place MainMenu opens
        ' it from through DAO.
        conString = conString & VB6.GetPath & "\KOKU-A-DB3.mdb"
        conString = conString + ";Persist Security Info=False"
        oleDB.ConnectionString = conString
        ' The brackets are required because the column name contains a space.
        oleDB.SQL = "SELECT * FROM p_購入者一覧 ORDER BY [Print SEQ]"
        Me.DataSource = oleDB
    End Sub
End Class
