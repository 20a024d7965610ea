' Stand-in for Windows' Alt+Print Screen, which Mono's SendKeys sends as a comma key and whose
' bitmap Mono's Clipboard does not carry: SendWait("%{PRTSC}") copies the active window from the
' screen to the clipboard that GetDataObject returns. Compiled into Tension where the OS is not
' Windows.
Namespace Global.System.Windows.Forms

    Public NotInheritable Class SendKeys

        ''' <summary>Like Windows' SendWait, it lets the pending messages (repaints) run first.</summary>
        Public Shared Sub SendWait(keys As String)
            Application.DoEvents()
            Dim ventana As Form = Form.ActiveForm
            Dim zona As Rectangle = If(ventana Is Nothing, Screen.PrimaryScreen.Bounds, ventana.Bounds)
            Dim imagen As New Bitmap(zona.Width, zona.Height)
            Using g As Graphics = Graphics.FromImage(imagen)
                g.CopyFromScreen(zona.Location, Point.Empty, zona.Size)
            End Using
            Clipboard.datos = New DataObject(DataFormats.Bitmap, imagen)
        End Sub

    End Class

    Public NotInheritable Class Clipboard

        Friend Shared datos As IDataObject = New DataObject()

        Public Shared Function GetDataObject() As IDataObject
            Return datos
        End Function

    End Class

End Namespace
