' Stand-in for the chart control of System.Windows.Forms.DataVisualization, whose Mono build
' throws NotImplementedException in Chart.BeginInit: the types and members that evolucion uses.
' It binds DataSource through each series' XValueMember and YValueMembers and draws plain
' columns; it keeps the style properties but draws no gradient, border skin or 3D. Compiled into
' Tension where the OS is not Windows.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Column
    End Enum

    Public Enum GradientStyle
        TopBottom
    End Enum

    Public Enum ChartDashStyle
        Solid
    End Enum

    Public Enum BorderSkinStyle
        Emboss
    End Enum

    Public Class Axis
        Public Property Interval As Double
        Public Property Minimum As Double
        ''' <summary>
        ''' With Minimum at 0 this is a fixed 0 to 100 axis unless set, unlike the library, where
        ''' unset limits are NaN and the axis scales to the data; Interval draws no ticks here.
        ''' </summary>
        Public Property Maximum As Double = 100
        Public Property Title As String = ""
        Public Property TitleFont As Font
        Public Property TitleForeColor As Color = Color.Black
        Public Property TitleAlignment As StringAlignment
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property BackColor As Color = Color.White
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property LegendText As String = ""
        Public Property XValueMember As String
        Public Property YValueMembers As String
        Public Property ChartType As SeriesChartType
        ''' <summary>
        ''' Each series gets this same colour unless set, where the library gives each one its own
        ''' from the palette.
        ''' </summary>
        Public Property Color As Color = Color.SteelBlue
    End Class

    Public Class Title
        Public Property Text As String
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Black
        Public Property ShadowOffset As Integer
        Public Property ShadowColor As Color
    End Class

    Public Class BorderSkin
        Public Property SkinStyle As BorderSkinStyle
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Public Overloads Function Add(name As String) As Series
            Dim serie As New Series With {.Name = name}
            Me.Add(serie)
            Return serie
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                Return Me.First(Function(serie) serie.Name = name)
            End Get
        End Property

    End Class

    Public Class TitleCollection
        Inherits Collection(Of Title)

        Public Overloads Function Add(text As String) As Title
            Dim titulo As New Title With {.Text = text}
            Me.Add(titulo)
            Return titulo
        End Function

    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private datos As Object

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Titles As New TitleCollection
        Public ReadOnly Property BorderSkin As New BorderSkin
        Public Property BackSecondaryColor As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property BorderlineColor As Color

        Public Sub New()
            Me.ResizeRedraw = True
        End Sub

        ''' <summary>A DataTable whose rows are drawn, one group of columns a row.</summary>
        Public Property DataSource As Object
            Get
                Return Me.datos
            End Get
            Set(value As Object)
                Me.datos = value
                Me.Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(Me.BackColor)
            If Me.ChartAreas.Count = 0 Then
                Return
            End If
            ' Only the first area is drawn, and every series goes in it whatever its ChartArea
            ' names, unlike the library, which draws each area with its own series.
            Dim area As ChartArea = Me.ChartAreas(0)

            ' Títulos, centrados arriba
            Dim arriba As Single = 10
            For Each titulo As Title In Me.Titles
                Dim letra As Font = If(titulo.Font, Me.Font)
                Dim tam As SizeF = g.MeasureString(titulo.Text, letra)
                Using pincel As New SolidBrush(titulo.ForeColor)
                    g.DrawString(titulo.Text, letra, pincel, (Me.Width - tam.Width) / 2, arriba)
                End Using
                arriba += tam.Height
            Next

            ' Área del gráfico, con la leyenda a su derecha y los títulos de los ejes
            Dim caja As New RectangleF(120, arriba + 20, Me.Width - 360, Me.Height - arriba - 140)
            Using fondo As New SolidBrush(area.BackColor)
                g.FillRectangle(fondo, caja)
            End Using
            Using pincel As New SolidBrush(area.AxisX.TitleForeColor)
                g.DrawString(area.AxisX.Title, If(area.AxisX.TitleFont, Me.Font), pincel, caja.Left + caja.Width / 2, caja.Bottom + 40)
            End Using
            Using pincel As New SolidBrush(area.AxisY.TitleForeColor)
                g.DrawString(area.AxisY.Title, If(area.AxisY.TitleFont, Me.Font), pincel, 0, caja.Top + caja.Height / 2)
            End Using
            Dim minimo As Double = area.AxisY.Minimum
            Dim maximo As Double = area.AxisY.Maximum
            g.DrawString(minimo.ToString(), Me.Font, Brushes.Black, caja.Left - 40, caja.Bottom - 8)
            g.DrawString(maximo.ToString(), Me.Font, Brushes.Black, caja.Left - 40, caja.Top - 8)

            ' Anything but a DataTable draws nothing, whereas the library also binds views,
            ' readers and lists.
            Dim tabla As DataTable = TryCast(Me.datos, DataTable)
            If tabla Is Nothing OrElse tabla.Rows.Count = 0 OrElse Me.Series.Count = 0 OrElse maximo <= minimo Then
                Return
            End If

            ' Una columna por serie en cada fila, escalada entre el mínimo y el máximo del eje Y
            Dim grupo As Single = caja.Width / tabla.Rows.Count
            Dim ancho As Single = grupo * 0.8F / Me.Series.Count
            For i As Integer = 0 To tabla.Rows.Count - 1
                Dim fila As DataRow = tabla.Rows(i)
                Dim x As Single = caja.Left + i * grupo + grupo * 0.1F
                For j As Integer = 0 To Me.Series.Count - 1
                    Dim valor As Double = Math.Max(minimo, Math.Min(maximo, CDbl(fila(Me.Series(j).YValueMembers))))
                    Dim alto As Single = CSng((valor - minimo) / (maximo - minimo) * caja.Height)
                    Using pincel As New SolidBrush(Me.Series(j).Color)
                        g.FillRectangle(pincel, x + j * ancho, caja.Bottom - alto, ancho, alto)
                    End Using
                Next
                Dim etiqueta As Object = fila(Me.Series(0).XValueMember)
                If TypeOf etiqueta Is Date Then
                    etiqueta = CDate(etiqueta).ToShortDateString()
                End If
                g.DrawString(CStr(etiqueta), Me.Font, Brushes.Black, x, caja.Bottom + 4)
            Next

            ' Leyenda
            For j As Integer = 0 To Me.Series.Count - 1
                Dim y As Single = caja.Top + j * 24
                Using pincel As New SolidBrush(Me.Series(j).Color)
                    g.FillRectangle(pincel, caja.Right + 20, y, 16, 16)
                End Using
                g.DrawString(If(Me.Series(j).LegendText = "", Me.Series(j).Name, Me.Series(j).LegendText), Me.Font, Brushes.Black, caja.Right + 40, y)
            Next
        End Sub

    End Class

End Namespace
