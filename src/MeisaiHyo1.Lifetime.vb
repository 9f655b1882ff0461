' Sets up this ActiveReports report's components on construction and leaves disposal entirely to
' the base report class.
Partial Public Class MeisaiHyo1
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Designer で必要です。
        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
