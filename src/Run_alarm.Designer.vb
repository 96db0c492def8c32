<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Run_alarm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Run_alarm))
        Me.l_type = New System.Windows.Forms.Label()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.picbox = New System.Windows.Forms.PictureBox()
        Me.l_date = New System.Windows.Forms.Label()
        Me.msg_date = New System.Windows.Forms.Label()
        Me.l_title = New System.Windows.Forms.Label()
        Me.msg_title = New System.Windows.Forms.Label()
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'l_type
        '
        Me.l_type.AutoSize = True
        Me.l_type.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_type.Location = New System.Drawing.Point(141, 86)
        Me.l_type.Name = "l_type"
        Me.l_type.Size = New System.Drawing.Size(0, 25)
        Me.l_type.TabIndex = 2
        '
        'bt_ok
        '
        Me.bt_ok.BackColor = System.Drawing.Color.DarkOrange
        Me.bt_ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_ok.Location = New System.Drawing.Point(12, 86)
        Me.bt_ok.Margin = New System.Windows.Forms.Padding(4)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(107, 39)
        Me.bt_ok.TabIndex = 11
        Me.bt_ok.Text = "Ok"
        Me.bt_ok.UseVisualStyleBackColor = False
        '
        'picbox
        '
        Me.picbox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picbox.Image = Global.Lønn_kalkulator.My.Resources.Resources.Run_alarm_512
        Me.picbox.InitialImage = Global.Lønn_kalkulator.My.Resources.Resources.Run_alarm_512
        Me.picbox.Location = New System.Drawing.Point(12, 2)
        Me.picbox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.picbox.Name = "picbox"
        Me.picbox.Size = New System.Drawing.Size(107, 75)
        Me.picbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picbox.TabIndex = 12
        Me.picbox.TabStop = False
        '
        'l_date
        '
        Me.l_date.AutoSize = True
        Me.l_date.Font = New System.Drawing.Font("Microsoft Tai Le", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_date.Location = New System.Drawing.Point(141, 80)
        Me.l_date.Name = "l_date"
        Me.l_date.Size = New System.Drawing.Size(58, 26)
        Me.l_date.TabIndex = 14
        Me.l_date.Text = "Dato"
        '
        'msg_date
        '
        Me.msg_date.AutoSize = True
        Me.msg_date.Font = New System.Drawing.Font("Digital-7 Mono", 28.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.msg_date.ForeColor = System.Drawing.SystemColors.WindowText
        Me.msg_date.Location = New System.Drawing.Point(224, 67)
        Me.msg_date.Name = "msg_date"
        Me.msg_date.Size = New System.Drawing.Size(252, 49)
        Me.msg_date.TabIndex = 15
        Me.msg_date.Text = "01.02.2020"
        '
        'l_title
        '
        Me.l_title.AutoSize = True
        Me.l_title.Font = New System.Drawing.Font("Microsoft Tai Le", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_title.Location = New System.Drawing.Point(141, 15)
        Me.l_title.Name = "l_title"
        Me.l_title.Size = New System.Drawing.Size(96, 26)
        Me.l_title.TabIndex = 16
        Me.l_title.Text = "Imorgen:"
        '
        'msg_title
        '
        Me.msg_title.AutoSize = True
        Me.msg_title.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.msg_title.ForeColor = System.Drawing.Color.DarkViolet
        Me.msg_title.Location = New System.Drawing.Point(265, 14)
        Me.msg_title.Name = "msg_title"
        Me.msg_title.Size = New System.Drawing.Size(128, 29)
        Me.msg_title.TabIndex = 17
        Me.msg_title.Text = "Text abcd"
        '
        'Run_alarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Violet
        Me.ClientSize = New System.Drawing.Size(495, 135)
        Me.Controls.Add(Me.msg_title)
        Me.Controls.Add(Me.l_title)
        Me.Controls.Add(Me.msg_date)
        Me.Controls.Add(Me.l_date)
        Me.Controls.Add(Me.picbox)
        Me.Controls.Add(Me.bt_ok)
        Me.Controls.Add(Me.l_type)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Run_alarm"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 0, 999)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Beskjed"
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents l_type As System.Windows.Forms.Label
    Friend WithEvents bt_ok As System.Windows.Forms.Button
    Friend WithEvents picbox As PictureBox
    Friend WithEvents l_date As Label
    Friend WithEvents msg_date As Label
    Friend WithEvents l_title As Label
    Friend WithEvents msg_title As Label
End Class
