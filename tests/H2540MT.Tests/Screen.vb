Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading
Imports Oracle.DataAccess.Client
Imports SalesGridLayout

''' <summary>
''' Runs the real screen on one UI thread for all tests, on a database made fresh from the shipped schema.
''' </summary>
Public MustInherit Class ScreenTest
    Implements IDisposable

    ''' <summary>
    ''' The database that each test instance drops and creates again.
    ''' </summary>
    Protected Const TestDb As String = "h2540mt_test"
    Protected Shared ReadOnly AppDir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    ''' <summary>
    ''' Deleted in the constructor, so every test starts without a screen definition file and the
    ''' screen must write one.
    ''' </summary>
    Protected Shared ReadOnly DefinitionFile As String = Path.Combine(AppDir, "INI", "H2540MT_ファーストセラー.xml")
    Protected Form As frmH2540MT
    ''' <summary>
    ''' Text of each message box answered by AnswerMessages, kept in the order the boxes appeared.
    ''' </summary>
    Protected ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' The queue and UiThread are Shared, so all tests in the process reuse one STA thread.
    ''' WinForms controls must be used from the thread that created them.
    ''' </summary>
    Private Shared ReadOnly Work As New BlockingCollection(Of Action)
    Private Shared UiThread As Thread

    ''' <summary>
    ''' Connects to the "postgres" database to drop the test database and create it again. FORCE
    ''' ends any sessions still attached, so each test starts from only the schema and its own
    ''' inserts.
    ''' </summary>
    Protected Sub New()
        Using cnn As New OracleConnection(ConnString("postgres"))
            cnn.Open()
            Exec(cnn, "DROP DATABASE IF EXISTS " & TestDb & " WITH (FORCE)")
            Exec(cnn, "CREATE DATABASE " & TestDb)
        End Using
        ' Splits schema.sql on ";" and runs each piece separately. A piece is skipped when all its
        ' lines are blank or "--" comments, such as the tail after the last semicolon.
        For Each statement As String In File.ReadAllText(Path.Combine(AppDir, "db", "schema.sql")).Split(";"c)
            If statement.Split({vbLf}, StringSplitOptions.None).Any(Function(l) l.Trim <> "" AndAlso Not l.Trim.StartsWith("--")) Then Sql(statement)
        Next
        Directory.CreateDirectory(Path.Combine(AppDir, "INI"))
        File.Delete(DefinitionFile)
        ' The settings file points the program at the test database and fixes the values the head
        ' panel later shows (2, 3 and 7). It also sets /tmp for the CSV and PDF paths and an image
        ' URL under AppDir.
        File.WriteAllText(Path.Combine(AppDir, "INI", "初期設定.xml"),
            "<?xml version=""1.0"" encoding=""utf-8""?><XmlInitData>" &
            "<XmlDB接続>" & ConnString(TestDb) & "</XmlDB接続><Xml会社>1</Xml会社><Xml店舗>2</Xml店舗><Xml端末>3</Xml端末>" &
            "<Xml担当者>7</Xml担当者><Xml担当Level>1</Xml担当Level><XmlCSV_WRITE_PATH>/tmp</XmlCSV_WRITE_PATH>" &
            "<XmlCSV_WRITE_Last>0</XmlCSV_WRITE_Last><XmlCSV_WRITE_PATHLast>/tmp</XmlCSV_WRITE_PATHLast>" &
            "<XmlPDF_PATH>/tmp</XmlPDF_PATH><Xml画像URL>file://" & AppDir & "/images/</Xml画像URL></XmlInitData>")
    End Sub

    Protected Shared Function ConnString(ByVal db As String) As String
        ' With Pooling=false, each connection is really closed when disposed rather than kept in a
        ' pool.
        Return "Host=localhost;Port=5432;Database=" & db & ";Username=h2540mt;Password=h2540mt;Pooling=false"
    End Function

    Private Shared Sub Exec(ByVal cnn As OracleConnection, ByVal sql As String)
        Call New OracleCommand(sql, cnn).ExecuteNonQuery()
    End Sub

    ''' <summary>Runs SQL on the test database.</summary>
    Protected Sub Sql(ByVal sql As String)
        ' Opens and closes its own connection for every statement.
        Using cnn As New OracleConnection(ConnString(TestDb))
            cnn.Open()
            Exec(cnn, sql)
        End Using
    End Sub

    ''' <summary>Runs the body on the UI thread, as the program's own thread would.</summary>
    Protected Shared Sub OnUi(ByVal body As Action)
        ' The thread is created on first use and never replaced. IsBackground lets the test
        ' process exit while the thread still waits on the queue.
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      ' GetConsumingEnumerable blocks until work is added and runs
                                      ' the items one at a time, in the order they were added.
                                      For Each item As Action In Work.GetConsumingEnumerable()
                                          item()
                                      Next
                                  End Sub)
            UiThread.IsBackground = True
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
        End If
        ' An exception from body is caught on the UI thread and carried back through this
        ' variable. Without the catch it would end the thread's loop, and an unhandled thread
        ' exception ends the process.
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            ' Blocks the calling thread until body has finished, so OnUi is synchronous. A body
            ' that never returns hangs the test.
            done.Wait()
        End Using
        ' The exception is rethrown on the test thread, wrapped so the original stays as
        ' InnerException.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Starts the program's screen as Sub Main would, in a fresh state.</summary>
    Protected Sub StartScreen()
        ' Timers holds only the message box timer, so auto-answering is set up once per test
        ' instance even when StartScreen runs several times.
        If Timers.Count = 0 Then AnswerMessages()
        ' Replaces the program globals that Sub Main would create, so a restart inside one test
        ' begins with a new DB object and connection.
        gobjCommDB = New clsCommDB.clsCommDB
        mcnnMate = New OracleConnection
        Form = New frmH2540MT
        Form.Show()
        Pump()
    End Sub

    ''' <summary>Starts the screen and searches (F12) as of 2026/12/10.</summary>
    Protected Sub StartAndSearch()
        StartScreen()
        Type("txt指定日", "2026/12/10")
        Press(12)
    End Sub

    ''' <summary>
    ''' Each round processes pending window messages and then sleeps 10 ms, so the default 10 rounds
    ''' wait at least 100 ms.
    ''' </summary>
    Protected Shared Sub Pump(Optional ByVal times As Integer = 10)
        For i As Integer = 1 To times
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    Protected Function Ctl(Of T As Control)(ByVal name As String) As T
        ' Searches nested controls too. A missing name throws IndexOutOfRangeException and a wrong
        ' type throws InvalidCastException.
        Return CType(Form.Controls.Find(name, True)(0), T)
    End Function

    Protected ReadOnly Property FP As cntFkeyPanel.cntFkeyPanel
        Get
            Return Ctl(Of cntFkeyPanel.cntFkeyPanel)("CntFP")
        End Get
    End Property

    Protected ReadOnly Property Grid As GrapeCity.Win.MultiRow.GcMultiRow
        Get
            Return Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)("mrsMEISAI")
        End Get
    End Property

    ''' <summary>Presses a function key the way the panel receives it.</summary>
    Protected Sub Press(ByVal key As Integer)
        ' Calls the function-key panel's own handler with the key number, which the tests use from
        ' 1 to 24.
        FP.cntFkey_Down_Chk(key)
        Pump()
    End Sub

    Protected Sub Type(ByVal name As String, ByVal text As String)
        Ctl(Of TextBox)(name).Text = text
    End Sub

    ''' <summary>
    ''' Answers the next dialog of type TForm (opened modally by what follows) with the given action.
    ''' A message box is answered by OK and its text kept in Messages.
    ''' </summary>
    Protected Sub Answer(Of TForm As Form)(ByVal action As Action(Of TForm))
        ' The UI thread polls every 50 ms for a visible TForm other than the main form. This keeps
        ' working while a modal dialog runs its own message loop.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of TForm)().FirstOrDefault(Function(f) f.Visible AndAlso f IsNot Form)
                                   If dialog Is Nothing Then Return
                                   ' The timer stops and disposes itself at the first match, so
                                   ' each Answer call handles exactly one dialog.
                                   timer.Stop()
                                   timer.Dispose()
                                   Try
                                       ' A failure in the action is stored and rethrown in
                                       ' Dispose, and the dialog is closed so the modal call that
                                       ' opened it can return.
                                       action(dialog)
                                   Catch ex As Exception
                                       Failures.Add(ex)
                                       dialog.Close()
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers every message box that opens from now on with OK, keeping its text.</summary>
    Private Sub AnswerMessages()
        ' The timer runs for the whole test and is disposed in Dispose.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' The open forms are copied to a list first, so the loop is not
                                   ' disturbed if forms close while it runs.
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' Message boxes are recognised by the runtime type name
                                       ' "MessageBoxForm", and their text is read from the
                                       ' non-public field msgbox_text.
                                       If box.GetType.Name <> "MessageBoxForm" OrElse Not box.Visible Then Continue For
                                       Dim field = box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       Messages.Add(CStr(field.GetValue(box)))
                                       ' Setting DialogResult on a modal form closes it, as
                                       ' pressing OK would.
                                       box.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        timer.Start()
        Timers.Add(timer)
    End Sub

    Private ReadOnly Timers As New List(Of System.Windows.Forms.Timer)
    Private ReadOnly Failures As New List(Of Exception)

    ''' <summary>The first control of type T inside a form, at any depth.</summary>
    Protected Shared Function Find(Of T As Control)(ByVal root As Control) As T
        ' Searches depth-first in control order and returns Nothing when no control matches,
        ' rather than throwing.
        For Each child As Control In root.Controls
            If TypeOf child Is T Then Return CType(child, T)
            Dim inner = Find(Of T)(child)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Sends a key to the screen as the keyboard does (the form previews keys).</summary>
    Protected Sub KeyDown(ByVal key As Keys)
        ' Raises KeyDown on the form itself, where previewed keys are handled.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, {New KeyEventArgs(key)})
        Pump()
    End Sub

    Protected Sub KeyUp(ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, {New KeyEventArgs(key)})
        Pump()
    End Sub

    ''' <summary>One product (maker 10, supplier 20, department 1, season 1, buyer 7, class 1, report 1) in store 1, bought on 2026/11/20.</summary>
    Protected Sub AddProduct(Optional ByVal jan As Long = 4900000000011, Optional ByVal hinban As String = "AB-1",
                             Optional ByVal maker As Integer = 10, Optional ByVal ssdate As Integer = 20261118)
        ' The values are pasted into the SQL, so hinban must not contain a single quote.
        Sql("INSERT INTO SYOHN (KAISYA, TENPO, CD, HINBAN, NM, DKIN, UKIN, TEIKA, UKINS, COLOR, SSIZE, COLONO, SIZENO, MAKER, SIIRE, BUMON, KISETU, TANTO, CLASS, REPOT, SSDATE) " &
            "VALUES (1, 1, " & jan & ", '" & hinban & "', 'シャツ', 500, 1000, 1200, 1000, '', '', 1, 2, " & maker & ", 20, 1, 1, 7, 1, 1, " & ssdate & ")")
        ' Each product gets one purchase of 10 units on 20261120, which SearchTests counts in its
        ' totals.
        Sql("INSERT INTO SIIRE_J VALUES (1, 1, " & jan & ", 20261120, 10, 5000, 10000)")
    End Sub

    ''' <summary>Sends a left-button mouse event to a control at a client point, as the mouse does.</summary>
    Protected Shared Sub Mouse(ByVal target As Control, ByVal handler As String, ByVal pt As Point)
        ' handler names a protected Control method such as OnMouseDown. The event is one left
        ' click at pt, in the target's client coordinates.
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
        Pump()
    End Sub

    Protected Function HeaderCell(ByVal sortName As String) As GrapeCity.Win.MultiRow.ColumnHeaderCell
        Return Grid.ColumnHeaders(0).Cells.OfType(Of GrapeCity.Win.MultiRow.ColumnHeaderCell)().First(Function(c) c.SortCellName = sortName)
    End Function

    Protected Sub ClickHeader(ByVal sortName As String)
        Dim cell = HeaderCell(sortName)
        ' Aims at the centre of the header cell.
        Dim pt = cell.Location + New Size(cell.Size.Width \ 2, cell.Size.Height \ 2)
        Mouse(Grid, "OnMouseDown", pt)
        Mouse(Grid, "OnMouseClick", pt)
    End Sub

    ''' <summary>Clicks (and with twice, double-clicks) the first line of data row i.</summary>
    Protected Sub ClickRow(ByVal i As Integer, Optional ByVal twice As Boolean = False)
        ' Clicks x=60, and y = header height + i row heights + 10, which is 10 pixels into row i.
        ' For example, with a 30-pixel header and 20-pixel rows, row 2 is at y=30+40+10=80. This
        ' holds only while every row has the template's height.
        Dim pt As New Point(60, Grid.ColumnHeaders(0).Height + i * Grid.Template.Row.Height + 10)
        Mouse(Grid, "OnMouseDown", pt)
        Mouse(Grid, "OnMouseClick", pt)
        If twice Then Mouse(Grid, "OnMouseDoubleClick", pt)
    End Sub

    Protected Shared Function HinbanOrder() As String()
        ' Part numbers in gdtbMain's row order, which the sort test reads after each header click.
        Return gdtbMain.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("HINBAN"))).ToArray
    End Function

    ''' <summary>
    ''' Runs on the UI thread. It disposes the message timer, rethrows the first failure recorded by
    ''' an Answer action, then closes and disposes the form.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub()
                 Timers.ForEach(Sub(t) t.Dispose())
                 If Failures.Count > 0 Then Throw Failures(0)
                 If Form IsNot Nothing AndAlso Not Form.IsDisposed Then
                     Form.Close()
                     Form.Dispose()
                 End If
                 Pump()
             End Sub)
    End Sub
End Class
