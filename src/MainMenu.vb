Option Strict Off
Option Explicit On

Partial Friend Class MainMenu
	'------------------------------------------------------------------------------
	' メインメニュー（起動画面）

    Public Sub New()
        MyBase.New()
        ' A new instance becomes the default only when DefInstance is creating it, or when this
        ' class declares the entry point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' If the reflection check fails, the empty Catch leaves the form unregistered
                ' instead of failing construction.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

	Private Shared m_vb6FormDefInstance As MainMenu
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As MainMenu
		Get
			' A disposed form is replaced, so reading DefInstance after the menu closes gives a
			' new form.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' This flag makes the constructor register the new form even when this class is
				' not the entry point.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New MainMenu()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As MainMenu)
			m_vb6FormDefInstance = Value
		End Set
	End Property

    <System.STAThread()> Public Shared Sub Main()
        ' Because this class declares Main, the constructor stores this instance as DefInstance.
        Application.Run(New MainMenu())
    End Sub

    'データベースはプログラムのフォルダにある KOKU-A-DB3.mdb（帳票も同じファイルを読む）
    Private Sub MainMenu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' DB is shared state opened once on load, and other forms' queries run through it.
        DB = DAODBEngine_definst.OpenDatabase(Microsoft.VisualBasic.Compatibility.VB6.Support.GetPath & "\KOKU-A-DB3.mdb")
    End Sub

    Private Sub CmdJigyousyo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdJigyousyo.Click
        J_List.DefInstance.Show()
        ' The menu is hidden, not closed, so Application.Run keeps the program running while the
        ' other form is open.
        Me.Hide()
    End Sub

    Private Sub CmdKounyusya_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdKounyusya.Click
        K_List.DefInstance.Show()
        Me.Hide()
    End Sub

    Private Sub CmdSoukatsu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSoukatsu.Click
        S_Menu.DefInstance.Show()
        Me.Hide()
    End Sub

    Private Sub CmdData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdData.Click
        Dim newForm As New F_Main
        newForm.Show()
        Me.Hide()
    End Sub

    Private Sub CmdEnd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdEnd.Click
        ' When this is the form passed to Application.Run, closing it ends the application.
        Me.Close()
    End Sub
End Class
