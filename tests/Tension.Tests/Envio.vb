Imports System.IO
Imports System.Text

''' <summary>The servers' stand-ins, running in a folder of their own while a class's tests run.</summary>
Public Class ServidoresEnMarcha
    Implements IDisposable

    ''' <summary>
    ''' The folder is created as the field is initialised, before the constructor body runs, so
    ''' Servidores.Iniciar always receives a folder that already exists; its GUID name keeps it
    ''' apart from other runs.
    ''' </summary>
    Public ReadOnly Carpeta As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "servidores-" & Guid.NewGuid().ToString("N"))).FullName

    Public Sub New()
        Servidores.Iniciar(Me.Carpeta)
    End Sub

    ''' <summary>
    ''' xUnit calls this once, after the last test of the class that takes the fixture, which stops
    ''' what New started; the folder and the files saved in it are left in place.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Servidores.Detener()
    End Sub

End Class

''' <summary>
''' Through IClassFixture, xUnit builds one ServidoresEnMarcha and hands it to each test's
''' constructor, so all three tests share one set of servers and one folder, and saved files pile up
''' across the tests.
''' </summary>
Public Class Envio
    Implements IClassFixture(Of ServidoresEnMarcha)

    Private ReadOnly carpeta As String

    Public Sub New(servidores As ServidoresEnMarcha)
        Me.carpeta = servidores.Carpeta
    End Sub

    ''' <summary>The main window with the four boxes filled, as a user fills them.</summary>
    Friend Shared Function Preparar() As Tension.Form1
        ' The stored reading differs from the values typed next, so the assertions can only pass
        ' on what was typed.
        NuevaBase({#12/10/2026#, 12.0, 7.0, 70.0, 97.0})
        ApuntarALosServidores()
        Dim ventana = Abrir()
        Escribir(ventana, "12.5", "7.5", "68", "97")
        Return ventana
    End Function

    Private Function Guardados(nombre As String) As String()
        ' Sorting by write time puts the newest file last, so .Last() picks the one written by the
        ' current test even when earlier tests left files of the same kind; with no match, Last
        ' throws and the test fails.
        Return Directory.GetFiles(Me.carpeta, nombre & "-*").OrderBy(Function(f) File.GetLastWriteTime(f)).ToArray()
    End Function

    <Fact>
    Public Sub ConWhatsappEnviaLosCuatroValoresALaApi()
        Dim ventana = Preparar()
        ventana.whatsapp_cbox.Checked = True
        ' The answers are armed before the click because PerformClick does not return while the
        ' modal box is open; Responder's timer still ticks inside that box's message loop and
        ' presses OK.
        Dim titulos = Responder(DialogResult.OK)

        ventana.captura_btn.PerformClick()

        Assert.Equal({" MENSAJE DE WHATSAPP "}, titulos)
        Dim mensaje = File.ReadAllText(Guardados("whatsapp").Last())
        ' The four values are expected one per line, each line after the first starting with a
        ' space.
        Assert.StartsWith("34600000000" & vbCrLf & "Tensión de hoy de Juan", mensaje)
        Assert.Contains("SISTÓLICA: 12.5" & vbCrLf & " DIASTÓLICA: 7.5" & vbCrLf & " PULSACIONES: 68" & vbCrLf & " SATURACIÓN: 97", mensaje)
        Assert.True(File.Exists(CAPTURA))
        ' After sending, the four boxes are expected to be emptied.
        Assert.Equal({"", "", "", ""}, Cajas(ventana))
        ventana.Close()
    End Sub

    <Fact>
    Public Sub SinWhatsappYSiEnviaPorCorreoLaUltimaCaptura()
        Dim ventana = Preparar()
        ' Guardar is pressed first so that a capture exists at CAPTURA; the mail is later expected
        ' to carry that file's bytes.
        ventana.guardar_btn.PerformClick()
        Dim titulos = Responder(DialogResult.Yes, DialogResult.OK)

        ventana.captura_btn.PerformClick()

        ' Yes answers the send-option box, and OK closes the confirmation that follows.
        Assert.Equal({"OPCIÓN DE ENVÍO", "Correo enviado"}, titulos)
        Dim correo = File.ReadAllText(Guardados("correo").Last())
        Assert.Contains("To: destinatario@correo.example", correo)
        ' The subject is quoted-printable UTF-8: "ó" becomes =C3=B3 and each space becomes =20.
        Assert.Contains("Tensi=C3=B3n=20de=20hoy=20de=20Juan", correo)
        ' Base64 bodies are wrapped across lines, so the CRLFs are removed to let each encoded
        ' part be found as one unbroken string.
        correo = correo.Replace(vbCrLf, "")
        Assert.Contains(Convert.ToBase64String(Encoding.UTF8.GetBytes("<strong>Esta es la tensión arterial de hoy de Juan</strong>")), correo)
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(CAPTURA)), correo)
        ' With FileShare.None, Open throws if any handle to the capture is still open, so this
        ' checks that sending released the file.
        File.Open(CAPTURA, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
        Assert.Equal({"", "", "", ""}, Cajas(ventana))
        ventana.Close()
    End Sub

    <Fact>
    Public Sub SinWhatsappYNoSoloVuelveACapturar()
        Dim ventana = Preparar()
        ' The count is taken before the click, so answering No must add no mail file.
        Dim correos = Guardados("correo").Length
        Dim titulos = Responder(DialogResult.No)

        ventana.captura_btn.PerformClick()

        Assert.Equal({"OPCIÓN DE ENVÍO"}, titulos)
        ' The relative name resolves in the working folder that NuevaBase made current.
        Assert.True(File.Exists("tension.png"))
        Assert.True(File.Exists(CAPTURA))
        Assert.Equal(correos, Guardados("correo").Length)
        Assert.Equal({"", "", "", ""}, Cajas(ventana))
        ventana.Close()
    End Sub

End Class

''' <summary>
''' Without the fixture no servers are started for this class, while Preparar still points the
''' settings at localhost, so both sends are expected to fail.
''' </summary>
Public Class EnvioSinServidores

    <Fact>
    Public Sub ElWhatsappYElCorreoAvisanDelFallo()
        Dim ventana = Envio.Preparar()
        ventana.whatsapp_cbox.Checked = True
        Dim titulos = Responder(DialogResult.OK)
        ventana.captura_btn.PerformClick()
        ' Even when the API cannot be reached, the WhatsApp box keeps its title and the boxes are
        ' still cleared.
        Assert.Equal({" MENSAJE DE WHATSAPP "}, titulos)
        Assert.Equal({"", "", "", ""}, Cajas(ventana))

        ventana.whatsapp_cbox.Checked = False
        ' This Responder call stops the timer from the one before and answers the next two boxes
        ' with Yes and then OK.
        titulos = Responder(DialogResult.Yes, DialogResult.OK)
        ventana.captura_btn.PerformClick()

        Assert.Equal({"OPCIÓN DE ENVÍO", "Falló al enviar el correo"}, titulos)
        ventana.Close()
    End Sub

End Class
