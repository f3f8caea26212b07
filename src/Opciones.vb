' Shows the serial ports present on the machine, preselects the one currently in use, and saves
' the user's choice to the registry. On close, it re-enables four controls on Fondo and resets
' Primera_Corrida. Unless Cancel was pressed, it reopens the shared serial port with the chosen
' name.
Option Strict Off
Option Explicit On



Friend Class Opciones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defaults to False, so closing with the window's close box also takes the port-reopen path.
    ''' </summary>
    Private cancelPressed As Boolean

    Private Sub Boton_Aceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Boton_Aceptar.Click
        Try
            ' With nothing selected SelectedIndex is -1, so Items(-1) throws; the message is shown
            ' and the form stays open.
            nombrePuertoSerie = CStr(Me.ListBox1.Items(ListBox1.SelectedIndex))
            sh.RegWrite("HKEY_CURRENT_USER\Software\Lorbetra\" & Titulo & "\Com_PORT", nombrePuertoSerie)
            cancelPressed = False
            Me.Close()
        Catch ex As Exception
            MsgBox("Debe seleccionar un puerto de la lista.")
        End Try
    End Sub

    Private Sub Boton_Cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Boton_Cancelar.Click
        cancelPressed = True
        Me.Close()
    End Sub

    Private Sub Opciones_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Fondo.IDC_MENU.Enabled = True
        Fondo.IDC_MEMO.Enabled = True
        Fondo.IDC_SETUP.Enabled = True
        Fondo.IDC_PROGRAMADOR.Enabled = True

        If Not cancelPressed Then
            ' SerialPort rejects a PortName change while open, so the port is closed first.
            If Comunicacion.serie.IsOpen Then Comunicacion.serie.Close()
            Comunicacion.serie.PortName = nombrePuertoSerie
            Comunicacion.serie.Open()
            Inicial.Show()
        End If
        Primera_Corrida = 0
    End Sub

    Private Sub Opciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If no listed port matches the saved name, nothing is preselected and Accept needs a
        ' manual choice.
        For Each onePort As String In My.Computer.Ports.SerialPortNames
            Me.ListBox1.Items.Add(onePort)
            If onePort = nombrePuertoSerie Then
                Me.ListBox1.SelectedItem = onePort
            End If
        Next
    End Sub

End Class
