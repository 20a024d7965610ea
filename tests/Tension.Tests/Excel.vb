Imports System.IO

Public Class Excel

    ''' <summary>
    ''' Both this path and the tests' working folder are relative to the current directory that Base
    ''' sets through NuevaBase.
    ''' </summary>
    Private Const ARCHIVO As String = "D:\Documentos\Escaneados\Informe_medico_infarto_2019\Tensión\Historico tension.xlsx"

    Private Shared Sub Base()
        NuevaBase({#12/10/2026#, 14.0, 5.5, 70.0, 97.0}, {#12/11/2026#, 12.0, 7.0, 65.0, 95.0}, {#12/12/2026#, 15.0, 8.0, 61.0, 99.0})
    End Sub

    ''' <summary>Runs PASAR A EXCEL, answering the boxes; gives its result and what it printed.</summary>
    Private Shared Function Exportar(ByRef salida As String, ParamArray botones As DialogResult()) As List(Of String)
        Dim ventana = Abrir()
        Dim titulos = Responder(botones)
        Try
            ' Consola captures everything printed during the export, and the Boolean result is
            ' inserted at index 0, so the list reads result first and then the titles in the order
            ' they were answered.
            salida = Consola(Sub() titulos.Insert(0, ventana.DataGridAExcel(ventana.DataGridView1).ToString()))
        Finally
            ' Closing in Finally means a failed export leaves no window open for the next test.
            ventana.Close()
        End Try
        Return titulos
    End Function

    <Fact>
    Public Sub SiGuardaLaHojaEnArchivoConLosFueraDeRangoEnRojoYLaMuestra()
        Dim salida As String = Nothing
        Base()
        ' Writing "anterior" first lets the tests tell an overwritten file (Yes) from an untouched
        ' one (No).
        File.WriteAllText(ARCHIVO, "anterior")
        ' Values wrapped in asterisks are the ones expected in red. Dates and doubles go through
        ' String.Join, so they take the current culture's format, and 14.0 prints as "14".
        Dim esperada = {
            String.Join(vbTab, "   FECHA   ", "  SISTÓLICA  ", "  DIASTÓLICA  ", "  PULSACIONES  ", "  SATURACIÓN  "),
            String.Join(vbTab, #12/10/2026#, "*" & 14.0 & "*", "*" & 5.5 & "*", "*70*", "*97*"),
            String.Join(vbTab, #12/11/2026#, 12.0, 7.0, "*65*", "*95*"),
            String.Join(vbTab, #12/12/2026#, "*15*", 8.0, "*61*", "*99*")}

        Dim titulos = Exportar(salida, DialogResult.Yes)

        Assert.Equal({"True", "OPCIÓN DE GUARDAR"}, titulos)
        Assert.Equal(esperada, File.ReadAllLines(ARCHIVO))
        ' The printed sheet is expected to match the saved file exactly.
        Assert.Equal(File.ReadAllText(ARCHIVO), salida)
    End Sub

    <Fact>
    Public Sub NoConArchivoLoAbreYMuestraLaHoja()
        Dim salida As String = Nothing
        Base()
        File.WriteAllText(ARCHIVO, "anterior")

        Dim titulos = Exportar(salida, DialogResult.No)

        Assert.Equal({"True", "OPCIÓN DE GUARDAR"}, titulos)
        Assert.Equal("anterior", File.ReadAllText(ARCHIVO))
        Assert.StartsWith(String.Join(vbTab, "   FECHA   ", "  SISTÓLICA  "), salida)
    End Sub

    <Fact>
    Public Sub NoSinArchivoAvisaDelErrorYDevuelveFalse()
        Dim salida As String = Nothing
        Base()

        ' No file is written here, so the test relies on ARCHIVO being absent in the fresh working
        ' folder; the second answer closes the error box.
        Dim titulos = Exportar(salida, DialogResult.No, DialogResult.OK)

        Assert.Equal({"False", "OPCIÓN DE GUARDAR", "ERROR AL EXPORTAR A EXCEL"}, titulos)
        Assert.Equal("", salida)
    End Sub

End Class
