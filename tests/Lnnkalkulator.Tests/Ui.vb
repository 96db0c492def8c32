Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports Lønn_kalkulator
Imports Lønn_kalkulator.My

' Runs a test on a thread of its own, as the program's UI thread: My.Forms keeps one default form
' a thread, so every test gets a new main and Run_alarm, in a new working folder, with nb-NO
' culture and the settings at their defaults. Dialogs that open meanwhile are answered with the
' button texts queued in Answers ("OK" when none is queued), and their texts land in Shown.
Public Module Ui
    Public ReadOnly Answers As New Queue(Of String)
    Public ReadOnly Shown As New List(Of String)

    ' fresh False starts the program again in the last test's folder, with its settings.
    Public Sub Run(body As Action(Of main), Optional fresh As Boolean = True)
        Dim failure As Exception = Nothing
        If fresh Then
            Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lønn-" & Guid.NewGuid().ToString("N"))).FullName
            MySettings.Default.synkron = False
            MySettings.Default.link_synkron = ""
            MySettings.Default.lyd_notifi = False
        End If
        Answers.Clear()
        Shown.Clear()
        Dim worker As New Thread(
            Sub()
                Thread.CurrentThread.CurrentCulture = New CultureInfo("nb-NO")
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler timer.Tick, AddressOf AnswerDialogs
                timer.Start()
                Try
                    body(MyProject.Forms.main)
                Catch ex As Exception
                    failure = ex
                Finally
                    timer.Stop()
                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                        open.Dispose()
                    Next
                End Try
            End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        If Not worker.Join(120000) Then Throw New TimeoutException("the test's UI thread did not end")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ' The program's own form, shown, so that Main_Load has run.
    Public Function Started(f As main) As main
        f.Show()
        Return f
    End Function

    ' Shows the month as the calendar's arrows do, then clicks the calendar.
    Public Sub Go(f As main, year As Integer, month As Integer)
        f.cal.ActiveMonth.Year = year
        f.cal.ActiveMonth.Month = month
        Raise(f.cal, "OnClick", EventArgs.Empty)
    End Sub

    Public Function Alarm() As Run_alarm
        Return Application.OpenForms.OfType(Of Run_alarm)().SingleOrDefault()
    End Function

    Public Sub Select_day(f As main, day As Date)
        f.cal.SelectedDates.Clear()
        f.cal.SelectedDates.Add(day)
    End Sub

    Public Sub Add(f As main, day As Date, vakt As String, Optional period As String = "5")
        Select_day(f, day)
        f.cm_period.Text = period
        If vakt = "m" Then f.cm_add_mv.PerformClick() Else f.cm_add_kv.PerformClick()
    End Sub

    Public Function Rows(f As main) As DataRowCollection
        Return f.ds_belvalor.Tables("dt_lønn").Rows
    End Function

    Public Function Pay_line(f As main) As String()
        Return f.lv.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
    End Function

    ' Raises a protected On... event method of a control, as the window system would.
    Public Sub Raise(target As Object, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
            Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Shown.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
            Dim answer As String = If(Answers.Count > 0, Answers.Dequeue(), "OK")
            Buttons(dialog).First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
        Next
    End Sub

    Private Function Buttons(parent As Control) As IEnumerable(Of Button)
        Return parent.Controls.OfType(Of Button)().Concat(parent.Controls.Cast(Of Control).SelectMany(AddressOf Buttons))
    End Function
End Module
