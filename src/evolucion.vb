' A Windows Forms window that reads every row of the valores table from an Access database once,
' when the form loads, and draws four of its columns as coloured column series against the first
' column. The load handler fills a DataTable, closes the connection, replaces the designer's
' series with four built by column position, styles the chart and binds the table last. The
' checkbox handler switches 3D drawing on or off and reapplies the styling, which differs from the
' load styling in the X interval and the gradient's second colour. Everything depends on column
' order: column 0 is the X value and columns 1 to 4 are Y values.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb

Public Class evolucion
    Dim c = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=D:\BBDD\Access\tension_access.mdb;"
    ''' <summary>
    ''' These fields are built when the form is constructed. The adapter's Fill opens the closed
    ''' connection itself and closes it again.
    ''' </summary>
    Friend conexion As OleDbConnection = New OleDbConnection(c)
    Public adapter As OleDbDataAdapter = New OleDbDataAdapter("SELECT * FROM valores", conexion)
    Public ds As New DataSet

    Private Sub evolucion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dt As New DataTable("MiDataTabla")
        ' The table's columns follow the order in which the SELECT returns them, and the rest of
        ' the method addresses them only by position.
        adapter.Fill(dt)
        ' After these calls the fields hold disposed objects, so any later query needs a new
        ' connection and adapter.
        adapter.Dispose()
        conexion.Close()
        conexion.Dispose()

        Chart1.Titles.Clear()
        Chart1.Titles.Add("VALORES DIARIOS DE LAS TOMAS")
        Chart1.Series(0).LegendText = "Valores."
        ' This assumes the designer created at least one series. Removing it leaves only the four
        ' series added below.
        Chart1.Series.RemoveAt(0)
        ' Each series takes its column's name, and the lookups below find it by that name. The
        ' order of these Add calls (columns 4, 3, 1, 2) sets the order of the series in the
        ' legend.
        Chart1.Series.Add(dt.Columns(4).ColumnName)
        Chart1.Series.Add(dt.Columns(3).ColumnName)
        Chart1.Series.Add(dt.Columns(1).ColumnName)
        Chart1.Series.Add(dt.Columns(2).ColumnName)

        ' Every series uses column 0 as its X member, so the four bars for one row share one X
        ' category. Nothing is bound until DataSource is set at the end.
        Chart1.Series(dt.Columns(4).ColumnName).XValueMember = dt.Columns(0).ColumnName
        Chart1.Series(dt.Columns(4).ColumnName).YValueMembers = dt.Columns(4).ColumnName
        Chart1.Series(dt.Columns(4).ColumnName).ChartType = SeriesChartType.Column
        Chart1.Series(dt.Columns(4).ColumnName).Color = Color.Aqua

        Chart1.Series(dt.Columns(3).ColumnName).XValueMember = dt.Columns(0).ColumnName
        Chart1.Series(dt.Columns(3).ColumnName).YValueMembers = dt.Columns(3).ColumnName
        Chart1.Series(dt.Columns(3).ColumnName).ChartType = SeriesChartType.Column
        Chart1.Series(dt.Columns(3).ColumnName).Color = Color.Red

        Chart1.Series(dt.Columns(1).ColumnName).XValueMember = dt.Columns(0).ColumnName
        Chart1.Series(dt.Columns(1).ColumnName).YValueMembers = dt.Columns(1).ColumnName
        Chart1.Series(dt.Columns(1).ColumnName).ChartType = SeriesChartType.Column
        Chart1.Series(dt.Columns(1).ColumnName).Color = Color.GreenYellow

        Chart1.Series(dt.Columns(2).ColumnName).XValueMember = dt.Columns(0).ColumnName
        Chart1.Series(dt.Columns(2).ColumnName).YValueMembers = dt.Columns(2).ColumnName
        Chart1.Series(dt.Columns(2).ColumnName).ChartType = SeriesChartType.Column
        Chart1.Series(dt.Columns(2).ColumnName).Color = Color.MediumBlue


        Chart1.BackColor = Color.AntiqueWhite
        Chart1.ChartAreas(0).BackColor = Color.Peru 'PARA EL FONDO DEL AREA DE CHARTS
        Chart1.BackSecondaryColor = Color.Gainsboro
        Chart1.BackGradientStyle = GradientStyle.TopBottom

        Chart1.BorderlineDashStyle = ChartDashStyle.Solid

        Chart1.BorderSkin.SkinStyle = BorderSkinStyle.Emboss
        Chart1.BorderlineColor = Color.Bisque

        ' An interval of 0 lets the chart choose the X label spacing automatically.
        Chart1.ChartAreas(0).AxisX.Interval = 0
        Chart1.ChartAreas(0).AxisY.Interval = 2

        ' The Y range is fixed, so values outside 5 to 102 are not shown within the axis. With a
        ' step of 2 from 5, the labels run 5, 7, …, 101.
        Chart1.ChartAreas(0).AxisY.Minimum = 5
        Chart1.ChartAreas(0).AxisY.Maximum = 102

        Chart1.ChartAreas(0).AxisY.Title = "VALORES"
        Chart1.ChartAreas(0).AxisX.Title = "FECHA"

        Chart1.ChartAreas(0).AxisX.TitleFont = New Font("Verdana", 14, FontStyle.Bold)
        Chart1.ChartAreas(0).AxisX.TitleForeColor = Color.Red
        Chart1.ChartAreas(0).AxisX.TitleAlignment = StringAlignment.Center

        Chart1.ChartAreas(0).AxisY.TitleFont = New Font("Verdana", 14, FontStyle.Bold)
        Chart1.ChartAreas(0).AxisY.TitleForeColor = Color.Red
        Chart1.ChartAreas(0).AxisY.TitleAlignment = StringAlignment.Center

        Chart1.Titles(0).Font = New Font("Trebuchet MS", 24, FontStyle.Bold)
        Chart1.Titles(0).ForeColor = Color.DarkSlateGray
        Chart1.Titles(0).ShadowOffset = 3
        Chart1.Titles(0).ShadowColor = Color.DarkGray
        ' The data source is assigned last, so the X and Y member names already point at existing
        ' columns when the chart binds.
        Chart1.DataSource = dt
    End Sub

    Private Sub salir_btn_Click(sender As Object, e As EventArgs) Handles salir_btn.Click
        ' Closing the form is the only action here, because the connection was already disposed
        ' during load.
        Me.Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            ' Only the 3D flag and the X interval differ between the two branches.
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True

            Chart1.BackColor = Color.AntiqueWhite
            ' GhostWhite replaces the Gainsboro set at load, so the first toggle in either
            ' direction changes the gradient.
            Chart1.BackSecondaryColor = Color.GhostWhite
            Chart1.BackGradientStyle = GradientStyle.TopBottom

            Chart1.BorderlineDashStyle = ChartDashStyle.Solid

            Chart1.BorderSkin.SkinStyle = BorderSkinStyle.Emboss
            Chart1.BorderlineColor = Color.Bisque

            Chart1.ChartAreas(0).AxisX.Interval = 0
            Chart1.ChartAreas(0).AxisY.Interval = 2

            Chart1.ChartAreas(0).AxisY.Minimum = 5
            Chart1.ChartAreas(0).AxisY.Maximum = 102

            Chart1.ChartAreas(0).AxisY.Title = "VALORES"
            Chart1.ChartAreas(0).AxisX.Title = "FECHA"

            Chart1.ChartAreas(0).AxisX.TitleFont = New Font("Verdana", 14, FontStyle.Bold)
            Chart1.ChartAreas(0).AxisX.TitleForeColor = Color.Red
            Chart1.ChartAreas(0).AxisX.TitleAlignment = StringAlignment.Center

            Chart1.ChartAreas(0).AxisY.TitleFont = New Font("Verdana", 14, FontStyle.Bold)
            Chart1.ChartAreas(0).AxisY.TitleForeColor = Color.Red
            Chart1.ChartAreas(0).AxisY.TitleAlignment = StringAlignment.Center

            Chart1.Titles(0).Font = New Font("Trebuchet MS", 24, FontStyle.Bold)
            Chart1.Titles(0).ForeColor = Color.DarkSlateGray
            Chart1.Titles(0).ShadowOffset = 3
            Chart1.Titles(0).ShadowColor = Color.DarkGray
        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False

            Chart1.BackColor = Color.AntiqueWhite
            Chart1.BackSecondaryColor = Color.GhostWhite
            Chart1.BackGradientStyle = GradientStyle.TopBottom

            Chart1.BorderlineDashStyle = ChartDashStyle.Solid

            Chart1.BorderSkin.SkinStyle = BorderSkinStyle.Emboss
            Chart1.BorderlineColor = Color.Bisque

            ' With an interval of 1, each row's date gets its own label in 2D, whereas the checked
            ' branch and the load handler leave the spacing automatic.
            Chart1.ChartAreas(0).AxisX.Interval = 1
            Chart1.ChartAreas(0).AxisY.Interval = 2

            Chart1.ChartAreas(0).AxisY.Minimum = 5
            Chart1.ChartAreas(0).AxisY.Maximum = 102

            Chart1.ChartAreas(0).AxisY.Title = "VALORES"
            Chart1.ChartAreas(0).AxisX.Title = "FECHA"

            Chart1.ChartAreas(0).AxisX.TitleFont = New Font("Verdana", 14, FontStyle.Bold)
            Chart1.ChartAreas(0).AxisX.TitleForeColor = Color.Red
            Chart1.ChartAreas(0).AxisX.TitleAlignment = StringAlignment.Center

            Chart1.ChartAreas(0).AxisY.TitleFont = New Font("Verdana", 14, FontStyle.Bold)
            Chart1.ChartAreas(0).AxisY.TitleForeColor = Color.Red
            Chart1.ChartAreas(0).AxisY.TitleAlignment = StringAlignment.Center

            Chart1.Titles(0).Font = New Font("Trebuchet MS", 24, FontStyle.Bold)
            Chart1.Titles(0).ForeColor = Color.DarkSlateGray
            Chart1.Titles(0).ShadowOffset = 3
            Chart1.Titles(0).ShadowColor = Color.DarkGray
        End If
    End Sub
End Class
