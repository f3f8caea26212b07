<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Supervisor
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.MdiParent = Fondo
		Fondo.Show()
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
    Public WithEvents Pasar_Registro As System.Windows.Forms.Button
    Public WithEvents Pasar_Ajuste As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Programar_Hora As System.Windows.Forms.Button
    Public WithEvents Programar_Fecha As System.Windows.Forms.Button
    Public WithEvents Programador_Intervalo As System.Windows.Forms.Button
    Public WithEvents Registros_Disponibles As System.Windows.Forms.Label
    Public WithEvents Modo As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Equipo As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Alcance As System.Windows.Forms.Label
    Public WithEvents Hora As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Fecha As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Intervalo As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Lectura As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Leyendo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Pasar_Registro = New System.Windows.Forms.Button
        Me.Pasar_Ajuste = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Programar_Hora = New System.Windows.Forms.Button
        Me.Programar_Fecha = New System.Windows.Forms.Button
        Me.Programador_Intervalo = New System.Windows.Forms.Button
        Me.Registros_Disponibles = New System.Windows.Forms.Label
        Me.Modo = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Equipo = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Alcance = New System.Windows.Forms.Label
        Me.Hora = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Fecha = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Intervalo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lectura = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Leyendo = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pasar_Registro
        '
        Me.Pasar_Registro.BackColor = System.Drawing.SystemColors.Control
        Me.Pasar_Registro.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pasar_Registro.Enabled = False
        Me.Pasar_Registro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Pasar_Registro.Location = New System.Drawing.Point(225, 281)
        Me.Pasar_Registro.Name = "Pasar_Registro"
        Me.Pasar_Registro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pasar_Registro.Size = New System.Drawing.Size(177, 25)
        Me.Pasar_Registro.TabIndex = 19
        Me.Pasar_Registro.Text = "Pasar a Modo &REGISTRO"
        Me.Pasar_Registro.UseVisualStyleBackColor = False
        '
        'Pasar_Ajuste
        '
        Me.Pasar_Ajuste.BackColor = System.Drawing.SystemColors.Control
        Me.Pasar_Ajuste.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pasar_Ajuste.Enabled = False
        Me.Pasar_Ajuste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Pasar_Ajuste.Location = New System.Drawing.Point(226, 312)
        Me.Pasar_Ajuste.Name = "Pasar_Ajuste"
        Me.Pasar_Ajuste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Pasar_Ajuste.Size = New System.Drawing.Size(177, 25)
        Me.Pasar_Ajuste.TabIndex = 18
        Me.Pasar_Ajuste.Text = "Pasar a Modo &AJUSTE"
        Me.Pasar_Ajuste.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(307, 366)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(117, 25)
        Me.Command1.TabIndex = 16
        Me.Command1.Text = "&Cerrar"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Programar_Hora
        '
        Me.Programar_Hora.BackColor = System.Drawing.SystemColors.Control
        Me.Programar_Hora.Cursor = System.Windows.Forms.Cursors.Default
        Me.Programar_Hora.Enabled = False
        Me.Programar_Hora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Programar_Hora.Location = New System.Drawing.Point(226, 176)
        Me.Programar_Hora.Name = "Programar_Hora"
        Me.Programar_Hora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Programar_Hora.Size = New System.Drawing.Size(177, 25)
        Me.Programar_Hora.TabIndex = 15
        Me.Programar_Hora.Text = "Programar &Hora"
        Me.Programar_Hora.UseVisualStyleBackColor = False
        '
        'Programar_Fecha
        '
        Me.Programar_Fecha.BackColor = System.Drawing.SystemColors.Control
        Me.Programar_Fecha.Cursor = System.Windows.Forms.Cursors.Default
        Me.Programar_Fecha.Enabled = False
        Me.Programar_Fecha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Programar_Fecha.Location = New System.Drawing.Point(226, 144)
        Me.Programar_Fecha.Name = "Programar_Fecha"
        Me.Programar_Fecha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Programar_Fecha.Size = New System.Drawing.Size(177, 25)
        Me.Programar_Fecha.TabIndex = 14
        Me.Programar_Fecha.Text = "Programar &Fecha"
        Me.Programar_Fecha.UseVisualStyleBackColor = False
        '
        'Programador_Intervalo
        '
        Me.Programador_Intervalo.BackColor = System.Drawing.SystemColors.Control
        Me.Programador_Intervalo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Programador_Intervalo.Enabled = False
        Me.Programador_Intervalo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Programador_Intervalo.Location = New System.Drawing.Point(226, 112)
        Me.Programador_Intervalo.Name = "Programador_Intervalo"
        Me.Programador_Intervalo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Programador_Intervalo.Size = New System.Drawing.Size(177, 25)
        Me.Programador_Intervalo.TabIndex = 13
        Me.Programador_Intervalo.Text = "Programar &Intervalo"
        Me.Programador_Intervalo.UseVisualStyleBackColor = False
        '
        'Registros_Disponibles
        '
        Me.Registros_Disponibles.BackColor = System.Drawing.SystemColors.Window
        Me.Registros_Disponibles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Registros_Disponibles.Cursor = System.Windows.Forms.Cursors.Default
        Me.Registros_Disponibles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Registros_Disponibles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Registros_Disponibles.Location = New System.Drawing.Point(226, 64)
        Me.Registros_Disponibles.Name = "Registros_Disponibles"
        Me.Registros_Disponibles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Registros_Disponibles.Size = New System.Drawing.Size(177, 37)
        Me.Registros_Disponibles.TabIndex = 20
        Me.Registros_Disponibles.Text = "- - - - Registros Disponibles"
        Me.Registros_Disponibles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Modo
        '
        Me.Modo.BackColor = System.Drawing.SystemColors.Window
        Me.Modo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Modo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Modo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Modo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Modo.Location = New System.Drawing.Point(6, 296)
        Me.Modo.Name = "Modo"
        Me.Modo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Modo.Size = New System.Drawing.Size(213, 25)
        Me.Modo.TabIndex = 17
        Me.Modo.Text = "Equipo en Modo AJUSTE"
        Me.Modo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Window
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(6, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(145, 25)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = " Alcance [m]"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Equipo
        '
        Me.Equipo.BackColor = System.Drawing.SystemColors.Window
        Me.Equipo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Equipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Equipo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Equipo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Equipo.Location = New System.Drawing.Point(150, 240)
        Me.Equipo.Name = "Equipo"
        Me.Equipo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Equipo.Size = New System.Drawing.Size(69, 25)
        Me.Equipo.TabIndex = 11
        Me.Equipo.Text = "- - -"
        Me.Equipo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Window
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(6, 240)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(145, 25)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = " Equipo Nº"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Alcance
        '
        Me.Alcance.BackColor = System.Drawing.SystemColors.Window
        Me.Alcance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Alcance.Cursor = System.Windows.Forms.Cursors.Default
        Me.Alcance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Alcance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Alcance.Location = New System.Drawing.Point(150, 208)
        Me.Alcance.Name = "Alcance"
        Me.Alcance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Alcance.Size = New System.Drawing.Size(69, 25)
        Me.Alcance.TabIndex = 9
        Me.Alcance.Text = "- -"
        Me.Alcance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Hora
        '
        Me.Hora.BackColor = System.Drawing.SystemColors.Window
        Me.Hora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Hora.Cursor = System.Windows.Forms.Cursors.Default
        Me.Hora.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hora.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Hora.Location = New System.Drawing.Point(150, 176)
        Me.Hora.Name = "Hora"
        Me.Hora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Hora.Size = New System.Drawing.Size(69, 25)
        Me.Hora.TabIndex = 1
        Me.Hora.Text = "--:--"
        Me.Hora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Window
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(6, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(145, 25)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = " Hora"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Fecha
        '
        Me.Fecha.BackColor = System.Drawing.SystemColors.Window
        Me.Fecha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Fecha.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fecha.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fecha.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Fecha.Location = New System.Drawing.Point(150, 144)
        Me.Fecha.Name = "Fecha"
        Me.Fecha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fecha.Size = New System.Drawing.Size(69, 25)
        Me.Fecha.TabIndex = 7
        Me.Fecha.Text = "-- / -- / --"
        Me.Fecha.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Window
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(6, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(145, 25)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = " Fecha"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Intervalo
        '
        Me.Intervalo.BackColor = System.Drawing.SystemColors.Window
        Me.Intervalo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Intervalo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Intervalo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Intervalo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Intervalo.Location = New System.Drawing.Point(150, 112)
        Me.Intervalo.Name = "Intervalo"
        Me.Intervalo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Intervalo.Size = New System.Drawing.Size(69, 25)
        Me.Intervalo.TabIndex = 5
        Me.Intervalo.Text = "- - - -"
        Me.Intervalo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(6, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(145, 25)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = " Intervalo entre lecturas"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lectura
        '
        Me.Lectura.BackColor = System.Drawing.SystemColors.Window
        Me.Lectura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lectura.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lectura.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lectura.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lectura.Location = New System.Drawing.Point(6, 64)
        Me.Lectura.Name = "Lectura"
        Me.Lectura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lectura.Size = New System.Drawing.Size(213, 37)
        Me.Lectura.TabIndex = 3
        Me.Lectura.Text = "----"
        Me.Lectura.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(6, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(213, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Columna de Agua [mm]"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Leyendo
        '
        Me.Leyendo.BackColor = System.Drawing.SystemColors.Window
        Me.Leyendo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Leyendo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Leyendo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Leyendo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Leyendo.Location = New System.Drawing.Point(6, 16)
        Me.Leyendo.Name = "Leyendo"
        Me.Leyendo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Leyendo.Size = New System.Drawing.Size(213, 17)
        Me.Leyendo.TabIndex = 0
        Me.Leyendo.Text = "Leyendo el estado del equipo"
        Me.Leyendo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Leyendo.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Leyendo)
        Me.GroupBox1.Controls.Add(Me.Pasar_Registro)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Pasar_Ajuste)
        Me.GroupBox1.Controls.Add(Me.Lectura)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Programar_Hora)
        Me.GroupBox1.Controls.Add(Me.Intervalo)
        Me.GroupBox1.Controls.Add(Me.Programar_Fecha)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Programador_Intervalo)
        Me.GroupBox1.Controls.Add(Me.Fecha)
        Me.GroupBox1.Controls.Add(Me.Registros_Disponibles)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Modo)
        Me.GroupBox1.Controls.Add(Me.Hora)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Alcance)
        Me.GroupBox1.Controls.Add(Me.Equipo)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(413, 353)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        '
        'Supervisor
        '
        Me.AcceptButton = Me.Command1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(434, 400)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Command1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(128, 49)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Supervisor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Monitoreo y Programación de Parámetros"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
#End Region
End Class
