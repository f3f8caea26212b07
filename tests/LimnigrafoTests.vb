Imports System.Diagnostics
Imports Microsoft.Win32

''' <summary>
''' The jobs that talk to the logger, each through the program's own forms as a user takes them,
''' with the stand-in answering on the tests' link.
''' </summary>
Public Class LimnigrafoTests
    ''' <summary>
    ''' The link command, 32 "U" characters, which the logger answers with OK; counting it tells how
    ''' many times the program linked.
    ''' </summary>
    Private Const Enlace_U As String = "UUUUUUUUUUUUUUUUUUUUUUUUUUUUUUUU"

    ' Two blocks: 20 m, unit 7, 15 min from 28/02/24 10:07 with three readings; 4 m, unit 3,
    ' 1 hora from 31/12/99 23:30 with two.
    Private Shared ReadOnly Dos_Bloques() As String = {"AA55", "0207", "020A", "071C", "0218", "0100", "0001", "0FFF",
                                                        "AA55", "0003", "0417", "1E1F", "0C63", "0010", "0020"}

    <Fact>
    Public Sub Primer_inicio_crea_carpetas_registro_y_abre_Opciones()
        Programa.Detener_Limnigrafo()
        ' Removing the program's registry key (False: no error when it is absent) and its
        ' documents folder makes the next Load a first start.
        Registry.CurrentUser.DeleteSubKeyTree("Software\Lorbetra", False)
        Dim Carpeta As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "LF-Link 10")
        If Directory.Exists(Carpeta) Then Directory.Delete(Carpeta, True)
        Programa.EnPantalla(Sub()
                                ' Disposing Fondo and showing it again runs its Load anew against
                                ' the cleared key and folder.
                                Programa.Formas.Fondo.Dispose()
                                Programa.Formas.Fondo.Show()
                                Dim o As Opciones = Programa.Abierta(Of Opciones)()
                                Assert.True(o.Visible)
                                ' Opciones lists exactly the serial ports the system reports, in
                                ' the same order.
                                Assert.Equal(My.Computer.Ports.SerialPortNames.Cast(Of Object)(), o.ListBox1.Items.Cast(Of Object)())
                            End Sub)
        Assert.True(Directory.Exists(Path.Combine(Carpeta, "Datos")))
        Assert.True(Directory.Exists(Path.Combine(Carpeta, "Bak")))
        Assert.Equal("ok", Registry.GetValue(Programa.Clave, "firstTimeFlag", Nothing))
        ' Instalado holds today's date in the current culture's default string form.
        Assert.Equal(Date.Today.ToString(), Registry.GetValue(Programa.Clave, "Instalado", Nothing))
        ' The stored port starts as COM1, whatever ports the system has.
        Assert.Equal("COM1", Registry.GetValue(Programa.Clave, "Com_PORT", Nothing))
    End Sub

    <Fact>
    Public Sub Enlace_establecido_abre_el_Monitor_con_el_estado()
        ' Dos_Bloques uses 15 words; the logger also reports unit 7, range index 2 and reading
        ' 123.
        Programa.Arrancar("--memoria", Programa.Imagen(Dos_Bloques), "--equipo", "7", "--alcance", "2", "--lectura", "123")
        Programa.EnPantalla(Sub()
                                Dim s As Supervisor = Programa.Monitor()
                                Assert.Equal("007", s.Equipo.Text)
                                Assert.Equal("20", s.Alcance.Text)
                                Assert.Equal("615", s.Lectura.Text)
                                Assert.Equal(DateTime.Now.ToString("dd/MM/yy", Globalization.CultureInfo.InvariantCulture), s.Fecha.Text)
                                Assert.Equal("5  min  ", s.Intervalo.Text)
                                Assert.Equal("Equipo en Modo AJUSTE", s.Modo.Text)
                                ' 4096 words less the 15 in use leaves 4081.
                                Assert.Equal("4081 Registros Disponibles", s.Registros_Disponibles.Text)
                                ' In AJUSTE the Monitor offers going to REGISTRO and setting the
                                ' time, but not going back to AJUSTE.
                                Assert.True(s.Pasar_Registro.Enabled And s.Programar_Hora.Enabled And Not s.Pasar_Ajuste.Enabled)
                                Assert.Empty(Programa.Mensajes)
                                s.Command1.PerformClick()
                            End Sub)
        ' Link, version, link again, status, and then AAA when Command1 closes the Monitor, which
        ' leaves the logger in AJ mode.
        Assert.Equal({Enlace_U, "V", Enlace_U, "L", "AAA"}, Programa.Comandos())
    End Sub

    <Theory>
    <InlineData("LF-LINK 2.0", "Este software no es compatible" & vbLf & "con la versión LF-LINK 2.0 de firmware")>
    <InlineData("LF-LINK 1.0", "El equipo no responde en el puerto seleccionado (" & Programa.Enlace & ")")>
    Public Sub Enlace_fallido_lo_avisa(ByVal Version As String, ByVal Aviso As String)
        ' The first case is answered but refused for its firmware version; the second gets no
        ' answer at all, so the warning names the port.
        Programa.Iniciar_Limnigrafo("--version", """" & Version & """")
        ' The stand-in of a logger that does not answer is stopped before the program starts.
        If Version = "LF-LINK 1.0" Then Programa.Senal_Limnigrafo("STOP")
        Programa.Arrancar_Programa()
        Programa.EnPantalla(Sub()
                                Assert.True(Programa.Esperar(Function() Programa.Mensajes.Count > 0))
                                Assert.StartsWith(Aviso, Programa.Mensajes(0))
                                ' On either failure the start-up window closes, no Monitor opens
                                ' and the setup item stays available for choosing another port.
                                Assert.True(Programa.Esperar(Function() Programa.Abierta(Of Inicial)() Is Nothing))
                                Assert.Null(Programa.Abierta(Of Supervisor)())
                                Assert.True(Programa.Formas.Fondo.IDC_SETUP.Available)
                            End Sub)
        ' Stopping the logger here keeps a paused or refused one from serving the next test.
        Programa.Detener_Limnigrafo()
    End Sub

    <Fact>
    Public Sub Puerto_que_no_abre_lleva_a_Opciones()
        Programa.Iniciar_Limnigrafo()
        ' Fondo's Load waits in Opciones until a port that opens is chosen there.
        Programa.Usuario = Sub()
                               Dim o As Opciones = Programa.Abierta(Of Opciones)()
                               If o Is Nothing OrElse Not o.Visible Then Return
                               o.ListBox1.SelectedItem = Programa.Enlace
                               o.Boton_Aceptar.PerformClick()
                           End Sub
        Try
            ' A port path that does not exist, so opening it fails.
            Programa.Arrancar_Programa("/dev/ttyUSBninguno")
            Programa.EnPantalla(Sub() Programa.Monitor())
        Finally
            ' Cleared in Finally so that no later test runs this handler.
            Programa.Usuario = Nothing
        End Try
        ' Aceptar stored the chosen port, and the program then linked just once, asking the
        ' version a single time.
        Assert.Equal(Programa.Enlace, Registry.GetValue(Programa.Clave, "Com_PORT", Nothing))
        Assert.Equal(1, Programa.Veces("V"))
    End Sub

    <Fact>
    Public Sub Opciones_guarda_el_puerto_elegido_y_vuelve_a_enlazar()
        Programa.Arrancar()
        Programa.EnPantalla(Sub()
                                Programa.Monitor().Command1.PerformClick()
                                Dim Fondo As Fondo = Programa.Formas.Fondo
                                ' Cancelar leaves the port and the link as they were.
                                Fondo.IDC_SETUP.PerformClick()
                                ' Cancelar first; the reopened Opciones must still show the
                                ' current port.
                                Programa.Abierta(Of Opciones)().Boton_Cancelar.PerformClick()
                                Fondo.IDC_SETUP.PerformClick()
                                Dim o As Opciones = Programa.Abierta(Of Opciones)()
                                Assert.Equal(Programa.Enlace, o.ListBox1.SelectedItem)
                                ' With nothing selected, Aceptar refuses with a message, keeps
                                ' Opciones open and makes no new link, so V has still been sent
                                ' once.
                                o.ListBox1.SelectedIndex = -1
                                o.Boton_Aceptar.PerformClick()
                                Assert.Equal({"Debe seleccionar un puerto de la lista."}, Programa.Mensajes)
                                Assert.True(o.Visible)
                                Assert.Equal(1, Programa.Veces("V"))
                                ' Resetting the stored port to COM1 means the final registry
                                ' assert passes only if Aceptar writes the choice.
                                Registry.SetValue(Programa.Clave, "Com_PORT", "COM1")
                                o.ListBox1.SelectedItem = Programa.Enlace
                                o.Boton_Aceptar.PerformClick()
                                ' Accepting links again and opens a second Monitor; the second
                                ' link shows as a second V.
                                Programa.Monitor(2)
                            End Sub)
        Assert.Equal(2, Programa.Veces("V"))
        Assert.Equal(Programa.Enlace, Registry.GetValue(Programa.Clave, "Com_PORT", Nothing))
    End Sub

    <Theory>
    <InlineData(0, Nothing, "Equipo en Modo REGISTRO", "4076 Registros Disponibles")>
    <InlineData(1, "La memoria del equipo contiene inconsistencias!!!", "Equipo en Modo REGISTRO", "4084 Registros Disponibles")>
    <InlineData(2, "La memoria del equipo contiene poco espacio libre.", "Equipo en Modo AJUSTE", "5 Registros Disponibles")>
    Public Sub Pasar_a_REGISTRO_y_volver_a_AJUSTE(ByVal Caso As Integer, ByVal Aviso As String, ByVal Modo As String, ByVal Libres As String)
        ' Clean memory; a word in use after the first empty one; only 5 empty words left.
        Dim Memorias()() As String = {Dos_Bloques, New String() {"AA55", "0207", "020A", "071C", "0218", "0100", "FFFF", "FFFF", "FFFF", "FFFF", "FFFF", "0200"},
                                      Enumerable.Repeat("0100", 4091).ToArray()}
        Programa.Arrancar("--memoria", Programa.Imagen(Memorias(Caso)))
        Programa.EnPantalla(Sub()
                                Programa.Monitor().Pasar_Registro.PerformClick()
                                Dim s As Supervisor = Programa.Monitor(2)
                                Assert.Equal(Modo, s.Modo.Text)
                                Assert.Equal(Libres, s.Registros_Disponibles.Text)
                                ' Only in REGISTRO is going back to AJUSTE offered and date
                                ' setting locked.
                                Assert.Equal(s.Modo.Text = "Equipo en Modo REGISTRO", s.Pasar_Ajuste.Enabled And Not s.Programar_Fecha.Enabled)
                                ' Without a warning, the last message is the confirmation shown
                                ' before the mode changes.
                                Assert.StartsWith(If(Aviso, "Se dispone a pasar al Modo REGISTRO."), Programa.Mensajes.Last())
                                If s.Pasar_Ajuste.Enabled Then
                                    ' Going back to AJUSTE opens a third Monitor, which must show
                                    ' that mode.
                                    s.Pasar_Ajuste.PerformClick()
                                    Assert.Equal("Equipo en Modo AJUSTE", Programa.Monitor(3).Modo.Text)
                                End If
                            End Sub)
    End Sub

    <Fact>
    Public Sub Programar_Hora_cambia_la_hora_del_Monitor()
        Programa.Arrancar()
        Programa.EnPantalla(Sub()
                                Programa.Monitor().Programar_Hora.PerformClick()
                                Dim p As Prog_Hora = Programa.Abierta(Of Prog_Hora)()
                                ' The hour list opens at the status hour, its index being the hour
                                ' itself.
                                Assert.Equal(CInt(NOLA.Status_Hora), p.Combo_Horas.SelectedIndex)
                                p.Combo_Horas.SelectedIndex = 7
                                p.Combo_Minutos.SelectedIndex = 5
                                ' Enter in the list confirms the time chosen.
                                Programa.Pulsar_Enter(p.Combo_Minutos)
                                ' Indexes 7 and 5 send H07:05; the logger moves its clock to that
                                ' time of day, so the next status, and with it the second Monitor,
                                ' shows 07:05.
                                Assert.Equal("07:05", Programa.Monitor(2).Hora.Text)
                            End Sub)
        Assert.Contains("H07:05", Programa.Comandos())
    End Sub

    <Fact>
    Public Sub Programar_Fecha_ofrece_los_dias_del_mes_y_cambia_la_fecha_del_Monitor()
        Programa.Arrancar()
        Programa.EnPantalla(Sub()
                                Programa.Monitor().Programar_Fecha.PerformClick()
                                Dim p As Prog_Fecha = Programa.Abierta(Of Prog_Fecha)()
                                Assert.Equal(NOLA.Status_Dia & "/" & NOLA.Status_Mes & "/" & NOLA.Status_Anio,
                                             Format(p.Combo_Dias.SelectedIndex + 1, "00") & "/" & Format(p.Combo_Meses.SelectedIndex + 1, "00") & "/" & p.Combo_Anios.Text)
                                ' The check box takes the PC's date and locks the lists until it is cleared.
                                p.Combo_Anios.SelectedIndex = 0
                                ' The year was set to 0 just before, so the year assert below
                                ' passes only if checking the box loaded the PC's year.
                                p.Tomar_Fecha_PC.CheckState = CheckState.Checked
                                Assert.False(p.Combo_Dias.Enabled Or p.Combo_Meses.Enabled Or p.Combo_Anios.Enabled)
                                Assert.Equal(Date.Today.Year Mod 100, p.Combo_Anios.SelectedIndex)
                                ' Unchecking toggles the timer and the three lists back, enabling
                                ' the lists again.
                                p.Tomar_Fecha_PC.CheckState = CheckState.Unchecked
                                Assert.True(p.Combo_Dias.Enabled And p.Combo_Meses.Enabled And p.Combo_Anios.Enabled)
                                ' Day 31 of January becomes the last of February.
                                p.Combo_Meses.SelectedIndex = 0
                                ' Index 30 is day 31; changing to February keeps Min(30, 29 − 1) =
                                ' 28, that is day 29.
                                p.Combo_Dias.SelectedIndex = 30
                                p.Combo_Meses.SelectedIndex = 1
                                Assert.Equal("Febrero", p.Combo_Meses.Text)
                                ' February always lists 29 days, whatever the year chosen.
                                Assert.Equal(29, p.Combo_Dias.Items.Count)
                                Assert.Equal(28, p.Combo_Dias.SelectedIndex)
                                p.Combo_Anios.SelectedIndex = 28
                                ' Year index 28 sends F29/02/28, which the logger parses as 29
                                ' February 2028, a real date, and answers OK; with year 27 the
                                ' date would not parse and the answer would be ??.
                                p.Boton_Aceptar.PerformClick()
                                Assert.Equal("29/02/28", Programa.Monitor(2).Fecha.Text)
                            End Sub)
        Assert.Contains("F29/02/28", Programa.Comandos())
    End Sub

    <Fact>
    Public Sub Programar_Intervalo_cambia_el_intervalo_del_Monitor()
        Programa.Arrancar()
        Programa.EnPantalla(Sub()
                                Programa.Monitor().Programador_Intervalo.PerformClick()
                                Dim p As Prog_Intervalo = Programa.Abierta(Of Prog_Intervalo)()
                                Assert.Equal(0, p.Intervalo.SelectedIndex)
                                ' Index 4 sends I4, the logger's fifth interval, "1 hora  ",
                                ' padded to eight characters.
                                p.Intervalo.SelectedIndex = 4
                                ' Enter in the list confirms the interval chosen.
                                Programa.Pulsar_Enter(p.Intervalo)
                                Assert.Equal("1 hora  ", Programa.Monitor(2).Intervalo.Text)
                            End Sub)
        Assert.Contains("I4", Programa.Comandos())
    End Sub

    ' Collects the memory into the file through Menú/Memoria/Recolectar datos, leaving Memo open.
    Private Shared Function Recolectar(ByVal Archivo As String) As Memo
        ' The target file and its backup, Bak/<name>.$%c beside the data folder, are deleted
        ' first, made Normal so a read-only one can still go, so every later assert reads files
        ' this run wrote.
        For Each f As String In {Archivo, Path.Combine(Path.GetDirectoryName(Archivo), "..", "Bak", Path.GetFileNameWithoutExtension(Archivo) & ".$%c")}
            If File.Exists(f) Then File.SetAttributes(f, FileAttributes.Normal) : File.Delete(f)
        Next
        Programa.Archivo_Elegido = Archivo
        ' Opens Memo from the menu, then its button starts the collection.
        Programa.Formas.Fondo.IDC_DUMP.PerformClick()
        Dim m As Memo = Programa.Abierta(Of Memo)()
        m.Command1.PerformClick()
        Return m
    End Function

    <Fact>
    Public Sub Recolectar_datos_guarda_archivo_y_respaldo()
        Dim Carpeta As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "LF-Link 10")
        Dim Archivo As String = Path.Combine(Carpeta, "Datos", "recoleccion.csv")
        Programa.Arrancar("--memoria", Programa.Imagen(Dos_Bloques))
        ' The logger pauses once it has agreed to the dump, and the user tries to close the window
        ' while the dump is awaited; it stays open and the dump goes on when the logger resumes.
        Dim Enlaces As Integer = Integer.MaxValue
        Dim Detenido As Boolean = False
        Dim Cerrada As Boolean = True
        ' Enlaces stays at Integer.MaxValue until Memo's button is seen enabled, then holds the
        ' link count, so a later link marks the start of collection; the first call after that
        ' pauses the logger, and a later one, once Memo shows it is receiving, tries to close
        ' Memo, records whether it was disposed and resumes the logger.
        Programa.Usuario = Sub()
                               Dim m As Memo = Programa.Abierta(Of Memo)()
                               If m Is Nothing Then Return
                               If m.Command1.Enabled Then Enlaces = Programa.Veces(Enlace_U)
                               If Programa.Veces(Enlace_U) <= Enlaces Then Return
                               If Not Detenido Then
                                   Programa.Senal_Limnigrafo("STOP")
                                   Detenido = True
                               ElseIf m.Label1.Text = "Recibiendo ..." Then
                                   ' Cleared first, so the handler never runs again during the
                                   ' close it starts.
                                   Programa.Usuario = Nothing
                                   m.Close()
                                   Cerrada = m.IsDisposed
                                   Programa.Senal_Limnigrafo("CONT")
                               End If
                           End Sub
        Try
            Programa.EnPantalla(Sub()
                                    Programa.Monitor().Command1.PerformClick()
                                    Dim m As Memo = Recolectar(Archivo)
                                    ' The close attempted while the dump was awaited left Memo
                                    ' open.
                                    Assert.False(Cerrada)
                                    Assert.Empty(Programa.Mensajes)
                                    Assert.Equal("Datos en: " & Archivo, m.Text1.Text)
                                    ' Memo's list shows the lines of temp.tmp in Bak, one for one.
                                    Assert.Equal(File.ReadAllLines(Path.Combine(Carpeta, "Bak", "temp.tmp")), m.List1.Items.Cast(Of String)())
                                    m.Close()
                                End Sub)
        Finally
            Programa.Usuario = Nothing
        End Try
        Dim Lineas() As String = File.ReadAllLines(Archivo)
        ' Two blocks holding 3 + 2 readings; 4096 − 15 = 4081 empty places.
        Assert.Equal({"Cantidad de bloques de datos:  2", "Cantidad total de lecturas registradas:  5", "Cantidad de lugares vacíos:  4081"}, Lineas.Skip(4).Take(3))
        ' The 20 m block's words 0100, 0001 and 0FFF appear as 1280, 5 and 20475, five times their
        ' values, at 10:15, 10:30 and 10:45, the quarter hours after the 10:07 start.
        Assert.Equal({"28/02/24  ;10:15;1280", "28/02/24  ;10:30;5", "28/02/24  ;10:45;20475"}, Lineas.Skip(20).Take(3))
        ' The 4 m block's 0010 and 0020 appear as 16 and 32, hourly from 00:00 on 01/01/00, the
        ' first whole hour after 23:30 on 31/12/99.
        Assert.Equal({"01/01/00  ;00:00;16", "01/01/00  ;01:00;32"}, Lineas.Skip(34))
        Dim Respaldo() As String = File.ReadAllLines(Path.Combine(Carpeta, "Bak", "recoleccion.$%c"))
        ' The backup has 4099 lines, and its first 15 are the memory words, each with the space
        ' the dump sends after every word.
        Assert.Equal(4098 + 1, Respaldo.Length)
        Assert.Equal(Dos_Bloques.Select(Function(w) w & " "), Respaldo.Take(15))
        ' DUMP.$$$ in Bak holds the same lines as the named backup.
        Assert.Equal(Respaldo, File.ReadAllLines(Path.Combine(Carpeta, "Bak", "DUMP.$$$")))
        ' The exchange ends with the dump, a status read and AAA.
        Assert.Equal({"DDD", "L", "AAA"}, Programa.Comandos().Skip(Programa.Comandos().Count - 3))
    End Sub

    <Fact>
    Public Sub Borrar_la_Memoria_solo_tras_recolectar()
        Programa.Arrancar("--memoria", Programa.Imagen(Dos_Bloques))
        Programa.EnPantalla(Sub()
                                Programa.Monitor().Command1.PerformClick()
                                Dim Fondo As Fondo = Programa.Formas.Fondo
                                Fondo.IDC_BORRAR.PerformClick()
                                ' Before any collection, erasing is refused with a single message
                                ' and no Borrar_Memoria window.
                                Assert.StartsWith("Para poder borrar la memoria, debe haberla leído previamente.", Programa.Mensajes.Single())
                                Assert.Null(Programa.Abierta(Of Borrar_Memoria)())
                                ' Collecting the memory, and closing Memo, is what allows erasing
                                ' afterwards.
                                Recolectar(Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "LF-Link 10", "Datos", "borrado.txt")).Close()
                                Fondo.IDC_BORRAR.PerformClick()
                                ' The button sends BBB, which the logger carries out only in AJ
                                ' mode, filling all 4096 words with FFFF.
                                Programa.Abierta(Of Borrar_Memoria)().Command1.PerformClick()
                                Assert.Equal("La memoria ha sido borrada y verificada exitosamente.", Programa.Mensajes.Last())
                                Assert.True(Programa.Esperar(Function() Programa.Abierta(Of Borrar_Memoria)() Is Nothing))
                                Fondo.IDC_PROGRAMADOR.PerformClick()
                                ' After erasing no word is in use, so the Monitor reports 4096.
                                Assert.Equal("4096 Registros Disponibles", Programa.Monitor(Programa.Veces("L") + 1).Registros_Disponibles.Text)
                            End Sub)
        Assert.Contains("BBB", Programa.Comandos())
    End Sub

    <Fact>
    Public Sub Salir_restaura_el_modo_y_termina()
        Programa.Iniciar_Limnigrafo()
        Programa.Guardar_Puerto()
        ' The program ends itself (End), so it runs in a process of its own, worked by keyboard;
        ' the tests' own Fondo goes first, so that its window is the only one of that name.
        Programa.EnPantalla(Sub()
                                Programa.Formas.Fondo.Dispose()
                                Application.DoEvents()
                            End Sub)
        ' CodeBase gives the assembly's location as a URI; LocalPath turns it into the file path
        ' mono is given.
        Dim Exe As String = New Uri(GetType(Fondo).Assembly.CodeBase).LocalPath
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & Exe & """") With {.UseShellExecute = False})
        Try
            ' The first status read, allowed the longer wait, shows the separate process has
            ' linked.
            Assert.True(Programa.Esperar(Function() Programa.Veces("L") >= 1, 60))
            ' xdotool waits for the window with the program's title to take focus, then types each
            ' sequence with 500 ms between keys; the 3 s pause lets the program act before the
            ' next sequence.
            For Each Teclas As String In {"alt+c", "alt+m s"}
                Process.Start("xdotool", "search --name ""LF-Link 10 v2.1"" windowfocus --sync key --delay 500 " & Teclas).WaitForExit()
                Threading.Thread.Sleep(3000)
            Next
            ' The process must end by itself within 20 s; otherwise Finally kills it, so it never
            ' outlives the test.
            Assert.True(p.WaitForExit(20000))
        Finally
            If Not p.HasExited Then p.Kill()
        End Try
        ' Closing the Monitor sends AAA; Salir then reads the mode and sends it back.
        Dim Ultimos As List(Of String) = Programa.Comandos()
        Assert.Equal({"AAA", "L", "AAA"}, Ultimos.Skip(Ultimos.Count - 3))
    End Sub
End Class
