Imports System.Diagnostics
Imports System.Reflection
Imports Lønn_kalkulator
Imports Lønn_kalkulator.My

' One test a job of shared/JOBS.md, through the program's own form as the program joins it.
' December 2026: Wednesday 2, Saturday 5, Thursday 10; January 2027: Wednesday 6.
Public Class JobTests
    ''' <summary>
    ''' Wed and Sat are in December 2026 and Jan in January 2027, so a test that shows December can
    ''' check that a shift outside the shown month stays in the data but is left out of the list and
    ''' the pay line.
    ''' </summary>
    Private Shared ReadOnly Wed As New Date(2026, 12, 2)
    Private Shared ReadOnly Sat As New Date(2026, 12, 5)
    Private Shared ReadOnly Jan As New Date(2027, 1, 6)

    ''' <summary>
    ''' Reads the "date" column of the rows of dt_lønn in table order, so an assertion on it checks
    ''' the order rows are kept in as well as which rows remain.
    ''' </summary>
    Private Shared Function Days(f As main) As Date()
        Return Ui.Rows(f).Cast(Of DataRow).Select(Function(r) CDate(r("date"))).ToArray()
    End Function

    ''' <summary>
    ''' A fresh start in an empty temp folder is expected to write ds_belvalor.xml naming the table
    ''' dt_lønn, hold no rows, and point the calendar and the current_m setting at today's month.
    ''' </summary>
    <Fact>
    Public Sub J1_start_writes_the_empty_data_file_and_shows_this_months_pay_line()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Assert.Contains("dt_lønn", File.ReadAllText("ds_belvalor.xml"))
                   Assert.Equal(0, Ui.Rows(f).Count)
                   Assert.Equal({Date.Now.Month, Date.Now.Year, Date.Now.Month}, {f.cal.ActiveMonth.Month, f.cal.ActiveMonth.Year, MySettings.Default.current_m})
                   ' MonthName runs on the worker thread that Ui.Run gives the nb-NO culture, the
                   ' same one the form formats with, so both sides give a name such as "desember".
                   Assert.Equal(MonthName(Date.Now.Month), Ui.Pay_line(f)(7))
                   Dim version As Version = Assembly.GetEntryAssembly().GetName().Version
                   ' The label is compared with the entry assembly's version cut to three parts;
                   ' the next assertion pins the program's own assembly at 1.0.9 on its own.
                   Assert.Equal("Versjon " & version.ToString(3), f.l_version.Text)
                   Assert.Equal("1.0.9", GetType(main).Assembly.GetName().Version.ToString(3))
                   ' Ui.Shown gets the text of each modal dialog the timer answers, so an empty
                   ' list means startup opened no dialog.
                   Assert.Empty(Ui.Shown)
               End Sub)
    End Sub

    ''' <summary>
    ''' Runs the built program twice as separate processes in one new temp folder; the second must
    ''' end by itself while the first keeps running.
    ''' </summary>
    <Fact>
    Public Sub J1_a_second_copy_exits_while_one_runs()
        Dim output As String = Path.GetDirectoryName(GetType(main).Assembly.Location)
        ' Climbs five folders from the test output to the repository root and takes the
        ' configuration from the output folder's parent; for an output ending in bin\Debug\net48
        ' this gives src\bin\Debug\net48\Lnnkalkulator.
        Dim launcher As String = Path.Combine(output, "..", "..", "..", "..", "..", "src", "bin", Path.GetFileName(Path.GetDirectoryName(output)), "net48", "Lnnkalkulator")
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lønn-" & Guid.NewGuid().ToString("N"))).FullName
        ' Both processes use this same start info, so they share the working folder and with it
        ' the path of the data file.
        Dim start As New ProcessStartInfo(launcher, """" & launcher & ".exe""") With {.WorkingDirectory = folder, .UseShellExecute = False}
        Using first As Process = Process.Start(start)
            Try
                Dim waited As Integer = 0
                ' Polls every 250 ms, for at most 60 s, until the first copy has written its data
                ' file, then waits 2 s more so that it is fully running before the second copy
                ' starts.
                While Not File.Exists(Path.Combine(folder, "ds_belvalor.xml")) AndAlso waited < 60000
                    Threading.Thread.Sleep(250)
                    waited += 250
                End While
                Threading.Thread.Sleep(2000)
                Using second As Process = Process.Start(start)
                    Assert.True(second.WaitForExit(60000))
                    Assert.Equal(0, second.ExitCode)
                End Using
                Assert.False(first.HasExited)
            Finally
                ' Kills the first copy even when an assertion fails, so no process outlives the
                ' test.
                first.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Ui.Add selects the day, puts the period text in cm_period and clicks the add button for "m"
    ''' or "k"; an empty period box is expected to give 5 and to show "5" afterwards.
    ''' </summary>
    <Fact>
    Public Sub J2_add_shift_uses_the_period_box_and_needs_a_day()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   ' Ui.Go sets Year and then Month, so the calendar raises MonthChanged twice,
                   ' the first time for the old month in 2026, before the click lets the form read
                   ' the month.
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m", "8")
                   Ui.Add(f, Sat, "k", "")
                   Assert.Equal({"m", "k"}, Ui.Rows(f).Cast(Of DataRow).Select(Function(r) CStr(r("vakt"))))
                   Assert.Equal({8, 5}, Ui.Rows(f).Cast(Of DataRow).Select(Function(r) CInt(r("period"))))
                   Assert.Equal({Wed, Sat}, Days(f))
                   Assert.Equal("5", f.cm_period.Text)
                   Assert.Equal(2, f.lv_info.Items.Count)
                   ' Field 0 of the pay line is the month's hours: 8 on Wednesday plus 5 on
                   ' Saturday gives 13.
                   Assert.Equal("13", Ui.Pay_line(f)(0))
                   ' With no selected day the add is expected to show "Velg dato!" and to add
                   ' nothing.
                   f.cal.SelectedDates.Clear()
                   f.cm_add_mv.PerformClick()
                   Assert.Equal({"Velg dato!"}, Ui.Shown)
                   Assert.Equal(2, Ui.Rows(f).Count)
                   ' A lone comma passes the key filter; the add shows the conversion error.
                   Ui.Add(f, Wed, "m", ",")
                   ' Each comma add opens one dialog, so Shown grows from 1 to 3 while the rows
                   ' stay at 2.
                   Ui.Add(f, Wed, "k", ",")
                   Assert.Equal(3, Ui.Shown.Count)
                   Assert.Equal(2, Ui.Rows(f).Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub J3_calendar_marks_m_k_and_two_shifts_on_a_day()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m")
                   Ui.Add(f, Sat, "k")
                   Ui.Add(f, Wed, "k")
                   Dim items = f.cal.Dates.Select(Function(i) (i.Date, i.BackColor1, i.Text, i.BoldedDate)).ToArray()
                   ' Every shift gets its own bold item in Dates, but a second shift on a day
                   ' already marked gets no colour or text there.
                   Assert.Equal({(Wed, Color.LightGreen, "m", True), (Sat, Color.Gray, "k", True), (Wed, Color.Empty, "", True)}, items)
                   ' The calendar's private dateInfo list is read by reflection, so the field name
                   ' must match; if it is renamed, GetField gives Nothing and the call fails. The
                   ' stub paints dateInfo after Dates, so the violet "m - k" covers the green of
                   ' that day.
                   Dim info = CType(GetType(Pabo.Calendar.MonthCalendar).GetField("dateInfo", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.cal), List(Of Pabo.Calendar.DateItem))
                   Assert.Equal({(Wed, Color.Violet, "m - k")}, info.Select(Function(i) (i.Date, i.BackColor1, i.Text)))
               End Sub)
    End Sub

    <Fact>
    Public Sub J4_shift_list_shows_the_months_shifts_in_date_order()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Sat, "k", "6")
                   Ui.Add(f, Jan, "m")
                   Ui.Add(f, Wed, "m")
                   Dim list = f.lv_info.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
                   ' The list is expected in date order and numbered from 1, although Saturday was
                   ' added first, and without the January shift; CStr formats the dates with the
                   ' thread's nb-NO culture, as the list must.
                   Assert.Equal({"1|" & CStr(Wed) & "|m|5|2", "2|" & CStr(Sat) & "|k|6|0"}, list)
               End Sub)
    End Sub

    <Fact>
    Public Sub J5_month_pay_counts_hours_supplements_and_tax_from_the_table()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m", "8")
                   Ui.Add(f, Sat, "k", "5")
                   Ui.Add(f, Jan, "m", "9")
                   ' 13 × 182,55 + 5 × 68 + 5 × 65 = 3038,15; the table's row 3000 taxes 516.
                   Assert.Equal({"13", "5", "5", "9", "3038", "516", "2522", "desember"}, Ui.Pay_line(f))
                   ' The income and tax table files are expected in the working folder once a pay
                   ' line has been worked out.
                   Assert.True(File.Exists("inntekt_f.txt") AndAlso File.Exists("skatt_f.txt"))
                   ' A new hourly rate is read when the calendar is clicked: 13 × 200,25 =
                   ' 2603,25, plus the same 340 and 325 as before, gives 3268,25, shown as 3268.
                   f.cm_tl.Text = "200,25"
                   Ui.Raise(f.cal, "OnClick", EventArgs.Empty)
                   Assert.Equal("3268", Ui.Pay_line(f)(4))
               End Sub)
    End Sub

    ''' <summary>
    ''' Each of the four boxes gets six key presses; only "a" and "." are expected to be marked
    ''' handled.
    ''' </summary>
    <Fact>
    Public Sub J6_rate_and_period_boxes_take_digits_comma_backspace_and_enter_only()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   For Each box In {f.cm_period, f.cm_tl, f.cm_kl, f.cm_hl}
                       For Each key In {"7"c, ","c, ChrW(Keys.Back), ChrW(Keys.Enter), "a"c, "."c}
                           Dim e As New KeyPressEventArgs(key)
                           Ui.Raise(box, "OnKeyPress", e)
                           Assert.Equal(key = "a"c Or key = "."c, e.Handled)
                       Next
                   Next
                   ' Two rejected keys in each of four boxes give 8 dialogs, all with the same
                   ' text.
                   Assert.Equal(8, Ui.Shown.Count)
                   Assert.All(Ui.Shown, Sub(text) Assert.Equal("Bare tall og ',' kan skrives her.", text))
               End Sub)
    End Sub

    <Fact>
    Public Sub J7_delete_removes_every_shift_of_the_selected_day()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m")
                   Ui.Add(f, Sat, "k")
                   Ui.Add(f, Wed, "k")
                   Ui.Add(f, Jan, "m")
                   Ui.Select_day(f, Wed)
                   f.remove_item.PerformClick()
                   Assert.Equal({Sat, Jan}, Days(f))
                   ' Both Wednesday shifts go, so December keeps only Saturday's 5 hours; the
                   ' January shift stays but is outside the shown month.
                   Assert.Equal("5", Ui.Pay_line(f)(0))
                   ' With no selected day the delete is expected to show "Velg en dato!" and
                   ' remove nothing.
                   f.cal.SelectedDates.Clear()
                   f.remove_item.PerformClick()
                   Assert.Equal({"Velg en dato!"}, Ui.Shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub J8_clear_month_removes_the_shown_months_shifts_on_yes_only()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Dim last_year As New Date(2025, 12, 3)
                   ' Three shifts fall in December 2026 (the 2nd, 5th and 10th), one in January
                   ' 2027 and one in December 2025, so only the year tells the last one apart from
                   ' the shown month.
                   For Each day In {Wed, Jan, Sat, last_year, Wed.AddDays(8)}
                       Ui.Add(f, day, "m")
                   Next
                   ' The queued answer is taken by the next modal dialog, so "No" must keep all
                   ' five rows.
                   Ui.Answers.Enqueue("No")
                   f.cm_clear_c.PerformClick()
                   Assert.Equal(5, Ui.Rows(f).Count)
                   Ui.Answers.Enqueue("Yes")
                   f.cm_clear_c.PerformClick()
                   ' Only the shifts of December 2026 go; December of another year stays, and the
                   ' rows left keep their insertion order.
                   Assert.Equal({Jan, last_year}, Days(f))
                   Assert.Equal(0, f.lv_info.Items.Count)
                   Assert.Equal("0", Ui.Pay_line(f)(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub J9_reset_removes_all_shifts()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m")
                   Ui.Add(f, Jan, "k")
                   Ui.Answers.Enqueue("Yes")
                   f.cm_reset.PerformClick()
                   ' Reset with "Yes" is expected to empty the table even of shifts outside the
                   ' shown month, together with the list and the calendar marks.
                   Assert.Equal(0, Ui.Rows(f).Count)
                   Assert.Equal(0, f.lv_info.Items.Count)
                   Assert.Equal(0, f.cal.Dates.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub J10_totals_count_all_months_with_a_flat_tax()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Dim month_line = Ui.Pay_line(f)
                   f.cm_total.PerformClick()
                   ' With no shifts the total button is expected to leave the line exactly as it
                   ' was, month name included, unlike the totals below, which show "1 - 12".
                   Assert.Equal(month_line, Ui.Pay_line(f))
                   Ui.Add(f, Wed, "m", "8")
                   Ui.Add(f, Sat, "k", "5")
                   Ui.Add(f, Jan, "m", "4")
                   f.cm_total.PerformClick()
                   ' 17 × 182,55 + 5 × 68 + 5 × 65 = 3768,35; 17,2 % of 3768 is 648,096.
                   Assert.Equal({"17", "5", "5", " - ", "3768", "648", "3119", "1 - 12"}, Ui.Pay_line(f))
               End Sub)
    End Sub

    ''' <summary>
    ''' A fresh folder has no backup, so restore is expected to be off with the tip "No backup"
    ''' until a backup is made.
    ''' </summary>
    <Fact>
    Public Sub J11_backup_then_restore_brings_the_backup_back()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Assert.False(f.cm_restore.Enabled)
                   Assert.Equal("No backup", f.cm_restore.ToolTipText)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m")
                   Ui.Answers.Enqueue("Yes")
                   f.cm_backup.PerformClick()
                   Assert.True(f.cm_restore.Enabled)
                   ' The tip is expected to be the backup file's last write time in the working
                   ' folder, formatted with the nb-NO culture.
                   Assert.Equal(File.GetLastWriteTime("B_ds_belvalor.xml").ToString(), f.cm_restore.ToolTipText)
                   Ui.Add(f, Sat, "k")
                   Ui.Answers.Enqueue("Yes")
                   ' Saturday was added after the backup, so restoring with "Yes" must bring back
                   ' only Wednesday.
                   f.cm_restore.PerformClick()
                   Assert.Equal({Wed}, Days(f))
                   Assert.Equal(1, f.lv_info.Items.Count)
                   ' Sync on with restore still enabled: the sync folder holds no backup.
                   MySettings.Default.link_synkron = Directory.CreateDirectory("sync").FullName
                   f.cm_synkron_enable.PerformClick()
                   Ui.Answers.Enqueue("Yes")
                   f.cm_restore.PerformClick()
                   Assert.Equal({Wed}, Days(f))
                   Assert.StartsWith("Could not find file", Ui.Shown.Last())
               End Sub)
    End Sub

    ''' <summary>
    ''' Sync is turned on and pointed at a new temp folder; after the form closes, both the data
    ''' file and its backup are expected in that folder.
    ''' </summary>
    <Fact>
    Public Sub J12_sync_folder_holds_the_data_and_backup_files()
        Dim sync As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "lønn-sync-" & Guid.NewGuid().ToString("N"))).FullName
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   f.cm_synkron_enable.PerformClick()
                   Assert.True(MySettings.Default.synkron And f.cm_link.Enabled And f.cm_synkron.Checked)
                   MySettings.Default.link_synkron = sync
                   ' The folder is put in the setting before the link button is clicked, and the
                   ' test expects the click to leave it unchanged.
                   f.cm_link.PerformClick()
                   Assert.Equal(sync, MySettings.Default.link_synkron)
                   Assert.Equal("No backup", f.cm_restore.ToolTipText)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m")
                   Ui.Answers.Enqueue("Yes")
                   f.cm_backup.PerformClick()
                   f.Close()
               End Sub)
        Assert.True(File.Exists(Path.Combine(sync, "B_ds_belvalor.xml")))
        Assert.True(File.Exists(Path.Combine(sync, "ds_belvalor.xml")))
        ' fresh:=False keeps the working folder and the settings, so the program starts again with
        ' sync on and this folder, and must find the shift and the backup there.
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Assert.Equal({Wed}, Days(f))
                   Assert.True(f.cm_restore.Enabled)
               End Sub, fresh:=False)
    End Sub

    ''' <summary>
    ''' Closing the form is expected to save the data so that a start in the same folder reads it
    ''' back.
    ''' </summary>
    <Fact>
    Public Sub J13_closing_saves_the_data_and_the_next_start_reads_it_back()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m")
                   Ui.Add(f, Sat, "k")
                   f.Close()
               End Sub)
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Assert.Equal({Wed, Sat}, Days(f))
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed.AddDays(1), "m")
                   ' The ids are expected to go on from the loaded rows as 0, 1 and 2 rather than
                   ' starting over.
                   Assert.Equal({0, 1, 2}, Ui.Rows(f).Cast(Of DataRow).Select(Function(r) CInt(r("id"))))
                   Assert.Equal(3, f.lv_info.Items.Count)
                   Assert.Empty(Ui.Shown)
               End Sub, fresh:=False)
    End Sub

    <Fact>
    Public Sub J14_month_navigation_follows_the_arrows_and_the_footer_goes_back()
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Go(f, 2026, 12)
                   Ui.Add(f, Wed, "m")
                   Ui.Add(f, Jan, "k")
                   ' In the stub, y = 5 lies in the 36-pixel header and x = Width − 5 lies in the
                   ' right 40-pixel arrow, so this shows the next month: December 2026 plus one
                   ' month gives January 2027. No day cell is hit, as the cells start 62 pixels
                   ' down.
                   Ui.Raise(f.cal, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, f.cal.Width - 5, 5, 0))
                   ' The click after the arrow lets the form read the new month, store it in
                   ' current_m and rebuild the list and the pay line.
                   Ui.Raise(f.cal, "OnClick", EventArgs.Empty)
                   Assert.Equal({1, 2027, 1}, {f.cal.ActiveMonth.Month, f.cal.ActiveMonth.Year, MySettings.Default.current_m})
                   Assert.Equal("k", f.lv_info.Items.Cast(Of ListViewItem).Single().SubItems(2).Text)
                   Assert.Equal("januar", Ui.Pay_line(f)(7))
                   ' The second arrow goes on to February 2027, which holds no shift, so the list
                   ' is empty.
                   Ui.Raise(f.cal, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, f.cal.Width - 5, 5, 0))
                   Ui.Raise(f.cal, "OnClick", EventArgs.Empty)
                   Assert.Equal(0, f.lv_info.Items.Count)
                   ' y = Height − 5 falls in the stub's 30-pixel footer, which raises
                   ' FooterDoubleClick; the form is expected to go back to today's month.
                   Ui.Raise(f.cal, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 20, f.cal.Height - 5, 0))
                   Assert.Equal({Date.Now.Month, Date.Now.Year, Date.Now.Month}, {f.cal.ActiveMonth.Month, f.cal.ActiveMonth.Year, MySettings.Default.current_m})
                   Assert.Equal(MonthName(Date.Now.Month), Ui.Pay_line(f)(7))
                   Assert.Empty(Ui.Shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub J15_reminder_shows_tomorrows_shift_once_with_sound_on()
        Ui.Run(Sub(f)
                   ' The sound setting is set before Started so that the form reads it when it
                   ' loads and checks the sound menu item.
                   MySettings.Default.lyd_notifi = True
                   Ui.Started(f)
                   Assert.True(f.cm_lyd_notifi.Checked)
                   Ui.Add(f, Date.Today.AddDays(1), "m")
                   f.Check_notifi()
                   Dim alarm As Run_alarm = Ui.Alarm()
                   Assert.Equal({"Beskjed", "vakt: m", CStr(Date.Today.AddDays(1))}, {alarm.Text, alarm.msg_title.Text, alarm.msg_date.Text})
                   Assert.Equal(Color.LimeGreen, alarm.BackColor)
                   ' While the reminder is open the reminder timer is expected to be off.
                   Assert.False(f.Timer_not.Enabled)
                   alarm.bt_ok.PerformClick()
                   ' OK on the reminder is expected to set the shift's capture flag, and the next
                   ' check then opens no reminder for it.
                   Assert.True(CBool(Ui.Rows(f)(0)("capture")))
                   f.Check_notifi()
                   Assert.Null(Ui.Alarm())
                   Assert.Empty(Ui.Shown)
               End Sub)
    End Sub
End Class
