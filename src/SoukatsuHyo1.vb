' Defines a report type built on the ActiveReports ActiveReport3 class and holds its text box and
' line controls as private fields. Construction hands all setup to InitializeComponent. Disposal
' only forwards to the base class, so the class adds no behavior beyond those two calls.
Partial Public Class SoukatsuHyo1
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Each control field is declared WithEvents, so any method whose Handles clause names the
    ''' field is hooked to whatever object the field currently holds. Assigning a new control
    ''' rewires those handlers, and while the field is Nothing, no events arrive.
    ''' </summary>
    Private WithEvents TextBox18 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox19 As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxKenCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxGyouCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxMotoCode As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Like the text boxes, these Line fields are ActiveReports controls, and nothing here
    ''' positions or sizes them.
    ''' </summary>
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Line14 As DataDynamics.ActiveReports.Line
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents tboxType As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxDay As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxName As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxAddress As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxTEL As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxKounyu As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxSuu As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox31 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
    Private WithEvents Line18 As DataDynamics.ActiveReports.Line
    Private WithEvents Line19 As DataDynamics.ActiveReports.Line
    Private WithEvents Line20 As DataDynamics.ActiveReports.Line
    Private WithEvents Line21 As DataDynamics.ActiveReports.Line
    Private WithEvents Line22 As DataDynamics.ActiveReports.Line
    Private WithEvents Line23 As DataDynamics.ActiveReports.Line
    Private WithEvents Line24 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox32 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox33 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox34 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox36 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line25 As DataDynamics.ActiveReports.Line
    Private WithEvents Line26 As DataDynamics.ActiveReports.Line
    Private WithEvents Line27 As DataDynamics.ActiveReports.Line
    Private WithEvents Line28 As DataDynamics.ActiveReports.Line
    Private WithEvents Line29 As DataDynamics.ActiveReports.Line
    Private WithEvents Line30 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox37 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox38 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox39 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox40 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox41 As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' The constructor only calls InitializeComponent, so any control creation or layout the report
    ''' relies on must happen within that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' With an empty disposing branch, explicit disposal and finalization behave alike: both pass
    ''' the flag unchanged to ActiveReport3.Dispose.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Although they are declared after the methods, these two fields follow the same WithEvents
    ''' rule as the ones above.
    ''' </summary>
    Private WithEvents tboxSoukei As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
End Class
