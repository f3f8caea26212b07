''' <summary>
''' An MDI child form of Fondo that lets the user pick a file and reads its first 4096 lines into
''' the shared Memoria array. Guarda_En_Archivo then writes an expanded copy, prefixed "Expand_",
''' next to the source file. Each line of that copy is padded to 50 characters as a record in the
''' random-access file AMORTI.TMP, and the first 19 records are shown in txtSalida. Loading moves
''' the working directory to GenDirBak. Closing returns to GenDirDato, deletes AMORTI.TMP and
''' re-enables three Fondo menu items.
''' </summary>
Friend Class Descompresor
	Inherits System.Windows.Forms.Form
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.MdiParent = Fondo
        Fondo.Show()
    End Sub
   
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim DATO As String = ""
        Dim RESP As Integer
        Dim Slash_Pos As Integer
        Dim linea As String
        Dim Mensaje As String

        ' A cancelled or failing dialog exits silently, and error trapping is switched off once a
        ' file is chosen.
        On Error GoTo Salir
        If CommonDialog1Open.ShowDialog = Windows.Forms.DialogResult.OK Then
            On Error GoTo 0
            Dim Archivo_Origen As String = CommonDialog1Open.FileName

            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0

            ' Slash_Pos ends at the last path separator, or stays 0 if the path has none.
            For f As Integer = 1 To Len(Archivo_Origen)
                If (Mid(Archivo_Origen, f, 1) = IO.Path.DirectorySeparatorChar) Then
                    Slash_Pos = f
                End If
            Next

            ' For "C:\d\m.txt", Slash_Pos is 5 and the copy becomes "C:\d\Expand_m.txt".
            Dim Expandido As String = Mid(Archivo_Origen, 1, Slash_Pos) & "Expand_" & Mid(Archivo_Origen, Slash_Pos + 1)

            Label1.Text = "Archivo: " & Expandido
            Label1.Visible = True

            ' Datos_Salvados is shared state, reset to zero before each run.
            Datos_Salvados = 0

            Label2.Text = "Leyendo ..."
            Label2.Visible = True

            On Error GoTo ErrorDescompresion
            Dim nfa As Integer
            nfa = FreeFile()

            ' The bar's range matches the 4096-line read loop, one step per line; a source with
            ' fewer lines raises an error that goes to ErrorDescompresion.
            ProgressBar1.Maximum = 4095

            FileOpen(nfa, Archivo_Origen, OpenMode.Input)

            For I2 As Integer = 0 To 4095
                Memoria(I2) = LineInput(nfa)
                ProgressBar1.Value = I2
            Next


            FileClose(nfa)
            Label2.Text = "Expandiendo ..."

            Label2.Refresh()

            ' Guarda_En_Archivo gets the target path and a tab character, and must have written
            ' Expandido before it is reopened below.
            Guarda_En_Archivo(Expandido, ControlChars.Tab)

            Label2.Text = "Convirtiendo ..."

            Label2.Refresh()

            Dim nfa_2 As Integer
            nfa_2 = FreeFile()

            FileOpen(nfa_2, Expandido, OpenMode.Input)

            Dim nfa_temporal As Integer

            nfa_temporal = FreeFile()

            ' The path is relative, so the file lands in the current directory that Load set to
            ' GenDirBak; records are appended in order, so record a is line a of the expanded
            ' copy.
            FileOpen(nfa_temporal, "AMORTI.TMP", OpenMode.Random)

            While Not EOF(nfa_2)
                linea = LineInput(nfa_2)
                ' Appending 50 spaces and keeping the left 50 characters pads short lines and
                ' truncates long ones, so a 10-character line gains 40 spaces.
                DATO = Strings.Left(linea & Space(50), 50)
                FilePut(nfa_temporal, DATO)
            End While

            txtSalida.Clear()

            For a As Integer = 1 To 19
                FileGet(nfa_temporal, DATO, a)
                txtSalida.Text = txtSalida.Text & DATO & vbNewLine
            Next

            ' With no argument this closes every open file, both nfa_2 and nfa_temporal.
            FileClose()
            On Error GoTo 0
            Label2.Text = "Listo."
            Label2.Refresh()
        End If
        Exit Sub

Salir:
        Exit Sub

ErrorDescompresion:
        FileClose()
        ' Error 61 is the runtime's disk-full error; the message tells the user the data are still
        ' in the chosen file.
        If Err.Number = 61 Then
            Mensaje = "El disco está lleno y por esta razón " & vbLf
            Mensaje = Mensaje & "NO PODRÁ VISUALIZAR LOS DATOS RECOGIDOS." & vbLf
            Mensaje = Mensaje & "Sin embargo los mismos AÚN ESTÁN GUARDADOS" & vbLf
            Mensaje = Mensaje & "en el archivo que Usted ha solicitado." & vbLf
            RESP = MsgBox(Mensaje, MsgBoxStyle.Exclamation, "Advertencia!!!")
            On Error GoTo 0
            Label2.Text = "Listo."
            Label2.Refresh()
        Else
            ' Any other error only shows a generic message, and the labels and progress bar keep
            ' their last state.
            Mensaje = "Ocurrio un error durante la descompresión." & vbLf
            Mensaje = Mensaje & "Probablemente el archivo seleccionado no sea valido."
            MsgBox(Mensaje, MsgBoxStyle.Exclamation, "Advertencia")
        End If

    End Sub

    Private Sub Descompresor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ChDir(GenDirBak)
    End Sub
    Private Sub Descompresor_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only CloseReason.None cancels closing; every other reason lets the form close.
        Select Case eventArgs.CloseReason
            Case CloseReason.None
                eventArgs.Cancel = True
            Case Else
                eventArgs.Cancel = False
        End Select
    End Sub

    Private Sub Descompresor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ChDir(GenDirDato)
        ' Dir returns an empty string when the file is absent, so Kill runs only on an existing
        ' temporary file.
        If Not Dir(GenDirBak & "\AMORTI.TMP") = "" Then
            Kill(GenDirBak & "\AMORTI.TMP")
        End If

        Fondo.IDC_PROGRAMADOR.Enabled = True
        Fondo.IDC_MEMO.Enabled = True
        Fondo.IDC_SETUP.Enabled = True

    End Sub
End Class
