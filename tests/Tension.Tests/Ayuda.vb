Imports System.IO
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What every test needs: a working folder holding the database at the path the program names,
''' the main window opened as the program opens it, and answers to the message boxes it shows.
''' </summary>
Public Module Ayuda

    Public Const BASE As String = "D:\BBDD\Access\tension_access.mdb"
    Public Const CAPTURA As String = "D:\Documentos\Escaneados\Informe_medico_infarto_2019\Tensión\tension.png"

    ''' <summary>
    ''' A new working folder with the schema's database holding the readings given as
    ''' (date, sistolica, diastolica, pulsaciones, saturacion).
    ''' </summary>
    Public Sub NuevaBase(ParamArray lecturas As Object()())
        Dim esquema As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tension_access.sql"))
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "tension-" & Guid.NewGuid().ToString("N"))).FullName
        Using conexion As New SqliteConnection("Data Source=" & BASE)
            conexion.Open()
            Using orden As New SqliteCommand(esquema, conexion)
                orden.ExecuteNonQuery()
            End Using
            For Each lectura In lecturas
                Using orden As New SqliteCommand("INSERT INTO valores VALUES (?, ?, ?, ?, ?)", conexion)
                    For Each valor In lectura
                        ' A date is kept as the stand-in for Access keeps it: yyyy-MM-dd.
                        If TypeOf valor Is Date Then
                            valor = CDate(valor).ToString("yyyy-MM-dd")
                        End If
                        orden.Parameters.Add(New SqliteParameter With {.Value = valor})
                    Next
                    orden.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Function Abrir() As Tension.Form1
        Dim ventana As New Tension.Form1
        ventana.Show()
        ventana.Activate()
        Dim fin As Date = Date.Now.AddSeconds(5)
        Do Until Form.ActiveForm Is ventana OrElse Date.Now > fin
            Esperar(50)
        Loop
        Esperar(300)
        Return ventana
    End Function

    ''' <summary>Fills the four boxes, as a user types them.</summary>
    Public Sub Escribir(ventana As Tension.Form1, sistolica As String, diastolica As String, pulso As String, saturacion As String)
        ventana.sistolica_tb.Text = sistolica
        ventana.diastolica_tb.Text = diastolica
        ventana.pulso_tb.Text = pulso
        ventana.saturacion_tb.Text = saturacion
    End Sub

    Public Function Cajas(ventana As Tension.Form1) As String()
        Return {ventana.sistolica_tb.Text, ventana.diastolica_tb.Text, ventana.pulso_tb.Text, ventana.saturacion_tb.Text}
    End Function

    ''' <summary>What the action writes on standard output.</summary>
    Public Function Consola(accion As Action) As String
        Dim salida As New StringWriter
        Dim anterior = Console.Out
        Console.SetOut(salida)
        Try
            accion()
        Finally
            Console.SetOut(anterior)
        End Try
        Return salida.ToString()
    End Function

    Public Sub Esperar(milisegundos As Integer)
        Dim fin As Date = Date.Now.AddMilliseconds(milisegundos)
        Do While Date.Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private reloj As Timer

    ''' <summary>
    ''' Presses, in the message boxes that come next, the buttons given in order; the list gets
    ''' each box's title as it is answered. A new call takes the place of the one before.
    ''' </summary>
    Public Function Responder(ParamArray botones As DialogResult()) As List(Of String)
        Dim titulos As New List(Of String)
        Dim vistas As New HashSet(Of Form)
        reloj?.Stop()
        reloj = New Timer With {.Interval = 100}
        AddHandler reloj.Tick,
            Sub()
                For Each caja As Form In Application.OpenForms
                    If titulos.Count < botones.Length AndAlso caja.Modal AndAlso vistas.Add(caja) Then
                        titulos.Add(caja.Text)
                        caja.Controls.OfType(Of Button).First(Function(b) b.Text = botones(titulos.Count - 1).ToString()).PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        reloj.Start()
        Return titulos
    End Function

    ''' <summary>Points the program's settings at the servers' stand-ins on this machine.</summary>
    Public Sub ApuntarALosServidores()
        Tension.My.MySettings.Default("ApiURL") = "http://localhost:" & Servidores.PUERTO_API & "/API"
        Tension.My.MySettings.Default("SmtpHost") = "localhost"
    End Sub

End Module
