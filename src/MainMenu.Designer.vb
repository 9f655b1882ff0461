Partial Friend Class MainMenu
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
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents CmdJigyousyo As System.Windows.Forms.Button
    Public WithEvents CmdKounyusya As System.Windows.Forms.Button
    Public WithEvents CmdSoukatsu As System.Windows.Forms.Button
    Public WithEvents CmdData As System.Windows.Forms.Button
    Public WithEvents CmdEnd As System.Windows.Forms.Button

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmdJigyousyo = New System.Windows.Forms.Button
        Me.CmdKounyusya = New System.Windows.Forms.Button
        Me.CmdSoukatsu = New System.Windows.Forms.Button
        Me.CmdData = New System.Windows.Forms.Button
        Me.CmdEnd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "メインメニュー"
        '
        'CmdJigyousyo
        '
        Me.CmdJigyousyo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdJigyousyo.Location = New System.Drawing.Point(44, 64)
        Me.CmdJigyousyo.Name = "CmdJigyousyo"
        Me.CmdJigyousyo.Size = New System.Drawing.Size(267, 34)
        Me.CmdJigyousyo.TabIndex = 1
        Me.CmdJigyousyo.Text = "事業所情報（登録番号）"
        '
        'CmdKounyusya
        '
        Me.CmdKounyusya.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdKounyusya.Location = New System.Drawing.Point(44, 109)
        Me.CmdKounyusya.Name = "CmdKounyusya"
        Me.CmdKounyusya.Size = New System.Drawing.Size(267, 34)
        Me.CmdKounyusya.TabIndex = 2
        Me.CmdKounyusya.Text = "購入者情報"
        '
        'CmdSoukatsu
        '
        Me.CmdSoukatsu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSoukatsu.Location = New System.Drawing.Point(44, 154)
        Me.CmdSoukatsu.Name = "CmdSoukatsu"
        Me.CmdSoukatsu.Size = New System.Drawing.Size(267, 34)
        Me.CmdSoukatsu.TabIndex = 3
        Me.CmdSoukatsu.Text = "総括表"
        '
        'CmdData
        '
        Me.CmdData.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdData.Location = New System.Drawing.Point(44, 199)
        Me.CmdData.Name = "CmdData"
        Me.CmdData.Size = New System.Drawing.Size(267, 34)
        Me.CmdData.TabIndex = 4
        Me.CmdData.Text = "データのダウンロード・アップロード"
        '
        'CmdEnd
        '
        Me.CmdEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdEnd.Location = New System.Drawing.Point(44, 244)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(267, 34)
        Me.CmdEnd.TabIndex = 5
        Me.CmdEnd.Text = "終　　　　了"
        '
        'MainMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(352, 298)
        Me.Controls.Add(Me.CmdEnd)
        Me.Controls.Add(Me.CmdData)
        Me.Controls.Add(Me.CmdSoukatsu)
        Me.Controls.Add(Me.CmdKounyusya)
        Me.Controls.Add(Me.CmdJigyousyo)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Title
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
