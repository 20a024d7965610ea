''' <summary>
''' Builds two readings, opens the chart from the menu (the wait pumps messages so the form is shown
''' before it is looked up) and expects exactly one evolucion form. Its four series must each take Y
''' from the same-named column and X from "fecha", in the listed colours, and the bound DataTable's
''' second row must hold the second reading with every value intact. CheckBox1 switches 3D on and
''' off for the first chart area, salir_btn disposes the form, and a second menu click opens a new
''' instance instead of the disposed one.
''' </summary>
Public Class Grafica

    <Fact>
    Public Sub ElMenuAbreLaGraficaDeLasLecturasQueSeAlternaEn3DYSeCierra()
        NuevaBase({#12/10/2026#, 12.5, 7.0, 70.0, 97.0}, {#12/11/2026#, 14.0, 8.0, 82.0, 89.0})
        Dim ventana = Abrir()

        ventana.GRÁFICADEEVOLUCIÓNToolStripMenuItem.PerformClick()
        Esperar(300)

        Dim grafica = Application.OpenForms.OfType(Of Tension.evolucion).Single()
        Dim series = grafica.Chart1.Series.ToArray()
        Assert.Equal({"saturacion", "pulsaciones", "sistolica", "diastolica"}, series.Select(Function(s) s.Name))
        Assert.Equal(series.Select(Function(s) s.Name), series.Select(Function(s) s.YValueMembers))
        Assert.All(series, Sub(s) Assert.Equal("fecha", s.XValueMember))
        Assert.Equal({Color.Aqua, Color.Red, Color.GreenYellow, Color.MediumBlue}, series.Select(Function(s) s.Color))
        Dim tabla As DataTable = grafica.Chart1.DataSource
        Assert.Equal(New Object() {#12/11/2026#, 14.0, 8.0, 82.0, 89.0}, tabla.Rows(1).ItemArray)

        grafica.CheckBox1.Checked = True
        Assert.True(grafica.Chart1.ChartAreas(0).Area3DStyle.Enable3D)
        grafica.CheckBox1.Checked = False
        Assert.False(grafica.Chart1.ChartAreas(0).Area3DStyle.Enable3D)

        grafica.salir_btn.PerformClick()
        Assert.True(grafica.IsDisposed)
        ventana.GRÁFICADEEVOLUCIÓNToolStripMenuItem.PerformClick()
        Dim otra = Application.OpenForms.OfType(Of Tension.evolucion).Single()
        Assert.NotSame(grafica, otra)
        otra.Close()
        ventana.Close()
    End Sub

End Class
