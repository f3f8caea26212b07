Imports System.Diagnostics

''' <summary>
''' The jobs that work on files alone, through the program's own forms: expanding a backup
''' (Menú/Mantenimiento/Descomprimir) and viewing a saved file (Menú/Visualizar).
''' </summary>
Public Class ArchivosTests
    ''' <summary>
    ''' One folder under the system temp directory holds each test's files; Arrancar deletes and
    ''' recreates it, so files left by an earlier run never reach the listings or the expanded
    ''' output.
    ''' </summary>
    Private Shared ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "lflink-archivos")

    ' Starts the program and closes its Monitor, so that its menu is free.
    Private Shared Sub Arrancar()
        If Directory.Exists(Carpeta) Then Directory.Delete(Carpeta, True)
        Directory.CreateDirectory(Carpeta)
        Programa.Arrancar()
        Programa.EnPantalla(Sub() Programa.Monitor().Command1.PerformClick())
    End Sub

    <Fact>
    Public Sub Descomprimir_expande_un_respaldo_y_rechaza_uno_corto()
        Arrancar()
        ' A backup as Memo writes it: the 4096 words with their spaces, then the checksum record.
        Dim Respaldo As String = Path.Combine(Carpeta, "respaldo.$%c")
        ' AA55 and the next four words are a block header, 0100 its single reading, and the 4090
        ' FFFF words the empty places, which makes 4096 words before the checksum record and a
        ' final blank line.
        File.WriteAllLines(Respaldo, {"AA55 ", "0207 ", "020A ", "071C ", "0218 ", "0100 "}.Concat(Enumerable.Repeat("FFFF ", 4090)).Concat({"1234 ", ""}))
        Dim Corto As String = Path.Combine(Carpeta, "corto.$%c")
        ' 4095 words, one short of the memory, so expanding this file must fail.
        File.WriteAllLines(Corto, Enumerable.Repeat("FFFF ", 4095))
        Programa.EnPantalla(Sub()
                                Programa.Formas.Fondo.IDC_DESCOMPRIME.PerformClick()
                                Dim d As Descompresor = Programa.Abierta(Of Descompresor)()
                                Programa.Archivo_Elegido = Respaldo
                                d.Command1.PerformClick()
                                Assert.Empty(Programa.Mensajes)
                                ' The expanded file takes the backup's name with "Expand_" in
                                ' front, in the same folder.
                                Dim Expandido() As String = File.ReadAllLines(Path.Combine(Carpeta, "Expand_respaldo.$%c"))
                                Assert.Equal({"Cantidad de bloques de datos:  1", "Cantidad total de lecturas registradas:  1", "Cantidad de lugares vacíos:  4090"}, Expandido.Skip(4).Take(3))
                                ' The single reading 0100 (256) shows as 1280 at 10:15, the first
                                ' quarter hour after the block's 10:07 start on 28/02/24.
                                Assert.Equal("28/02/24  " & vbTab & "10:15" & vbTab & "1280", Expandido.Last())
                                ' The window shows each of the first 19 file lines padded or cut
                                ' to 50 characters, and 20 lines in all.
                                Assert.Equal(Expandido.Take(19).Select(Function(l) Left(l & Space(50), 50)), d.txtSalida.Lines.Take(19))
                                Assert.Equal(20, d.txtSalida.Lines.Length)
                                Programa.Archivo_Elegido = Corto
                                d.Command1.PerformClick()
                                ' The failure comes as one message box whose text spans two lines.
                                Assert.Equal({"Ocurrio un error durante la descompresión." & vbLf & "Probablemente el archivo seleccionado no sea valido."}, Programa.Mensajes)
                                ' The short file is closed again: no descriptor of this process points to it.
                                Dim Descriptores As Process = Process.Start(New ProcessStartInfo("find", "/proc/" & Process.GetCurrentProcess().Id & "/fd -lname """ & Corto & """") With {
                                                                                .UseShellExecute = False, .RedirectStandardOutput = True})
                                ' find prints every descriptor link of this process that points to
                                ' the short file, so empty output means it was closed.
                                Assert.Equal("", Descriptores.StandardOutput.ReadToEnd())
                                ' A failed expansion leaves no expanded file behind.
                                Assert.False(File.Exists(Path.Combine(Carpeta, "Expand_corto.$%c")))
                                d.Close()
                            End Sub)
    End Sub

    <Fact>
    Public Sub Visualizar_lista_solo_archivos_del_programa()
        Arrancar()
        ' A file the program writes, with its accents and ";"; one with a quote; one with a
        ' character outside the program's list; one of another extension.
        Dim Guardado As String = Path.Combine(Carpeta, "datos.csv")
        ' The same one-block, one-reading memory as the backup above, saved with ";" between
        ' fields.
        Programa.Cargar_Memoria("AA55", "0207", "020A", "071C", "0218", "0100")
        NOLA.Guarda_En_Archivo(Guardado, ";"c)
        File.WriteAllText(Path.Combine(Carpeta, "comillas.txt"), "Equipo ""7""" & vbCrLf)
        File.WriteAllText(Path.Combine(Carpeta, "signo.txt"), "Equipo $7" & vbCrLf)
        File.WriteAllText(Path.Combine(Carpeta, "datos.dat"), "Equipo 7" & vbCrLf)
        Dim Invalido As String = "El archivo seleccionado, no es un archivo valido, parece no contener datos del limnigrafo-freatigrafo."
        Programa.EnPantalla(Sub()
                                ' Each bad file must give exactly its own message and open no
                                ' Visor: the first two are refused for their content, the third
                                ' for its extension alone.
                                For Each Caso As String() In {New String() {"comillas.txt", Invalido}, New String() {"signo.txt", Invalido},
                                                              New String() {"datos.dat", "La extensión del archivo es incorrecta."}}
                                    Programa.Mensajes.Clear()
                                    Programa.Archivo_Elegido = Path.Combine(Carpeta, Caso(0))
                                    Programa.Formas.Fondo.visualizar.PerformClick()
                                    Assert.Equal({Caso(1)}, Programa.Mensajes)
                                    Assert.Null(Programa.Abierta(Of Visor)())
                                Next
                                Programa.Mensajes.Clear()
                                Programa.Archivo_Elegido = Guardado
                                Programa.Formas.Fondo.visualizar.PerformClick()
                                Assert.Empty(Programa.Mensajes)
                                Dim v As Visor = Programa.Abierta(Of Visor)()
                                ' Visor lists the saved file line for line, with every ";" shown
                                ' as a tab.
                                Assert.Equal(File.ReadAllLines(Guardado).Select(Function(l) l.Replace(";", vbTab)), v.List1.Items.Cast(Of String)())
                                Assert.Contains("28/02/24  " & vbTab & "10:15" & vbTab & "1280", v.List1.Items.Cast(Of String)())
                                ' While Visor is open the main menu is disabled; closing Visor
                                ' enables it again.
                                Assert.False(Programa.Formas.Fondo.IDC_MENU.Enabled)
                                v.Close()
                                Assert.True(Programa.Formas.Fondo.IDC_MENU.Enabled)
                            End Sub)
    End Sub
End Class
