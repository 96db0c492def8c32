' Keeps a log of shifts in a Windows Forms window. Each shift is a row in the dt_lønn table of one
' DataSet, which is read from ds_belvalor.xml at start and written back on close, either next to
' the program or in a chosen sync folder. Handlers that add, remove or clear rows then call
' Update_calendar, Update_Listview and Inntekt_prosess to redraw the calendar marks, the shift
' list and the pay summary. The shift list and the month label use the month saved in
' My.Settings.current_m, while the year and the summary's month come from the calendar's active
' month. Backup and restore copy the DataSet to and from B_ds_belvalor.xml in the same folder, and
' a timer looks for rows dated tomorrow whose capture flag is false.
Imports System.IO
Imports Microsoft.Win32
Imports Pabo.Calendar

''' <summary>
''' ds_belvalor is the form's only data store: every handler reads or changes its dt_lønn table in
''' place, and only Main_Closing and Cm_backup_Click write it to disk.
''' </summary>
Public Class main

    'Atributter
    Public ds_belvalor As New DataSet


    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Counts running processes with this executable's module name, so a second copy finds two
        ' and exits before it loads any data file.
        If Process.GetProcessesByName(System.IO.Path.GetFileNameWithoutExtension(Process.GetCurrentProcess.MainModule.ModuleName)).Length > 1 Then
            Application.Exit()
            Exit Sub
        End If


        'Lv settings
        lv.View = View.Details
        lv.GridLines = False
        lv_info.View = View.Details
        lv_info.GridLines = True

        ' The sync checkbox and the folder-link item follow the saved synkron flag, and the link
        ' item can be used only while sync is on.
        cm_synkron_enable.Checked = My.Settings.synkron
        cm_link.Enabled = My.Settings.synkron

        If My.Settings.synkron = True Then
            Dim s_dir As String = My.Settings.link_synkron
            cm_link.ToolTipText = s_dir

            Dim link As String = s_dir + "\" + "ds_belvalor.xml"
            Dim fi_link As New FileInfo(link)


            ' A missing data file is created first through func.Write_default_Dataset and
            ' WriteXml, so the ReadXml that follows has a file with a schema to load.
            If fi_link.Exists = False Then
                func.Write_default_Dataset()
                ds_belvalor.WriteXml(s_dir + "\" + "ds_belvalor.xml", XmlWriteMode.WriteSchema)
            End If

            ds_belvalor.ReadXml(s_dir + "\" + "ds_belvalor.xml", XmlReadMode.ReadSchema)

            Dim back As String = s_dir + "\" + "B_ds_belvalor.xml"
            Dim fi As New FileInfo(back)

            ' With no backup file the restore item is disabled until Cm_backup_Click or
            ' Cm_link_Click enables it again.
            If fi.Exists Then
                cm_restore.ToolTipText = fi.LastWriteTime.ToString
            Else
                cm_restore.ToolTipText = "No backup"
                cm_restore.Enabled = False
            End If

        End If

        If My.Settings.synkron = False Then
            ' With sync off these names are relative, so they resolve against the process's
            ' current working directory.
            Dim back As String = "B_ds_belvalor.xml"
            Dim fi As New FileInfo(back)


            Dim fis As New FileInfo("ds_belvalor.xml")

            If fis.Exists = False Then
                func.Write_default_Dataset()
                ds_belvalor.WriteXml("ds_belvalor.xml", XmlWriteMode.WriteSchema)
            End If

            ds_belvalor.ReadXml("ds_belvalor.xml", XmlReadMode.ReadSchema)


            If fi.Exists Then
                cm_restore.ToolTipText = fi.LastWriteTime.ToString
            Else
                cm_restore.ToolTipText = "No backup"
                cm_restore.Enabled = False
            End If

        End If

        cm_synkron.Checked = My.Settings.synkron



        cm_lyd_notifi.Checked = My.Settings.lyd_notifi


        'calender
        cal.ActiveMonth.Year = Date.Now.Year
        cal.ActiveMonth.Month = Date.Now.Month
        ' The calendar is set to the current month before the three refreshes because
        ' Inntekt_prosess filters rows by cal.ActiveMonth.
        Update_calendar()
        Update_Listview()
        Inntekt_prosess()


        ' The timer is started only after the data is loaded, since each tick runs Check_notifi
        ' over dt_lønn.
        Timer_not.Enabled = True
        Timer_not.Start()


        'Load Version label
        l_version.Text = "Versjon " + My.Application.Info.Version.Major.ToString + "." +
                                       My.Application.Info.Version.Minor.ToString + "." +
                                       My.Application.Info.Version.Build.ToString

    End Sub

    ''' <summary>
    ''' Adds one "m" row for the selected day, with the hours typed in cm_period.
    ''' </summary>
    Private Sub Cm_add_mv_Click(sender As Object, e As EventArgs) Handles cm_add_mv.Click
        'add m_vakt

        Dim h As Integer

        Try
            If String.IsNullOrEmpty(cm_period.Text) Then
                h = 5
            Else
                ' An empty box gives 5 hours. Text that CInt cannot convert throws, and the Catch
                ' shows the message without adding a row.
                h = CInt(cm_period.Text)
            End If


            If cal.SelectedDates.Count <> 0 Then
                Dim dr As DataRow = ds_belvalor.Tables("dt_lønn").NewRow()
                ' Only the first selected date is used, even when several are selected.
                dr.Item("date") = cal.SelectedDates.Item(0)
                dr.Item("period") = h
                dr.Item("vakt") = "m"
                'add row to table
                ds_belvalor.Tables("dt_lønn").Rows.Add(dr)

                ' All three views are redrawn so the new row shows in the list, on the calendar
                ' and in the pay totals.
                Update_Listview()
                Update_calendar()
                Inntekt_prosess()

                cm_period.Text = "5"
            Else
                MsgBox("Velg dato!", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as Cm_add_mv_Click, but with vakt "k", which Inntekt_prosess also adds to the
    ''' second total and Update_calendar paints gray.
    ''' </summary>
    Private Sub Cm_add_kv_Click(sender As Object, e As EventArgs) Handles cm_add_kv.Click
        'add k_vakt

        Dim h As Integer

        Try
            If String.IsNullOrEmpty(cm_period.Text) Then
                h = 5
            Else
                h = CInt(cm_period.Text)
            End If


            If cal.SelectedDates.Count <> 0 Then
                Dim dr As DataRow = ds_belvalor.Tables("dt_lønn").NewRow()
                dr.Item("date") = cal.SelectedDates.Item(0)
                dr.Item("period") = h
                dr.Item("vakt") = "k"
                'add row to table
                ds_belvalor.Tables("dt_lønn").Rows.Add(dr)

                Update_Listview()
                Update_calendar()
                Inntekt_prosess()

                cm_period.Text = "5"
            Else
                MsgBox("Velg dato!", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Public Sub Update_calendar()

        Dim date_cell As Date
        Dim vakt_cell As String

        Dim result_compare As Boolean

        Dim checked_list As New List(Of Date)

        ' Every mark is cleared and then rebuilt from all rows of every month, so deleted rows
        ' leave no stale marks.
        Me.cal.Dates.Clear()
        Me.cal.ResetDateInfo()
        Me.cal.ResetText()
        Me.cal.Update()
        Me.cal.Refresh()

        Try


            For h = 0 To ds_belvalor.Tables("dt_lønn").Rows.Count - 1 Step 1

                date_cell = ds_belvalor.Tables("dt_lønn").Rows(h)("date")
                vakt_cell = ds_belvalor.Tables("dt_lønn").Rows(h)("vakt")


                Dim i As New Pabo.Calendar.DateItem()

                ' checked_list holds each date already seen. For example, an "m" row and then a
                ' "k" row on the same day: the first row paints green, and the second row finds
                ' the date and adds a violet "m - k" entry.
                result_compare = checked_list.Contains(date_cell)
                checked_list.Add(date_cell)

                i.Date = date_cell
                i.BoldedDate = True

                ' A repeated date, or a vakt other than m or k, still gets a bold item, but one
                ' with no colour or text.
                If Not result_compare And vakt_cell = "m" Then

                    i.BackColor1 = Color.LightGreen
                    i.Text = "m"

                ElseIf Not result_compare And vakt_cell = "k" Then

                    i.BackColor1 = Color.Gray
                    i.Text = "k"

                End If

                cal.Dates.Add(i)

                If result_compare Then

                    Dim i2 As New Pabo.Calendar.DateItem()

                    i2.Date = date_cell
                    i2.BoldedDate = True
                    i2.BackColor1 = Color.Violet
                    i2.Text = "m - k"
                    result_compare = False

                    cal.AddDateInfo(i2)

                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.cal.Update()
        Me.cal.Refresh()

    End Sub

    ''' <summary>
    ''' Saves to the same place Main_Load reads from, chosen by synkron at closing time, so
    ''' switching sync during a session changes where the data is saved. A failed write is shown,
    ''' but the close goes on.
    ''' </summary>
    Private Sub Main_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'auto-save
        Try

            If My.Settings.synkron Then
                ds_belvalor.WriteXml(My.Settings.link_synkron + "\" + "ds_belvalor.xml", XmlWriteMode.WriteSchema)
            Else
                ds_belvalor.WriteXml("ds_belvalor.xml", XmlWriteMode.WriteSchema)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    'FUNKSJONSKALL

    Public Sub Inntekt_prosess()


        ' Builds the one-row summary in lv for the month shown on the calendar.
        Try




            'prosess
            Dim Work_day As Single
            Dim Kv_day As Single
            Dim He_day As Single


            For j = 0 To ds_belvalor.Tables("dt_lønn").Rows.Count - 1 Step 1
                Dim date_cell As Date = ds_belvalor.Tables("dt_lønn").Rows(j)("date")

                ' Each matching row's hours go into Work_day; "k" rows also go into Kv_day and
                ' Saturday or Sunday rows also into He_day, so one row can count in all three.
                If date_cell.Month = cal.ActiveMonth.Month And date_cell.Year = cal.ActiveMonth.Year Then

                    Work_day = Work_day + ds_belvalor.Tables("dt_lønn").Rows(j)("period")

                    If ds_belvalor.Tables("dt_lønn").Rows(j)("vakt") = "k" Then
                        Kv_day = Kv_day + ds_belvalor.Tables("dt_lønn").Rows(j)("period")

                    End If

                    If date_cell.DayOfWeek = DayOfWeek.Sunday Or date_cell.DayOfWeek = DayOfWeek.Saturday Then
                        He_day = He_day + ds_belvalor.Tables("dt_lønn").Rows(j)("period")

                    End If

                End If

            Next

            ' Assigning a Single to an Integer rounds to the nearest whole number, with halves
            ' going to the even number.
            Dim work_day2 As Integer = Work_day
            Dim s_he As Integer = He_day
            Dim s_kv As Integer = Kv_day

            ' Empty rate boxes are filled with defaults, and the defaults stay in the boxes
            ' afterwards.
            If String.IsNullOrEmpty(cm_tl.Text) Then
                cm_tl.Text = "182,55"
            End If
            If String.IsNullOrEmpty(cm_kl.Text) Then
                cm_kl.Text = "68"
            End If
            If String.IsNullOrEmpty(cm_hl.Text) Then
                cm_hl.Text = "65"
            End If

            ' Convert.ToSingle parses with the current culture, so "182,55" reads as 182.55 only
            ' where the comma is the decimal separator.
            Work_day = Work_day * Convert.ToSingle(cm_tl.Text)
            Kv_day = Kv_day * Convert.ToSingle(cm_kl.Text)
            He_day = He_day * Convert.ToSingle(cm_hl.Text)

            ' Example with the default rates: a five-hour "k" shift on a Saturday gives 5 × 182.55
            ' + 5 × 68 + 5 × 65 = 1577.75, stored as 1578.
            Dim inntekt As Integer = Work_day + Kv_day + He_day

            Dim prosent As Integer


            ' The hours become a percentage of 150. For example, 75 hours gives 50, and 100 hours
            ' gives 66.67, stored as 67.
            prosent = work_day2 * 100 / 150

            ' Eight values fill lv's eight columns in order: hours, evening hours, weekend hours,
            ' %, gross, tax, net and month. Net pay is gross pay minus the value returned by
            ' Skatt_prosess for the same gross. The month label comes from the saved setting
            ' written in Cal_MonthChanged, not from the calendar itself.
            Dim list_item As String() = {work_day2.ToString, s_kv.ToString, s_he.ToString, prosent.ToString, inntekt.ToString,
                                         func.Skatt_prosess(inntekt).ToString,
                                         (inntekt - func.Skatt_prosess(inntekt)).ToString,
                                         MonthName(My.Settings.current_m)}

            Dim lvitem As New ListViewItem(list_item)
            ' lv always holds a single summary row, which is replaced on each call.
            lv.Items.Clear()
            lv.Items.Add(lvitem)

            ' Also rebuilds lv_info, so callers get both lists refreshed.
            Update_Listview()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' After confirmation, deletes the rows in month current_m of the calendar's year. The three
    ''' refreshes run even when the answer is No.
    ''' </summary>
    Private Sub Cm_clear_Click(sender As Object, e As EventArgs) Handles cm_clear_c.Click

        Dim cell_date_2 As Date
        Dim slett_liste As New List(Of Integer)

        Try
            Dim res As MsgBoxResult = MsgBox("Vil du slette nåværende måneds kalender?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question)
            If res = MsgBoxResult.Yes Then
                For j = 0 To ds_belvalor.Tables("dt_lønn").Rows.Count - 1 Step 1
                    cell_date_2 = ds_belvalor.Tables("dt_lønn").Rows(j)("date")

                    If cell_date_2.Month = My.Settings.current_m And cell_date_2.Year = cal.ActiveMonth.Year Then

                        slett_liste.Add(j)

                    End If


                Next


                For s As Integer = 0 To slett_liste.Count - 1 Step 1
                    ' The indices were collected in ascending order, and each removal shifts later
                    ' rows down by one, so s is subtracted. For example, indices 2, 5 and 6 are
                    ' removed as 2, 4 and 4.
                    ds_belvalor.Tables("dt_lønn").Rows.RemoveAt(slett_liste(s) - s)
                Next

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Update_Listview()
        Update_calendar()
        Inntekt_prosess()
    End Sub

    ''' <summary>
    ''' Fills lv_info with the rows for month current_m and year cal.ActiveMonth.Year, sorted by
    ''' date and numbered from 1.
    ''' </summary>
    Public Sub Update_Listview()

        Dim Rows_Lønn, inds As Integer

        Try
            lv_info.Items.Clear()
            If ds_belvalor.Tables("dt_lønn").Rows.Count <> 0 Then

                For cell_row = 0 To ds_belvalor.Tables("dt_lønn").Rows.Count - 1 Step 1
                    Dim date_cell As Date = ds_belvalor.Tables("dt_lønn").Rows(cell_row)("date")
                    If My.Settings.current_m = date_cell.Month And date_cell.Year = cal.ActiveMonth.Year Then
                        Rows_Lønn = Rows_Lønn + 1
                    End If

                Next


                ' Visual Basic arrays are declared by their upper bound, so count minus one gives
                ' exactly one slot per row; for example, 3 rows give bound 2.
                If Rows_Lønn > 0 Then
                    Rows_Lønn = Rows_Lønn - 1
                End If

                'Sorting liste_id
                Dim dates_lønn_showing(Rows_Lønn) As Date
                Dim Liste_Lønn_Sort(Rows_Lønn) As Integer
                ' Maps each row's id to its table index. Add throws on a repeated id, and the
                ' Catch then ends the listing with a message.
                Dim lønn_dictlistview As New SortedList()

                For cell_row = 0 To ds_belvalor.Tables("dt_lønn").Rows.Count - 1 Step 1
                    Dim date_cell As Date = ds_belvalor.Tables("dt_lønn").Rows(cell_row)("date")
                    If My.Settings.current_m = date_cell.Month And date_cell.Year = cal.ActiveMonth.Year Then
                        dates_lønn_showing(inds) = date_cell
                        Liste_Lønn_Sort(inds) = ds_belvalor.Tables("dt_lønn").Rows(cell_row)("id")
                        lønn_dictlistview.Add(ds_belvalor.Tables("dt_lønn").Rows(cell_row)("id"), cell_row)
                        inds = inds + 1
                    End If

                Next

                ' Sorts the dates and moves the ids in step with them, so Liste_Lønn_Sort ends up
                ' in date order.
                Array.Sort(dates_lønn_showing, Liste_Lønn_Sort)

                'Printing Lønn
                Dim index_Lønn, index_Lønn_row As Integer


                ' Only the inds filled entries are printed; an empty month leaves one unfilled slot.
                For cell_row = 0 To inds - 1 Step 1

                    ' Turns the sorted id back into its dt_lønn row index through the SortedList.
                    index_Lønn = lønn_dictlistview.IndexOfKey(Liste_Lønn_Sort(cell_row))

                    index_Lønn_row = lønn_dictlistview.Values(index_Lønn)


                    ' Columns: running number, date, vakt, period and id.
                    Dim cell As String() = {(cell_row + 1).ToString,
                                            ds_belvalor.Tables("dt_lønn").Rows(index_Lønn_row)("date"),
                                            ds_belvalor.Tables("dt_lønn").Rows(index_Lønn_row)("vakt"),
                                            ds_belvalor.Tables("dt_lønn").Rows(index_Lønn_row)("period"),
                                            ds_belvalor.Tables("dt_lønn").Rows(index_Lønn_row)("id")
                                           }

                    Dim lvitem_lønn As New ListViewItem(cell)
                    lv_info.Items.Add(lvitem_lønn)
                Next

                If inds = 0 Then
                    lv_info.Items.Clear()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Removes every row whose date equals the first selected date, so both rows of an "m - k" day
    ''' are deleted.
    ''' </summary>
    Private Sub Remove_item_Click(sender As Object, e As EventArgs) Handles remove_item.Click
        ' Remove item

        Dim cell_date As Date
        Dim slett_liste As New List(Of Integer)

        Try


            If cal.SelectedDates.Count <> 0 Then

                For j = 0 To ds_belvalor.Tables("dt_lønn").Rows.Count - 1 Step 1
                    cell_date = ds_belvalor.Tables("dt_lønn").Rows(j)("date")

                    If Date.Compare(cal.SelectedDates.Item(0), cell_date) = 0 Then
                        slett_liste.Add(j)
                    End If

                Next

                For s As Integer = 0 To slett_liste.Count - 1 Step 1
                    ' Uses the same shifted-index removal as Cm_clear_Click.
                    ds_belvalor.Tables("dt_lønn").Rows.RemoveAt(slett_liste(s) - s)
                Next

                Update_calendar()
                Update_Listview()
                Inntekt_prosess()

            Else
                MsgBox("Velg en dato!", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only the month number is stored; Update_Listview and Cm_clear_Click take the year from the
    ''' calendar when they run.
    ''' </summary>
    Private Sub Cal_MonthChanged(ByVal sender As Object, ByVal e As Pabo.Calendar.MonthChangedEventArgs) Handles cal.MonthChanged
        My.Settings.current_m = e.Month
    End Sub

    ''' <summary>
    ''' Reloads the DataSet from B_ds_belvalor.xml in the folder chosen by synkron.
    ''' </summary>
    Private Sub Cm_restore_Click(sender As Object, e As EventArgs) Handles cm_restore.Click
        'restore old data

        Try

            Dim s_syn_res As String = Nothing
            Dim dir_res As String

            If My.Settings.synkron Then
                dir_res = My.Settings.link_synkron + "\" + "B_ds_belvalor.xml"
            Else
                dir_res = "B_ds_belvalor.xml"
            End If

            Dim info_b As New FileInfo(dir_res)

            If info_b.Exists Then
                ' Without a backup, s_syn_res stays Nothing, and the prompt shows nothing after
                ' "siste data:".
                s_syn_res = info_b.LastWriteTime.ToString + " @ " + vbNewLine + info_b.DirectoryName
            End If

            Dim res As MsgBoxResult = MsgBox("Vil du restore siste data? " + vbNewLine + "siste data: " + s_syn_res, MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Restore data")

            If res = MsgBoxResult.Yes Then
                If My.Settings.synkron Then
                    ' Reset drops the current tables and schema first. Without it, ReadXml would
                    ' merge the backup into the rows already loaded instead of replacing them. With
                    ' no backup file the data stays, and ReadXml's error is shown.
                    If info_b.Exists Then ds_belvalor.Reset()
                    ds_belvalor.ReadXml(My.Settings.link_synkron + "\" + "B_ds_belvalor.xml", XmlReadMode.ReadSchema)
                    Update_Listview()
                    Update_calendar()
                    Inntekt_prosess()

                Else
                    If info_b.Exists Then ds_belvalor.Reset()
                    ds_belvalor.ReadXml("B_ds_belvalor.xml", XmlReadMode.ReadSchema)
                    Update_Listview()
                    Update_calendar()
                    Inntekt_prosess()

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' After confirmation, overwrites B_ds_belvalor.xml with the current rows and schema, then
    ''' enables restore with the file's write time.
    ''' </summary>
    Private Sub Cm_backup_Click(sender As Object, e As EventArgs) Handles cm_backup.Click
        'backup data


        Try
            Dim res As MsgBoxResult = MsgBox("Vil du skape backup?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Backup data")

            If res = MsgBoxResult.Yes Then

                If My.Settings.synkron = False Then
                    ds_belvalor.WriteXml("B_ds_belvalor.xml", XmlWriteMode.WriteSchema)

                    cm_restore.Enabled = True
                    Dim info As New FileInfo("B_ds_belvalor.xml")
                    cm_restore.ToolTipText = info.LastWriteTime.ToString

                Else
                    ds_belvalor.WriteXml(My.Settings.link_synkron + "\" + "B_ds_belvalor.xml", XmlWriteMode.WriteSchema)
                    cm_restore.Enabled = True
                    Dim info As New FileInfo(My.Settings.link_synkron + "\" + "B_ds_belvalor.xml")
                    cm_restore.ToolTipText = info.LastWriteTime.ToString

                End If

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Computes the same three sums and rates as Inntekt_prosess, but over every row of every month
    ''' and year.
    ''' </summary>
    Public Sub Total_works()

        'prosess
        Dim Work_day As Single
        Dim Kv_day As Single
        Dim He_day As Single
        Dim date_cell As Date
        Dim liste_del As New List(Of Integer)

        Try
            For j = 0 To ds_belvalor.Tables("dt_lønn").Rows.Count - 1 Step 1
                date_cell = ds_belvalor.Tables("dt_lønn").Rows(j)("date")

                ' liste_del collects month numbers only; for example, rows in months 3 and 7 give
                ' the label "1 - 7", whatever their years.
                liste_del.Add(date_cell.Month)

                Work_day = Work_day + ds_belvalor.Tables("dt_lønn").Rows(j)("period")

                If ds_belvalor.Tables("dt_lønn").Rows(j)("vakt") = "k" Then
                    Kv_day = Kv_day + ds_belvalor.Tables("dt_lønn").Rows(j)("period")

                End If

                If date_cell.DayOfWeek = DayOfWeek.Sunday Or date_cell.DayOfWeek = DayOfWeek.Saturday Then
                    He_day = He_day + ds_belvalor.Tables("dt_lønn").Rows(j)("period")

                End If

            Next

            Dim work_day2 As Integer = Work_day
            Dim s_he As Integer = He_day
            Dim s_kv As Integer = Kv_day

            If String.IsNullOrEmpty(cm_tl.Text) Then
                cm_tl.Text = "182,55"
            End If
            If String.IsNullOrEmpty(cm_kl.Text) Then
                cm_kl.Text = "68"
            End If
            If String.IsNullOrEmpty(cm_hl.Text) Then
                cm_hl.Text = "65"
            End If

            Work_day = Work_day * Convert.ToSingle(cm_tl.Text)
            Kv_day = Kv_day * Convert.ToSingle(cm_kl.Text)
            He_day = He_day * Convert.ToSingle(cm_hl.Text)

            Dim inntekt As Integer = Work_day + Kv_day + He_day

            ' Total uses a flat 17.2 % and rounds down. For example, 10000 gives tax 1720 and net
            ' 8280. Max throws on an empty list, which is why Cm_total_Click only calls this when
            ' the table has rows.
            Dim list_item As String() = {work_day2.ToString, s_kv.ToString, s_he.ToString, " - ", inntekt.ToString,
                                         Math.Floor(inntekt * 17.2 / 100).ToString,
                                         Math.Floor(inntekt - inntekt * 17.2 / 100).ToString,
                                         "1 - " + liste_del.Max.ToString}

            Dim lvitem As New ListViewItem(list_item)
            lv.Items.Clear()
            lv.Items.Add(lvitem)

            Update_Listview()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Cm_total_Click(sender As Object, e As EventArgs) Handles cm_total.Click
        If ds_belvalor.Tables("dt_lønn").Rows.Count <> 0 Then
            Total_works()
        End If


    End Sub


    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Refresh_data()
    End Sub


    Public Sub Check_notifi()
        Dim dates As Date
        Dim capture As Boolean
        Dim dict_map As New SortedList(Of Integer, Date)
        Dim tomorrow As Date
        Dim index_list As New List(Of Integer)
        Dim show_notifi As Boolean


        Try

            ' dict_map maps each row index to its date; the index is what Run_alarm receives.
            For i = 0 To ds_belvalor.Tables("dt_lønn").Rows.Count - 1 Step 1
                dates = ds_belvalor.Tables("dt_lønn").Rows(i)("date") ' date
                capture = ds_belvalor.Tables("dt_lønn").Rows(i)("capture") ' capture
                ' Keeps rows later than the current moment whose capture flag is false.
                If Date.Compare(dates, Date.Now) > 0 And capture = False Then
                    dict_map.Add(i, dates)
                End If
            Next

            For i_s = 0 To dict_map.Count - 1 Step 1

                dates = dict_map.Values(i_s)

                tomorrow = Date.Now.AddDays(1)

                ' Compares only year, month and day with tomorrow, so a row dated tomorrow matches
                ' at any time of day.
                If dates.Year = tomorrow.Year And dates.Month = tomorrow.Month And dates.Day = tomorrow.Day Then
                    index_list.Add(dict_map.Keys(i_s))
                    show_notifi = True
                End If
            Next


            If show_notifi Then
                Run_alarm.Show()
                Run_alarm.Show_notification(index_list)
                ' The timer is stopped once a notification opens, and this method does not restart
                ' it.
                Timer_not.Enabled = False
                Timer_not.Stop()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Redraws calendar marks, then the shift list, then the pay summary.
    ''' </summary>
    Public Sub Refresh_data()
        Update_calendar()
        Update_Listview()
        Inntekt_prosess()
    End Sub

    Private Sub Cal_Click(sender As Object, e As EventArgs) Handles cal.Click
        Refresh_data()
    End Sub

    ''' <summary>
    ''' Moves the calendar back to the current month and redraws.
    ''' </summary>
    Private Sub Cal_FooterDoubleClick(sender As Object, e As Pabo.Calendar.ClickEventArgs) Handles cal.FooterDoubleClick
        cal.ActiveMonth.Year = Date.Now.Year
        cal.ActiveMonth.Month = Date.Now.Month
        Refresh_data()
    End Sub

    Private Sub Timer_not_Tick(sender As Object, e As EventArgs) Handles Timer_not.Tick
        Check_notifi()
    End Sub

    Private Sub Cm_link_Click(sender As Object, e As EventArgs) Handles cm_link.Click

        If Not String.IsNullOrEmpty(My.Settings.link_synkron) Then
            fb.SelectedPath = My.Settings.link_synkron
        End If

        ' The dialog result is not checked; whatever SelectedPath holds afterwards is saved, and
        ' it starts as the previous folder.
        fb.ShowDialog()
        My.Settings.link_synkron = fb.SelectedPath
        cm_link.ToolTipText = fb.SelectedPath

        ' Compares the synkron flag with the form's Enabled state. On an enabled form, the backup
        ' check runs only with sync on.
        If My.Settings.synkron = Me.Enabled Then
            Dim s As String = My.Settings.link_synkron + "\" + "B_ds_belvalor.xml"
            Dim fi As New FileInfo(s)
            If fi.Exists Then
                cm_restore.Enabled = True
                cm_restore.ToolTipText = fi.LastWriteTime.ToString
            Else
                cm_restore.ToolTipText = "No backup"
                cm_restore.Enabled = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Only the setting and the menu states change. No data is moved or reloaded, but the next
    ''' Main_Closing saves to the location the new setting selects.
    ''' </summary>
    Private Sub Cm_synkron_enable_Click(sender As Object, e As EventArgs) Handles cm_synkron_enable.Click

        My.Settings.synkron = cm_synkron_enable.Checked

        If My.Settings.synkron = False Then
            cm_link.Enabled = False
        Else
            cm_link.Enabled = True
        End If

        cm_synkron.Checked = My.Settings.synkron

    End Sub

    Private Sub Cm_reset_Click(sender As Object, e As EventArgs) Handles cm_reset.Click
        'resets hele kalender

        Dim res As MsgBoxResult = MsgBox("Vil du slette hele kalender?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Reset kalender")
        If res = MsgBoxResult.Yes Then
            ' Clears every row of every month in memory, and the file is overwritten on the next
            ' close.
            ds_belvalor.Tables("dt_lønn").Rows.Clear()
            Refresh_data()
        End If
    End Sub

    Private Sub Cm_period_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cm_period.KeyPress


        ' Backspace always passes. Digits, Enter and comma are accepted, and Enter also hides cm.
        ' Any other key shows an error, and Handled keeps it out of the box.
        If e.KeyChar <> ChrW(Keys.Back) Then
            If Char.IsNumber(e.KeyChar) Or e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = "," Then
                If e.KeyChar = Chr(Keys.Enter) Then
                    cm.Hide()
                End If
            Else
                MessageBox.Show("Bare tall og ',' kan skrives her.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Error message
                e.Handled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Applies the same key filter as Cm_period_KeyPress to the rate box read by the pay sums.
    ''' </summary>
    Private Sub Cm_tl_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cm_tl.KeyPress


        If e.KeyChar <> ChrW(Keys.Back) Then
            If Char.IsNumber(e.KeyChar) Or e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = "," Then
                If e.KeyChar = Chr(Keys.Enter) Then
                    cm.Hide()
                End If
            Else
                MessageBox.Show("Bare tall og ',' kan skrives her.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Error message
                e.Handled = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Applies the same key filter to the second rate box.
    ''' </summary>
    Private Sub Cm_kl_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cm_kl.KeyPress

        If e.KeyChar <> ChrW(Keys.Back) Then
            If Char.IsNumber(e.KeyChar) Or e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = "," Then
                If e.KeyChar = Chr(Keys.Enter) Then
                    cm.Hide()
                End If
            Else
                MessageBox.Show("Bare tall og ',' kan skrives her.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Error message
                e.Handled = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Applies the same key filter to the weekend rate box.
    ''' </summary>
    Private Sub Cm_hl_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cm_hl.KeyPress

        If e.KeyChar <> ChrW(Keys.Back) Then
            If Char.IsNumber(e.KeyChar) Or e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = "," Then
                If e.KeyChar = Chr(Keys.Enter) Then
                    cm.Hide()
                End If
            Else
                MessageBox.Show("Bare tall og ',' kan skrives her.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Error message
                e.Handled = True
            End If

        End If


    End Sub

    Private Sub Cm_lyd_notifi_Click(sender As Object, e As EventArgs) Handles cm_lyd_notifi.Click
        ' Stores the sound checkbox state; Main_Load sets the checkbox from it at start.
        My.Settings.lyd_notifi = cm_lyd_notifi.Checked
    End Sub
End Class
