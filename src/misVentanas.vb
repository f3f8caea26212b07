''' <summary>
''' Shows Spanish message boxes for serial-link failures, unexpected device replies and first-run
''' setup. The routines that need several lines build their text in the shared field Msj before
''' calling MsgBox, and ventanaNC just reuses the no-link message.
''' </summary>
Module misVentanas
    ''' <summary>
    ''' Each routine that uses this field rebuilds it from scratch, so it only ever holds the last
    ''' message assembled.
    ''' </summary>
    Dim Msj As String

    '---------------------------------------------------------------------------
    Sub ventanaNC()
        ventanaNoSePuedeEnlazar()
    End Sub

    Sub ventanaOtraRespuesta()
        ' Chr(10) is a bare line feed, whereas the first-run message separates lines with vbCrLf.
        Msj = "El equipo retorna una respuesta desconocida." & Chr(10)
        Msj = Msj & "Verifique el enlace y reinicie el procedimiento."
        MsgBox(Msj, MsgBoxStyle.Exclamation, "Problema en el link")
    End Sub

    Sub ventanaPregPreg()
        MsgBox("Comando no Reconocido. Reintente la operación. ", MsgBoxStyle.Exclamation, "Problema en el enlace")
    End Sub

    Sub ventanaRespuestaInesperada()
        Msj = "Respuesta inesperada del limnigrafo." & Chr(10)
        Msj = Msj & "Reintente el borrado." & Chr(10)
        Msj = Msj & "Si el problema persiste contacte al fabricante"
        ' No title is passed, so MsgBox shows its default caption.
        MsgBox(Msj, MsgBoxStyle.Exclamation)
    End Sub

    Sub ventanaNoSePuedeEnlazar()
        ' nombrePuertoSerie is read when the box is shown, so the text names whichever port is
        ' selected at that moment.
        Msj = "El equipo no responde en el puerto seleccionado (" & nombrePuertoSerie & ")" & Chr(10)
        Msj = Msj & "Verifique que el puerto seleccionado sea el correcto, que el equipo esté conectado, y que el mismo esté encendido." & Chr(10)
        Msj = Msj & "Puede seleccionar otro puerto de comunicaciones desde Menú/Opciones."
        MsgBox(Msj, MsgBoxStyle.Exclamation, "Problema en el enlace")
    End Sub
    Sub ventanaPrimeraEjecucion()
        Msj = "Esta es la primer vez que ejecuta el LF-Link 10 2.1." & vbCrLf & "A continuación deberá selecionar el puerto de comunicaciones que se usará para conectarse con el Limnigrafo/Freatigrafo."
        Msj = Msj & vbCrLf & "Luego lo podrá volver a cambiar desde Menú/Opciones."
        MsgBox(Msj, MsgBoxStyle.Exclamation, "Información")
    End Sub

End Module
