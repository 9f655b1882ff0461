Partial Class S_hyou
	Inherits System.Windows.Forms.Form
	
	Public Sub New()
		MyBase.New
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try                     'VB6.0仕様のForm.Showをうまいことやってみる試み
                    If (System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType) Then
                        m_vb6FormDefInstance = Me
                    End If

                Catch

                End Try
            End If
        End If
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
	
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public Opener As System.Windows.Forms.Form
    Private Shared m_vb6FormDefInstance As S_hyou
    Private Shared m_InitializingDefInstance As Boolean

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents CmdKounyu As System.Windows.Forms.Button
    Public WithEvents CmdPrint As System.Windows.Forms.Button
    Public WithEvents CmdInsert As System.Windows.Forms.Button
    Public WithEvents CmdDelete As System.Windows.Forms.Button
    Public WithEvents CmdAll As System.Windows.Forms.Button
    Public WithEvents CmdReturn As System.Windows.Forms.Button
    Public WithEvents CmdSave As System.Windows.Forms.Button
    Public WithEvents LblInputer As System.Windows.Forms.Label
    Public WithEvents LblMonth As System.Windows.Forms.Label
    Public WithEvents LblYear As System.Windows.Forms.Label
    Public WithEvents LblTouroku As System.Windows.Forms.Label
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents LblJigyousyo As System.Windows.Forms.Label
    Public WithEvents LblMotouri As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents LblKei As System.Windows.Forms.Label
    Public WithEvents btnGroup As System.Windows.Forms.Button
    Public WithEvents CmbGroup As System.Windows.Forms.ComboBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblAdr As System.Windows.Forms.Label
    Public WithEvents lblCyokukin As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblTourokuKensuu As System.Windows.Forms.Label
    Friend WithEvents grdList As C1.Win.C1FlexGrid.C1FlexGrid

    Public ToolTip1 As ToolTip
End Class
