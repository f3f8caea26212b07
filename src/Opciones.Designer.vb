<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Opciones
#Region "Código generado por el Diseñador de Windows Forms "
    Public Sub New()
        MyBase.New()
        'Llamada requerida por el Diseñador de Windows Forms.
        InitializeComponent()
        'Agregar cualquier inicialización después de la llamada a InitializeComponent()
        Me.MdiParent = Fondo
        Fondo.Show()
    End Sub
    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Public WithEvents Boton_Aceptar As System.Windows.Forms.Button
    Public WithEvents Boton_Cancelar As System.Windows.Forms.Button
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Boton_Aceptar = New System.Windows.Forms.Button
        Me.Boton_Cancelar = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Boton_Aceptar
        '
        Me.Boton_Aceptar.BackColor = System.Drawing.SystemColors.Control
        Me.Boton_Aceptar.Cursor = System.Windows.Forms.Cursors.Default
        Me.Boton_Aceptar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Boton_Aceptar.Location = New System.Drawing.Point(12, 185)
        Me.Boton_Aceptar.Name = "Boton_Aceptar"
        Me.Boton_Aceptar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Boton_Aceptar.Size = New System.Drawing.Size(73, 25)
        Me.Boton_Aceptar.TabIndex = 6
        Me.Boton_Aceptar.Text = "&Aceptar"
        Me.Boton_Aceptar.UseVisualStyleBackColor = False
        '
        'Boton_Cancelar
        '
        Me.Boton_Cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.Boton_Cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.Boton_Cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Boton_Cancelar.Location = New System.Drawing.Point(134, 185)
        Me.Boton_Cancelar.Name = "Boton_Cancelar"
        Me.Boton_Cancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Boton_Cancelar.Size = New System.Drawing.Size(73, 25)
        Me.Boton_Cancelar.TabIndex = 5
        Me.Boton_Cancelar.Text = "&Cancelar"
        Me.Boton_Cancelar.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ListBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(207, 129)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(6, 25)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(195, 95)
        Me.ListBox1.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Lista de Puertos disponibles:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(199, 39)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Seleccione el puerto de comunicaciones" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "que se utilizará para comunicarse con el " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Limnigrafo / Freatigrafo"
        '
        'Opciones
        '
        Me.AcceptButton = Me.Boton_Aceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(218, 215)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Boton_Aceptar)
        Me.Controls.Add(Me.Boton_Cancelar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(150, 96)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Opciones"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opciones"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
#End Region
End Class
