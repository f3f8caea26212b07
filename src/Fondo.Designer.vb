<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fondo
#Region "Código generado por el Diseñador de Windows Forms "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Llamada requerida por el Diseñador de Windows Forms.
		InitializeComponent()
	End Sub
	'Form reemplaza a Dispose para limpiar la lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

    Private components As System.ComponentModel.IContainer
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public WithEvents IDC_PROGRAMADOR As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_DUMP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_BORRAR As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_MEMO As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_SETUP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_SEPARADOR_0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents visualizar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_SEPARADOR_1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents IDC_DESCOMPRIME As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_MANTENIMIENTO As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_SEPARADOR_2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents IDC_SALIR As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents IDC_MENU As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fondo))
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.IDC_MENU = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_PROGRAMADOR = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_MEMO = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_DUMP = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_BORRAR = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_SETUP = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_SEPARADOR_0 = New System.Windows.Forms.ToolStripSeparator()
        Me.visualizar = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_SEPARADOR_1 = New System.Windows.Forms.ToolStripSeparator()
        Me.IDC_MANTENIMIENTO = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_DESCOMPRIME = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_SEPARADOR_2 = New System.Windows.Forms.ToolStripSeparator()
        Me.IDC_SALIR = New System.Windows.Forms.ToolStripMenuItem()
        Me.IDC_ACERCA = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainMenu1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IDC_MENU, Me.IDC_ACERCA})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(347, 24)
        Me.MainMenu1.TabIndex = 1
        '
        'IDC_MENU
        '
        Me.IDC_MENU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IDC_PROGRAMADOR, Me.IDC_MEMO, Me.IDC_SETUP, Me.IDC_SEPARADOR_0, Me.visualizar, Me.IDC_SEPARADOR_1, Me.IDC_MANTENIMIENTO, Me.IDC_SEPARADOR_2, Me.IDC_SALIR})
        Me.IDC_MENU.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.IDC_MENU.Name = "IDC_MENU"
        Me.IDC_MENU.Size = New System.Drawing.Size(45, 20)
        Me.IDC_MENU.Text = "&Menú"
        '
        'IDC_PROGRAMADOR
        '
        Me.IDC_PROGRAMADOR.Name = "IDC_PROGRAMADOR"
        Me.IDC_PROGRAMADOR.Size = New System.Drawing.Size(155, 22)
        Me.IDC_PROGRAMADOR.Text = "Moni&tor"
        '
        'IDC_MEMO
        '
        Me.IDC_MEMO.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IDC_DUMP, Me.IDC_BORRAR})
        Me.IDC_MEMO.Name = "IDC_MEMO"
        Me.IDC_MEMO.Size = New System.Drawing.Size(155, 22)
        Me.IDC_MEMO.Text = "&Memoria"
        '
        'IDC_DUMP
        '
        Me.IDC_DUMP.Name = "IDC_DUMP"
        Me.IDC_DUMP.Size = New System.Drawing.Size(169, 22)
        Me.IDC_DUMP.Text = "&Recolectar datos"
        '
        'IDC_BORRAR
        '
        Me.IDC_BORRAR.Name = "IDC_BORRAR"
        Me.IDC_BORRAR.Size = New System.Drawing.Size(169, 22)
        Me.IDC_BORRAR.Text = "&Borrar la Memoria"
        '
        'IDC_SETUP
        '
        Me.IDC_SETUP.Name = "IDC_SETUP"
        Me.IDC_SETUP.Size = New System.Drawing.Size(155, 22)
        Me.IDC_SETUP.Text = "&Opciones"
        Me.IDC_SETUP.Visible = False
        '
        'IDC_SEPARADOR_0
        '
        Me.IDC_SEPARADOR_0.Name = "IDC_SEPARADOR_0"
        Me.IDC_SEPARADOR_0.Size = New System.Drawing.Size(152, 6)
        '
        'visualizar
        '
        Me.visualizar.Name = "visualizar"
        Me.visualizar.Size = New System.Drawing.Size(155, 22)
        Me.visualizar.Text = "&Visualizar"
        '
        'IDC_SEPARADOR_1
        '
        Me.IDC_SEPARADOR_1.Name = "IDC_SEPARADOR_1"
        Me.IDC_SEPARADOR_1.Size = New System.Drawing.Size(152, 6)
        Me.IDC_SEPARADOR_1.Visible = False
        '
        'IDC_MANTENIMIENTO
        '
        Me.IDC_MANTENIMIENTO.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IDC_DESCOMPRIME})
        Me.IDC_MANTENIMIENTO.Name = "IDC_MANTENIMIENTO"
        Me.IDC_MANTENIMIENTO.Size = New System.Drawing.Size(155, 22)
        Me.IDC_MANTENIMIENTO.Text = "M&antenimiento"
        Me.IDC_MANTENIMIENTO.Visible = False
        '
        'IDC_DESCOMPRIME
        '
        Me.IDC_DESCOMPRIME.Name = "IDC_DESCOMPRIME"
        Me.IDC_DESCOMPRIME.Size = New System.Drawing.Size(148, 22)
        Me.IDC_DESCOMPRIME.Text = "&Descomprimir"
        '
        'IDC_SEPARADOR_2
        '
        Me.IDC_SEPARADOR_2.Name = "IDC_SEPARADOR_2"
        Me.IDC_SEPARADOR_2.Size = New System.Drawing.Size(152, 6)
        Me.IDC_SEPARADOR_2.Visible = False
        '
        'IDC_SALIR
        '
        Me.IDC_SALIR.Name = "IDC_SALIR"
        Me.IDC_SALIR.Size = New System.Drawing.Size(155, 22)
        Me.IDC_SALIR.Text = "&Salir"
        '
        'IDC_ACERCA
        '
        Me.IDC_ACERCA.Name = "IDC_ACERCA"
        Me.IDC_ACERCA.Size = New System.Drawing.Size(82, 20)
        Me.IDC_ACERCA.Text = "&Acerca de ..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 247)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(347, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(90, 17)
        Me.ToolStripStatusLabel1.Text = "Zenrito Ingeniería"
        '
        'Fondo
        '
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(347, 269)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(82, 51)
        Me.Name = "Fondo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Zenrito Ingeniería - LF-Link 10 v2.1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents IDC_ACERCA As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
