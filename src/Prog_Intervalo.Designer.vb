<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Prog_Intervalo
#Region "Windows Form Designer generated code "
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
	Public WithEvents Boton_Cancelar As System.Windows.Forms.Button
	Public WithEvents Boton_Aceptar As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents Intervalo As System.Windows.Forms.ComboBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Boton_Cancelar = New System.Windows.Forms.Button()
        Me.Boton_Aceptar = New System.Windows.Forms.Button()
        Me.Intervalo = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Boton_Cancelar
        '
        Me.Boton_Cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.Boton_Cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.Boton_Cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Boton_Cancelar.Location = New System.Drawing.Point(193, 51)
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
        Me.Boton_Aceptar.Location = New System.Drawing.Point(12, 51)
        Me.Boton_Aceptar.Name = "Boton_Aceptar"
        Me.Boton_Aceptar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Boton_Aceptar.Size = New System.Drawing.Size(73, 25)
        Me.Boton_Aceptar.TabIndex = 1
        Me.Boton_Aceptar.Text = "&Aceptar"
        Me.Boton_Aceptar.UseVisualStyleBackColor = False
        '
        'Intervalo
        '
        Me.Intervalo.BackColor = System.Drawing.SystemColors.Window
        Me.Intervalo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Intervalo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Intervalo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Intervalo.Location = New System.Drawing.Point(67, 14)
        Me.Intervalo.Name = "Intervalo"
        Me.Intervalo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Intervalo.Size = New System.Drawing.Size(178, 21)
        Me.Intervalo.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Intervalo)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(254, 45)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Intervalo:"
        '
        'Prog_Intervalo
        '
        Me.AcceptButton = Me.Boton_Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(279, 85)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Boton_Cancelar)
        Me.Controls.Add(Me.Boton_Aceptar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(152, 96)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(285, 110)
        Me.MinimizeBox = False
        Me.Name = "Prog_Intervalo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Programación del Intervalo entre Lecturas"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
