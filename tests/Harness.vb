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

    ''' <summary>Every row the query returns, its fields joined by "|" (NULL as empty).</summary>
    Public Function Rows(ByVal sql As String) As String()
        Dim result As New List(Of String)
        Dim rs = DB.OpenRecordset(sql)
        Do Until rs.EOF
            result.Add(String.Join("|", Enumerable.Range(0, rs.Fields.Count).Select(Function(i) If(IsDBNull(rs.Fields(i).Value), "", CStr(rs.Fields(i).Value)))))
            rs.MoveNext()
        Loop
        rs.Close()
        Return result.ToArray()
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    Public Sub Click(ByVal button As Button)
        button.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Runs a user action with its message boxes answered (see Dialogs); the messages shown.</summary>
    Public Function Answer(ByVal action As Action, ParamArray answers() As String) As List(Of String)
        Using d As New Dialogs(answers)
            action()
            Return d.Messages
        End Using
    End Function

    ''' <summary>Runs open, which shows the modal form T, and act on T, which closes it; answers go to the
    ''' message boxes before and during act. The messages shown; a failure in act is thrown after T.</summary>
    Public Function Modal(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T), ParamArray answers() As String) As List(Of String)
        Dim failure As Exception = Nothing, shown As Form = Nothing
        Using d As New Dialogs(answers)
            d.OnForm(Of T)(Sub(f)
                               shown = f
                               Try
                                   act(f)
                               Catch ex As Exception
                                   failure = ex
                                   f.Close()
                               End Try
                           End Sub)
            open()
            If shown IsNot Nothing Then shown.Dispose()   ' the program leaves its dialogs undisposed; Mono's finalizer then fails
            If failure IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, failure)
            Assert.Equal(0, d.Pending)
            Return d.Messages
        End Using
    End Function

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

    ''' <summary>Extends the selection from the cursor row to row r, as a Shift+click on r does
    ''' (the grid reads the Shift key from the keyboard, which a test can't hold).</summary>
    Public Sub ShiftClick(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal r As Integer)
        GetType(C1.Win.C1FlexGrid.C1FlexGrid).GetField("_rowSel", Hidden).SetValue(grid, r)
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

    ''' <summary>Cells c0 to c1 of grid row r as text (dates as the grid's own "MM/dd").</summary>
    Public Function Cells(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal r As Integer, ByVal c0 As Integer, ByVal c1 As Integer) As String()
        Return Enumerable.Range(c0, c1 - c0 + 1).Select(Function(c) If(grid(r, c) Is Nothing, "", If(TypeOf grid(r, c) Is Date, CDate(grid(r, c)).ToString("MM/dd"), CStr(grid(r, c))))).ToArray()
    End Function

    ''' <summary>The boxes named name that page p of a report document shows.</summary>
    Public Function Texts(ByVal doc As DataDynamics.ActiveReports.Document.Document, ByVal p As Integer, ByVal name As String) As List(Of DataDynamics.ActiveReports.Document.PageText)
        Return doc.Pages(p).Texts.Where(Function(t) t.Name = name).ToList()
    End Function

    ''' <summary>The texts of those boxes.</summary>
    Public Function Txt(ByVal doc As DataDynamics.ActiveReports.Document.Document, ByVal p As Integer, ByVal name As String) As String()
        Return Texts(doc, p, name).Select(Function(t) t.Text).ToArray()
    End Function

    ''' <summary>Clicks the viewer's toolbar button of that caption.</summary>
    Public Sub Tool(ByVal v As DataDynamics.ActiveReports.Viewer.Viewer, ByVal caption As String)
        v.Toolbar.Items.OfType(Of ToolStripButton)().First(Function(b) b.Text = caption).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks 印刷【４枚複写】; each document the viewer showed meanwhile.</summary>
    Public Function FourCopies(ByVal v As DataDynamics.ActiveReports.Viewer.Viewer) As List(Of DataDynamics.ActiveReports.Document.Document)
        Dim shown As New List(Of DataDynamics.ActiveReports.Document.Document) From {v.Document}
        AddHandler v.Controls.OfType(Of Panel)().First().Controls(0).Invalidated, Sub() If shown.Last() IsNot v.Document Then shown.Add(v.Document)
        Tool(v, "印刷【４枚複写】")
        Return shown.Skip(1).ToList()
    End Function

    ''' <summary>The ids of the printer jobs CUPS lists (all states).</summary>
    Public Function Jobs() As String()
        Dim p = Process.Start(New ProcessStartInfo("lpstat", "-W all -o") With {.RedirectStandardOutput = True, .UseShellExecute = False})
        Dim out = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return out.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split(" "c)(0)).ToArray()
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
