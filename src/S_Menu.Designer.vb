Partial Friend Class S_Menu
	Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdReturn As System.Windows.Forms.Button
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Label2 As System.Windows.Forms.Label
	' ﾌｫｰﾑ上に配置された CommandButton 要素の配列を宣言します。
	Public WithEvents Cmd As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents btnNew As System.Windows.Forms.Button
    Public WithEvents btnChange As System.Windows.Forms.Button
    Public WithEvents BtnPrint As System.Windows.Forms.Button
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdReturn = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Cmd = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnChange = New System.Windows.Forms.Button
        Me.BtnPrint = New System.Windows.Forms.Button
        CType(Me.Cmd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturn.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturn.Location = New System.Drawing.Point(43, 199)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturn.Size = New System.Drawing.Size(267, 34)
        Me.cmdReturn.TabIndex = 2
        Me.cmdReturn.Text = "戻 　 　 る"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(66, 22)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "総括表"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNew.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNew.Location = New System.Drawing.Point(44, 64)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNew.Size = New System.Drawing.Size(267, 34)
        Me.btnNew.TabIndex = 5
        Me.btnNew.Text = "新 規 作 成"
        '
        'btnChange
        '
        Me.btnChange.BackColor = System.Drawing.SystemColors.Control
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnChange.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnChange.Location = New System.Drawing.Point(44, 109)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnChange.Size = New System.Drawing.Size(267, 34)
        Me.btnChange.TabIndex = 6
        Me.btnChange.Text = "登録履歴 ／ 変更・削除"
        '
        'BtnPrint
        '
        Me.BtnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.BtnPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnPrint.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnPrint.Location = New System.Drawing.Point(43, 154)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnPrint.Size = New System.Drawing.Size(267, 34)
        Me.BtnPrint.TabIndex = 7
        Me.BtnPrint.Text = "印　　　　刷"
        '
        'S_Menu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(352, 253)
        Me.Controls.Add(Me.BtnPrint)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(311, 295)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "S_Menu"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "総括表作成支援システム　～総括表作成メニュー～"
        CType(Me.Cmd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
