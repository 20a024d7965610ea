' Stand-in for Excel's interop assembly (Microsoft.Office.Interop.Excel): there is no Excel and
' no COM here. It holds the members that Form1.DataGridAExcel calls. Each cell keeps its value
' and the font colour given to it; SaveAs writes the sheet as text, a line a row, the cells
' separated by tabs and those in red (ColorIndex 3) between asterisks, and setting Visible to
' True shows the sheet the same way on standard output.
Imports System.IO
Imports System.Text.RegularExpressions

Public Enum XlWindowState
    xlMaximized
End Enum

Public Class Application

    Private mostrada As Boolean

    Public ReadOnly Property Workbooks As New Workbooks
    Public ReadOnly Property ActiveWindow As New Window

    Public ReadOnly Property Application As Global.Microsoft.Office.Interop.Excel.Application
        Get
            Return Me
        End Get
    End Property

    ''' <summary>What was last selected on the active sheet: the one added last.</summary>
    Public ReadOnly Property Selection As Object
        Get
            Return Me.Workbooks.Last().Worksheets.Last().Selection
        End Get
    End Property

    ''' <summary>Closes every workbook without saving.</summary>
    Public Sub Quit()
        Me.Workbooks.Clear()
    End Sub

    Public Property Visible As Boolean
        Get
            Return Me.mostrada
        End Get
        Set(value As Boolean)
            Me.mostrada = value
            If value Then
                For Each libro As Workbook In Me.Workbooks
                    libro.Escribir(Console.Out)
                Next
                Console.Out.Flush()
            End If
        End Set
    End Property

End Class

Public Class Window
    Public Property WindowState As XlWindowState
End Class

''' <summary>
''' Indexed from 0 like any List, unlike Excel's Workbooks, whose items count from 1.
''' </summary>
Public Class Workbooks
    Inherits List(Of Workbook)

    Public Overloads Function Add() As Workbook
        ' The new workbook starts with no sheets, unlike Excel, whose Workbooks.Add gives it the
        ' default sheets, so Worksheets.Add must come before Selection is read.
        Dim libro As New Workbook
        Me.Add(libro)
        Return libro
    End Function

End Class

Public Class Workbook

    Public ReadOnly Property Worksheets As New Sheets

    Public Sub SaveAs(Filename As Object)
        Using salida As New StreamWriter(CStr(Filename))
            Me.Escribir(salida)
        End Using
    End Sub

    Friend Sub Escribir(salida As TextWriter)
        For Each hoja As Worksheet In Me.Worksheets
            hoja.Escribir(salida)
        Next
    End Sub

End Class

Public Class Sheets
    Inherits List(Of Worksheet)

    Public Overloads Function Add() As Worksheet
        Dim hoja As New Worksheet
        Me.Add(hoja)
        Return hoja
    End Function

End Class

Friend Class Celda
    Public Valor As Object
    Public ColorIndex As Object
End Class

Public Class Worksheet

    Friend Const FILAS As Integer = 1048576
    Friend Const COLUMNAS As Integer = 16384
    Friend ReadOnly celdas As New Dictionary(Of Tuple(Of Integer, Integer), Celda)

    Public Property Name As String = "Hoja1"
    Friend Property Selection As Range

    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, 1, 1, FILAS, COLUMNAS, "c")
        End Get
    End Property

    Public ReadOnly Property Rows As Range
        Get
            Return Me.Cells.Rows
        End Get
    End Property

    Public ReadOnly Property Columns As Range
        Get
            Return Me.Cells.Columns
        End Get
    End Property

    Public ReadOnly Property UsedRange As Range
        Get
            ' Always starts at A1, unlike Excel, which starts at the first used cell; on a sheet
            ' with no cell written Max throws, where Excel gives A1.
            Return New Range(Me, 1, 1, Me.celdas.Keys.Max(Function(k) k.Item1), Me.celdas.Keys.Max(Function(k) k.Item2), "c")
        End Get
    End Property

    ''' <summary>The cells of an address such as "A1" or "A2:A9", or from one cell to another.</summary>
    Public Function Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        If TypeOf Cell1 Is String Then
            Dim partes = Regex.Matches(CStr(Cell1), "([A-Z]+)([0-9]+)")
            Dim ultima = partes(partes.Count - 1)
            Return New Range(Me, CInt(partes(0).Groups(2).Value), Columna(partes(0).Groups(1).Value), CInt(ultima.Groups(2).Value), Columna(ultima.Groups(1).Value), "c")
        End If
        Dim desde As Range = Cell1
        Dim hasta As Range = If(Cell2, Cell1)
        Return New Range(Me, desde.fila1, desde.columna1, hasta.fila2, hasta.columna2, "c")
    End Function

    Private Shared Function Columna(letras As String) As Integer
        Dim numero As Integer = 0
        For Each letra As Char In letras
            numero = numero * 26 + AscW(letra) - 64
        Next
        Return numero
    End Function

    Friend Sub Escribir(salida As TextWriter)
        If Me.celdas.Count = 0 Then
            Return
        End If
        For f As Integer = 1 To Me.celdas.Keys.Max(Function(k) k.Item1)
            Dim linea As New List(Of String)
            For c As Integer = 1 To Me.celdas.Keys.Max(Function(k) k.Item2)
                Dim celda As Celda = Nothing
                Dim texto As String = ""
                If Me.celdas.TryGetValue(Tuple.Create(f, c), celda) Then
                    texto = If(celda.Valor Is Nothing, "", celda.Valor.ToString())
                    If Object.Equals(celda.ColorIndex, 3) Then
                        texto = "*" & texto & "*"
                    End If
                End If
                linea.Add(texto)
            Next
            salida.WriteLine(String.Join(vbTab, linea))
        Next
    End Sub

End Class

''' <summary>
''' A rectangle of cells of a sheet. Counted and indexed by cells ("c"), by rows ("f") or by
''' columns ("k"), as the Cells, Rows and Columns that return it.
''' </summary>
Public Class Range

    Friend ReadOnly hoja As Worksheet
    Friend ReadOnly fila1, columna1, fila2, columna2 As Integer
    Private ReadOnly modo As String

    Public ReadOnly Property Font As Font
    Public ReadOnly Property Borders As New Borders
    Public Property HorizontalAlignment As Object

    Friend Sub New(hoja As Worksheet, fila1 As Integer, columna1 As Integer, fila2 As Integer, columna2 As Integer, modo As String)
        Me.hoja = hoja
        Me.fila1 = fila1
        Me.columna1 = columna1
        Me.fila2 = fila2
        Me.columna2 = columna2
        Me.modo = modo
        Me.Font = New Font(Me)
    End Sub

    Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
        Get
            Dim f As Integer = Me.fila1 + RowIndex - 1
            Select Case Me.modo
                Case "f"
                    Return New Range(Me.hoja, f, Me.columna1, f, Me.columna2, "c")
                Case "k"
                    Return New Range(Me.hoja, Me.fila1, Me.columna1 + RowIndex - 1, Me.fila2, Me.columna1 + RowIndex - 1, "c")
            End Select
            ' With one index on a cell range this reads column columna1 - 1, while Excel counts
            ' the cells along each row and then down.
            Dim c As Integer = Me.columna1 + ColumnIndex - 1
            Return New Range(Me.hoja, f, c, f, c, "c")
        End Get
        Set(value As Object)
            CType(Me.Item(RowIndex, ColumnIndex), Range).Value = value
        End Set
    End Property

    ''' <summary>The value of the range's first cell.</summary>
    Public Property Value As Object
        Get
            Dim celda As Celda = Nothing
            Me.hoja.celdas.TryGetValue(Tuple.Create(Me.fila1, Me.columna1), celda)
            Return If(celda Is Nothing, Nothing, celda.Valor)
        End Get
        Set(value As Object)
            ' Only the first cell is written, unlike Excel, which gives the value to every cell of
            ' the range.
            Dim clave = Tuple.Create(Me.fila1, Me.columna1)
            If Not Me.hoja.celdas.ContainsKey(clave) Then
                Me.hoja.celdas(clave) = New Celda
            End If
            Me.hoja.celdas(clave).Valor = value
        End Set
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Select Case Me.modo
                Case "f"
                    Return Me.fila2 - Me.fila1 + 1
                Case "k"
                    Return Me.columna2 - Me.columna1 + 1
            End Select
            Return (Me.fila2 - Me.fila1 + 1) * (Me.columna2 - Me.columna1 + 1)
        End Get
    End Property

    Public ReadOnly Property Rows As Range
        Get
            Return New Range(Me.hoja, Me.fila1, Me.columna1, Me.fila2, Me.columna2, "f")
        End Get
    End Property

    Public ReadOnly Property Columns As Range
        Get
            Return New Range(Me.hoja, Me.fila1, Me.columna1, Me.fila2, Me.columna2, "k")
        End Get
    End Property

    ''' <summary>The cells written so far that lie in the range.</summary>
    Friend Function Celdas() As IEnumerable(Of Celda)
        Return Me.hoja.celdas.Where(Function(p) p.Key.Item1 >= Me.fila1 AndAlso p.Key.Item1 <= Me.fila2 AndAlso p.Key.Item2 >= Me.columna1 AndAlso p.Key.Item2 <= Me.columna2).Select(Function(p) p.Value)
    End Function

    Public Sub [Select]()
        Me.hoja.Selection = Me
    End Sub

    ''' <summary>Text has no column widths, so there is nothing to fit.</summary>
    Public Sub AutoFit()
    End Sub

End Class

Public Class Font

    Private ReadOnly rango As Range
    Private indice As Object

    ''' <summary>
    ''' Kept but neither stored in the cells nor written out, unlike Excel.
    ''' </summary>
    Public Property Bold As Object
    Public Property Size As Object
    Public Property Name As Object

    Friend Sub New(rango As Range)
        Me.rango = rango
    End Sub

    ''' <summary>Colours every cell of the range that holds a value.</summary>
    Public Property ColorIndex As Object
        Get
            Return Me.indice
        End Get
        Set(value As Object)
            Me.indice = value
            ' Cells written later get no colour, unlike Excel, where the range keeps its font
            ' colour for values put in it afterwards.
            For Each celda As Celda In Me.rango.Celdas()
                celda.ColorIndex = value
            Next
        End Set
    End Property

End Class

Public Class Borders
    Public Property LineStyle As Object
End Class
