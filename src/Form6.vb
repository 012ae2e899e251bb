Imports System.EventArgs
Public Class Form6
    ''' <summary>
    ''' Order matters: the bound columns must exist before VerEstaciones finds them by name, and the
    ''' two added columns before VerConf fills them.
    ''' </summary>
    Private Sub Form6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MultiData.DataSource = Permisologia.MostrarTelrevexPerLog()
        VerEstaciones()
        VerConf()
    End Sub
    Sub VerEstaciones()
        Dim cbo As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn
        With cbo
            .Name = "Usuario por defecto"
            .Width = 300
            .DisplayIndex = 3
            .ToString()
            cbo.DataSource = Usuarios.MostrarUsuarios("", "")
            cbo.ValueMember = "CodUsua"
            cbo.DisplayMember = "Descrip"
            ' Added once its list is set, so the rows the grid already holds get cells that offer it.
            MultiData.Columns.Add(cbo)
        End With
        Dim cbo2 As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
        With cbo2
            MultiData.Columns.Add(cbo2)
            .Name = "Permite"
            .Width = 80
            .DisplayIndex = 4
        End With
        MultiData.RowTemplate.Height = 25
        MultiData.Columns("Estacion").HeaderText = "Estacion"
        MultiData.Columns("Estacion").Width = 100
        MultiData.Columns("CodUsua").Visible = False
        MultiData.Columns("Resp").Visible = False
        MultiData.Refresh()
    End Sub
    ''' <summary>
    ''' Puts each row's stored CodUsua into the combo and ticks Permite when Resp is anything but
    ''' "0".
    ''' </summary>
    Sub VerConf()
        Dim cont As Integer
        For cont = 0 To MultiData.RowCount - 1
            Dim Codusua As String
            Codusua = MultiData.Rows(cont).Cells("CodUsua").Value
            Dim dt As DataTable
            dt = Usuarios.MostrarUsuarios(Codusua, "")
            If (MultiData.Rows(cont).Cells("CodUsua").Value.ToString() <> "") Then
                MultiData.Rows(cont).Cells("Usuario por defecto").Value = dt.Rows(0)("CodUsua").ToString()
            End If
            If (MultiData.Rows(cont).Cells("Resp").Value.ToString() <> "0") Then
                MultiData.Rows(cont).Cells("Permite").Value = True
            End If
        Next cont
    End Sub
    Private Sub MultiData_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles MultiData.CellEndEdit
        'Despues de cambiar el cbo se hace la asignacion del dato
        Dim filaSelected As DataGridViewRow = MultiData.CurrentRow
        ' The hidden CodUsua cell gets the code, not the description, whichever of the two the
        ' combo left as its value.
        If MultiData.Columns(e.ColumnIndex).Name = "Usuario por defecto" Then
            filaSelected.Cells("CodUsua").Value = Convert.ToString(BuscarUsuario("Descrip", filaSelected.Cells("Usuario por defecto").Value, "CodUsua"))
        End If
        Select Case e.ColumnIndex
            ' Index 4 is taken to be the Permite column; adding or removing a bound column shifts
            ' it.
            Case 4
                Dim value As Boolean = CBool(CType(MultiData.Item(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell).Value)
                Dim FilaSelec As DataGridViewRow = MultiData.CurrentRow
                If value = True Then
                    ' Stored as 1/0 so VerConf reads it back through its "0" test.
                    FilaSelec.Cells("Resp").Value = 1
                Else
                    FilaSelec.Cells("Resp").Value = 0
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Mono's combo cells show their value as it is and keep the picked item's text: the user's
    ''' code is shown by its name, and the name picked is stored as its code.
    ''' </summary>
    Private Sub MultiData_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles MultiData.CellFormatting
        If MultiData.Columns(e.ColumnIndex).Name = "Usuario por defecto" Then
            e.Value = BuscarUsuario("CodUsua", e.Value, "Descrip")
            e.FormattingApplied = True
        End If
    End Sub

    Private Function BuscarUsuario(Campo As String, Valor As Object, Resultado As String) As Object
        For Each Fila As DataRow In CType(MultiData.Columns("Usuario por defecto"), DataGridViewComboBoxColumn).DataSource.Rows
            If Fila(Campo).ToString = Convert.ToString(Valor) Then Return Fila(Resultado)
        Next
        Return Valor
    End Function

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' An empty handler stops the grid from showing its default error dialog.
    ''' </summary>
    Private Sub MultiData_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles MultiData.DataError
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Permisologia.InsertarPermisosLog()
        VerConf()
        Me.Close()
    End Sub

End Class
