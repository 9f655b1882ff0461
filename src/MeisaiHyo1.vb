' A report class: because it derives from ActiveReport3, the ActiveReports engine runs its
' sections and controls to lay out pages. Every field below is Private WithEvents, so only code
' inside this class can reach a control, and a Handles clause in the class can subscribe to that
' control's events.
Partial Public Class MeisaiHyo1
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' The engine renders the Detail section once for each data record, so any control placed in it
    ''' repeats once per row of the data source.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    ''' <summary>
    ''' The PageHeader section is rendered at the top of every page, so a control placed here shows
    ''' on each page rather than once per record.
    ''' </summary>
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    ''' <summary>
    ''' The PageFooter section is rendered at the bottom of every page, after the Detail rows that
    ''' fit on that page.
    ''' </summary>
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    ''' <summary>
    ''' Each TextBox field is Nothing until an instance is assigned to it, so setting its Text or
    ''' other properties before then throws a NullReferenceException.
    ''' </summary>
    Private WithEvents TextBox6 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox23 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox22 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox9 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox10 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxPage As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Line fields only draw strokes on the page and hold no values; a control's place on the page
    ''' comes from its section and Location, not from the order of these declarations.
    ''' </summary>
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line10 As DataDynamics.ActiveReports.Line
    Private WithEvents Line11 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Renaming any of these fields breaks every Handles clause or other reference in the class
    ''' that uses the old name, and the project no longer compiles until those are updated too.
    ''' </summary>
    Private WithEvents tboxSouPage As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox13 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox14 As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxHAddress As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxHName As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox15 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line12 As DataDynamics.ActiveReports.Line
    Private WithEvents tboxMonth As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox16 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox17 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox18 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox19 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Assigning a new control to a WithEvents field moves its Handles subscriptions from the old
    ''' object to the new one, so a swapped-in control keeps the same event handlers.
    ''' </summary>
    Private WithEvents tboxKenCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxGyouCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxMotoCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Line27 As DataDynamics.ActiveReports.Line
    Private WithEvents Line28 As DataDynamics.ActiveReports.Line
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents Line29 As DataDynamics.ActiveReports.Line
    Private WithEvents Line30 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox37 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox38 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox39 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line14 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox40 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox41 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Setting a WithEvents field to Nothing detaches the Handles subscriptions tied to it; any
    ''' later access to the control through that field then fails.
    ''' </summary>
    Private WithEvents tboxMotouri As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
    Private WithEvents tboxCOffice As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line18 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox11 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line19 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox12 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line20 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox7 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line21 As DataDynamics.ActiveReports.Line
    Private WithEvents tboxKounyu As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxSoukei As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line26 As DataDynamics.ActiveReports.Line
    Private WithEvents Line25 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox36 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox34 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox33 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox32 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line24 As DataDynamics.ActiveReports.Line
    Private WithEvents Line23 As DataDynamics.ActiveReports.Line
    Private WithEvents Line22 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox31 As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxSuu As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxTEL As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxAddress As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxName As DataDynamics.ActiveReports.TextBox
    Private WithEvents tboxDay As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Each field only holds a reference to a control, so a control still appears in a printed page
    ''' only if it has been added to one of the three sections above.
    ''' </summary>
    Private WithEvents tboxType As DataDynamics.ActiveReports.TextBox

End Class
