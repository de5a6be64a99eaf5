' Stand-in for Microsoft.Office.Interop.Excel: the members the program calls. A workbook keeps its
' cells; Paste puts the clipboard's text at the selected cell; while the application is visible, every
' workbook is written as tab-separated text to VALRAVO_EXCEL_DIR (default: the temp folder), file
' libroN.txt, when it is shown and after each change to it, so an export can be read.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Private Shared contador As Integer
        Private _visible As Boolean

        Public Property SheetsInNewWorkbook As Integer = 1
        Public ReadOnly Property Workbooks As New Workbooks(Me)

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Escribir()
            End Set
        End Property

        ''' <summary>While visible, writes each workbook to its file (its number given at its first writing).</summary>
        Friend Sub Escribir()
            If Not _visible Then Return
            Dim carpeta = If(Environment.GetEnvironmentVariable("VALRAVO_EXCEL_DIR"), Path.GetTempPath())
            Directory.CreateDirectory(carpeta)
            For Each libro In Workbooks.Lista
                If libro.Numero = 0 Then contador += 1 : libro.Numero = contador
                File.WriteAllText(Path.Combine(carpeta, "libro" & libro.Numero & ".txt"), libro.Texto())
            Next
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly app As Application
        Friend ReadOnly Lista As New List(Of Workbook)

        Friend Sub New(app As Application)
            Me.app = app
        End Sub

        Public Function Add() As Workbook
            Dim libro As New Workbook(app, app.SheetsInNewWorkbook)
            Lista.Add(libro)
            Return libro
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly hojas As New List(Of Worksheet)
        Friend Numero As Integer

        Friend Sub New(app As Application, cantidad As Integer)
            For i = 1 To Math.Max(1, cantidad)
                hojas.Add(New Worksheet() With {.App = app})
            Next
        End Sub

        Public ReadOnly Property Worksheets(index As Integer) As Worksheet
            Get
                ' An index outside one to the sheet count throws ArgumentOutOfRangeException here,
                ' where Excel raises a COM error.
                Return hojas(index - 1)
            End Get
        End Property

        Friend Function Texto() As String
            Dim partes As New List(Of String)
            For Each hoja In hojas
                partes.Add(hoja.Texto())
            Next
            Return String.Join(Environment.NewLine, partes)
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Celdas As New Dictionary(Of Tuple(Of Integer, Integer), Object)
        Friend Seleccion As Tuple(Of Integer, Integer) = Tuple.Create(1, 1)
        Friend App As Application

        Public Function Range(direccion As String) As Range
            Return New Range(Me, direccion)
        End Function

        ''' <summary>Puts the clipboard's text (tab-separated columns, one line a row) at the selected cell.</summary>
        Public Sub Paste()
            Dim lineas = Clipboard.GetText().Replace(vbCr, "").Split(ControlChars.Lf)
            For fila = 0 To lineas.Length - 1
                If lineas(fila) = "" AndAlso fila = lineas.Length - 1 Then Exit For
                Dim valores = lineas(fila).Split(ControlChars.Tab)
                For columna = 0 To valores.Length - 1
                    ' Each pasted piece is stored as a string, whereas Excel's paste of text turns
                    ' number-like pieces into numbers.
                    Celdas(Tuple.Create(Seleccion.Item1 + fila, Seleccion.Item2 + columna)) = valores(columna)
                Next
            Next
            App.Escribir()
        End Sub

        Friend Function Texto() As String
            Dim filas = 0, columnas = 0
            For Each clave In Celdas.Keys
                filas = Math.Max(filas, clave.Item1)
                columnas = Math.Max(columnas, clave.Item2)
            Next
            Dim lineas As New List(Of String)
            For fila = 1 To filas
                Dim valores As New List(Of String)
                For columna = 1 To columnas
                    Dim valor As Object = Nothing
                    Celdas.TryGetValue(Tuple.Create(fila, columna), valor)
                    valores.Add(If(valor Is Nothing, "", valor.ToString()))
                Next
                lineas.Add(String.Join(ControlChars.Tab, valores))
            Next
            Return String.Join(Environment.NewLine, lineas)
        End Function
    End Class

    Public Class Range
        Private ReadOnly hoja As Worksheet
        Private ReadOnly inicio As Tuple(Of Integer, Integer)

        Friend Sub New(hoja As Worksheet, direccion As String)
            Me.hoja = hoja
            inicio = Celda(direccion.Split(":"c)(0))
        End Sub

        ''' <summary>
        ''' Bold is kept but changes nothing in the written text, whereas in Excel it makes the
        ''' range's text bold.
        ''' </summary>
        Public ReadOnly Property Font As New Font()

        Public Property Value As Object
            Get
                Dim valor As Object = Nothing
                hoja.Celdas.TryGetValue(inicio, valor)
                Return valor
            End Get
            Set(valor As Object)
                ' Only the top-left cell of an address such as "A1:C3" gets the value here,
                ' whereas Excel assigns it to every cell in the range.
                hoja.Celdas(inicio) = valor
                hoja.App.Escribir()
            End Set
        End Property

        Public Sub [Select]()
            hoja.Seleccion = inicio
        End Sub

        ''' <summary>"B12" gives row 12, column 2.</summary>
        Private Shared Function Celda(direccion As String) As Tuple(Of Integer, Integer)
            Dim columna = 0, i = 0
            While i < direccion.Length AndAlso Char.IsLetter(direccion(i))
                columna = columna * 26 + (AscW(Char.ToUpperInvariant(direccion(i))) - AscW("A"c) + 1)
                i += 1
            End While
            Return Tuple.Create(Integer.Parse(direccion.Substring(i)), columna)
        End Function
    End Class

    Public Class Font
        Public Property Bold As Boolean
    End Class

End Namespace
