' Keeps a history of dated readings of four measures (sistolica, diastolica, pulsaciones,
' saturacion) in the Access table valores. It shows them in a grid ordered by fecha, with the
' maximum, minimum and average of each measure in twelve labels. Load binds the grid and computes
' the summaries; guardar inserts a reading stamped with today's date, rebinds the grid, recomputes
' the summaries and saves a window capture as PNG. Clicking a grid row copies it into the text
' boxes and fills fecha_tb, which modificar and borrar then use with the grid's current row to
' find the record. The data handlers share one OleDbConnection, one DataTable and one adapter,
' each opening and closing the connection itself. The capture button can post the typed values to
' an HTTP API, mail the saved PNG over SMTP or just capture again, and a menu item exports the
' grid into a new Excel workbook.
Imports System.Data.OleDb
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Main window; its fields hold the connection, the grid's DataTable and the last fetched summary
''' values that the event handlers below share.
''' </summary>
Public Class Form1

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created with the form; Form1_Load hands it this form through its finestra field before
    ''' calling redondear.
    ''' </summary>
    Dim vForm As New vForm

    ''' <summary>
    ''' Replaced in Form1_Load by a connection to the Access file; every later handler reuses this
    ''' same object, so whether it is open or closed carries over from one handler to the next.
    ''' </summary>
    Friend conexion As New OleDb.OleDbConnection
    ''' <summary>
    ''' Rebuilt with the same SELECT ... ORDER BY fecha after each insert, update and delete, and
    ''' used to refill dt.
    ''' </summary>
    Public adapter As OleDbDataAdapter
    ''' <summary>
    ''' One reader per summary query: lee to lee3 hold the maxima, lee4 to lee7 the minima and lee8
    ''' to lee11 the averages, each group in the order sistolica, diastolica, saturacion,
    ''' pulsaciones.
    ''' </summary>
    Public lee, lee1, lee2, lee3, lee4, lee5, lee6, lee7, lee8, lee9, lee10, lee11 As OleDbDataReader
    Public insertaSQL, sistomaxSQL, diastmaxSQL, saturmaxSQL, pulsamaxSQL As OleDbCommand
    Public sistominSQL, diastminSQL, saturminSQL, pulsaminSQL As OleDbCommand
    Public sistomedSQL, diastomedSQL, saturmedSQL, pulsomedSQL As OleDbCommand
    Public modificarSQL, borrarSQL As OleDbCommand
    ''' <summary>
    ''' Data source of the grid for the whole life of the form; handlers call Clear and Fill on this
    ''' same table instead of replacing it, so the binding stays in place.
    ''' </summary>
    Public dt As New DataTable
    ''' <summary>
    ''' Last fetched summaries, in the same order as the readers: valor1 to valor4 maxima, valor5 to
    ''' valor8 minima, valor9 to valor12 averages. The Integer ones (saturacion and pulsaciones
    ''' extremes) take the database value through an implicit conversion, so a fractional value is
    ''' rounded, e.g. 96.5 becomes 96 under banker's rounding.
    ''' </summary>
    Public valor1, valor2 As Decimal
    Public valor3, valor4 As Integer
    Public valor5, valor6 As Decimal
    Public valor7, valor8 As Integer
    Public valor9, valor10, valor11, valor12 As Decimal
    ''' <summary>
    ''' Last window capture read from the clipboard; also shown in ImgPantalla.
    ''' </summary>
    Public ventana As Bitmap
    ''' <summary>
    ''' Target workbook for the Excel export; on Yes it is deleted and rewritten, on No it is only
    ''' opened to check that it exists.
    ''' </summary>
    Public archivo As String = "D:\Documentos\Escaneados\Informe_medico_infarto_2019\Tensión\Historico tension.xlsx"
    Dim i As Integer = 0

    ''' <summary>
    ''' Puts the form in new-entry mode, binds the grid, fixes its layout so the user cannot
    ''' reorder, resize or re-sort it, then runs twelve aggregate queries, one per summary label.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        vForm.finestra = Me
        vForm.redondear()

        Me.fecha_lbl.Visible = False
        Me.fecha_tb.Visible = False
        Me.sistolica_tb.Clear()
        Me.diastolica_tb.Clear()
        Me.pulso_tb.Clear()
        Me.saturacion_tb.Clear()
        Me.sistolica_tb.Focus()

        ' Fills the designer's typed dataset table; the grid itself is bound to dt below, not to
        ' this table.
        Me.ValoresTableAdapter.Fill(Me.Tension_accessDataSet.valores)

        'La cadena de conexión a la BBDD
        Dim conex As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=D:\BBDD\Access\tension_access.mdb;"
        ' The ACE 12.0 provider opens the .mdb at this fixed path, so the file must exist there.
        Me.conexion = New OleDbConnection(conex)
        'El comando sql a ejecutar
        Me.adapter = New OleDbDataAdapter("SELECT * FROM valores ORDER BY fecha", conexion)
        'Relleno datatable
        Me.adapter.Fill(Me.dt)
        'Asigno el resultado de la consulta a mi datagridview
        Me.DataGridView1.DataSource = dt

        ' The adapter's Fill above opens and closes the connection by itself; this Open is the
        ' first explicit one, and its result picks the background colour: LightSalmon when the
        ' file opens, the saved ColorFormulario1 setting when it does not.
        Try
            Me.conexion.Open()

            Me.BackColor = Color.LightSalmon

            My.Settings.Save()
        Catch ex As OleDb.OleDbException
            MsgBox("ERROR: IMPOSIBLE REALIZAR LA CONEXIÓN A [" & Me.conexion.Database & "]", MsgBoxStyle.Critical)
            Me.BackColor = My.Settings.ColorFormulario1
        End Try

        ' Silenciamos las cabeceras de fila
        Me.DataGridView1.RowHeadersVisible = False

        ' Ajustamos el ancho de las columnas de acuerdo a su contenido
        Me.DataGridView1.AutoResizeColumns()

        'Alineo las cabeceras
        Me.DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Deshabilitamos que el usuario cambie el orden de las columnas
        Me.DataGridView1.AllowUserToOrderColumns = False
        ' With MultiSelect off, CurrentRow is the single selected row that modificar and borrar
        ' read the stored values from.
        Me.DataGridView1.MultiSelect = False

        ' Estos dos parámetros deshabilitan el cambio de tamaño de las filas
        Me.DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        ' Deshabilitamos en el datagridview la ordenación interna para evitar que el usuario
        ' cambie el orden de la información visualizada de forma interna al pulsar el nombre
        ' de la columna
        For i As Integer = 0 To Me.DataGridView1.Columns.Count - 1
            ' Programmatic mode keeps header clicks from re-sorting, so rows stay in the ORDER BY
            ' fecha order the query gives.
            DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        Next

        Me.fecha_lbl.Visible = False
        Me.fecha_tb.Visible = False
        Me.sistolica_tb.Clear()
        Me.diastolica_tb.Clear()
        Me.pulso_tb.Clear()
        Me.saturacion_tb.Clear()
        Me.sistolica_tb.Focus()

        ' The previous step leaves the connection open, so this branch closes it and the Open
        ' below reopens it; every summary block below repeats this pattern before its query.
        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        ' An aggregate query without GROUP BY returns exactly one row, even on an empty table, so
        ' Read always lands on it and column 0 is the single value.
        Me.sistomaxSQL = New OleDb.OleDbCommand("SELECT MAX(sistolica)FROM valores", conexion)
        Me.lee = Me.sistomaxSQL.ExecuteReader
        lee.Read()
        ' MAX over an empty table returns NULL, which these summaries show as 0.
        valor1 = If(IsDBNull(lee(0)), 0, lee(0))
        Me.sistmax_lbl.Text = "MÁXIMO VALOR: " & valor1

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        Me.conexion.Open()
        Me.sistominSQL = New OleDb.OleDbCommand("SELECT MIN(sistolica)FROM valores", conexion)
        Me.lee4 = Me.sistominSQL.ExecuteReader
        Me.lee4.Read()
        valor5 = If(IsDBNull(Me.lee4(0)), 0, Me.lee4(0))
        Me.sistomin_lbl.Text = "MÍNIMO VALOR: " & Me.valor5

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        Me.conexion.Open()
        ' ROUND with 2 keeps two decimals, so an average of 126.666… shows as 126.67.
        Me.sistomedSQL = New OleDb.OleDbCommand("SELECT ROUND(AVG(sistolica),2) FROM valores", conexion)
        Me.lee8 = Me.sistomedSQL.ExecuteReader
        Me.lee8.Read()
        Me.valor9 = If(IsDBNull(Me.lee8(0)), 0, Me.lee8(0))
        Me.MedSisto_lbl.Text = "MEDIA: " & Me.valor9

        ' DIASTOLICAS
        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.diastmaxSQL = New OleDb.OleDbCommand("SELECT MAX(diastolica)FROM valores", conexion)
        Me.lee1 = Me.diastmaxSQL.ExecuteReader
        lee1.Read()
        valor2 = If(IsDBNull(lee1(0)), 0, lee1(0))
        Me.diast_lbl.Text = "MÁXIMO VALOR: " & valor2

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.diastminSQL = New OleDb.OleDbCommand("SELECT MIN(diastolica)FROM valores", conexion)
        Me.lee5 = Me.diastminSQL.ExecuteReader
        lee5.Read()
        valor6 = If(IsDBNull(lee5(0)), 0, lee5(0))
        Me.diastomin_lbl.Text = "MÍNIMO VALOR: " & valor6

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.diastomedSQL = New OleDb.OleDbCommand("SELECT ROUND(AVG(diastolica),2) FROM valores", conexion)
        Me.lee9 = Me.diastomedSQL.ExecuteReader
        lee9.Read()
        Me.valor10 = If(IsDBNull(Me.lee9(0)), 0, Me.lee9(0))
        Me.medDia_lbl.Text = "MEDIA: " & valor10

        ' SATURACIONES
        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.saturmaxSQL = New OleDb.OleDbCommand("SELECT MAX(saturacion)FROM valores", conexion)
        Me.lee2 = Me.saturmaxSQL.ExecuteReader
        lee2.Read()
        valor3 = If(IsDBNull(lee2(0)), 0, lee2(0))
        Me.satur_lbl.Text = "MÁXIMO VALOR: " & valor3

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.saturminSQL = New OleDb.OleDbCommand("SELECT MIN(saturacion)FROM valores", conexion)
        Me.lee6 = Me.saturminSQL.ExecuteReader
        lee6.Read()
        valor7 = If(IsDBNull(Me.lee6(0)), 0, Me.lee6(0))
        Me.satmin_lbl.Text = "MÍNIMO VALOR: " & valor7

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        ' Without a second argument ROUND gives no decimals, so the saturacion and pulsaciones
        ' averages show as whole numbers while the other two keep two decimals.
        Me.saturmedSQL = New OleDb.OleDbCommand("SELECT ROUND(AVG(saturacion)) FROM valores", conexion)
        Me.lee10 = Me.saturmedSQL.ExecuteReader
        Me.lee10.Read()
        Me.valor11 = If(IsDBNull(Me.lee10(0)), 0, Me.lee10(0))
        Me.Medsat_lbl.Text = "MEDIA: " & Me.valor11

        ' PULSACIONES
        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.pulsamaxSQL = New OleDb.OleDbCommand("SELECT MAX(pulsaciones)FROM valores", conexion)
        Me.lee3 = Me.pulsamaxSQL.ExecuteReader
        lee3.Read()
        valor4 = If(IsDBNull(lee3(0)), 0, lee3(0))
        Me.pulsa_lbl.Text = "MÁXIMO VALOR: " & valor4

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.pulsaminSQL = New OleDb.OleDbCommand("SELECT MIN(pulsaciones)FROM valores", conexion)
        Me.lee7 = Me.pulsaminSQL.ExecuteReader
        Me.lee7.Read()
        Me.valor8 = If(IsDBNull(Me.lee7(0)), 0, Me.lee7(0))
        Me.pulsomin_lbl.Text = "MÍNIMO VALOR: " & valor8

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.pulsomedSQL = New OleDb.OleDbCommand("SELECT ROUND(AVG(pulsaciones)) FROM valores", conexion)
        Me.lee11 = Me.pulsomedSQL.ExecuteReader
        Me.lee11.Read()
        Me.valor12 = If(IsDBNull(Me.lee11(0)), 0, Me.lee11(0))
        Me.MedPuls_lbl.Text = "MEDIA: " & Me.valor12

    End Sub


    Private Sub salir_btn_Click(sender As Object, e As EventArgs) Handles salir_btn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Inserts the typed reading, rebinds the grid with the new row current, refreshes all twelve
    ''' summary labels and finally captures the active window into tension.png, both in the working
    ''' folder and in the fixed documents folder.
    ''' </summary>
    Private Sub guardar_btn_Click(sender As Object, e As EventArgs) Handles guardar_btn.Click

        If Me.conexion.State = ConnectionState.Open Then
            Me.conexion.Close()
        End If
        ' The check above closes an open connection, so this Open always starts from a closed one.
        conexion.Open()
        ' Access Date() stores the day without a time, so every reading saved on the same day gets
        ' the same fecha. The UPDATE and DELETE therefore match the selected row's values as well.
        Me.insertaSQL = New OleDb.OleDbCommand("insert into valores (fecha, sistolica, diastolica, pulsaciones, saturacion) values (Date(), ?, ?, ?, ? );", conexion)
        ' OleDb matches the ? markers by position, not by name, so these four must follow the
        ' column list order. Val reads the leading number with a period as decimal separator
        ' regardless of culture: "13.5" gives 13.5, "13,5" gives 13 and an empty box gives 0,
        ' which is then stored.
        insertaSQL.Parameters.AddWithValue("?", Val(sistolica_tb.Text))
        insertaSQL.Parameters.AddWithValue("?", Val(diastolica_tb.Text))
        insertaSQL.Parameters.AddWithValue("?", Val(pulso_tb.Text))
        insertaSQL.Parameters.AddWithValue("?", Val(saturacion_tb.Text))
        insertaSQL.ExecuteNonQuery()

        ' Fill appends to a table that has no primary key, so without this Clear every row would
        ' appear twice.
        dt.Clear()

        Me.adapter = New OleDbDataAdapter("SELECT * FROM valores ORDER BY fecha", conexion)
        Me.adapter.Fill(dt)
        Me.DataGridView1.DataSource = dt
        Me.DataGridView1.ClearSelection()
        ' AllowUserToAddRows is False, so there is no placeholder row and RowCount - 1 is the last
        ' row, the reading just saved. ClearSelection first leaves only this row highlighted under
        ' FullRowSelect.
        Me.DataGridView1.CurrentCell = Me.DataGridView1.Rows(Me.DataGridView1.RowCount - 1).Cells(0)
        Me.DataGridView1.Refresh()

        Me.fecha_lbl.Visible = False
        Me.fecha_tb.Visible = False

        ' Fill on an already open connection leaves it open, so it is closed here before the
        ' summary queries start.
        conexion.Close()

        conexion.Open()
        ' After the insert the table holds at least one row with numeric values from Val, so these
        ' aggregates are not NULL and are read without the IsDBNull check that Form1_Load uses.
        Me.sistomaxSQL = New OleDb.OleDbCommand("SELECT MAX(sistolica)FROM valores", conexion)
        Me.lee = Me.sistomaxSQL.ExecuteReader
        lee.Read()
        Me.valor1 = Me.lee(0)
        Me.sistmax_lbl.Text = "MÁXIMO VALOR: " & Me.valor1

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.sistominSQL = New OleDb.OleDbCommand("SELECT MIN(sistolica)FROM valores", conexion)
        Me.lee4 = Me.sistominSQL.ExecuteReader
        Me.lee4.Read()
        Me.valor5 = Me.lee4(0)
        Me.sistomin_lbl.Text = "MÍNIMO VALOR: " & Me.valor5

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        Me.conexion.Open()
        Me.sistomedSQL = New OleDb.OleDbCommand("SELECT ROUND(AVG(sistolica),2) FROM valores", conexion)
        Me.lee8 = Me.sistomedSQL.ExecuteReader
        Me.lee8.Read()
        Me.valor9 = Me.lee8(0)
        Me.MedSisto_lbl.Text = "MEDIA: " & Me.valor9

        ' DIASTOLICAS
        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.diastmaxSQL = New OleDb.OleDbCommand("SELECT MAX(diastolica)FROM valores", conexion)
        Me.lee1 = Me.diastmaxSQL.ExecuteReader
        lee1.Read()
        Me.valor2 = lee1(0)
        Me.diast_lbl.Text = "MÁXIMO VALOR: " & Me.valor2

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.diastminSQL = New OleDb.OleDbCommand("SELECT MIN(diastolica)FROM valores", conexion)
        Me.lee5 = Me.diastminSQL.ExecuteReader
        lee5.Read()
        Me.valor6 = lee5(0)
        Me.diastomin_lbl.Text = "MÍNIMO VALOR: " & Me.valor6

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.diastomedSQL = New OleDb.OleDbCommand("SELECT ROUND(AVG(diastolica),2) FROM valores", conexion)
        Me.lee9 = Me.diastomedSQL.ExecuteReader
        lee9.Read()
        Me.valor10 = Me.lee9(0)
        Me.medDia_lbl.Text = "MEDIA: " & Me.valor10

        ' SATURACIONES
        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.saturmaxSQL = New OleDb.OleDbCommand("SELECT MAX(saturacion)FROM valores", conexion)
        Me.lee2 = Me.saturmaxSQL.ExecuteReader
        lee2.Read()
        Me.valor3 = lee2(0)
        Me.satur_lbl.Text = "MÁXIMO VALOR: " & Me.valor3

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.saturminSQL = New OleDb.OleDbCommand("SELECT MIN(saturacion)FROM valores", conexion)
        Me.lee6 = Me.saturminSQL.ExecuteReader
        lee6.Read()
        Me.valor7 = Me.lee6(0)
        Me.satmin_lbl.Text = "MÍNIMO VALOR: " & Me.valor7

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.saturmedSQL = New OleDb.OleDbCommand("SELECT ROUND(AVG(saturacion)) FROM valores", conexion)
        Me.lee10 = Me.saturmedSQL.ExecuteReader
        Me.lee10.Read()
        Me.valor11 = Me.lee10(0)
        Me.Medsat_lbl.Text = "MEDIA: " & Me.valor11

        ' PULSACIONES
        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.pulsamaxSQL = New OleDb.OleDbCommand("SELECT MAX(pulsaciones)FROM valores", conexion)
        Me.lee3 = Me.pulsamaxSQL.ExecuteReader
        lee3.Read()
        Me.valor4 = lee3(0)
        Me.pulsa_lbl.Text = "MÁXIMO VALOR: " & Me.valor4

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.pulsaminSQL = New OleDb.OleDbCommand("SELECT MIN(pulsaciones)FROM valores", conexion)
        Me.lee7 = Me.pulsaminSQL.ExecuteReader
        Me.lee7.Read()
        Me.valor8 = Me.lee7(0)
        Me.pulsomin_lbl.Text = "MÍNIMO VALOR: " & Me.valor8

        If conexion.State = ConnectionState.Open Then
            conexion.Close()
        Else
            conexion.Open()
        End If
        conexion.Open()
        Me.pulsomedSQL = New OleDb.OleDbCommand("SELECT ROUND(AVG(pulsaciones)) FROM valores", conexion)
        Me.lee11 = Me.pulsomedSQL.ExecuteReader
        Me.lee11.Read()
        Me.valor12 = Me.lee11(0)
        Me.MedPuls_lbl.Text = "MEDIA: " & Me.valor12

        ' Alt+PrintScreen copies the image of the active window, this form, to the clipboard;
        ' SendWait returns once the keys have been processed.
        Threading.Thread.Sleep(500)
        SendKeys.SendWait("%{PRTSC}")

        'Forma ventana activa
        ventana = Clipboard.GetDataObject.GetData("Bitmap")
        ' A relative path, so this copy lands in the current directory of the process.
        ventana.Save("tension.png", Imaging.ImageFormat.Png)

        'Forma pantalla completa
        Me.ImgPantalla.Image = ventana

        Threading.Thread.Sleep(500)
        ' The capture and save run twice; the second bitmap replaces the first in ventana,
        ' ImgPantalla and both files.
        SendKeys.SendWait("%{PRTSC}")

        'Forma ventana activa
        ventana = Clipboard.GetDataObject.GetData("Bitmap")
        ventana.Save("tension.png", Imaging.ImageFormat.Png)

        'Forma pantalla completa
        Me.ImgPantalla.Image = ventana
        ' This fixed-path PNG is the file that the email branch of captura_btn_Click attaches.
        ImgPantalla.Image.Save("D:\Documentos\Escaneados\Informe_medico_infarto_2019\Tensión\tension.png")

    End Sub


    ''' <summary>
    ''' Clears the four boxes and hides the fecha fields that a row click shows, leaving the form
    ''' ready for a new reading.
    ''' </summary>
    Private Sub nuevo_btn_Click(sender As Object, e As EventArgs) Handles nuevo_btn.Click

        Me.fecha_lbl.Visible = False
        Me.fecha_tb.Visible = False
        Me.sistolica_tb.Clear()
        Me.diastolica_tb.Clear()
        Me.pulso_tb.Clear()
        Me.saturacion_tb.Clear()
        Me.sistolica_tb.Focus()

    End Sub

    Private Sub GRÁFICADEEVOLUCIÓNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GRÁFICADEEVOLUCIÓNToolStripMenuItem.Click

        ' Shown modeless through the form's default instance, so this window stays usable while it
        ' is open.
        evolucion.Show()

    End Sub

    ''' <summary>
    ''' Fires only when the content of a cell is clicked. Cells 0 to 4 are taken as fecha,
    ''' sistolica, diastolica, pulsaciones and saturacion, the order in which the boxes are filled.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        ' A click on a column header's text comes with row -1.
        If e.RowIndex < 0 Then Exit Sub

        conexion.Close()
        conexion.Open()

        ' Showing fecha_tb marks the clicked reading as the target of MODIFICAR and BORRAR, which
        ' find the row by this date and the selected row's values.
        Me.fecha_lbl.Visible = True
        Me.fecha_tb.Visible = True
        ' The date becomes text in the current culture's format; modificar and borrar turn it back
        ' with CDate under the same culture.
        Me.fecha_tb.Text = Me.DataGridView1.Rows(e.RowIndex).Cells(0).Value.ToString
        Me.sistolica_tb.Text = Me.DataGridView1.Rows(e.RowIndex).Cells(1).Value.ToString
        Me.diastolica_tb.Text = Me.DataGridView1.Rows(e.RowIndex).Cells(2).Value.ToString
        Me.pulso_tb.Text = Me.DataGridView1.Rows(e.RowIndex).Cells(3).Value.ToString
        Me.saturacion_tb.Text = Me.DataGridView1.Rows(e.RowIndex).Cells(4).Value.ToString

        conexion.Close()

    End Sub

    ''' <summary>
    ''' Colours each measure cell that leaves a set range, finding the column by DataPropertyName
    ''' rather than by index. LightSalmon marks values at or above the upper limit, Salmon those at
    ''' or below the lower one, both with red text, and values in between keep the default style.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting


        If (Me.DataGridView1.Columns(e.ColumnIndex).DataPropertyName = "sistolica") Then


            If e.Value IsNot Nothing AndAlso e.Value.GetType IsNot GetType(DBNull) Then

                ' Convert.ToInt32 rounds before the compare, to even on ties: 12.6 becomes 13 and
                ' is marked, 12.5 becomes 12 and is not, and 11.4 becomes 11 and takes the lower
                ' colour.
                If (Convert.ToInt32(e.Value) >= 13) Then

                    e.CellStyle.BackColor = Color.LightSalmon
                    e.CellStyle.ForeColor = Color.Red

                End If

                If (Convert.ToInt32(e.Value) <= 11) Then

                    e.CellStyle.BackColor = Color.Salmon
                    e.CellStyle.ForeColor = Color.Red

                End If
            End If
        End If

        If (Me.DataGridView1.Columns(e.ColumnIndex).DataPropertyName = "diastolica") Then


            If e.Value IsNot Nothing AndAlso e.Value.GetType IsNot GetType(DBNull) Then

                ' ToSingle keeps the decimals, so the limits apply exactly: 7.5 is marked high,
                ' 7.4 and 5.6 are not, and 5.5 is marked low.
                If (Convert.ToSingle(e.Value) >= 7.5) Then

                    e.CellStyle.BackColor = Color.LightSalmon
                    e.CellStyle.ForeColor = Color.Red

                End If

                If (Convert.ToSingle(e.Value) <= 5.5) Then

                    e.CellStyle.BackColor = Color.Salmon
                    e.CellStyle.ForeColor = Color.Red

                End If
            End If
        End If


        If (Me.DataGridView1.Columns(e.ColumnIndex).DataPropertyName = "pulsaciones") Then


            If e.Value IsNot Nothing AndAlso e.Value.GetType IsNot GetType(DBNull) Then

                ' The limits themselves are marked, so 80 and 60 are coloured while 61 to 79 keep
                ' the default; after rounding, 79.6 counts as 80.
                If (Convert.ToInt32(e.Value) >= 80) Then

                    e.CellStyle.BackColor = Color.LightSalmon
                    e.CellStyle.ForeColor = Color.Red

                End If

                If (Convert.ToInt32(e.Value) <= 60) Then

                    e.CellStyle.BackColor = Color.Salmon
                    e.CellStyle.ForeColor = Color.Red

                End If
            End If
        End If

        If (Me.DataGridView1.Columns(e.ColumnIndex).DataPropertyName = "saturacion") Then


            If e.Value IsNot Nothing AndAlso e.Value.GetType IsNot GetType(DBNull) Then

                ' Only a lower limit here, so 91 and above keep the default style.
                If (Convert.ToInt32(e.Value) <= 90) Then

                    e.CellStyle.BackColor = Color.Salmon
                    e.CellStyle.ForeColor = Color.Red

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rewrites the record chosen by a row click with the four values in the boxes, then rebinds
    ''' the grid and clears the form. When no record matches the WHERE, the UPDATE changes nothing
    ''' and no message appears.
    ''' </summary>
    Private Sub modificar_btn_Click(sender As Object, e As EventArgs) Handles modificar_btn.Click


        ' Either branch leads to the check below, which makes sure the connection is open before
        ' the command runs.
        If Me.conexion.State = ConnectionState.Open Then
            Me.conexion.Close()
        Else
            Me.conexion.Open()
        End If


        ' Positional example: row (d, 13, 8, 70, 97) with sistolica changed to 12 sends 12, 8, 70,
        ' 97, d, 13, 8, 70, 97, in that order.
        Me.modificarSQL = New OleDb.OleDbCommand("UPDATE valores SET sistolica=?, diastolica=?, pulsaciones=?, saturacion=? WHERE fecha=? AND sistolica=? AND diastolica=? AND pulsaciones=? AND saturacion=? ;", conexion)
        Me.modificarSQL.Parameters.AddWithValue("?", Val(Me.sistolica_tb.Text))
        Me.modificarSQL.Parameters.AddWithValue("?", Val(Me.diastolica_tb.Text))
        Me.modificarSQL.Parameters.AddWithValue("?", Val(Me.pulso_tb.Text))
        Me.modificarSQL.Parameters.AddWithValue("?", Val(Me.saturacion_tb.Text))
        ' This fifth parameter fills WHERE fecha=?, so it must come after the four SET values.
        ' CDate parses with the current culture; empty or unparsable text throws here, before the
        ' UPDATE runs. The selected row's old values follow, so other readings of that day stay.
        Me.modificarSQL.Parameters.AddWithValue("?", CDate(Me.fecha_tb.Text))
        ' The old values come from the grid's current row, not from the boxes, so they are still
        ' the stored ones after the user has edited the text.
        For c As Integer = 1 To 4
            Me.modificarSQL.Parameters.AddWithValue("?", Me.DataGridView1.CurrentRow.Cells(c).Value)
        Next

        If Me.conexion.State <> ConnectionState.Open Then
            Me.conexion.Open()
        End If

        Me.modificarSQL.ExecuteNonQuery()

        ' Clear and then Fill keeps dt bound without doubled rows, so the grid shows the update at
        ' once.
        Me.dt.Clear()
        Me.adapter = New OleDbDataAdapter("SELECT * FROM valores ORDER BY fecha", conexion)
        Me.adapter.Fill(Me.dt)
        Me.DataGridView1.DataSource = Me.dt

        Me.fecha_lbl.Visible = False
        Me.fecha_tb.Visible = False

        Me.sistolica_tb.Clear()
        Me.diastolica_tb.Clear()
        Me.pulso_tb.Clear()
        Me.saturacion_tb.Clear()
        Me.sistolica_tb.Focus()

        Me.conexion.Close()

    End Sub

    ''' <summary>
    ''' Deletes the record that the row click chose, matching fecha and all four stored values, then
    ''' rebinds the grid and resets the form. A WHERE with no match deletes nothing, without any
    ''' message.
    ''' </summary>
    Private Sub borrar_btn_Click(sender As Object, e As EventArgs) Handles borrar_btn.Click


        ' DELETE * FROM is the Access form of DELETE.
        Me.borrarSQL = New OleDb.OleDbCommand("DELETE * FROM valores WHERE fecha= ? AND sistolica=? AND diastolica=? AND pulsaciones=? AND saturacion=? ;", conexion)
        ' fecha_tb is filled only by clicking a grid row. When it is empty, CDate throws and
        ' nothing is deleted. The selected row's values keep the other readings of that day.
        Me.borrarSQL.Parameters.AddWithValue("?", CDate(Me.fecha_tb.Text))
        ' The order must match the five ? markers: fecha first, then sistolica, diastolica,
        ' pulsaciones and saturacion from cells 1 to 4.
        For c As Integer = 1 To 4
            Me.borrarSQL.Parameters.AddWithValue("?", Me.DataGridView1.CurrentRow.Cells(c).Value)
        Next
        ' CellContentClick closes the connection, so after a row click this Open starts from the
        ' closed state.
        Me.conexion.Open()
        Me.borrarSQL.ExecuteNonQuery()

        Me.adapter = New OleDbDataAdapter("SELECT * FROM valores ORDER BY fecha", Me.conexion)

        Me.dt.Clear()

        Me.adapter.Fill(dt)

        Me.DataGridView1.DataSource = Me.dt

        Me.fecha_lbl.Visible = False
        Me.fecha_tb.Visible = False

        Me.sistolica_tb.Clear()
        Me.diastolica_tb.Clear()
        Me.pulso_tb.Clear()
        Me.saturacion_tb.Clear()
        Me.sistolica_tb.Focus()

        Me.conexion.Close()

    End Sub

    ''' <summary>
    ''' Three outcomes: with the checkbox ticked it captures the window and posts the four box
    ''' values as text to the HTTP API; otherwise it asks, and Yes mails the PNG already saved at
    ''' the fixed path while No only captures again.
    ''' </summary>
    Private Sub captura_btn_Click(sender As Object, e As EventArgs) Handles captura_btn.Click

        If Me.whatsapp_cbox.Checked = True Then

            Threading.Thread.Sleep(500)
            ' Same double capture as in guardar_btn_Click; the PNG at the fixed path is replaced
            ' before the message is sent.
            SendKeys.SendWait("%{PRTSC}")

            'Forma ventana activa
            ventana = Clipboard.GetDataObject.GetData("Bitmap")
            ventana.Save("tension.png", Imaging.ImageFormat.Png)

            'Forma pantalla completa
            Me.ImgPantalla.Image = ventana

            Threading.Thread.Sleep(500)
            SendKeys.SendWait("%{PRTSC}")

            'Forma ventana activa
            ventana = Clipboard.GetDataObject.GetData("Bitmap")
            ventana.Save("tension.png", Imaging.ImageFormat.Png)

            'Forma pantalla completa
            Me.ImgPantalla.Image = ventana
            ImgPantalla.Image.Save("D:\Documentos\Escaneados\Informe_medico_infarto_2019\Tensión\tension.png")

            Dim APIId As String = "YOUR_API_ID"

            Dim APIMob As String = "34600000000"

            ' Built from the boxes before they are cleared at the end of this handler, with lines
            ' joined by vbCrLf.
            Dim Message As String = "Tensión de hoy de Juan: " + vbCrLf + "SISTÓLICA: " + sistolica_tb.Text + vbCrLf + " DIASTÓLICA: " + diastolica_tb.Text + vbCrLf + " PULSACIONES: " + pulso_tb.Text + vbCrLf + " SATURACIÓN: " + saturacion_tb.Text

            Try

                Dim ApiURL As String = My.Settings.ApiURL

                ' The address comes from My.Settings.ApiURL; for a non-HTTP address TryCast gives
                ' Nothing, and setting Method then throws into the Catch below.
                Dim request As System.Net.HttpWebRequest = TryCast(System.Net.WebRequest.Create(ApiURL), System.Net.HttpWebRequest)

                request.Method = "POST"

                request.ContentType = "application/x-www-form-urlencoded"

                request.Headers.Add("X-APIId", APIId)

                request.Headers.Add("X-APIMobile", APIMob)

                ' The Using closes the request stream, which must be done before GetResponse sends
                ' the request and waits for the reply.
                Using streamWriter = New StreamWriter(request.GetRequestStream())
                    streamWriter.Write(Message)
                End Using

                ' The reply body goes only to the console; an HTTP error status makes GetResponse
                ' throw, and the Catch shows that message instead of the success box.
                Using streamReader = New StreamReader(request.GetResponse().GetResponseStream())

                    Console.WriteLine(streamReader.ReadToEnd())
                End Using

                MessageBox.Show("EL MENSAJE WHATSAPP HA SIDO ENVIADO CON ÉXITO.", " MENSAJE DE WHATSAPP ", MessageBoxButtons.OK)

            Catch ex As Exception

                MessageBox.Show("Error: " + ex.Message, " MENSAJE DE WHATSAPP ", MessageBoxButtons.OK)

            End Try

        Else

            Dim mensaje1 As String = "¿QUIERES ENVIAR LA CAPTURA POR EMAIL? "
            Dim titulo1 As String = "OPCIÓN DE ENVÍO"
            Dim botones1 As MessageBoxButtons = MessageBoxButtons.YesNo
            Dim control1 As DialogResult
            control1 = MessageBox.Show(mensaje1, titulo1, botones1)

            If control1 = DialogResult.Yes Then

                ' SMTP client on port 587 with SSL on; the host comes from My.Settings.SmtpHost.
                Dim SmtpServer As New Net.Mail.SmtpClient

                Dim Email As New Net.Mail.MailMessage


                Dim username As String = "remitente@correo.example"
                Dim password As String = "YOUR_PASSWORD"


                With SmtpServer

                    .Port = 587 'Puerto del servidor SMTP de gmail

                    .Host = My.Settings.SmtpHost 'DNS del servidor SMTP de gmail

                    .Credentials = New Net.NetworkCredential(username, password) 'Credenciales del servidor SMTP de gmail

                    .EnableSsl = True 'Habilitar seguridad SSL (Necesario para gmail)

                    .DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network 'Método de envio de mensajes

                End With

                ' This branch takes no new capture, so it mails whatever image the last guardar or
                ' capture saved at this fixed path.
                Dim Adjuntotension As New Net.Mail.Attachment("D:\Documentos\Escaneados\Informe_medico_infarto_2019\Tensión\tension.png") 'ARCHIVO ADJUNTO AL MENSAJE ... CARGAMOS LA CAPTURA DEL INFORME A ENVIAR POR EMAIL. '

                With Email

                    .From = New Net.Mail.MailAddress("remitente@correo.example") 'Email que envia el mensaje

                    .To.Add("destinatario@correo.example") 'Email que recibe el mensaje

                    .Subject = "Tensión de hoy de Juan" 'Asunto del mensaje

                    .Body = "<strong>Esta es la tensión arterial de hoy de Juan</strong>" 'Contenido del mensaje

                    .IsBodyHtml = True 'Se asume que es un mensaje en formato HTML

                    .Priority = Net.Mail.MailPriority.High 'Prioridad del mensaje (Alta)

                    .Attachments.Add(Adjuntotension) 'AÑADIMOS EL ARCHIVO ADJUNTO AL MENSAJE '

                End With


                ' A failed send is shown in a message box, and the handler then goes on to dispose
                ' the message and clear the boxes.
                Try

                    SmtpServer.Send(Email) 'Envía el mensaje

                    MessageBox.Show("El mensaje de correo ha sido enviado con éxito.", "Correo enviado", MessageBoxButtons.OK)

                Catch ex As Exception

                    'Hubo errores

                    MessageBox.Show("Error: " + ex.Message, "Falló al enviar el correo", MessageBoxButtons.OK)

                End Try

                ' Releases the attached capture, so the next capture can overwrite it.
                Email.Dispose()
                Adjuntotension.Dispose()

            Else

                ' No on the mail question: only the double capture runs, refreshing both PNG files
                ' and ImgPantalla without sending anything.
                Threading.Thread.Sleep(500)
                SendKeys.SendWait("%{PRTSC}")

                'Forma ventana activa
                ventana = Clipboard.GetDataObject.GetData("Bitmap")
                ventana.Save("tension.png", Imaging.ImageFormat.Png)

                'Forma pantalla completa
                Me.ImgPantalla.Image = ventana

                Threading.Thread.Sleep(500)
                SendKeys.SendWait("%{PRTSC}")

                'Forma ventana activa
                ventana = Clipboard.GetDataObject.GetData("Bitmap")
                ventana.Save("tension.png", Imaging.ImageFormat.Png)

                'Forma pantalla completa
                Me.ImgPantalla.Image = ventana
                ImgPantalla.Image.Save("D:\Documentos\Escaneados\Informe_medico_infarto_2019\Tensión\tension.png")

            End If

        End If

        ' Runs after any of the three branches, leaving the form ready for a new reading.
        Me.sistolica_tb.Clear()
        Me.diastolica_tb.Clear()
        Me.pulso_tb.Clear()
        Me.saturacion_tb.Clear()
        Me.sistolica_tb.Focus()


    End Sub

    Private Sub PASARAEXCELToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PASARAEXCELToolStripMenuItem.Click

        ' The Boolean result is ignored here; a failed export already shows its own message box.
        DataGridAExcel(DataGridView1)

    End Sub


    ''' <summary>
    ''' Starts a new Excel instance and copies the grid into a new sheet: a header row from the
    ''' column names, then one sheet row per grid row. It formats the sheet, asks whether to save to
    ''' archivo and finally shows Excel. Returns True on success; on any exception it shows the
    ''' message, quits Excel and returns False.
    ''' </summary>
    Public Function DataGridAExcel(ByVal MiGrid As DataGridView) As Boolean

        Dim MiAppEXCEL As Excel.Application

        MiAppEXCEL = New Excel.Application

        Try

            Dim NWB As Excel.Workbook = MiAppEXCEL.Workbooks.Add
            Dim NWS As Excel.Worksheet = NWB.Worksheets.Add
            Dim intColumnas As Integer = MiGrid.ColumnCount
            ' With AllowUserToAddRows off, RowCount counts only data rows, so no empty placeholder
            ' row is copied.
            Dim intFilas As Integer = MiGrid.RowCount

            For x As Integer = 1 To intColumnas

                ' Excel cells are 1-based and grid columns 0-based, hence x - 1; these names are
                ' later overwritten with the fixed header texts.
                NWS.Cells(1, x) = MiGrid.Columns(x - 1).Name

            Next

            For f As Integer = 0 To intFilas - 1

                For c As Integer = 0 To intColumnas - 1

                    ' Grid row f goes to sheet row f + 2, leaving row 1 for the headers, so grid
                    ' row 0 lands in row 2.
                    NWS.Cells(f + 2, c + 1) = MiGrid.Rows(f).Cells(c).Value

                Next

            Next

            ' Spans from A1 to the far corner of the used area: with 5 columns and 30 grid rows,
            ' UsedRange is 31 rows by 5 columns, so Rango is A1:E31.
            Dim Rango As Excel.Range = NWS.Range(NWS.Cells(1, 1), NWS.Cells(NWS.UsedRange.Rows.Count, NWS.UsedRange.Columns.Count)) ' Rango de Excel a evaluar

            NWS.Name = "HISTÓRICO TENSIÓN"

            'Nombre de pestaña

            'CAMBIOS IMPORTANTES

            NWS.Rows(1).Font.Bold = True

            ' En negrita la primera fila

            NWS.Rows(1).Font.ColorIndex = 5

            ' Azul

            NWS.Rows(1).HorizontalAlignment = 3

            ' Alineamos al centro

            Rango.HorizontalAlignment = 3


            ' These fixed texts for A1 to E1 assume the first five grid columns are fecha,
            ' sistolica, diastolica, pulsaciones and saturacion.
            NWS.Range("A1").Value = "   FECHA   "

            NWS.Range("B1").Value = "  SISTÓLICA  "

            NWS.Range("C1").Value = "  DIASTÓLICA  "

            NWS.Range("D1").Value = "  PULSACIONES  "

            NWS.Range("E1").Value = "  SATURACIÓN  "


            ' Rango was taken after the column names were written, so its borders and alignment
            ' already include header row 1.
            Rango.Borders.LineStyle = 1

            'Creo bordes

            NWS.Rows().Font.Size = 12

            'Tamaño de letra

            NWS.Rows().Font.Name = "Adobe Garamond Pro Bold"

            'Tipo de letra dentro de Excel

            NWS.Columns.AutoFit()

            'Ajusto el ancho de las columnas automáticamente

            NWS.Range("A2:A1048576").Font.ColorIndex = 9

            ' The data rows are 2 to intFilas + 1, under the header row.
            For ii = 2 To (intFilas + 1)

                For j = 1 To intColumnas

                    ' Builds the column letter from its index: j = 3 with ii = 5 gives "C5". Only
                    ' single letters are built, so this reaches column Z at most.
                    Dim cell As String = Chr(64 + j) & ii

                    NWS.Range(cell).Select()

                    ' The test runs on every numeric cell of every column: a sistolica of 14 or a
                    ' diastolica of 5 turns red, and so does a pulsaciones value of 72, since 72 >
                    ' 13. Select moves the sheet's selection cell by cell, and Selection then
                    ' reads that cell.
                    If IsNumeric(MiAppEXCEL.Selection.Value) AndAlso (MiAppEXCEL.Selection.Value > 13 Or MiAppEXCEL.Selection.Value < 6) Then

                        MiAppEXCEL.Selection.Font.ColorIndex = 3

                    End If

                Next

            Next


            Dim mensaje As String = "¿QUIERES GUARDAR LA HOJA EXCEL? "
            Dim titulo As String = "OPCIÓN DE GUARDAR"
            Dim botones As MessageBoxButtons = MessageBoxButtons.YesNo
            Dim control As DialogResult
            control = MessageBox.Show(mensaje, titulo, botones)

            ' Maximized before Visible is set, so Excel appears full size when it is shown.
            MiAppEXCEL.ActiveWindow.WindowState = Excel.XlWindowState.xlMaximized

            If control = DialogResult.Yes Then

                ' On Yes the file at archivo is replaced: deleted first if present, then written
                ' with SaveAs.
                If System.IO.File.Exists(archivo) Then ' existe el archivo ?

                    System.IO.File.Delete(archivo) ' si existe lo borra, sino arroja este error al querer sobrescribir :

                    ' ExceptionType.COMException' - occurred in Microsoft.Office.Tools.Excel.dll '

                    NWB.SaveAs(archivo)  ' guarda el libro '

                Else

                    NWB.SaveAs(archivo)

                End If

            Else

                ' On No the file is only opened for reading and closed again. If archivo does not
                ' exist this throws, the Catch reports it, and the function returns False without
                ' showing Excel.
                IO.File.OpenRead(archivo).Dispose()

            End If

            ' On success Excel stays running and visible for the user; the function calls Quit
            ' only in the Catch.
            MiAppEXCEL.Application.Visible = True ' Si no se pone, la hoja Excel se queda en segundo plano e incluso se inicia otro proceso en

            ' Nota: Si no pone la instrucción .Application.Visible = True, es posible que provoque que la hoja de Excel se quede

            ' en segundo plano e incluso que no muestre los datos con el correspondiente Grid de la aplicación: llamará a un nuevo
            ' proceso Excel, con lo que sólo se mostrará la pestaña Archivo.
            NWS = Nothing

            NWB = Nothing

            ' Dropping these references does not close Excel; the user closes it.
            MiAppEXCEL = Nothing

        Catch ex As Exception

            MessageBox.Show(ex.Message, "ERROR AL EXPORTAR A EXCEL", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' MiAppEXCEL is set to Nothing only at the end of the Try, so here it still refers to
            ' the running instance.
            MiAppEXCEL.Quit()

            Return False

        End Try

        ' Reached only when the Try finished without an exception.
        Return True

    End Function

End Class
