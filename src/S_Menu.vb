' Menu for building summary tables that opens the new-entry, change and print forms and returns to
' MainMenu. It keeps a shared default instance that DefInstance recreates whenever it is missing
' or disposed.
Option Strict Off
Option Explicit On

Partial Friend Class S_Menu
	'------------------------------------------------------------------------------
	' 総括表作成メニュー

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' If the entry-point lookup throws, the error is swallowed, and the form still
                ' initializes without becoming the default.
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

	Private Shared m_vb6FormDefInstance As S_Menu
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As S_Menu
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag tells the constructor that the call comes from DefInstance, so the new
				' form stores itself without the entry-point check.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New S_Menu()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As S_Menu)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
    '戻るボタンクリック
    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        ' Calling MainMenu.DefInstance reuses the main menu's shared form instead of creating
        ' another.
        Me.Close()
        MainMenu.DefInstance.Show()
    End Sub
	
	
	Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
		' Each click creates a new form, so repeated clicks open several windows.
		Dim newForm As New S_shinki
		newForm.Show()
	End Sub
	
	
	Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
		Dim newForm As New S_List
		newForm.Show()
	End Sub

    Private Sub BtnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Dim newForm As New S_print
        newForm.Show()
    End Sub
End Class
