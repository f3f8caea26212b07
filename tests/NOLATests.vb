Imports System.IO

' The program's state lives in shared modules and forms, so no two tests may run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The rules that collecting (Memo) and expanding (Descompresor) rest on: reading a block header
''' and the readings out of the memory image, the time of each reading, and the file written.
''' </summary>
Public Class NOLATests

    ''' <summary>
    ''' Each row starts from a header the routine accepts and raises one byte by one, past its
    ''' largest accepted value. The first word 0x55 becomes 0x56, 02 becomes 03, 06 becomes 07, 0A
    ''' becomes 18, 3B becomes 3C, 1F becomes 20, 0C becomes 0D and 63 becomes 64. The index moves
    ''' by 5 on acceptance and by 1 on rejection.
    ''' </summary>
    <Theory>
    <InlineData("AA55", "0207", "060A", "3B1F", "0C63", True, 5)>
    <InlineData("AA56", "0207", "060A", "3B1F", "0C63", False, 1)>
    <InlineData("AA55", "0307", "060A", "3B1F", "0C63", False, 1)>
    <InlineData("AA55", "0207", "070A", "3B1F", "0C63", False, 1)>
    <InlineData("AA55", "0207", "0618", "3B1F", "0C63", False, 1)>
    <InlineData("AA55", "0207", "060A", "3C1F", "0C63", False, 1)>
    <InlineData("AA55", "0207", "060A", "3B20", "0C63", False, 1)>
    <InlineData("AA55", "0207", "060A", "3B1F", "0D63", False, 1)>
    <InlineData("AA55", "0207", "060A", "3B1F", "0C64", False, 1)>
    Public Sub Check_Bloque_acepta_los_limites_y_deja_el_indice(ByVal w0 As String, ByVal w1 As String, ByVal w2 As String,
                                                               ByVal w3 As String, ByVal w4 As String,
                                                               ByVal valido As Boolean, ByVal avance As Short)
        ' Word 0 is filler, so the header sits at index 1.
        Cargar_Memoria("0001", w0, w1, w2, w3, w4)
        Dim i As Short = 1
        Assert.Equal(valido, NOLA.Check_Bloque(i))
        ' The index is passed by reference: an accepted header consumes itself and its four words,
        ' and a rejected one consumes only itself.
        Assert.Equal(CShort(1 + avance), i)
    End Sub

    <Fact>
    Public Sub Check_Bloque_rechaza_un_encabezado_al_final_de_la_memoria()
        ' The image has 4096 words (0 to 4095), so a header at 4090 has exactly words 4091 to 4094
        ' after it.
        Cargar_Memoria()
        ' Each memory word keeps the trailing space that Cargar_Memoria writes.
        NOLA.Memoria(4090) = "AA55 "
        For k As Integer = 1 To 4 : NOLA.Memoria(4090 + k) = "0000 " : Next
        Dim i As Short = 4090
        Assert.True(NOLA.Check_Bloque(i))
        ' From 4091 the fourth word after the header is the FFFF filler at 4095, and the header is
        ' rejected.
        NOLA.Memoria(4091) = "AA55 "
        i = 4091
        Assert.False(NOLA.Check_Bloque(i))
        Assert.Equal(4092S, i)
    End Sub

    <Fact>
    Public Sub Check_Dato_acepta_solo_lecturas_de_12_bits()
        ' Readings are accepted from 0000 through 0FFF; a word of 1000 or more, including a header
        ' word, is rejected, and so is Nothing.
        Assert.True(NOLA.Check_Dato("0000 "))
        Assert.True(NOLA.Check_Dato("0FFF "))
        Assert.False(NOLA.Check_Dato("1000 "))
        Assert.False(NOLA.Check_Dato("AA55 "))
        Assert.False(NOLA.Check_Dato("FFFF "))
        Assert.False(NOLA.Check_Dato(Nothing))
    End Sub

    ''' <summary>
    ''' The values are passed as Objects and read back afterwards, so the routine changes them in
    ''' place. The minute is fixed at 30 to show that it is left alone.
    ''' </summary>
    Private Shared Function Una_Hora_Despues(ByVal dd As Object, ByVal ms As Object, ByVal an As Object, ByVal hh As Object) As String
        Dim mm As Object = 30
        NOLA.Incrementar_1_Hora(dd, ms, an, hh, mm)
        ' Numbers are joined without padding, giving 0:30 rather than 00:30.
        Return dd & "/" & ms & "/" & an & " " & hh & ":" & mm
    End Function

    <Fact>
    Public Sub Incrementar_1_Hora_pasa_dias_meses_y_anios()
        Assert.Equal("5/6/26 11:30", Una_Hora_Despues(5, 6, 26, 10))
        ' Year 23 has no 29 February but year 24 does. April ends on the 30th and May on the 31st.
        Assert.Equal("1/3/23 0:30", Una_Hora_Despues(28, 2, 23, 23))
        Assert.Equal("29/2/24 0:30", Una_Hora_Despues(28, 2, 24, 23))
        Assert.Equal("1/3/24 0:30", Una_Hora_Despues(29, 2, 24, 23))
        Assert.Equal("1/5/26 0:30", Una_Hora_Despues(30, 4, 26, 23))
        Assert.Equal("31/5/26 0:30", Una_Hora_Despues(30, 5, 26, 23))
        Assert.Equal("1/6/26 0:30", Una_Hora_Despues(31, 5, 26, 23))
        ' Year 99 wraps to 0.
        Assert.Equal("1/1/0 0:30", Una_Hora_Despues(31, 12, 99, 23))
    End Sub

    Private Shared Function Siguiente(ByVal dd As Object, ByVal ms As Object, ByVal an As Object, ByVal hh As Object,
                                      ByVal mm As Object, ByVal Intervalo As Object) As String
        ' The interval is a code, as stored in a block header, and not a number of minutes.
        NOLA.SiguienteMomentoMedida(dd, ms, an, hh, mm, Intervalo)
        Return dd & "/" & ms & "/" & an & " " & hh & ":" & mm
    End Function

    <Fact>
    Public Sub SiguienteMomentoMedida_salta_al_proximo_multiplo_del_intervalo()
        ' The result is the next time strictly after the given one on the interval's grid; code 2
        ' from 10:07 gives 10:15.
        Assert.Equal("15/12/26 10:15", Siguiente(15, 12, 26, 10, 7, 2))
        Assert.Equal("15/12/26 11:0", Siguiente(15, 12, 26, 10, 30, 3))
        Assert.Equal("1/1/0 0:0", Siguiente(31, 12, 99, 23, 55, 0))
        Assert.Equal("15/12/26 4:0", Siguiente(15, 12, 26, 3, 30, 6))
        Assert.Equal("15/12/26 12:0", Siguiente(15, 12, 26, 10, 59, 5))
        ' A time already at 22:00 still moves forward, here across the end of February.
        Assert.Equal("1/3/23 0:0", Siguiente(28, 2, 23, 22, 0, 6))
    End Sub

    <Fact>
    Public Sub Guarda_En_Archivo_escribe_resumen_bloques_y_lecturas()
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "lflink-guarda")
        Directory.CreateDirectory(Carpeta)
        ChDir(Carpeta)
        ' Two blocks: 20 m, unit 7, 15 min from 28/02/24 10:07, three readings; 4 m, unit 3,
        ' 1 hora from 31/12/99 23:30, two readings and then a word that is neither.
        Cargar_Memoria("AA55", "0207", "020A", "071C", "0218", "0100", "0001", "0FFF",
                       "AA55", "0003", "0417", "1E1F", "0C63", "0010", "0020", "1234")
        Dim Archivo As String = Path.Combine(Carpeta, "datos.csv")
        NOLA.Guarda_En_Archivo(Archivo, ";"c)

        ' 16 words are loaded, so 4096 − 16 = 4080 are empty. In the 20 m block readings are
        ' multiplied by 5 (0100 is 256 × 5 = 1280), while in the 4 m block 0010 stays 16. Readings
        ' start at the first interval step after the start time. Word 1234 exceeds 12 bits, so it
        ' is reported as inconsistent and both the memory and its block are flagged.
        Dim Esperado() As String = {
            "Información resumida de los datos ", "registrados en la memoria.", " ",
            "Memoria con inconsistencias ", " ",
            "Cantidad de bloques de datos:  2",
            "Cantidad total de lecturas registradas:  5",
            "Cantidad de lugares vacíos:  4080", " ", " ",
            " ", " ", "Bloque de datos Nº:  1", " ", "Datos Del Bloque:  3",
            "Alcance:  20 Metros ", "Equipo Nº:  7", "Intervalo entre lecturas:  15 minutos",
            "Inicio del bloque:  28/02/24  10:07", "", "",
            "28/02/24  ;10:15;1280", "28/02/24  ;10:30;5", "28/02/24  ;10:45;20475",
            " ", " ", "Bloque de datos Nº:  2", " ", "Datos Del Bloque:  2",
            " ", "Bloque con inconsistencias ", " ",
            "Alcance:  4  Metros ", "Equipo Nº:  3", "Intervalo entre lecturas:  1 hora    ",
            "Inicio del bloque:  31/12/99  23:30", "", "",
            "01/01/00  ;00:00;16", "01/01/00  ;01:00;32", "Dato inconsistente "}
        ' The lines are compared exactly, including trailing spaces.
        Assert.Equal(Esperado, File.ReadAllLines(Archivo))
        Assert.Empty(Directory.GetFiles(Carpeta, "*.SELVARA"))
    End Sub
End Class
