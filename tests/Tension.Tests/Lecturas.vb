Imports System.IO

Public Class Lecturas

    ''' <summary>
    ''' A click on the content of a cell of the row, as the grid raises it after making the cell
    ''' current.
    ''' </summary>
    Private Shared Sub Clicar(ventana As Tension.Form1, fila As Integer)
        ' The cell is made current first, as the real grid does before raising the event.
        ' OnCellContentClick is protected, so it is reached through reflection, which raises
        ' CellContentClick to every handler the way a user's click would.
        ventana.DataGridView1.CurrentCell = ventana.DataGridView1.Rows(fila).Cells(1)
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(ventana.DataGridView1, {New DataGridViewCellEventArgs(1, fila)})
    End Sub

    Private Shared Sub DosLecturasElMismoDia()
        ' Two readings share one day, so the modify and delete tests can show that only the
        ' clicked row is affected and not every row with that date.
        NuevaBase({#12/10/2026#, 12.0, 7.0, 70.0, 97.0}, {#12/10/2026#, 13.0, 8.0, 72.0, 96.0}, {#12/11/2026#, 11.5, 6.5, 65.0, 95.0})
    End Sub

    Private Shared Function Fila(ventana As Tension.Form1, i As Integer) As Object()
        ' The row's values come back in column order with their stored types, so Date and Double
        ' must match exactly in Assert.Equal.
        Return ventana.DataGridView1.Rows(i).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value).ToArray()
    End Function

    <Fact>
    Public Sub GuardarAnadeLaLecturaDeHoyLaSeleccionaYCapturaLaVentana()
        NuevaBase({#12/10/2026#, 12.0, 7.0, 70.0, 97.0}, {#12/11/2026#, 11.0, 6.0, 65.0, 95.0})
        Dim ventana = Abrir()
        Escribir(ventana, "14.5", "8", "75", "96")

        ventana.guardar_btn.PerformClick()

        ' The new reading is added last with today's date and becomes the current row.
        Assert.Equal(New Object() {Date.Today, 14.5, 8.0, 75.0, 96.0}, Fila(ventana, 2))
        Assert.Equal(2, ventana.DataGridView1.CurrentRow.Index)
        ' The new maximum is 14.5, and the mean is (12+11+14.5)/3 = 37.5/3 = 12.5.
        Assert.Equal({"MÁXIMO VALOR: " & 14.5D, "MÍNIMO VALOR: 11", "MEDIA: " & 12.5D},
                     {ventana.sistmax_lbl.Text, ventana.sistomin_lbl.Text, ventana.MedSisto_lbl.Text})
        ' Using releases the PNG before the test ends. The pixel at (10,50) must be the form's
        ' back colour, which shows that the capture is of the window itself.
        Using imagen As New Bitmap("tension.png")
            Assert.Equal(ventana.Size, imagen.Size)
            Assert.Equal(Color.LightSalmon.ToArgb(), imagen.GetPixel(10, 50).ToArgb())
        End Using
        Assert.True(File.Exists(CAPTURA))
        Assert.Equal(ventana.Size, ventana.ImgPantalla.Image.Size)
        ventana.Close()
    End Sub

    <Fact>
    Public Sub GuardarTrasClicarUnaFilaNoFalla()
        NuevaBase({#12/10/2026#, 12.0, 7.0, 70.0, 97.0})
        Dim ventana = Abrir()
        ' A row is clicked before saving, and the save must still add a row, giving two.
        Clicar(ventana, 0)
        Escribir(ventana, "13", "7", "72", "98")

        ventana.guardar_btn.PerformClick()

        Assert.Equal(2, ventana.DataGridView1.RowCount)
        ventana.Close()
    End Sub

    <Fact>
    Public Sub ClicarUnaFilaLlevaLaLecturaALasCajasYMuestraSuFecha()
        NuevaBase({#12/10/2026#, 12.0, 7.0, 70.0, 97.0}, {#12/11/2026#, 11.5, 6.5, 65.0, 95.0})
        Dim ventana = Abrir()

        ' .NET's grid raises a click on a column header's text with row -1; Mono's raises none.
        GetType(Tension.Form1).GetMethod("DataGridView1_CellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(ventana, {ventana.DataGridView1, New DataGridViewCellEventArgs(1, -1)})
        ' A header click carries row -1, and after it the date box must stay hidden.
        Assert.False(ventana.fecha_tb.Visible)
        Clicar(ventana, 1)

        ' The values come back as the user would type them: 65.0 shows as "65".
        Assert.Equal({"11.5", "6.5", "65", "95"}, Cajas(ventana))
        Assert.True(ventana.fecha_tb.Visible)
        Assert.Equal(#12/11/2026#, CDate(ventana.fecha_tb.Text))
        ventana.Close()
    End Sub

    <Fact>
    Public Sub ModificarReescribeSoloLaLecturaClicada()
        DosLecturasElMismoDia()
        Dim ventana = Abrir()
        ' Row 1 is the second of the two readings from the same day.
        Clicar(ventana, 1)
        ventana.sistolica_tb.Text = "15"

        ventana.modificar_btn.PerformClick()

        ' Only row 1's systolic value changes. Row 0 keeps its values even though it has the same
        ' date, and the boxes are cleared afterwards.
        Assert.Equal(New Object() {#12/10/2026#, 12.0, 7.0, 70.0, 97.0}, Fila(ventana, 0))
        Assert.Equal(New Object() {#12/10/2026#, 15.0, 8.0, 72.0, 96.0}, Fila(ventana, 1))
        Assert.Equal(New Object() {#12/11/2026#, 11.5, 6.5, 65.0, 95.0}, Fila(ventana, 2))
        Assert.Equal({"", "", "", ""}, Cajas(ventana))
        ventana.Close()
    End Sub

    <Fact>
    Public Sub BorrarQuitaSoloLaLecturaClicada()
        DosLecturasElMismoDia()
        Dim ventana = Abrir()
        Clicar(ventana, 0)

        ventana.borrar_btn.PerformClick()

        ' Deleting row 0 leaves the other reading of that day, which moves up to index 0.
        Assert.Equal(New Object() {#12/10/2026#, 13.0, 8.0, 72.0, 96.0}, Fila(ventana, 0))
        Assert.Equal(#12/11/2026#, Fila(ventana, 1)(0))
        Assert.Equal(2, ventana.DataGridView1.RowCount)
        ventana.Close()
    End Sub

    <Fact>
    Public Sub NuevoVaciaLasCajas()
        NuevaBase({#12/10/2026#, 12.0, 7.0, 70.0, 97.0})
        Dim ventana = Abrir()
        Clicar(ventana, 0)

        ventana.nuevo_btn.PerformClick()

        Assert.Equal({"", "", "", ""}, Cajas(ventana))
        ' Nuevo also hides the date box shown by the click.
        Assert.False(ventana.fecha_tb.Visible)
        ventana.Close()
    End Sub

    <Fact>
    Public Sub ColoreaLosValoresFueraDeRango()
        NuevaBase({#12/10/2026#, 13.0, 7.5, 80.0, 90.0}, {#12/11/2026#, 12.5, 7.4, 61.0, 91.0}, {#12/12/2026#, 11.0, 5.5, 60.0, 95.0})
        Dim ventana = Abrir()
        Dim marcados As New List(Of String)
        ' This handler is added after the program's own, so it sees the style the program set and
        ' records each red cell as "row,column".
        AddHandler ventana.DataGridView1.CellFormatting,
            Sub(s, e)
                If e.CellStyle.ForeColor = Color.Red Then
                    marcados.Add(e.RowIndex & "," & e.ColumnIndex)
                End If
            End Sub

        For Each fila As DataGridViewRow In ventana.DataGridView1.Rows
            For Each celda As DataGridViewCell In fila.Cells
                ' Reading FormattedValue raises CellFormatting for each cell without painting; the
                ' value itself is discarded.
                Dim valor = celda.FormattedValue
            Next
        Next

        ' The boundary pairs are: systolic 13 and 11 red but 12.5 not, diastolic 7.5 and 5.5 red
        ' but 7.4 not, pulse 80 and 60 red but 61 not, and saturation 90 red but 91 and 95 not.
        ' The date column is never marked.
        Assert.Equal({"0,1", "0,2", "0,3", "0,4", "2,1", "2,2", "2,3"}, marcados)
        ventana.Close()
    End Sub

End Class
