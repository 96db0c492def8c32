Imports Lønn_kalkulator

' The rules that the jobs rest on.
Public Class RuleTests

    <Fact>
    Public Sub Tax_table_takes_the_row_before_the_first_income_at_or_above_and_minus_one_beyond_its_ends()
        Ui.Run(Sub(f)
                   ' 2000 and 2500 are the first two table rows checked; 100000 is the top of the
                   ' table, and 0 and 100001 lie outside it, so both give −1.
                   Assert.Equal(172, func.Skatt_prosess(2000))
                   Assert.Equal(344, func.Skatt_prosess(2500))
                   Assert.Equal(17028, func.Skatt_prosess(100000))
                   Assert.Equal(-1, func.Skatt_prosess(0))
                   Assert.Equal(-1, func.Skatt_prosess(100001))
                   ' Each table file is expected to hold 101 lines, and they exist here without
                   ' the form ever having been shown.
                   Assert.Equal(101, File.ReadAllLines("inntekt_f.txt").Length)
                   Assert.Equal(101, File.ReadAllLines("skatt_f.txt").Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub Reminder_is_gray_for_k_and_violet_for_two_shifts()
        Dim tomorrow As Date = Date.Today.AddDays(1)
        Ui.Run(Sub(f)
                   Ui.Started(f)
                   Ui.Add(f, tomorrow, "k")
                   f.Check_notifi()
                   ' A lone "k" shift gives a dark gray reminder, while the calendar marks such a
                   ' day Gray.
                   Assert.Equal(("vakt: k", Color.DarkGray), (Ui.Alarm().msg_title.Text, Ui.Alarm().BackColor))
                   Ui.Alarm().Close()
                   Ui.Add(f, tomorrow, "m")
                   Ui.Add(f, tomorrow, "k")
                   f.Check_notifi()
                   ' Two shifts on one day give one violet reminder titled "m-k", written without
                   ' the spaces the calendar puts in "m - k".
                   Assert.Equal(("vakt: m-k", Color.Violet, CStr(tomorrow)), (Ui.Alarm().msg_title.Text, Ui.Alarm().BackColor, Ui.Alarm().msg_date.Text))
                   Ui.Alarm().Close()
                   Assert.All(Ui.Rows(f).Cast(Of DataRow), Sub(r) Assert.True(CBool(r("capture"))))
               End Sub)
    End Sub
End Class
