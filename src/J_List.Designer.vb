Partial Class J_List
#Region "Windows フォーム デザイナによって生成されたコード "
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'スタートアップ フォームの場合は、最初に作成されたインスタンスが既定のインスタンスになります。
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdDetail As System.Windows.Forms.Button
    Public WithEvents cmdReturn As System.Windows.Forms.Button
    Public WithEvents CmdNew As System.Windows.Forms.Button
    Public WithEvents grdList As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents Label2 As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.CmdPrint = New System.Windows.Forms.Button
        Me.cmdDetail = New System.Windows.Forms.Button
        Me.cmdReturn = New System.Windows.Forms.Button
        Me.CmdNew = New System.Windows.Forms.Button
        Me.grdList = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdPrint
        '
        Me.CmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.CmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdPrint.Location = New System.Drawing.Point(416, 496)
        Me.CmdPrint.Name = "CmdPrint"
        Me.CmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdPrint.Size = New System.Drawing.Size(97, 33)
        Me.CmdPrint.TabIndex = 5
        Me.CmdPrint.Text = "印刷"
        '
        'cmdDetail
        '
        Me.cmdDetail.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDetail.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDetail.Location = New System.Drawing.Point(640, 496)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDetail.Size = New System.Drawing.Size(97, 33)
        Me.cmdDetail.TabIndex = 3
        Me.cmdDetail.Text = "修正／削除"
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturn.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturn.Location = New System.Drawing.Point(752, 496)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturn.Size = New System.Drawing.Size(83, 34)
        Me.cmdReturn.TabIndex = 4
        Me.cmdReturn.Text = "戻る"
        '
        'CmdNew
        '
        Me.CmdNew.BackColor = System.Drawing.SystemColors.Control
        Me.CmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdNew.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdNew.Location = New System.Drawing.Point(528, 496)
        Me.CmdNew.Name = "CmdNew"
        Me.CmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdNew.Size = New System.Drawing.Size(97, 33)
        Me.CmdNew.TabIndex = 2
        Me.CmdNew.Text = "新規"
        '
        'grdList
        '
        Me.grdList.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.grdList.Location = New System.Drawing.Point(16, 40)
        Me.grdList.Name = "grdList"
        Me.grdList.Rows.DefaultSize = 17
        Me.grdList.Size = New System.Drawing.Size(817, 441)
        Me.grdList.StyleInfo = "Normal{Font:ＭＳ Ｐゴシック, 9.75pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:C" & _
            "ontrolText;Border:Flat,1,ControlDark,Both;BackgroundImageLayout:Hide;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeCol" & _
            "or:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlD" & _
            "arkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedRowHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColo" & _
            "r:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:" & _
            "ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subto" & _
            "tal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5" & _
            "{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdList.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(203, 22)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "事業所一覧（登録番号）"
        '
        'J_List
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(848, 543)
        Me.Controls.Add(Me.CmdPrint)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.CmdNew)
        Me.Controls.Add(Me.grdList)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(311, 295)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "J_List"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "総括表作成支援システム　～事業所一覧（登録番号）～"
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
