Imports System.Reflection
Imports System.Threading
Imports KokuA3System

''' <summary>
''' Runs test bodies on one long-lived UI thread (the program's forms and their default instances
''' live across tests) and starts each test at MainMenu on a fresh database.
''' </summary>
Friend Module UI

    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private uiThread As Thread

    Public Sub Run(ByVal body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      For Each a In work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim finished As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         CloseAll()
                         finished.Set()
                     End Try
                 End Sub)
        If Not finished.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("UI thread did not finish")
        If failure IsNot Nothing Then Throw New Exception("test failed on the UI thread", failure)
    End Sub

    ''' <summary>The program's folder, where KOKU-A-DB3.mdb lives.</summary>
    Public ReadOnly Property AppFolder As String
        Get
            Return Microsoft.VisualBasic.Compatibility.VB6.Support.GetPath()
        End Get
    End Property

    ''' <summary>Starts as the user does: MainMenu on a database made from the shipped schema.</summary>
    Public Function Start() As MainMenu
        IO.File.Delete(IO.Path.Combine(AppFolder, "KOKU-A-DB3.mdb"))
        MainMenu.DefInstance.Show()
        Application.DoEvents()
        Return MainMenu.DefInstance
    End Function

    ''' <summary>Runs SQL on the program's database (test data and checks).</summary>
    Public Sub Exec(ByVal sql As String)
        DB.Execute(sql)
    End Sub

    ''' <summary>The first column of every row the query returns, as strings.</summary>
    Public Function Query(ByVal sql As String) As List(Of String)
        Dim result As New List(Of String)
        Dim rs = DB.OpenRecordset(sql)
        Do Until rs.EOF
            result.Add(If(IsDBNull(rs.Fields(0).Value), "", CStr(rs.Fields(0).Value)))
            rs.MoveNext()
        Loop
        rs.Close()
        Return result
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    Public Sub Click(ByVal button As Button)
        button.PerformClick()
        Application.DoEvents()
    End Sub

    ' A user's grid actions, through the grid's own editor and mouse handling.
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Types text into cell (r, c) and presses Enter.</summary>
    Public Sub Edit(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal r As Integer, ByVal c As Integer, ByVal text As String)
        grid.Select(r, c)
        grid.StartEditing()
        Dim box = grid.Controls.OfType(Of TextBox)().First()
        box.Text = text
        GetType(Control).GetMethod("OnKeyDown", Hidden).Invoke(box, {New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    ''' <summary>Picks an item of cell (r, c)'s drop-down list.</summary>
    Public Sub Pick(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal r As Integer, ByVal c As Integer, ByVal item As String)
        grid.Select(r, c)
        grid.StartEditing()
        Dim box = grid.Controls.OfType(Of ComboBox)().First()
        box.SelectedIndex = box.FindStringExact(item)
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Hidden).Invoke(box, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks the heading of column c (the grid must not be scrolled).</summary>
    Public Sub ClickHeader(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal c As Integer)
        Dim x = 5 + Enumerable.Range(0, c).Where(Function(i) grid.Cols(i).Visible).Sum(Function(i) grid.Cols(i).Width)
        MouseDown(grid, x, 5)
    End Sub

    ''' <summary>Clicks the "..." button of cell (r, c) (the grid must not be scrolled).</summary>
    Public Sub ClickCellButton(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal r As Integer, ByVal c As Integer)
        Dim x = Enumerable.Range(0, c + 1).Where(Function(i) grid.Cols(i).Visible).Sum(Function(i) grid.Cols(i).Width) - 3
        MouseDown(grid, x, r * grid.Rows.DefaultSize + 5)
    End Sub

    Private Sub MouseDown(ByVal grid As Control, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod("OnMouseDown", Hidden).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
        Application.DoEvents()
    End Sub

    ''' <summary>The boxes named name that page p of a report document shows.</summary>
    Public Function Texts(ByVal doc As DataDynamics.ActiveReports.Document.Document, ByVal p As Integer, ByVal name As String) As List(Of DataDynamics.ActiveReports.Document.PageText)
        Return doc.Pages(p).Texts.Where(Function(t) t.Name = name).ToList()
    End Function

    Private Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToArray()
            f.Dispose()
        Next
        Application.DoEvents()
    End Sub

End Module

''' <summary>
''' Answers the modal dialogs that come up while it lives, in order: a message box gets the next
''' string answer ("Yes", "No", "OK", "Cancel"; with no answer left, its first button), a file or
''' folder dialog gets the next string as its path ("Cancel" cancels), and a modal form of the
''' program gets the next action. Messages records every message box text.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly steps As New Queue(Of Object)
    ' Only the innermost live Dialogs answers, so a test may open its own inside an action.
    Private Shared ReadOnly live As New List(Of Dialogs)
    Private ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 50}
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub New(ParamArray answers() As String)
        For Each a In answers
            steps.Enqueue(a)
        Next
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
        live.Add(Me)
    End Sub

    Public Function Answer(ParamArray answers() As String) As Dialogs
        For Each a In answers
            steps.Enqueue(a)
        Next
        Return Me
    End Function

    Public Function OnForm(Of T As Form)(ByVal act As Action(Of T)) As Dialogs
        steps.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) act(CType(f, T))))
        Return Me
    End Function

    Public ReadOnly Property Pending As Integer
        Get
            Return steps.Count
        End Get
    End Property

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        If live.LastOrDefault() IsNot Me Then Exit Sub
        Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If top Is Nothing Then Exit Sub
        Dim kind = top.GetType()
        If kind.Name = "MessageBoxForm" Then
            Messages.Add(CStr(kind.GetField("msgbox_text", Hidden).GetValue(top)))
            Dim buttons = top.Controls.OfType(Of Button)().ToList()
            Dim text = If(steps.Count > 0 AndAlso TypeOf steps.Peek() Is String, CStr(steps.Dequeue()), buttons(0).Text)
            buttons.First(Function(b) b.Text = text).PerformClick()
        ElseIf kind.Name = "DialogForm" Then
            Dim owner = kind.GetFields(Hidden).First(Function(x) GetType(CommonDialog).IsAssignableFrom(x.FieldType)).GetValue(top)
            Dim path = CStr(steps.Dequeue())
            If path = "Cancel" Then
                top.DialogResult = DialogResult.Cancel
            ElseIf TypeOf owner Is FolderBrowserDialog Then
                CType(owner, FolderBrowserDialog).SelectedPath = path
                top.DialogResult = DialogResult.OK
            Else
                CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(owner), ComboBox).Text = path
                CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(owner), Button).PerformClick()
            End If
        ElseIf steps.Count > 0 AndAlso TypeOf steps.Peek() Is KeyValuePair(Of Type, Action(Of Form)) Then
            Dim stepFor = CType(steps.Peek(), KeyValuePair(Of Type, Action(Of Form)))
            If stepFor.Key Is kind Then
                steps.Dequeue()
                ' Mono does not raise a timer's Tick again while it runs, so another timer answers
                ' the dialogs that the action opens.
                Using inner As New System.Windows.Forms.Timer With {.Interval = 50}
                    AddHandler inner.Tick, AddressOf Tick
                    inner.Start()
                    stepFor.Value.Invoke(top)
                End Using
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        live.Remove(Me)
        timer.Stop()
        timer.Dispose()
    End Sub

End Class
