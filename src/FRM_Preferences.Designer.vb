<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Preferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRM_Preferences))
        Me.BTN_set_OK = New System.Windows.Forms.Button()
        Me.Lbl_XAxis_Graphwidth = New System.Windows.Forms.Label()
        Me.Txt_repeat_xwidth = New System.Windows.Forms.TextBox()
        Me.BTN_Set_Cancel = New System.Windows.Forms.Button()
        Me.CHK_set_beginzero = New System.Windows.Forms.CheckBox()
        Me.Group_XAxis = New System.Windows.Forms.GroupBox()
        Me.Lbl_XAxis_Timeunit = New System.Windows.Forms.Label()
        Me.Lbl_XAxis_Samplerate = New System.Windows.Forms.Label()
        Me.txt_set_timedelay = New System.Windows.Forms.TextBox()
        Me.Group_YAxis = New System.Windows.Forms.GroupBox()
        Me.Group_LCDdisplay = New System.Windows.Forms.GroupBox()
        Me.Lbl_LCD_Timeunit = New System.Windows.Forms.Label()
        Me.Lbl_LCD_samplerate = New System.Windows.Forms.Label()
        Me.txt_set_displaydelay = New System.Windows.Forms.TextBox()
        Me.Group_Language = New System.Windows.Forms.GroupBox()
        Me.Lbl_Language_Language = New System.Windows.Forms.Label()
        Me.Combo_Language = New System.Windows.Forms.ComboBox()
        Me.Group_Averaging = New System.Windows.Forms.GroupBox()
        Me.Lbl_Average = New System.Windows.Forms.Label()
        Me.txt_set_average = New System.Windows.Forms.TextBox()
        Me.Group_XAxis.SuspendLayout()
        Me.Group_YAxis.SuspendLayout()
        Me.Group_LCDdisplay.SuspendLayout()
        Me.Group_Language.SuspendLayout()
        Me.Group_Averaging.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_set_OK
        '
        Me.BTN_set_OK.Location = New System.Drawing.Point(46, 509)
        Me.BTN_set_OK.Name = "BTN_set_OK"
        Me.BTN_set_OK.Size = New System.Drawing.Size(116, 24)
        Me.BTN_set_OK.TabIndex = 7
        Me.BTN_set_OK.Text = "OK"
        Me.BTN_set_OK.UseVisualStyleBackColor = True
        '
        'Lbl_XAxis_Graphwidth
        '
        Me.Lbl_XAxis_Graphwidth.AutoSize = True
        Me.Lbl_XAxis_Graphwidth.Location = New System.Drawing.Point(16, 22)
        Me.Lbl_XAxis_Graphwidth.Name = "Lbl_XAxis_Graphwidth"
        Me.Lbl_XAxis_Graphwidth.Size = New System.Drawing.Size(137, 13)
        Me.Lbl_XAxis_Graphwidth.TabIndex = 4
        Me.Lbl_XAxis_Graphwidth.Text = "Graph width (Repeat mode)"
        '
        'Txt_repeat_xwidth
        '
        Me.Txt_repeat_xwidth.Location = New System.Drawing.Point(276, 19)
        Me.Txt_repeat_xwidth.Name = "Txt_repeat_xwidth"
        Me.Txt_repeat_xwidth.Size = New System.Drawing.Size(73, 20)
        Me.Txt_repeat_xwidth.TabIndex = 2
        Me.Txt_repeat_xwidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BTN_Set_Cancel
        '
        Me.BTN_Set_Cancel.Location = New System.Drawing.Point(268, 509)
        Me.BTN_Set_Cancel.Name = "BTN_Set_Cancel"
        Me.BTN_Set_Cancel.Size = New System.Drawing.Size(116, 24)
        Me.BTN_Set_Cancel.TabIndex = 8
        Me.BTN_Set_Cancel.Text = "Cancel"
        Me.BTN_Set_Cancel.UseVisualStyleBackColor = True
        '
        'CHK_set_beginzero
        '
        Me.CHK_set_beginzero.AutoSize = True
        Me.CHK_set_beginzero.Location = New System.Drawing.Point(19, 33)
        Me.CHK_set_beginzero.Name = "CHK_set_beginzero"
        Me.CHK_set_beginzero.Size = New System.Drawing.Size(83, 17)
        Me.CHK_set_beginzero.TabIndex = 1
        Me.CHK_set_beginzero.Text = "Start at zero"
        Me.CHK_set_beginzero.UseVisualStyleBackColor = True
        '
        'Group_XAxis
        '
        Me.Group_XAxis.Controls.Add(Me.Lbl_XAxis_Timeunit)
        Me.Group_XAxis.Controls.Add(Me.Lbl_XAxis_Samplerate)
        Me.Group_XAxis.Controls.Add(Me.txt_set_timedelay)
        Me.Group_XAxis.Controls.Add(Me.Txt_repeat_xwidth)
        Me.Group_XAxis.Controls.Add(Me.Lbl_XAxis_Graphwidth)
        Me.Group_XAxis.Location = New System.Drawing.Point(9, 102)
        Me.Group_XAxis.Name = "Group_XAxis"
        Me.Group_XAxis.Size = New System.Drawing.Size(407, 105)
        Me.Group_XAxis.TabIndex = 9
        Me.Group_XAxis.TabStop = False
        Me.Group_XAxis.Text = "X-Axis"
        '
        'Lbl_XAxis_Timeunit
        '
        Me.Lbl_XAxis_Timeunit.AutoSize = True
        Me.Lbl_XAxis_Timeunit.Location = New System.Drawing.Point(355, 59)
        Me.Lbl_XAxis_Timeunit.Name = "Lbl_XAxis_Timeunit"
        Me.Lbl_XAxis_Timeunit.Size = New System.Drawing.Size(20, 13)
        Me.Lbl_XAxis_Timeunit.TabIndex = 7
        Me.Lbl_XAxis_Timeunit.Text = "ms"
        '
        'Lbl_XAxis_Samplerate
        '
        Me.Lbl_XAxis_Samplerate.AutoSize = True
        Me.Lbl_XAxis_Samplerate.Location = New System.Drawing.Point(16, 56)
        Me.Lbl_XAxis_Samplerate.Name = "Lbl_XAxis_Samplerate"
        Me.Lbl_XAxis_Samplerate.Size = New System.Drawing.Size(146, 13)
        Me.Lbl_XAxis_Samplerate.TabIndex = 6
        Me.Lbl_XAxis_Samplerate.Text = "Time delay between sampling"
        '
        'txt_set_timedelay
        '
        Me.txt_set_timedelay.Location = New System.Drawing.Point(276, 56)
        Me.txt_set_timedelay.Name = "txt_set_timedelay"
        Me.txt_set_timedelay.Size = New System.Drawing.Size(73, 20)
        Me.txt_set_timedelay.TabIndex = 3
        Me.txt_set_timedelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Group_YAxis
        '
        Me.Group_YAxis.Controls.Add(Me.CHK_set_beginzero)
        Me.Group_YAxis.Location = New System.Drawing.Point(7, 12)
        Me.Group_YAxis.Name = "Group_YAxis"
        Me.Group_YAxis.Size = New System.Drawing.Size(407, 85)
        Me.Group_YAxis.TabIndex = 10
        Me.Group_YAxis.TabStop = False
        Me.Group_YAxis.Text = "Y-Axis"
        '
        'Group_LCDdisplay
        '
        Me.Group_LCDdisplay.Controls.Add(Me.Lbl_LCD_Timeunit)
        Me.Group_LCDdisplay.Controls.Add(Me.Lbl_LCD_samplerate)
        Me.Group_LCDdisplay.Controls.Add(Me.txt_set_displaydelay)
        Me.Group_LCDdisplay.Location = New System.Drawing.Point(9, 213)
        Me.Group_LCDdisplay.Name = "Group_LCDdisplay"
        Me.Group_LCDdisplay.Size = New System.Drawing.Size(406, 102)
        Me.Group_LCDdisplay.TabIndex = 11
        Me.Group_LCDdisplay.TabStop = False
        Me.Group_LCDdisplay.Text = "LCD Display"
        '
        'Lbl_LCD_Timeunit
        '
        Me.Lbl_LCD_Timeunit.AutoSize = True
        Me.Lbl_LCD_Timeunit.Location = New System.Drawing.Point(355, 40)
        Me.Lbl_LCD_Timeunit.Name = "Lbl_LCD_Timeunit"
        Me.Lbl_LCD_Timeunit.Size = New System.Drawing.Size(20, 13)
        Me.Lbl_LCD_Timeunit.TabIndex = 2
        Me.Lbl_LCD_Timeunit.Text = "ms"
        '
        'Lbl_LCD_samplerate
        '
        Me.Lbl_LCD_samplerate.AutoSize = True
        Me.Lbl_LCD_samplerate.Location = New System.Drawing.Point(16, 37)
        Me.Lbl_LCD_samplerate.Name = "Lbl_LCD_samplerate"
        Me.Lbl_LCD_samplerate.Size = New System.Drawing.Size(146, 13)
        Me.Lbl_LCD_samplerate.TabIndex = 1
        Me.Lbl_LCD_samplerate.Text = "Time delay between sampling"
        '
        'txt_set_displaydelay
        '
        Me.txt_set_displaydelay.Location = New System.Drawing.Point(276, 37)
        Me.txt_set_displaydelay.Name = "txt_set_displaydelay"
        Me.txt_set_displaydelay.Size = New System.Drawing.Size(72, 20)
        Me.txt_set_displaydelay.TabIndex = 4
        Me.txt_set_displaydelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Group_Language
        '
        Me.Group_Language.Controls.Add(Me.Lbl_Language_Language)
        Me.Group_Language.Controls.Add(Me.Combo_Language)
        Me.Group_Language.Location = New System.Drawing.Point(9, 321)
        Me.Group_Language.Name = "Group_Language"
        Me.Group_Language.Size = New System.Drawing.Size(405, 89)
        Me.Group_Language.TabIndex = 3
        Me.Group_Language.TabStop = False
        Me.Group_Language.Text = "Language"
        '
        'Lbl_Language_Language
        '
        Me.Lbl_Language_Language.AutoSize = True
        Me.Lbl_Language_Language.Location = New System.Drawing.Point(16, 26)
        Me.Lbl_Language_Language.Name = "Lbl_Language_Language"
        Me.Lbl_Language_Language.Size = New System.Drawing.Size(55, 13)
        Me.Lbl_Language_Language.TabIndex = 15
        Me.Lbl_Language_Language.Text = "Language"
        '
        'Combo_Language
        '
        Me.Combo_Language.FormattingEnabled = True
        Me.Combo_Language.Location = New System.Drawing.Point(242, 26)
        Me.Combo_Language.Name = "Combo_Language"
        Me.Combo_Language.Size = New System.Drawing.Size(133, 21)
        Me.Combo_Language.TabIndex = 5
        '
        'Group_Averaging
        '
        Me.Group_Averaging.Controls.Add(Me.Lbl_Average)
        Me.Group_Averaging.Controls.Add(Me.txt_set_average)
        Me.Group_Averaging.Location = New System.Drawing.Point(9, 416)
        Me.Group_Averaging.Name = "Group_Averaging"
        Me.Group_Averaging.Size = New System.Drawing.Size(404, 80)
        Me.Group_Averaging.TabIndex = 12
        Me.Group_Averaging.TabStop = False
        Me.Group_Averaging.Text = "Averaging"
        '
        'Lbl_Average
        '
        Me.Lbl_Average.AutoSize = True
        Me.Lbl_Average.Location = New System.Drawing.Point(19, 33)
        Me.Lbl_Average.Name = "Lbl_Average"
        Me.Lbl_Average.Size = New System.Drawing.Size(151, 13)
        Me.Lbl_Average.TabIndex = 1
        Me.Lbl_Average.Text = "Number of samples to average"
        '
        'txt_set_average
        '
        Me.txt_set_average.Location = New System.Drawing.Point(276, 33)
        Me.txt_set_average.Name = "txt_set_average"
        Me.txt_set_average.Size = New System.Drawing.Size(73, 20)
        Me.txt_set_average.TabIndex = 6
        Me.txt_set_average.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FRM_Preferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 546)
        Me.Controls.Add(Me.Group_Averaging)
        Me.Controls.Add(Me.Group_Language)
        Me.Controls.Add(Me.Group_LCDdisplay)
        Me.Controls.Add(Me.Group_YAxis)
        Me.Controls.Add(Me.Group_XAxis)
        Me.Controls.Add(Me.BTN_Set_Cancel)
        Me.Controls.Add(Me.BTN_set_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_Preferences"
        Me.Text = "Preferences"
        Me.Group_XAxis.ResumeLayout(False)
        Me.Group_XAxis.PerformLayout()
        Me.Group_YAxis.ResumeLayout(False)
        Me.Group_YAxis.PerformLayout()
        Me.Group_LCDdisplay.ResumeLayout(False)
        Me.Group_LCDdisplay.PerformLayout()
        Me.Group_Language.ResumeLayout(False)
        Me.Group_Language.PerformLayout()
        Me.Group_Averaging.ResumeLayout(False)
        Me.Group_Averaging.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BTN_set_OK As System.Windows.Forms.Button
    Friend WithEvents Lbl_XAxis_Graphwidth As System.Windows.Forms.Label
    Friend WithEvents Txt_repeat_xwidth As System.Windows.Forms.TextBox
    Friend WithEvents BTN_Set_Cancel As System.Windows.Forms.Button
    Friend WithEvents CHK_set_beginzero As System.Windows.Forms.CheckBox
    Friend WithEvents Group_XAxis As System.Windows.Forms.GroupBox
    Friend WithEvents Group_YAxis As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_XAxis_Timeunit As System.Windows.Forms.Label
    Friend WithEvents Lbl_XAxis_Samplerate As System.Windows.Forms.Label
    Friend WithEvents txt_set_timedelay As System.Windows.Forms.TextBox
    Friend WithEvents Group_LCDdisplay As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_LCD_Timeunit As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCD_samplerate As System.Windows.Forms.Label
    Friend WithEvents txt_set_displaydelay As System.Windows.Forms.TextBox
    Friend WithEvents Group_Language As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Language_Language As System.Windows.Forms.Label
    Friend WithEvents Combo_Language As System.Windows.Forms.ComboBox
    Friend WithEvents Group_Averaging As System.Windows.Forms.GroupBox
    Friend WithEvents txt_set_average As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Average As System.Windows.Forms.Label
End Class
