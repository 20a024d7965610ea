''' <summary>
''' Rounds the corners of the borderless window given in finestra: redondear clips the window to
''' a rectangle whose four corners are quarter circles.
''' </summary>
Public Class vForm

    Public finestra As Form

    Public Sub redondear()

        ' Diámetro de cada esquina
        Dim d As Integer = 40
        Dim camino As New Drawing2D.GraphicsPath

        camino.AddArc(0, 0, d, d, 180, 90)
        camino.AddArc(Me.finestra.Width - d, 0, d, d, 270, 90)
        camino.AddArc(Me.finestra.Width - d, Me.finestra.Height - d, d, d, 0, 90)
        camino.AddArc(0, Me.finestra.Height - d, d, d, 90, 90)
        camino.CloseFigure()

        Me.finestra.Region = New Region(camino)

    End Sub

End Class
