' Stand-in for Excel automation (Microsoft.Office.Interop.Excel), over ClosedXML.
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlCellType
        xlCellTypeLastCell = 11
    End Enum

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        ''' <summary>
        ''' Visible only stores the flag; no Excel window is shown.
        ''' </summary>
        Public Property Visible As Boolean

        Public Sub Quit()
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly Libros As New List(Of Workbook)

        Public Function Add() As Workbook
            Dim wb As New XLWorkbook()
            ' A new workbook has one sheet named Hoja1, while Excel's sheet count and names follow
            ' its settings and language.
            wb.AddWorksheet("Hoja1")
            Return Nuevo(wb)
        End Function

        Public Function Open(Filename As String) As Workbook
            ' ClosedXML reads only Open XML workbooks such as .xlsx, while Excel also opens .xls
            ' files.
            Using fs = File.OpenRead(Filename)
                Return Nuevo(New XLWorkbook(fs))
            End Using
        End Function

        Private Function Nuevo(wb As XLWorkbook) As Workbook
            Dim w As New Workbook(wb)
            Libros.Add(w)
            Return w
        End Function

        Public Sub Close()
            For Each w In Libros
                w.Close()
            Next
            Libros.Clear()
        End Sub
    End Class

    Public Class Workbook
        Friend ReadOnly Libro As XLWorkbook
        Public ReadOnly Property Worksheets As Sheets
        Public ReadOnly Property Sheets As Sheets

        Friend Sub New(wb As XLWorkbook)
            Libro = wb
            Worksheets = New Sheets(Me)
            Sheets = Worksheets
        End Sub

        Public Sub SaveAs(Filename As String)
            ' Overwrites any existing file without asking and always writes xlsx, whatever
            ' extension Filename has.
            Using fs = File.Create(Filename)
                Libro.SaveAs(fs)
            End Using
        End Sub

        Public Sub Close()
            Libro.Dispose()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly Padre As Workbook

        Friend Sub New(p As Workbook)
            Padre = p
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return New Worksheet(Padre, Padre.Libro.Worksheet(CStr(Index)))
                Return New Worksheet(Padre, Padre.Libro.Worksheet(CInt(Index)))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly Padre As Workbook
        Friend ReadOnly Hoja As IXLWorksheet

        Friend Sub New(p As Workbook, h As IXLWorksheet)
            Padre = p
            Hoja = h
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Hoja.Name
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Cells
            End Get
        End Property

        Public Function Range(Cell1 As String) As Range
            Return New Range(Me, Hoja.Cell(Cell1))
        End Function

        Public Sub SaveAs(Filename As String)
            Padre.SaveAs(Filename)
        End Sub
    End Class

    ' A single cell, or the whole sheet when Celda is Nothing.
    Public Class Range
        Private ReadOnly Hoja As Worksheet
        Private ReadOnly Celda As IXLCell

        Friend Sub New(h As Worksheet, c As IXLCell)
            Hoja = h
            Celda = c
        End Sub

        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                ' Indexes count from the sheet's A1, not from this range's own first cell as
                ' Excel's Range.Item does.
                Return New Range(Hoja, Hoja.Hoja.Cell(CInt(RowIndex), CInt(ColumnIndex)))
            End Get
            Set(v As Object)
                CType(Item(RowIndex, ColumnIndex), Range).Value = v
            End Set
        End Property

        Public Property Value As Object
            Get
                If Celda.IsEmpty() Then Return Nothing
                Dim v = Celda.Value
                If v.IsNumber Then Return v.GetNumber()
                If v.IsBoolean Then Return v.GetBoolean()
                If v.IsDateTime Then Return v.GetDateTime()
                Return v.ToString()
            End Get
            Set(v As Object)
                If v Is Nothing OrElse IsDBNull(v) Then
                    Celda.Clear(XLClearOptions.Contents)
                ElseIf TypeOf v Is String Then
                    ' A string that looks like a number or date stays text here, while Excel
                    ' converts it as it would typed input.
                    Celda.SetValue(CStr(v))
                ElseIf TypeOf v Is Date Then
                    Celda.SetValue(CDate(v))
                ElseIf TypeOf v Is Boolean Then
                    Celda.SetValue(CBool(v))
                ElseIf IsNumeric(v) Then
                    Celda.SetValue(CDbl(v))
                Else
                    Celda.SetValue(v.ToString())
                End If
            End Set
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return Celda.Address.RowNumber
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Celda.Address.ColumnNumber
            End Get
        End Property

        Public ReadOnly Property Interior As New Interior(Me)
        Public ReadOnly Property Font As New Font(Me)

        Friend ReadOnly Property Estilo As IXLStyle
            Get
                Return Celda.Style
            End Get
        End Property

        Public Property NumberFormat As Object
            Get
                Return Celda.Style.NumberFormat.Format
            End Get
            Set(v As Object)
                Celda.Style.NumberFormat.Format = CStr(v)
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return Celda.Style.Alignment.Horizontal
            End Get
            Set(v As Object)
                Select Case CInt(v)
                    Case 2, -4131 : Celda.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
                    Case 3, -4108 : Celda.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                    Case 4, -4152 : Celda.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                    ' Other values, Excel's justify and fill constants among them, give General;
                    ' the getter returns ClosedXML's enum, not Excel's number.
                    Case Else : Celda.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.General
                End Select
            End Set
        End Property

        Public Sub Activate()
            Celda.SetActive()
        End Sub

        Public Function SpecialCells(Type As XlCellType) As Range
            ' Type is ignored, so every call gives the last used cell, or A1 on an empty sheet.
            Dim u = Hoja.Hoja.LastCellUsed(XLCellsUsedOptions.All)
            Return New Range(Hoja, If(u, Hoja.Hoja.Cell(1, 1)))
        End Function

        Public Sub AutoFit()
            ' Fits all columns of the sheet, not only this range's columns as Excel's AutoFit
            ' does.
            Hoja.Hoja.Columns().AdjustToContents()
        End Sub
    End Class

    Public Class Interior
        Private ReadOnly R As Range

        Friend Sub New(r As Range)
            Me.R = r
        End Sub

        Public Property Color As Object
            Get
                Return R.Estilo.Fill.BackgroundColor.Color
            End Get
            Set(v As Object)
                R.Estilo.Fill.BackgroundColor = Colores.Color(v)
            End Set
        End Property
    End Class

    Public Class Font
        Private ReadOnly R As Range

        Friend Sub New(r As Range)
            Me.R = r
        End Sub

        Public Property Color As Object
            Get
                Return R.Estilo.Font.FontColor.Color
            End Get
            Set(v As Object)
                R.Estilo.Font.FontColor = Colores.Color(v)
            End Set
        End Property

        Public Property Bold As Boolean
            Get
                Return R.Estilo.Font.Bold
            End Get
            Set(v As Boolean)
                R.Estilo.Font.Bold = v
            End Set
        End Property

        Public Property Size As Double
            Get
                Return R.Estilo.Font.FontSize
            End Get
            Set(v As Double)
                R.Estilo.Font.FontSize = v
            End Set
        End Property

        Public Property Name As String
            Get
                Return R.Estilo.Font.FontName
            End Get
            Set(v As String)
                R.Estilo.Font.FontName = v
            End Set
        End Property
    End Class

    ' Excel colours come as System.Drawing.Color or as an OLE number (&HBBGGRR).
    Friend Module Colores
        Function Color(v As Object) As XLColor
            If TypeOf v Is System.Drawing.Color Then Return XLColor.FromColor(CType(v, System.Drawing.Color))
            Return XLColor.FromColor(System.Drawing.ColorTranslator.FromOle(CInt(v)))
        End Function
    End Module

End Namespace
