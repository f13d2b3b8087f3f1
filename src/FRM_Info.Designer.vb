<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Info
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lbl_Device = New System.Windows.Forms.Label()
        Me.Lbl_Serial = New System.Windows.Forms.Label()
        Me.Lbl_DoM = New System.Windows.Forms.Label()
        Me.LbL_Det = New System.Windows.Forms.Label()
        Me.Lbl_Info_Device = New System.Windows.Forms.Label()
        Me.Lbl_Info_Serial = New System.Windows.Forms.Label()
        Me.Lbl_Info_DOF = New System.Windows.Forms.Label()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl_Device
        '
        Me.Lbl_Device.AutoSize = True
        Me.Lbl_Device.Location = New System.Drawing.Point(12, 15)
        Me.Lbl_Device.Name = "Lbl_Device"
        Me.Lbl_Device.TabIndex = 0
        Me.Lbl_Device.Text = "Device:"
        '
        'Lbl_Serial
        '
        Me.Lbl_Serial.AutoSize = True
        Me.Lbl_Serial.Location = New System.Drawing.Point(12, 40)
        Me.Lbl_Serial.Name = "Lbl_Serial"
        Me.Lbl_Serial.TabIndex = 1
        Me.Lbl_Serial.Text = "Serial No.:"
        '
        'Lbl_DoM
        '
        Me.Lbl_DoM.AutoSize = True
        Me.Lbl_DoM.Location = New System.Drawing.Point(12, 65)
        Me.Lbl_DoM.Name = "Lbl_DoM"
        Me.Lbl_DoM.TabIndex = 2
        Me.Lbl_DoM.Text = "Date of manufacture:"
        '
        'LbL_Det
        '
        Me.LbL_Det.AutoSize = True
        Me.LbL_Det.Location = New System.Drawing.Point(12, 90)
        Me.LbL_Det.Name = "LbL_Det"
        Me.LbL_Det.TabIndex = 3
        Me.LbL_Det.Text = "Detector:"
        '
        'Lbl_Info_Device
        '
        Me.Lbl_Info_Device.AutoSize = True
        Me.Lbl_Info_Device.Location = New System.Drawing.Point(140, 15)
        Me.Lbl_Info_Device.Name = "Lbl_Info_Device"
        Me.Lbl_Info_Device.TabIndex = 4
        '
        'Lbl_Info_Serial
        '
        Me.Lbl_Info_Serial.AutoSize = True
        Me.Lbl_Info_Serial.Location = New System.Drawing.Point(140, 40)
        Me.Lbl_Info_Serial.Name = "Lbl_Info_Serial"
        Me.Lbl_Info_Serial.TabIndex = 5
        '
        'Lbl_Info_DOF
        '
        Me.Lbl_Info_DOF.AutoSize = True
        Me.Lbl_Info_DOF.Location = New System.Drawing.Point(140, 65)
        Me.Lbl_Info_DOF.Name = "Lbl_Info_DOF"
        Me.Lbl_Info_DOF.TabIndex = 6
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(100, 120)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(95, 26)
        Me.Btn_OK.TabIndex = 7
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'FRM_Info
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Lbl_Info_DOF)
        Me.Controls.Add(Me.Lbl_Info_Serial)
        Me.Controls.Add(Me.Lbl_Info_Device)
        Me.Controls.Add(Me.LbL_Det)
        Me.Controls.Add(Me.Lbl_DoM)
        Me.Controls.Add(Me.Lbl_Serial)
        Me.Controls.Add(Me.Lbl_Device)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRM_Info"
        Me.ShowInTaskbar = False
        Me.Text = " TZA 500 -Info-"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Device As System.Windows.Forms.Label
    Friend WithEvents Lbl_Serial As System.Windows.Forms.Label
    Friend WithEvents Lbl_DoM As System.Windows.Forms.Label
    Friend WithEvents LbL_Det As System.Windows.Forms.Label
    Friend WithEvents Lbl_Info_Device As System.Windows.Forms.Label
    Friend WithEvents Lbl_Info_Serial As System.Windows.Forms.Label
    Friend WithEvents Lbl_Info_DOF As System.Windows.Forms.Label
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
End Class
