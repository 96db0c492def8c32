' Stand-in for the third-party Pabo.Calendar month calendar control, which no package registry
' serves. A small working month calendar with only the members that Lønn kalkulator uses.

Public Enum mcGradientMode
    None
End Enum

Public Enum mcDayInfoRecurrence
    None
End Enum

Public Enum mcTextAlign
    Center
End Enum

Public Enum mcTodayFormat
    [Long]
End Enum

Public Enum mcItemAlign
    TopCenter
    TopRight
End Enum

Public Enum mcSelectionMode
    One
End Enum

Public Enum mcWeeknumberAlign
    Center
End Enum

' A marked day: painted with BackColor1, its Text written in the day, the date bold when BoldedDate.
Public Class DateItem
    Public Property [Date] As Date
    Public Property Range As Date
    Public Property BackColor1 As Color
    Public Property BackColor2 As Color
    Public Property BackgroundImage As Image
    Public Property BoldedDate As Boolean
    Public Property DateColor As Color
    Public Property Enabled As Boolean = True
    Public Property GradientMode As mcGradientMode
    Public Property Image As Image
    Public Property ImageListIndex As Integer = -1
    Public Property Pattern As mcDayInfoRecurrence
    Public Property Tag As Object
    Public Property Text As String = ""
    Public Property TextColor As Color
    Public Property Weekend As Boolean
End Class

Public Class MonthChangedEventArgs
    Inherits EventArgs

    Public ReadOnly Property Month As Integer

    Public Sub New(month As Integer)
        Me.Month = month
    End Sub
End Class

Public Class ClickEventArgs
    Inherits EventArgs
End Class

' The month shown. Every setting of Month or Year shows that month and raises MonthChanged.
Public Class ActiveMonth
    Private ReadOnly owner As MonthCalendar
    Private m_month As Integer = Date.Today.Month
    Private m_year As Integer = Date.Today.Year

    Friend Sub New(owner As MonthCalendar)
        Me.owner = owner
    End Sub

    Public Property Month As Integer
        Get
            Return m_month
        End Get
        Set(value As Integer)
            Show(m_year, value)
        End Set
    End Property

    Public Property Year As Integer
        Get
            Return m_year
        End Get
        Set(value As Integer)
            Show(value, m_month)
        End Set
    End Property

    Friend Sub Show(year As Integer, month As Integer)
        m_year = year
        m_month = month
        owner.OnActiveMonthSet()
    End Sub
End Class

Public Class FooterProperties
    Public Property Align As mcTextAlign
    Public Property BackColor1 As Color = Color.SteelBlue
    Public Property Font As Font = Control.DefaultFont
    Public Property Format As mcTodayFormat
    Public Property TextColor As Color = Color.White
End Class

Public Class HeaderProperties
    Public Property BackColor1 As Color = Color.SteelBlue
    Public Property Font As Font = Control.DefaultFont
    Public Property TextColor As Color = Color.White
End Class

Public Class TrailingColors
    Public Property Text As Color = Color.Gray
End Class

Public Class MonthColors
    Public Property BackColor1 As Color = Color.White
    Public ReadOnly Property Trailing As New TrailingColors
End Class

Public Class MonthPadding
    Public Property Horizontal As Integer
    Public Property Vertical As Integer
End Class

Public Class MonthProperties
    Public Property BackgroundImage As Image
    Public ReadOnly Property Colors As New MonthColors
    ''' <summary>
    ''' DateAlign, TextAlign, FormatTrailing and ShowMonthInDay are never read in this stub: OnPaint
    ''' always puts the day number at the top right and an item's text in the centre. Pabo.Calendar
    ''' lays these out by the settings.
    ''' </summary>
    Public Property DateAlign As mcItemAlign = mcItemAlign.TopRight
    Public Property DateFont As Font = Control.DefaultFont
    Public Property FormatTrailing As Boolean
    Public ReadOnly Property Padding As New MonthPadding
    Public Property ShowMonthInDay As Boolean
    Public Property TextAlign As mcItemAlign = mcItemAlign.TopCenter
    Public Property TextFont As Font = Control.DefaultFont
End Class

Public Class WeekdayProperties
    Public Property Font As Font = Control.DefaultFont
End Class

Public Class WeeknumberProperties
    Public Property Align As mcWeeknumberAlign
    Public Property BackColor1 As Color = Color.White
    Public Property Font As Font = Control.DefaultFont
    Public Property TextColor As Color = Color.Black
End Class

' The month as a grid of six weeks under a header with arrows, weekday names and week numbers,
' and a footer with today's date. A click on a day of the month selects it.
Public Class MonthCalendar
    Inherits Control

    Private Const HeaderHeight As Integer = 36
    Private Const DayNamesHeight As Integer = 26
    Private Const FooterHeight As Integer = 30
    Private Const ArrowWidth As Integer = 40

    Public Event MonthChanged(sender As Object, e As MonthChangedEventArgs)
    Public Event FooterDoubleClick(sender As Object, e As ClickEventArgs)

    Private ReadOnly dateInfo As New List(Of DateItem)

    Public ReadOnly Property ActiveMonth As ActiveMonth
    Public ReadOnly Property Footer As New FooterProperties
    Public ReadOnly Property Header As New HeaderProperties
    Public ReadOnly Property Month As New MonthProperties
    Public ReadOnly Property Weekdays As New WeekdayProperties
    Public ReadOnly Property Weeknumbers As New WeeknumberProperties
    Public ReadOnly Property SelectedDates As New List(Of Date)
    Public ReadOnly Property Dates As New List(Of DateItem)
    Public Property BorderColor As Color
    Public Property Culture As CultureInfo = CultureInfo.CurrentCulture
    ' 0 takes the culture's first day; otherwise 1 is Sunday, 2 Monday and so on.
    Public Property FirstDayOfWeek As Integer
    Public Property ImageList As ImageList
    ''' <summary>
    ''' MinDate and MaxDate are never read here, so the arrows and clicks can reach any date.
    ''' Pabo.Calendar keeps navigation and selection within these bounds.
    ''' </summary>
    Public Property MaxDate As Date = Date.MaxValue
    Public Property MinDate As Date = Date.MinValue
    ''' <summary>
    ''' SelectionMode is ignored: a click always replaces SelectedDates with the single clicked day.
    ''' Pabo.Calendar can also select several dates in its multi-select modes.
    ''' </summary>
    Public Property SelectionMode As mcSelectionMode
    Public Property SelectTrailingDates As Boolean
    Public Property ShowWeeknumbers As Boolean

    Public Sub New()
        ActiveMonth = New ActiveMonth(Me)
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Sub AddDateInfo(item As DateItem)
        dateInfo.Add(item)
        Invalidate()
    End Sub

    Public Sub ResetDateInfo()
        dateInfo.Clear()
        Invalidate()
    End Sub

    Friend Sub OnActiveMonthSet()
        RaiseEvent MonthChanged(Me, New MonthChangedEventArgs(ActiveMonth.Month))
        Invalidate()
    End Sub

    Private Function WeekStart() As DayOfWeek
        If FirstDayOfWeek = 0 Then Return Culture.DateTimeFormat.FirstDayOfWeek
        Return CType((FirstDayOfWeek + 6) Mod 7, DayOfWeek)
    End Function

    Private Function FirstShown() As Date
        Dim first As New Date(ActiveMonth.Year, ActiveMonth.Month, 1)
        Return first.AddDays(-((7 + first.DayOfWeek - WeekStart()) Mod 7))
    End Function

    Private Function WeekColumn() As Integer
        Return If(ShowWeeknumbers, 36, 0)
    End Function

    Private Function CellSize() As SizeF
        Return New SizeF(CSng((Width - WeekColumn()) / 7), CSng((Height - HeaderHeight - DayNamesHeight - FooterHeight) / 6))
    End Function

    Private Function CellRect(index As Integer) As RectangleF
        Dim cell As SizeF = CellSize()
        Return New RectangleF(WeekColumn() + (index Mod 7) * cell.Width, HeaderHeight + DayNamesHeight + (index \ 7) * cell.Height, cell.Width, cell.Height)
    End Function

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If e.Y < HeaderHeight AndAlso (e.X < ArrowWidth OrElse e.X >= Width - ArrowWidth) Then
            Dim shown As Date = New Date(ActiveMonth.Year, ActiveMonth.Month, 1).AddMonths(If(e.X < ArrowWidth, -1, 1))
            ActiveMonth.Show(shown.Year, shown.Month)
        End If
        For i As Integer = 0 To 41
            Dim day As Date = FirstShown().AddDays(i)
            If CellRect(i).Contains(e.Location) AndAlso (SelectTrailingDates OrElse day.Month = ActiveMonth.Month) Then
                SelectedDates.Clear()
                SelectedDates.Add(day)
                Invalidate()
            End If
        Next
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
        If e.Y >= Height - FooterHeight Then RaiseEvent FooterDoubleClick(Me, New ClickEventArgs())
        MyBase.OnMouseDoubleClick(e)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim format As DateTimeFormatInfo = Culture.DateTimeFormat
        Dim center As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        Dim topRight As New StringFormat With {.Alignment = StringAlignment.Far}
        Dim cell As SizeF = CellSize()
        g.Clear(Month.Colors.BackColor1)

        Using back As New SolidBrush(Header.BackColor1), fore As New SolidBrush(Header.TextColor)
            g.FillRectangle(back, 0, 0, Width, HeaderHeight)
            g.DrawString("<", Header.Font, fore, New RectangleF(0, 0, ArrowWidth, HeaderHeight), center)
            g.DrawString(">", Header.Font, fore, New RectangleF(Width - ArrowWidth, 0, ArrowWidth, HeaderHeight), center)
            g.DrawString(format.GetMonthName(ActiveMonth.Month) & " " & ActiveMonth.Year, Header.Font, fore, New RectangleF(0, 0, Width, HeaderHeight), center)
        End Using

        For i As Integer = 0 To 6
            Dim name As String = format.AbbreviatedDayNames((WeekStart() + i) Mod 7)
            g.DrawString(name, Weekdays.Font, Brushes.Black, New RectangleF(WeekColumn() + i * cell.Width, HeaderHeight, cell.Width, DayNamesHeight), center)
        Next

        For i As Integer = 0 To 41
            Dim day As Date = FirstShown().AddDays(i)
            Dim rect As RectangleF = CellRect(i)
            Dim inMonth As Boolean = day.Month = ActiveMonth.Month
            Dim bold As Boolean = False

            If ShowWeeknumbers AndAlso i Mod 7 = 0 Then
                Dim week As Integer = Culture.Calendar.GetWeekOfYear(day, format.CalendarWeekRule, WeekStart())
                Using back As New SolidBrush(Weeknumbers.BackColor1), fore As New SolidBrush(Weeknumbers.TextColor)
                    g.FillRectangle(back, 0, rect.Y, WeekColumn(), rect.Height)
                    g.DrawString(week.ToString(), Weeknumbers.Font, fore, New RectangleF(0, rect.Y, WeekColumn(), rect.Height), center)
                End Using
            End If

            If inMonth Then
                For Each item As DateItem In Dates.Concat(dateInfo)
                    If item.Date.Date <> day Then Continue For
                    bold = bold Or item.BoldedDate
                    If Not item.BackColor1.IsEmpty Then
                        Using back As New SolidBrush(item.BackColor1)
                            g.FillRectangle(back, rect)
                        End Using
                    End If
                    If Not String.IsNullOrEmpty(item.Text) Then
                        Using fore As New SolidBrush(If(item.TextColor.IsEmpty, Color.Black, item.TextColor))
                            g.DrawString(item.Text, Month.TextFont, fore, rect, center)
                        End Using
                    End If
                Next
            End If

            g.DrawRectangle(Pens.Silver, rect.X, rect.Y, rect.Width, rect.Height)
            If SelectedDates.Contains(day) Then
                Using mark As New Pen(Color.RoyalBlue, 3)
                    g.DrawRectangle(mark, rect.X + 1, rect.Y + 1, rect.Width - 3, rect.Height - 3)
                End Using
            End If
            Using dateFont As New Font(Month.DateFont, If(bold, FontStyle.Bold, FontStyle.Regular)), fore As New SolidBrush(If(inMonth, Color.Black, Month.Colors.Trailing.Text))
                g.DrawString(day.Day.ToString(), dateFont, fore, RectangleF.Inflate(rect, -4, -2), topRight)
            End Using
        Next

        Using back As New SolidBrush(Footer.BackColor1), fore As New SolidBrush(Footer.TextColor)
            g.FillRectangle(back, 0, Height - FooterHeight, Width, FooterHeight)
            g.DrawString(Date.Today.ToString(format.LongDatePattern, Culture), Footer.Font, fore, New RectangleF(0, Height - FooterHeight, Width, FooterHeight), center)
        End Using
        MyBase.OnPaint(e)
    End Sub
End Class
