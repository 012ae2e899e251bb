''' <summary>
''' Acts as a pick-list dialog driven by the shared BotonPres value: loading fills and shapes the
''' MultiData grid, the filter box reloads it, and choosing a row can write the code and description
''' into Seleccion before closing. Selecting, Escape and PictureBox1 all clear BotonPres and close
''' the form, so callers set BotonPres before showing it and read Seleccion afterwards.
''' </summary>
Public Class Form25

    Private Sub Form25_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = BotonPres
        FiltroMultiData()
        CargarMultiData()
        ' Called last, so it acts on the grid after filtering and column setup.
        PosicionarFilaDG_0(FiltroBusq, MultiData)
    End Sub
    Public Sub FiltroMultiData()
        Dim Filtro As String
        ' Turns the user's * wildcard into %, e.g. "TOR*" becomes "TOR%", before it is passed to
        ' the query routine.
        Filtro = Replace(TextBox1.Text, "*", "%")
        ' Only the Proveedores branch assigns a data source; for other categories the grid keeps
        ' whatever it already holds.
        If BotonPres = "Usuarios" Then

        ElseIf BotonPres = "Proveedores" Then
            MultiData.DataSource = MostrarProveedores(Filtro)

        ElseIf BotonPres = "Zonas" Then

        ElseIf BotonPres = "Vendedor" Then

        ElseIf BotonPres = "Servidores" Then

        ElseIf BotonPres = "Choferes" Then

        ElseIf BotonPres = "Transportes" Then

        ElseIf BotonPres = "Tipos de Operación" Then

        End If
        CargarMultiData()
        TextBox1.Focus()
        ' The box is cleared after each query, so the next Enter on an empty box passes an empty
        ' filter.
        TextBox1.Text = ""
    End Sub
    Public Sub CargarMultiData()
        ' Assumes the grid has at least two columns; indexing columns 0 and 1 throws otherwise.
        MultiData.Columns(0).HeaderText = "Codigo"
        MultiData.Columns(1).HeaderText = "Descripción"
        ' Productos y Servicios chooses visible columns by name (CodItem, Descrip); every other
        ' category keeps only the first two columns by position.
        If BotonPres = "Productos y Servicios" Then
            For Each column As DataGridViewColumn In MultiData.Columns
                If column.Name.ToString = "CodItem" Or column.Name.ToString = "Descrip" Then
                    column.Visible = True
                Else
                    column.Visible = False
                End If
            Next
        Else
            For Each column As DataGridViewColumn In MultiData.Columns
                If column.Index > 1 Then
                    column.Visible = False
                End If
            Next
        End If

        MultiData.Columns(0).Width = 100
        MultiData.Columns(1).Width = 415
    End Sub
    Public Sub Seleccionar()
        Dim rSelect As DataGridViewRow

        rSelect = MultiData.CurrentRow

        If rSelect IsNot Nothing Then
            ' For Productos y Servicios, Usuarios and Clientes nothing is copied, so Seleccion
            ' keeps its previous value.
            If BotonPres <> "Productos y Servicios" And BotonPres <> "Usuarios" And BotonPres <> "Clientes" Then
                ' Code and description joined by a pipe, e.g. "P001|Tornillos".
                Seleccion = rSelect.Cells(0).FormattedValue & "|" & rSelect.Cells(1).FormattedValue
            End If
        End If

        BotonPres = ""
        Me.Close()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Seleccionar()
    End Sub
    Private Sub MultiData_DoubleClick(sender As Object, e As EventArgs) Handles MultiData.DoubleClick
        Seleccionar()
    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        BotonPres = ""
        Me.Close()
    End Sub
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        FiltroMultiData()
    End Sub
    Private Sub Form25_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            BotonPres = ""
            Me.Close()
        End If
    End Sub
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            e.Handled = True
            FiltroMultiData()
        End If
    End Sub
    Private Sub MultiData_KeyDown(sender As Object, e As KeyEventArgs) Handles MultiData.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing Enter stops the grid from moving to the next row, and reassigning the
            ' current cell keeps the highlighted row in place.
            e.SuppressKeyPress = True
            Dim col As Integer = MultiData.CurrentCell.ColumnIndex
            Dim row As Integer = MultiData.CurrentCell.RowIndex
            MultiData.CurrentCell = MultiData(col, row)
        End If
        ' This sits outside the If, so any key pressed in the grid sends focus to Button1; a
        ' following Enter then activates the selection.
        Button1.Focus()
    End Sub

    ''' <summary>
    ''' Offset of the mouse inside Label1 when a drag starts, used to keep the grab point under the
    ''' cursor.
    ''' </summary>
    Private ex As Integer
    Private ey As Integer
    Dim Arrastre As Boolean

    Private Sub Label1_MouseDown(sender As Object, e As MouseEventArgs) Handles Label1.MouseDown
        ex = e.X
        ey = e.Y
        Arrastre = True
    End Sub

    Private Sub Label1_MouseUp(sender As Object, e As MouseEventArgs) Handles Label1.MouseUp
        Arrastre = False
    End Sub

    Private Sub Label1_MouseMove(sender As Object, e As MouseEventArgs) Handles Label1.MouseMove
        If Arrastre Then
            ' Recomputes the form position from the cursor's screen position minus the grab
            ' offset, so the form follows the mouse while Label1 is held.
            Location = PointToScreen(New Point(MousePosition.X - Location.X - ex, MousePosition.Y - Location.Y - ey))
        End If
    End Sub

End Class
