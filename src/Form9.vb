Imports System.ComponentModel
Public Class Form9
    Private Sub Form9_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DateTimePicker1.Value = Today
        DateTimePicker2.Value = Today
        AudiData.DataSource = Auditoria.MostrarAudi()
        VerColumnas()
    End Sub
    Sub VerColumnas()
        If AudiData.Columns.Count = 0 Then Exit Sub
        AudiData.Columns("NroCaso").HeaderText = "Nro"
        AudiData.Columns("FechaCaso").HeaderText = "Fecha"
        AudiData.Columns("NroDocument").HeaderText = "Documento"
        AudiData.Columns("NroDocAfect").HeaderText = "Doc. Afectado"
        AudiData.Columns("FechaCaso").DefaultCellStyle.Format = "dd/MM/yyyy HH:mm"
        AudiData.Columns("NroCaso").FillWeight = 40
        AudiData.Columns("Caso").FillWeight = 300
        ' Fecha and Caso take the width of their text and the other columns share what is left by
        ' FillWeight; setting AutoSizeMode lays the grid out again, which FillWeight alone doesn't
        ' under Mono.
        AudiData.Columns("FechaCaso").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        AudiData.Columns("Caso").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
    End Sub
    ''' <summary>
    ''' Filtra entre las dos fechas, ambos dias incluidos (MostrarAudiFiltrado agrega las horas).
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Desde As New Propiedades
        Dim Hasta As New Propiedades
        Desde.Fdesde = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        Hasta.Fhasta = DateTimePicker2.Value.ToString("yyyy-MM-dd")
        AudiData.DataSource = Auditoria.MostrarAudiFiltrado(Desde, Hasta)
        VerColumnas()
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Me.Close()
    End Sub

    Private Sub Form9_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        Form11.Show()
    End Sub
End Class
