''' <summary>
''' Checks what the main window shows at start-up. Readings stored out of order come back sorted by
''' date, and each column gets max, min and mean labels. For example, systolic (14+12.5+11)/3 = 12.5
''' and diastolic 20.5/3 shows as 6.83, while pulse 212/3 = 70.67 shows as 71 and saturation 281/3 =
''' 93.67 shows as 94. Decimal means are concatenated under the current culture. The window's Region
''' leaves out the corner pixel but keeps the middle of the top edge, and salir_btn disposes it.
''' With an empty table, every label reads 0.
''' </summary>
Public Class Inicio

    <Fact>
    Public Sub AbreConLasLecturasOrdenadasYSusResumenes()
        NuevaBase({#12/11/2026#, 14.0, 8.0, 82.0, 89.0}, {#12/10/2026#, 12.5, 7.0, 70.0, 97.0}, {#12/12/2026#, 11.0, 5.5, 60.0, 95.0})
        Dim ventana = Abrir()

        Dim fechas = ventana.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDate(r.Cells(0).Value)).ToArray()
        Assert.Equal({#12/10/2026#, #12/11/2026#, #12/12/2026#}, fechas)
        Assert.Equal(12.5, ventana.DataGridView1.Rows(0).Cells(1).Value)
        Assert.Equal({"MÁXIMO VALOR: 14", "MÍNIMO VALOR: 11", "MEDIA: " & 12.5D},
                     {ventana.sistmax_lbl.Text, ventana.sistomin_lbl.Text, ventana.MedSisto_lbl.Text})
        Assert.Equal({"MÁXIMO VALOR: 8", "MÍNIMO VALOR: " & 5.5D, "MEDIA: " & 6.83D},
                     {ventana.diast_lbl.Text, ventana.diastomin_lbl.Text, ventana.medDia_lbl.Text})
        Assert.Equal({"MÁXIMO VALOR: 82", "MÍNIMO VALOR: 60", "MEDIA: 71"},
                     {ventana.pulsa_lbl.Text, ventana.pulsomin_lbl.Text, ventana.MedPuls_lbl.Text})
        Assert.Equal({"MÁXIMO VALOR: 97", "MÍNIMO VALOR: 89", "MEDIA: 94"},
                     {ventana.satur_lbl.Text, ventana.satmin_lbl.Text, ventana.Medsat_lbl.Text})
        Assert.Equal(Color.LightSalmon, ventana.BackColor)
        Assert.False(ventana.Region.IsVisible(1, 1))
        Assert.True(ventana.Region.IsVisible(ventana.Width \ 2, 1))

        ventana.salir_btn.PerformClick()
        Assert.True(ventana.IsDisposed)
    End Sub

    <Fact>
    Public Sub AbreConLaTablaVaciaYSusResumenesACero()
        NuevaBase()
        Dim ventana = Abrir()

        Assert.Equal(0, ventana.DataGridView1.RowCount)
        Assert.Equal({"MÁXIMO VALOR: 0", "MÍNIMO VALOR: 0", "MEDIA: 0"},
                     {ventana.satur_lbl.Text, ventana.satmin_lbl.Text, ventana.Medsat_lbl.Text})
        ventana.Close()
    End Sub

End Class
