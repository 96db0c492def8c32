<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Me.cm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cm_add_mv = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_add_kv = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_setting = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeriodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_period = New System.Windows.Forms.ToolStripTextBox()
        Me.GrunnLønnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_tl = New System.Windows.Forms.ToolStripTextBox()
        Me.cm_kll = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_kl = New System.Windows.Forms.ToolStripTextBox()
        Me.cm_hll = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_hl = New System.Windows.Forms.ToolStripTextBox()
        Me.cm_synkron = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_synkron_enable = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_link = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_reset = New System.Windows.Forms.ToolStripMenuItem()
        Me.remove_item = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_clear_c = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_total = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_backup = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm_restore = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateItem2 = New Pabo.Calendar.DateItem()
        Me.lv = New System.Windows.Forms.ListView()
        Me.c_time = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.c_kveld = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.c_helg = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.c_prosent = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.c_lønn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.c_skatt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.c_inntekt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.c_måned = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cal = New Pabo.Calendar.MonthCalendar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lv_info = New System.Windows.Forms.ListView()
        Me.number = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.dato = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.vakt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.period = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.id = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Timer_not = New System.Windows.Forms.Timer(Me.components)
        Me.fb = New System.Windows.Forms.FolderBrowserDialog()
        Me.l_version = New System.Windows.Forms.Label()
        Me.cm_lyd_notifi = New System.Windows.Forms.ToolStripMenuItem()
        Me.cm.SuspendLayout()
        Me.SuspendLayout()
        '
        'cm
        '
        Me.cm.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cm_add_mv, Me.cm_add_kv, Me.cm_setting, Me.remove_item, Me.cm_clear_c, Me.cm_total, Me.BackupToolStripMenuItem})
        Me.cm.Name = "cm"
        Me.cm.Size = New System.Drawing.Size(267, 214)
        '
        'cm_add_mv
        '
        Me.cm_add_mv.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_add_mv.Image = My.Resources.Resources.add
        Me.cm_add_mv.Name = "cm_add_mv"
        Me.cm_add_mv.Size = New System.Drawing.Size(266, 30)
        Me.cm_add_mv.Text = "Leggetil m_vakt"
        '
        'cm_add_kv
        '
        Me.cm_add_kv.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_add_kv.Image = My.Resources.Resources.add_2
        Me.cm_add_kv.Name = "cm_add_kv"
        Me.cm_add_kv.Size = New System.Drawing.Size(266, 30)
        Me.cm_add_kv.Text = "Leggetil k_vakt"
        '
        'cm_setting
        '
        Me.cm_setting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PeriodToolStripMenuItem, Me.GrunnLønnToolStripMenuItem, Me.cm_kll, Me.cm_hll, Me.cm_synkron, Me.cm_reset, Me.cm_lyd_notifi})
        Me.cm_setting.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_setting.Image = My.Resources.Resources.setting_64_symbol
        Me.cm_setting.Name = "cm_setting"
        Me.cm_setting.Size = New System.Drawing.Size(266, 30)
        Me.cm_setting.Text = "Instillinger"
        '
        'PeriodToolStripMenuItem
        '
        Me.PeriodToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cm_period})
        Me.PeriodToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PeriodToolStripMenuItem.Name = "PeriodToolStripMenuItem"
        Me.PeriodToolStripMenuItem.Size = New System.Drawing.Size(229, 30)
        Me.PeriodToolStripMenuItem.Text = "Period"
        '
        'cm_period
        '
        Me.cm_period.AutoSize = False
        Me.cm_period.AutoToolTip = True
        Me.cm_period.BackColor = System.Drawing.Color.Beige
        Me.cm_period.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_period.Margin = New System.Windows.Forms.Padding(5)
        Me.cm_period.Name = "cm_period"
        Me.cm_period.Size = New System.Drawing.Size(90, 31)
        Me.cm_period.Text = "5"
        Me.cm_period.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cm_period.ToolTipText = "Timer"
        '
        'GrunnLønnToolStripMenuItem
        '
        Me.GrunnLønnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cm_tl})
        Me.GrunnLønnToolStripMenuItem.Name = "GrunnLønnToolStripMenuItem"
        Me.GrunnLønnToolStripMenuItem.Size = New System.Drawing.Size(229, 30)
        Me.GrunnLønnToolStripMenuItem.Text = "Timelønn"
        '
        'cm_tl
        '
        Me.cm_tl.BackColor = System.Drawing.Color.Beige
        Me.cm_tl.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_tl.Margin = New System.Windows.Forms.Padding(5)
        Me.cm_tl.Name = "cm_tl"
        Me.cm_tl.Size = New System.Drawing.Size(90, 31)
        Me.cm_tl.Text = "182,55"
        Me.cm_tl.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cm_tl.ToolTipText = "NOK"
        '
        'cm_kll
        '
        Me.cm_kll.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cm_kl})
        Me.cm_kll.Name = "cm_kll"
        Me.cm_kll.Size = New System.Drawing.Size(229, 30)
        Me.cm_kll.Text = "Kveldstillegg"
        '
        'cm_kl
        '
        Me.cm_kl.BackColor = System.Drawing.Color.Beige
        Me.cm_kl.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_kl.Margin = New System.Windows.Forms.Padding(5)
        Me.cm_kl.Name = "cm_kl"
        Me.cm_kl.Size = New System.Drawing.Size(90, 31)
        Me.cm_kl.Text = "68"
        Me.cm_kl.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cm_kl.ToolTipText = "NOK"
        '
        'cm_hll
        '
        Me.cm_hll.BackColor = System.Drawing.SystemColors.Control
        Me.cm_hll.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cm_hl})
        Me.cm_hll.Name = "cm_hll"
        Me.cm_hll.Size = New System.Drawing.Size(229, 30)
        Me.cm_hll.Text = "Helgstillegg"
        '
        'cm_hl
        '
        Me.cm_hl.BackColor = System.Drawing.Color.Beige
        Me.cm_hl.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_hl.Margin = New System.Windows.Forms.Padding(5)
        Me.cm_hl.Name = "cm_hl"
        Me.cm_hl.Size = New System.Drawing.Size(90, 31)
        Me.cm_hl.Text = "65"
        Me.cm_hl.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cm_hl.ToolTipText = "NOK"
        '
        'cm_synkron
        '
        Me.cm_synkron.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cm_synkron_enable, Me.cm_link})
        Me.cm_synkron.Name = "cm_synkron"
        Me.cm_synkron.Size = New System.Drawing.Size(229, 30)
        Me.cm_synkron.Text = "Synkron"
        '
        'cm_synkron_enable
        '
        Me.cm_synkron_enable.CheckOnClick = True
        Me.cm_synkron_enable.Name = "cm_synkron_enable"
        Me.cm_synkron_enable.Size = New System.Drawing.Size(224, 30)
        Me.cm_synkron_enable.Text = "Enable"
        '
        'cm_link
        '
        Me.cm_link.Name = "cm_link"
        Me.cm_link.Size = New System.Drawing.Size(224, 30)
        Me.cm_link.Text = "Link"
        '
        'cm_reset
        '
        Me.cm_reset.Name = "cm_reset"
        Me.cm_reset.Size = New System.Drawing.Size(229, 30)
        Me.cm_reset.Text = "Reset kalender"
        '
        'remove_item
        '
        Me.remove_item.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.remove_item.Image = My.Resources.Resources.delete
        Me.remove_item.Name = "remove_item"
        Me.remove_item.Size = New System.Drawing.Size(266, 30)
        Me.remove_item.Text = "Slett item"
        '
        'cm_clear_c
        '
        Me.cm_clear_c.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_clear_c.Image = My.Resources.Resources.delete_cal
        Me.cm_clear_c.Name = "cm_clear_c"
        Me.cm_clear_c.Size = New System.Drawing.Size(266, 30)
        Me.cm_clear_c.Text = "Slett måned kalender"
        '
        'cm_total
        '
        Me.cm_total.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cm_total.Image = My.Resources.Resources.total1
        Me.cm_total.Name = "cm_total"
        Me.cm_total.Size = New System.Drawing.Size(266, 30)
        Me.cm_total.Text = "Totalt"
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cm_backup, Me.cm_restore})
        Me.BackupToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupToolStripMenuItem.Image = My.Resources.Resources.backup
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        Me.BackupToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.BackupToolStripMenuItem.Text = "Backup"
        '
        'cm_backup
        '
        Me.cm_backup.Name = "cm_backup"
        Me.cm_backup.Size = New System.Drawing.Size(160, 30)
        Me.cm_backup.Text = "Backup"
        '
        'cm_restore
        '
        Me.cm_restore.Name = "cm_restore"
        Me.cm_restore.Size = New System.Drawing.Size(160, 30)
        Me.cm_restore.Text = "Restore"
        '
        'DateItem2
        '
        Me.DateItem2.BackColor1 = System.Drawing.Color.Empty
        Me.DateItem2.BackColor2 = System.Drawing.Color.White
        Me.DateItem2.BackgroundImage = Nothing
        Me.DateItem2.BoldedDate = False
        Me.DateItem2.Date = New Date(2020, 3, 15, 0, 0, 0, 0)
        Me.DateItem2.DateColor = System.Drawing.Color.Empty
        Me.DateItem2.Enabled = True
        Me.DateItem2.GradientMode = Pabo.Calendar.mcGradientMode.None
        Me.DateItem2.Image = Nothing
        Me.DateItem2.ImageListIndex = -1
        Me.DateItem2.Pattern = Pabo.Calendar.mcDayInfoRecurrence.None
        Me.DateItem2.Range = New Date(2020, 3, 15, 0, 0, 0, 0)
        Me.DateItem2.Tag = Nothing
        Me.DateItem2.Text = "E1"
        Me.DateItem2.TextColor = System.Drawing.Color.Red
        Me.DateItem2.Weekend = False
        '
        'lv
        '
        Me.lv.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lv.BackColor = System.Drawing.SystemColors.Menu
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.c_time, Me.c_kveld, Me.c_helg, Me.c_prosent, Me.c_lønn, Me.c_skatt, Me.c_inntekt, Me.c_måned})
        Me.lv.Font = New System.Drawing.Font("Segoe UI", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv.GridLines = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(15, 636)
        Me.lv.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(688, 116)
        Me.lv.TabIndex = 8
        Me.lv.UseCompatibleStateImageBehavior = False
        '
        'c_time
        '
        Me.c_time.Text = "Time"
        Me.c_time.Width = 57
        '
        'c_kveld
        '
        Me.c_kveld.Text = "kveld"
        '
        'c_helg
        '
        Me.c_helg.Text = "Helg"
        '
        'c_prosent
        '
        Me.c_prosent.Text = "%"
        Me.c_prosent.Width = 40
        '
        'c_lønn
        '
        Me.c_lønn.Text = "Lønn"
        Me.c_lønn.Width = 63
        '
        'c_skatt
        '
        Me.c_skatt.Text = "Skatt"
        '
        'c_inntekt
        '
        Me.c_inntekt.Text = "Inntekt"
        Me.c_inntekt.Width = 80
        '
        'c_måned
        '
        Me.c_måned.Text = "Måned"
        Me.c_måned.Width = 90
        '
        'cal
        '
        Me.cal.ActiveMonth.Month = 3
        Me.cal.ActiveMonth.Year = 2020
        Me.cal.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cal.BorderColor = System.Drawing.Color.Transparent
        Me.cal.ContextMenuStrip = Me.cm
        Me.cal.Culture = New System.Globalization.CultureInfo("nb-NO")
        Me.cal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cal.FirstDayOfWeek = CType(2, Byte)
        Me.cal.Footer.Align = Pabo.Calendar.mcTextAlign.Center
        Me.cal.Footer.BackColor1 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.cal.Footer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal.Footer.Format = Pabo.Calendar.mcTodayFormat.Long
        Me.cal.Footer.TextColor = System.Drawing.Color.White
        Me.cal.Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal.Header.TextColor = System.Drawing.Color.WhiteSmoke
        Me.cal.ImageList = Nothing
        Me.cal.Location = New System.Drawing.Point(15, 46)
        Me.cal.Margin = New System.Windows.Forms.Padding(12)
        Me.cal.MaxDate = New Date(2030, 3, 22, 7, 34, 52, 461)
        Me.cal.MinDate = New Date(2010, 3, 22, 7, 34, 52, 461)
        Me.cal.Month.BackgroundImage = Nothing
        Me.cal.Month.Colors.BackColor1 = System.Drawing.Color.Gainsboro
        Me.cal.Month.Colors.Trailing.Text = System.Drawing.Color.LightBlue
        Me.cal.Month.DateAlign = Pabo.Calendar.mcItemAlign.TopRight
        Me.cal.Month.DateFont = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal.Month.FormatTrailing = False
        Me.cal.Month.Padding.Horizontal = 4
        Me.cal.Month.Padding.Vertical = 4
        Me.cal.Month.ShowMonthInDay = True
        Me.cal.Month.TextAlign = Pabo.Calendar.mcItemAlign.TopCenter
        Me.cal.Month.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal.Name = "cal"
        Me.cal.SelectionMode = Pabo.Calendar.mcSelectionMode.One
        Me.cal.SelectTrailingDates = False
        Me.cal.ShowWeeknumbers = True
        Me.cal.Size = New System.Drawing.Size(689, 574)
        Me.cal.TabIndex = 9
        Me.cal.Weekdays.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal.Weeknumbers.Align = Pabo.Calendar.mcWeeknumberAlign.Center
        Me.cal.Weeknumbers.BackColor1 = System.Drawing.Color.PapayaWhip
        Me.cal.Weeknumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal.Weeknumbers.TextColor = System.Drawing.Color.Fuchsia
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(365, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 29)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Lønn kalkulator"
        '
        'lv_info
        '
        Me.lv_info.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lv_info.BackColor = System.Drawing.SystemColors.Menu
        Me.lv_info.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.number, Me.dato, Me.vakt, Me.period, Me.id})
        Me.lv_info.Font = New System.Drawing.Font("Segoe UI", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv_info.GridLines = True
        Me.lv_info.HideSelection = False
        Me.lv_info.Location = New System.Drawing.Point(719, 46)
        Me.lv_info.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lv_info.Name = "lv_info"
        Me.lv_info.Size = New System.Drawing.Size(377, 704)
        Me.lv_info.TabIndex = 11
        Me.lv_info.UseCompatibleStateImageBehavior = False
        '
        'number
        '
        Me.number.Text = "n."
        Me.number.Width = 35
        '
        'dato
        '
        Me.dato.Text = "dato"
        Me.dato.Width = 105
        '
        'vakt
        '
        Me.vakt.Text = "vakt"
        Me.vakt.Width = 37
        '
        'period
        '
        Me.period.Text = "period"
        Me.period.Width = 37
        '
        'id
        '
        Me.id.Text = "id"
        Me.id.Width = 49
        '
        'Timer_not
        '
        Me.Timer_not.Enabled = True
        Me.Timer_not.Interval = 15000
        '
        'fb
        '
        Me.fb.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'l_version
        '
        Me.l_version.AutoSize = True
        Me.l_version.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_version.Location = New System.Drawing.Point(975, 16)
        Me.l_version.Name = "l_version"
        Me.l_version.Size = New System.Drawing.Size(106, 20)
        Me.l_version.TabIndex = 12
        Me.l_version.Text = "Version 1.0.9"
        '
        'cm_lyd_notifi
        '
        Me.cm_lyd_notifi.CheckOnClick = True
        Me.cm_lyd_notifi.Name = "cm_lyd_notifi"
        Me.cm_lyd_notifi.Size = New System.Drawing.Size(229, 30)
        Me.cm_lyd_notifi.Text = "Lyd notifikasjon"
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1119, 767)
        Me.Controls.Add(Me.l_version)
        Me.Controls.Add(Me.lv_info)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cal)
        Me.Controls.Add(Me.lv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "main"
        Me.Text = "Lønn kalkulator"
        Me.cm.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cm As ContextMenuStrip
    Friend WithEvents cm_add_mv As ToolStripMenuItem
    Friend WithEvents cm_add_kv As ToolStripMenuItem
    Friend WithEvents DateItem2 As Pabo.Calendar.DateItem
    Friend WithEvents cm_setting As ToolStripMenuItem
    Friend WithEvents PeriodToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GrunnLønnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cm_tl As ToolStripTextBox
    Friend WithEvents cm_kll As ToolStripMenuItem
    Friend WithEvents cm_kl As ToolStripTextBox
    Friend WithEvents cm_hll As ToolStripMenuItem
    Friend WithEvents cm_hl As ToolStripTextBox
    Friend WithEvents cm_clear_c As ToolStripMenuItem
    Friend WithEvents lv As ListView
    Friend WithEvents c_time As ColumnHeader
    Friend WithEvents c_kveld As ColumnHeader
    Friend WithEvents c_helg As ColumnHeader
    Friend WithEvents c_lønn As ColumnHeader
    Friend WithEvents c_skatt As ColumnHeader
    Friend WithEvents c_inntekt As ColumnHeader
    Friend WithEvents cal As Pabo.Calendar.MonthCalendar
    Friend WithEvents remove_item As ToolStripMenuItem
    Friend WithEvents c_måned As ColumnHeader
    Friend WithEvents Label1 As Label
    Friend WithEvents lv_info As ListView
    Friend WithEvents number As ColumnHeader
    Friend WithEvents dato As ColumnHeader
    Friend WithEvents vakt As ColumnHeader
    Friend WithEvents period As ColumnHeader
    Friend WithEvents id As ColumnHeader
    Friend WithEvents cm_period As ToolStripTextBox
    Friend WithEvents cm_total As ToolStripMenuItem
    Friend WithEvents BackupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cm_backup As ToolStripMenuItem
    Friend WithEvents cm_restore As ToolStripMenuItem
    Friend WithEvents c_prosent As ColumnHeader
    Friend WithEvents Timer_not As Timer
    Friend WithEvents cm_synkron As ToolStripMenuItem
    Friend WithEvents cm_link As ToolStripMenuItem
    Friend WithEvents fb As FolderBrowserDialog
    Friend WithEvents cm_synkron_enable As ToolStripMenuItem
    Friend WithEvents l_version As Label
    Friend WithEvents cm_reset As ToolStripMenuItem
    Friend WithEvents cm_lyd_notifi As ToolStripMenuItem
End Class
