''' <summary>
''' Opens the About window from the main form's menu item on the UI thread, checks that it is
''' visible with the expected maker and program labels, then presses its button and waits until no
''' About window is open.
''' </summary>
Public Class AcercaDeTests
    <Fact>
    Public Sub Acerca_de_muestra_programa_y_fabricante_y_se_cierra()
        Programa.EnPantalla(Sub()
                                Programa.Formas.Fondo.IDC_ACERCA.PerformClick()
                                Dim a As AboutBox = Programa.Abierta(Of AboutBox)()
                                Assert.True(a.Visible)
                                Assert.Equal("Zenrito Ingeniería", a.Label1.Text)
                                Assert.Equal("LF-Link 10 v2.1", a.Label3.Text)
                                a.Boton_Aceptar.PerformClick()
                                Assert.True(Programa.Esperar(Function() Programa.Abierta(Of AboutBox)() Is Nothing))
                            End Sub)
    End Sub
End Class
