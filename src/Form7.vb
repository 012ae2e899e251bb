Imports System.EventArgs
''' <summary>
''' Loads a table of rate-history records from Maestro_Factor into the HistData grid when the form
''' opens, then labels, formats and sizes its five columns by position before the user sees them.
''' </summary>
Public Class Form7
    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Binding comes first because the grid builds its columns from the data source, and
        ' VerHistoricos indexes Columns(0) through Columns(4), which throws if fewer columns
        ' exist.
        HistData.DataSource = Maestro_Factor.MostrarHistorialTasas()
        VerHistoricos()
    End Sub
    ''' <summary>
    ''' Columns are addressed by position, so they must follow the column order returned by
    ''' MostrarHistorialTasas.
    ''' </summary>
    Sub VerHistoricos()
        HistData.RowTemplate.Height = 20
        HistData.Columns(0).HeaderText = "Cod"
        HistData.Columns(1).HeaderText = "Fecha de Cambio"
        HistData.Columns(2).HeaderText = "Tasa anterior"
        HistData.Columns(3).HeaderText = "Tasa actual"
        HistData.Columns(4).HeaderText = "Usuario"
        ' Shows two to four decimals: 12.5 as "12.50", 1234.56789 as "1,234.5679".
        HistData.Columns(2).DefaultCellStyle.Format = "#,##0.00##"
        HistData.Columns(3).DefaultCellStyle.Format = "#,##0.00##"
        ' Widths are in pixels, totalling 520 across the five columns.
        HistData.Columns(0).Width = 40
        HistData.Columns(1).Width = 150
        HistData.Columns(2).Width = 115
        HistData.Columns(3).Width = 115
        HistData.Columns(4).Width = 100
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking this picture box closes the form.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Me.Close()
    End Sub
End Class
