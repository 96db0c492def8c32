' Builds the schema of the shift dataset held in main.ds_belvalor, looks up a tax value for an
' income from two line-paired text files, and runs a small alarm form that shows shift rows from
' that dataset. The form's Show_notification stores the row indexes it displayed in clear_flag.
' When the form closes, each of those rows gets its capture column set to True. Rows are addressed
' by their position in dt_lønn, so the indexes passed in must be valid for the table's current row
' order.
Imports System.IO
Imports System.ComponentModel

Module func

    ''' <summary>
    ''' Replaces main.ds_belvalor with an empty dataset whose only table, dt_lønn, has the columns
    ''' date, vakt, period, id and capture, so any existing rows are discarded.
    ''' </summary>
    Public Sub Write_default_Dataset()

        Try

            'Main data variable
            Dim ls_belvalor_ds As New Data.DataSet("lønn_data")

            'Table inside data variable
            Dim ls_dt_belvalor As New Data.DataTable("dt_lønn")

            Dim dt_clm_belvalor As New Data.DataColumn
            With dt_clm_belvalor

                'opretter tabell kolonne 
                .ColumnName = "date"
                .DataType = Type.GetType("System.DateTime")
                .AllowDBNull = False

            End With

            ls_dt_belvalor.Columns.Add(dt_clm_belvalor)

            'vakt type kolonne 
            dt_clm_belvalor = New Data.DataColumn
            With dt_clm_belvalor

                .ColumnName = "vakt"
                .DataType = Type.GetType("System.String")
                .AllowDBNull = False

            End With

            ls_dt_belvalor.Columns.Add(dt_clm_belvalor)

            dt_clm_belvalor = New Data.DataColumn
            With dt_clm_belvalor

                .ColumnName = "period"
                .DataType = Type.GetType("System.Int32")
                .AllowDBNull = False

            End With

            ls_dt_belvalor.Columns.Add(dt_clm_belvalor)

            'Id
            dt_clm_belvalor = New Data.DataColumn
            With dt_clm_belvalor

                .ColumnName = "id"
                .DataType = Type.GetType("System.Int32")
                .AllowDBNull = False
                ' Under the DataColumn defaults, id is filled for each new row starting at 0 and
                ' stepping by 1, so callers need not set it.
                .AutoIncrement = True

            End With

            ls_dt_belvalor.Columns.Add(dt_clm_belvalor)

            dt_clm_belvalor = New Data.DataColumn
            With dt_clm_belvalor

                .ColumnName = "capture"
                .DataType = Type.GetType("System.Boolean")
                ' New rows start uncaptured, and Capture_data in Run_alarm sets this to True for
                ' the rows the alarm has shown.
                .DefaultValue = False
                .AllowDBNull = False

            End With

            ls_dt_belvalor.Columns.Add(dt_clm_belvalor)

            main.ds_belvalor.AcceptChanges()

            ' add table to dateset 
            ls_belvalor_ds.Tables.Add(ls_dt_belvalor)

            ' Copy yields a separate dataset with the same schema, so main.ds_belvalor does not
            ' share table objects with these local variables.
            main.ds_belvalor = ls_belvalor_ds.Copy

        Catch ex As Exception
            ' On error main.ds_belvalor keeps its previous contents.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the tax value of the bracket just below the income, or -1 when the income is at or
    ''' below the smallest bracket or above the largest one.
    ''' </summary>
    Public Function Skatt_prosess(ByVal inntekt As Integer) As Integer

        '#########################################################
        '                 Search data from tables
        '#########################################################

        Dim skatt_referanse As Integer

        'inntekt file
        Dim txt_inntekt As New FileInfo("inntekt_f.txt")

        'Skatt percent
        Dim txt_skatt As New FileInfo("skatt_f.txt")

        'preventing error for missing files.

        If Not txt_inntekt.Exists Then
            ' Missing files are recreated from embedded resources, while existing files are read
            ' as they stand.
            File.WriteAllText("inntekt_f.txt", My.Resources.inntekt_f)
        End If

        If Not txt_skatt.Exists Then
            File.WriteAllText("skatt_f.txt", My.Resources.skatt_f)
        End If

        Dim txt_inntekt_raw As String() = File.ReadAllLines("inntekt_f.txt")
        Dim txt_skatt_raw As String() = File.ReadAllLines("skatt_f.txt")

        Dim inntekt_list As New List(Of String)
        Dim skatt_list As New List(Of String)

        Dim skatt_tabell As New SortedList

        Dim c As Integer = -1

        inntekt_list.AddRange(txt_inntekt_raw)
        skatt_list.AddRange(txt_skatt_raw)

        'making a sorted list
        For i As Integer = 0 To inntekt_list.Count - 1
            ' Line i of the income file is paired with line i of the tax file, so both files need
            ' the same line count and whole-number lines. A repeated income value makes
            ' SortedList.Add throw, and so does a non-numeric line in Convert.ToInt32; neither is
            ' caught here.
            skatt_tabell.Add(Convert.ToInt32(inntekt_list(i)), Convert.ToInt32(skatt_list(i)))
        Next

        'going from smallest amount to biggest. When the value is bigger, the tax amount is grabbed
        For i As Integer = 0 To skatt_tabell.Count - 1

            ' Keys are ascending, so the loop stops at the first bracket not below the income and
            ' steps back one. For example, with keys 100, 200, 300 and values 10, 20, 30, an
            ' income of 250 stops at i = 2 and gives c = 1 and value 20, while an income of 200
            ' gives c = 0 and value 10.
            If skatt_tabell.Keys(i) >= inntekt Then

                c = i - 1
                Exit For

            End If

        Next

        ' c stays -1 both when the first key already matches (i = 0) and when no key reaches the
        ' income.
        If c <> -1 Then
            skatt_referanse = skatt_tabell.Values(c)
        Else
            skatt_referanse = -1
        End If

        Return skatt_referanse

    End Function

End Module

Public Class Run_alarm
    ''' <summary>
    ''' Show_notification assigns the caller's own list here, so clearing it in Capture_data also
    ''' empties the list that was passed in.
    ''' </summary>
    Public clear_flag As New List(Of Integer)
    Private Sub Run_alarm_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '#########################################################################################################################
        ' To alarm set up. 
        '#########################################################################################################################

        'Moving the alarm window to the bottom right corner of the primary screen
        Dim x As Integer = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Height - Me.Height

        Me.Location = New Point(x, y)
        Me.TopMost = True
        '#########################################################################################################################
        ' Notifikasjon form deatign med lyd. 
        '#########################################################################################################################
        If My.Settings.lyd_notifi = True Then
            ' Background play returns at once, and Bt_ok_Click stops the sound if it is still
            ' playing.
            My.Computer.Audio.Play(My.Resources.Notification_Sound, AudioPlayMode.Background)
        End If

    End Sub

    Private Sub Bt_ok_Click(sender As Object, e As EventArgs) Handles bt_ok.Click

        My.Computer.Audio.Stop()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Several indexes give a violet multi-shift message with the date of the second index, and one
    ''' index shows that row's shift type and date. An empty list leaves the labels unchanged but
    ''' still replaces clear_flag.
    ''' </summary>
    Public Sub Show_notification(ByVal flag_list As List(Of Integer))

        Dim date_msg As Date

        '#########################################################################################################################
        ' Set up main amin option to either show muiltiple dates or single date using a list from  main form.
        '#########################################################################################################################
        If flag_list.Count > 1 Then

            'Note for multiple alarms
            msg_title.Text = "vakt: m-k"
            Me.BackColor = Color.Violet

            date_msg = main.ds_belvalor.Tables("dt_lønn").Rows(flag_list(1))("date")

            msg_date.Text = date_msg

        End If

        '#########################################################################################################################
        ' Show notification for single date. 
        '#########################################################################################################################
        If flag_list.Count = 1 Then

            'Note for single alarm
            Dim s_vakt As String = main.ds_belvalor.Tables("dt_lønn").Rows(flag_list(0))("vakt")

            msg_title.Text = "vakt: " & s_vakt
            date_msg = main.ds_belvalor.Tables("dt_lønn").Rows(flag_list(0))("date")

            msg_date.Text = date_msg


            ' Only "m" and "k" change the colour; any other shift type keeps the current
            ' background.
            If s_vakt = "m" Then

                Me.BackColor = Color.LimeGreen

            End If

            If s_vakt = "k" Then

                Me.BackColor = Color.DarkGray

            End If

        End If

        'when Alarm box shows. List of flags are recived.
        clear_flag = flag_list

    End Sub

    Private Sub Capture_data()

        '#########################################################################################################################
        'On selceting ok clear flag to avoid a repeated show
        '#########################################################################################################################
        For i As Integer = 0 To clear_flag.Count - 1

            ' An index outside dt_lønn's rows throws IndexOutOfRangeException here.
            main.ds_belvalor.Tables("dt_lønn").Rows(clear_flag(i))("capture") = True

        Next

        clear_flag.Clear()
        '###################################################################

    End Sub

    Private Sub Run_alarm_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing

        ' Runs on every close, whether from the OK button or otherwise, so the shown rows are
        ' marked either way.
        Capture_data()

    End Sub
End Class
