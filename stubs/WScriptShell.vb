' Stand-in for the Windows Script Host's "WScript.Shell" COM object, which Mono has no COM to
' create. It holds only what NOLA.Main and Opciones call, RegRead and RegWrite, and keeps the
' values in the registry that Mono's Microsoft.Win32.Registry provides. CreateObject finds it by
' its ProgId.
<System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WScriptShell

    ''' <summary>
    ''' "HKEY_CURRENT_USER\Software\...\Name" reads the value Name of that key; a missing key or
    ''' value raises an error, as the real object does.
    ''' </summary>
    Public Function RegRead(ByVal Ruta As String) As Object
        Dim Corte As Integer = Ruta.LastIndexOf("\"c)
        Dim Valor As Object = Microsoft.Win32.Registry.GetValue(Ruta.Substring(0, Corte), Ruta.Substring(Corte + 1), Nothing)
        If Valor Is Nothing Then Throw New System.IO.IOException("No existe " & Ruta)
        Return Valor
    End Function

    Public Sub RegWrite(ByVal Ruta As String, ByVal Valor As Object)
        Dim Corte As Integer = Ruta.LastIndexOf("\"c)
        Microsoft.Win32.Registry.SetValue(Ruta.Substring(0, Corte), Ruta.Substring(Corte + 1), Valor)
    End Sub
End Class
