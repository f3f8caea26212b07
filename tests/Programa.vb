Imports System.Collections.Concurrent
Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Runs the program's own forms for the tests: all on one thread, on the display in DISPLAY,
''' against the logger stand-in on a link of the tests' own, answering its message boxes and file
''' dialogs as a user would, so that none waits for a person.
''' </summary>
Friend Module Programa
    Public Const Enlace As String = "/dev/ttyUSBpruebas"
    Public Const Clave As String = "HKEY_CURRENT_USER\Software\Lorbetra\LF-Link 10 2.1"
    Private ReadOnly Trabajos As New BlockingCollection(Of Action)()
    Private Hilo As Thread
    Private Vigia As System.Windows.Forms.Timer
    Private Limnigrafo As Process
    Private ReadOnly Recibidos As New List(Of String)()

    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public ReadOnly Mensajes As New List(Of String)()
    ''' <summary>What a message box is answered.</summary>
    Public Respuesta As DialogResult = DialogResult.Yes
    ''' <summary>What a file dialog is given: a file name, or Nothing to cancel it.</summary>
    Public Archivo_Elegido As String
    ''' <summary>What a user does meanwhile, on each look at the screen, if anything.</summary>
    Public Usuario As Action

    ''' <summary>The program's forms, as its own code reaches them.</summary>
    Public ReadOnly Property Formas As Global.LFLink_10_21.My.MyProject.MyForms
        Get
            Return Global.LFLink_10_21.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Runs the steps on the program's thread and waits for them, passing on any failure.
    ''' </summary>
    Public Sub EnPantalla(ByVal Pasos As Action)
        If Hilo Is Nothing Then
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Detener_Limnigrafo()
            Hilo = New Thread(Sub()
                                  For Each Trabajo As Action In Trabajos.GetConsumingEnumerable()
                                      Trabajo()
                                  Next
                              End Sub)
            Hilo.SetApartmentState(ApartmentState.STA)
            Hilo.IsBackground = True
            Hilo.Start()
        End If
        Dim Fallo As Exception = Nothing
        Dim Listo As New ManualResetEventSlim()
        Trabajos.Add(Sub()
                         Try
                             If Vigia Is Nothing Then
                                 Vigia = New System.Windows.Forms.Timer() With {.Interval = 200, .Enabled = True}
                                 AddHandler Vigia.Tick, AddressOf Atender_Dialogos
                             End If
                             Pasos()
                         Catch ex As Exception
                             Fallo = ex
                         End Try
                         Listo.Set()
                     End Sub)
        Listo.Wait()
        If Fallo IsNot Nothing Then Throw New TargetInvocationException(Fallo)
    End Sub

    ''' <summary>
    ''' Lets the program run (its timers and events, on its thread) until Condicion holds; False
    ''' after Segundos.
    ''' </summary>
    Public Function Esperar(ByVal Condicion As Func(Of Boolean), Optional ByVal Segundos As Integer = 20) As Boolean
        Dim Fin As DateTime = DateTime.Now.AddSeconds(Segundos)
        Do Until Condicion()
            If DateTime.Now > Fin Then Return False
            If Thread.CurrentThread Is Hilo Then Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ' Closes each message box with Respuesta, keeping its text, fills in each file dialog and
    ' lets Usuario act.
    Private Sub Atender_Dialogos(ByVal sender As Object, ByVal e As EventArgs)
        If Usuario IsNot Nothing Then Usuario()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Mensajes.Add(CStr(Campo(f, "msgbox_text")))
                f.DialogResult = Respuesta
            ElseIf f.GetType().Name = "DialogForm" Then
                Dim Dialogo As Object = Campo(f, "owner")
                If Archivo_Elegido Is Nothing Then
                    CType(Campo(Dialogo, "cancelButton"), Button).PerformClick()
                Else
                    CType(Campo(Dialogo, "fileNameComboBox"), ComboBox).Text = Archivo_Elegido
                    CType(Campo(Dialogo, "openSaveButton"), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    Private Function Campo(ByVal Objeto As Object, ByVal Nombre As String) As Object
        Dim Tipo As Type = Objeto.GetType()
        Do Until Tipo.GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
            Tipo = Tipo.BaseType
        Loop
        Return Tipo.GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Objeto)
    End Function

    ''' <summary>
    ''' Starts the logger stand-in on Enlace with these settings, in place of any earlier one.
    ''' </summary>
    Public Sub Iniciar_Limnigrafo(ByVal ParamArray Ajustes() As String)
        Detener_Limnigrafo()
        SyncLock Recibidos
            Recibidos.Clear()
        End SyncLock
        Dim Exe As String = Environment.GetEnvironmentVariable("LIMNIGRAFO")
        Limnigrafo = New Process()
        Limnigrafo.StartInfo = New ProcessStartInfo("mono", """" & Exe & """ --puerto " & Enlace & " " & String.Join(" ", Ajustes)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        AddHandler Limnigrafo.OutputDataReceived, Sub(s, e)
                                                      If e.Data Is Nothing Then Return
                                                      SyncLock Recibidos
                                                          Recibidos.Add(e.Data)
                                                      End SyncLock
                                                  End Sub
        Limnigrafo.Start()
        Limnigrafo.BeginOutputReadLine()
        Dim Fin As DateTime = DateTime.Now.AddSeconds(20)
        Do Until Comandos() IsNot Nothing OrElse DateTime.Now > Fin
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>How many times the stand-in has received Cmd.</summary>
    Public Function Veces(ByVal Cmd As String) As Integer
        Dim Todos As List(Of String) = Comandos()
        Return If(Todos Is Nothing, 0, Todos.Where(Function(c) c = Cmd).Count())
    End Function

    ''' <summary>The program's open form of type T, or Nothing; unlike its default instance, this creates none.</summary>
    Public Function Abierta(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>Sends the stand-in a signal, as "STOP" to pause it or "CONT" to resume it.</summary>
    Public Sub Senal_Limnigrafo(ByVal Senal As String)
        Process.Start("kill", "-" & Senal & " " & Limnigrafo.Id).WaitForExit()
    End Sub

    ''' <summary>Fills the program's memory image with these words, then empty ones.</summary>
    Public Sub Cargar_Memoria(ByVal ParamArray Palabras() As String)
        For i As Integer = 0 To 4095
            NOLA.Memoria(i) = If(i < Palabras.Length, Palabras(i), "FFFF") & " "
        Next
    End Sub

    Public Sub Detener_Limnigrafo()
        If Limnigrafo IsNot Nothing AndAlso Not Limnigrafo.HasExited Then
            Limnigrafo.Kill()
            Limnigrafo.WaitForExit()
        End If
        Limnigrafo = Nothing
        File.Delete(Enlace)
    End Sub

    ''' <summary>
    ''' Gives the control the focus and hands it Enter as the program's message loop hands it a key
    ''' press, so that the form's own key handling takes it.
    ''' </summary>
    Public Sub Pulsar_Enter(ByVal Foco As Control)
        Foco.Focus()
        Foco.PreProcessMessage(Message.Create(Foco.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))
    End Sub

    ''' <summary>The commands the stand-in has received, or Nothing before it is ready.</summary>
    Public Function Comandos() As List(Of String)
        SyncLock Recibidos
            If Recibidos.Count = 0 Then Return Nothing
            Return Recibidos.Skip(1).ToList()
        End SyncLock
    End Function

    ''' <summary>
    ''' A memory image of the logger, as the stand-in reads it: the words given, then empty ones.
    ''' </summary>
    Public Function Imagen(ByVal ParamArray Palabras() As String) As String
        Dim Ruta As String = Path.Combine(Path.GetTempPath(), "lflink-memoria.txt")
        File.WriteAllLines(Ruta, Palabras.Concat(Enumerable.Repeat("FFFF", 4096 - Palabras.Length)).Select(Function(w) w & " "))
        Return Ruta
    End Function
    ''' <summary>Saves the port as the program does, written through for a program of its own.</summary>
    Public Sub Guardar_Puerto(Optional ByVal Puerto As String = Enlace)
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Lorbetra\LF-Link 10 2.1")
            k.SetValue("firstTimeFlag", "ok")
            k.SetValue("Com_PORT", Puerto)
            k.Flush()
        End Using
    End Sub

    ''' <summary>
    ''' Starts the stand-in with these settings and the program as it starts with a saved port:
    ''' Fondo's Load opens the port, Inicial checks the link and, when it answers, the Monitor opens.
    ''' </summary>
    Public Sub Arrancar(ByVal ParamArray Ajustes() As String)
        Iniciar_Limnigrafo(Ajustes)
        Arrancar_Programa()
    End Sub

    Public Sub Arrancar_Programa(Optional ByVal Puerto As String = Enlace)
        Guardar_Puerto(Puerto)
        EnPantalla(Sub()
                       Formas.Fondo.Dispose()
                       Mensajes.Clear()
                       Respuesta = DialogResult.Yes
                       NOLA.Datos_Salvados = 0
                       Formas.Fondo.Show()
                   End Sub)
    End Sub

    ''' <summary>The Monitor, once it has read the status the n-th time.</summary>
    Public Function Monitor(Optional ByVal Lecturas As Integer = 1) As Supervisor
        Assert.True(Esperar(Function() Veces("L") >= Lecturas AndAlso Abierta(Of Supervisor)() IsNot Nothing))
        Return Abierta(Of Supervisor)()
    End Function
End Module
