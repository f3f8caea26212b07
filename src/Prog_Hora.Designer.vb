<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Prog_Hora
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.MdiParent = My.Forms.Fondo
		My.Forms.Fondo.Show()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents Tomar_Hora_PC As System.Windows.Forms.CheckBox
	Public WithEvents Combo_Horas As System.Windows.Forms.ComboBox
	Public WithEvents Combo_Minutos As System.Windows.Forms.ComboBox
	Public WithEvents Boton_Cancelar As System.Windows.Forms.Button
	Public WithEvents Boton_Aceptar As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Tomar_Hora_PC = New System.Windows.Forms.CheckBox()
        Me.Combo_Horas = New System.Windows.Forms.ComboBox()
        Me.Combo_Minutos = New System.Windows.Forms.ComboBox()
        Me.Boton_Cancelar = New System.Windows.Forms.Button()
        Me.Boton_Aceptar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'Tomar_Hora_PC
        '
        Me.Tomar_Hora_PC.BackColor = System.Drawing.Color.Transparent
        Me.Tomar_Hora_PC.Cursor = System.Windows.Forms.Cursors.Default
        Me.Tomar_Hora_PC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tomar_Hora_PC.Location = New System.Drawing.Point(6, 10)
        Me.Tomar_Hora_PC.Name = "Tomar_Hora_PC"
        Me.Tomar_Hora_PC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Tomar_Hora_PC.Size = New System.Drawing.Size(249, 17)
        Me.Tomar_Hora_PC.TabIndex = 6
        Me.Tomar_Hora_PC.Text = "Tomar la hora de su PC"
        Me.Tomar_Hora_PC.UseVisualStyleBackColor = False
        '
        'Combo_Horas
        '
        Me.Combo_Horas.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Horas.Cursor = System.Windows.Forms.Cursors.Default
        Me.Combo_Horas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Horas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo_Horas.Location = New System.Drawing.Point(6, 50)
        Me.Combo_Horas.Name = "Combo_Horas"
        Me.Combo_Horas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo_Horas.Size = New System.Drawing.Size(125, 21)
        Me.Combo_Horas.TabIndex = 5
        '
        'Combo_Minutos
        '
        Me.Combo_Minutos.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Minutos.Cursor = System.Windows.Forms.Cursors.Default
        Me.Combo_Minutos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Minutos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Combo_Minutos.Location = New System.Drawing.Point(130, 50)
        Me.Combo_Minutos.Name = "Combo_Minutos"
        Me.Combo_Minutos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Combo_Minutos.Size = New System.Drawing.Size(125, 21)
        Me.Combo_Minutos.TabIndex = 4
        '
        'Boton_Cancelar
        '
        Me.Boton_Cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.Boton_Cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.Boton_Cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Boton_Cancelar.Location = New System.Drawing.Point(206, 87)
        Me.Boton_Cancelar.Name = "Boton_Cancelar"
        Me.Boton_Cancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Boton_Cancelar.Size = New System.Drawing.Size(73, 25)
        Me.Boton_Cancelar.TabIndex = 2
        Me.Boton_Cancelar.Text = "&Cancelar"
        Me.Boton_Cancelar.UseVisualStyleBackColor = False
        '
        'Boton_Aceptar
        '
        Me.Boton_Aceptar.BackColor = System.Drawing.SystemColors.Control
        Me.Boton_Aceptar.Cursor = System.Windows.Forms.Cursors.Default
        Me.Boton_Aceptar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Boton_Aceptar.Location = New System.Drawing.Point(12, 87)
        Me.Boton_Aceptar.Name = "Boton_Aceptar"
        Me.Boton_Aceptar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Boton_Aceptar.Size = New System.Drawing.Size(73, 25)
        Me.Boton_Aceptar.TabIndex = 1
        Me.Boton_Aceptar.Text = "&Aceptar"
        Me.Boton_Aceptar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(130, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(125, 21)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Minutos"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(6, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(125, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Horas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Tomar_Hora_PC)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Combo_Horas)
        Me.GroupBox1.Controls.Add(Me.Combo_Minutos)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(267, 81)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'Prog_Hora
        '
        Me.AcceptButton = Me.Boton_Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(290, 120)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Boton_Cancelar)
        Me.Controls.Add(Me.Boton_Aceptar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(152, 96)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Prog_Hora"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Programación de la Hora"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
#End Region 
End Class
