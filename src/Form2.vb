Imports System.ComponentModel
''' <summary>
''' Connection wizard. It opens with the active connection, if any; Label7 keeps that connection's
''' database so renaming (ModificarEmpConex) reaches it even after the fields are edited.
''' </summary>
Public Class Form2
    ''' <summary>True once Button1 has stored and activated a connection.</summary>
    Private Guardada As Boolean

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.SelectedIndex = 0
        If Not IO.File.Exists(Dir_ConexApp) Then Exit Sub
        Dim DtConex As DataTable = MostrarConexEstatus1()
        If DtConex.Rows.Count > 0 Then
            With DtConex.Rows(0)
                TextBox1.Text = .Item("DesIstan").ToString
                TextBox2.Text = .Item("DesBD").ToString
                TextBox3.Text = .Item("Usuario").ToString
                TextBox4.Text = .Item("Pass").ToString
                TextBox5.Text = .Item("Descrip").ToString
                ComboBox1.Text = .Item("Pais").ToString
                Label7.Text = .Item("DesBD").ToString
            End With
        End If
    End Sub

    ''' <summary>
    ''' Tests the typed connection; only a working one is stored, made active and reported by mail.
    ''' The string has the format InsertarRegConex keys the stored rows by.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ConxAnt As String = ConxSQL
        ConxSQL = "Data Source=" & TextBox1.Text & "; initial catalog = " & TextBox2.Text & "; user id =" & TextBox3.Text & "; password =" & TextBox4.Text
        If Conexion() = False Then
            ConxSQL = ConxAnt
            Exit Sub
        End If
        cnn.Close()
        CrearDirectorioConexiones()
        InsertarRegConex()
        PaisAct = ComboBox1.Text
        My.Settings.ConxSQL = ConxSQL
        My.Settings.EmpAct = TextBox5.Text
        My.Settings.PaisAct = ComboBox1.Text
        My.Settings.LicenSaintClient = VerCampoSaconf("NroSerial")
        My.Settings.Save()
        Enviar_Correo_Installer()
        Form1.VerEmpresasActivas()
        Guardada = True
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Label7.Text = "" Then Exit Sub
        ModificarEmpConex()
        My.Settings.EmpAct = TextBox5.Text
        My.Settings.Save()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Form3.ShowDialog()
        Form3.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Close()
    End Sub

    ''' <summary>
    ''' Form1 opens this form modally; the menu (Form11) shows it and hides itself, so closing
    ''' brings the menu back. After a save the active company has changed, so, as whenever it
    ''' changes, Form1 takes over: the user signs in there (which installs a new company) and gets
    ''' that company's menu; the old company's menu is let go.
    ''' </summary>
    Private Sub Form2_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        If Not Modal Then
            If Guardada Then
                Form1.Show()
                Form11.Dispose()
                Exit Sub
            End If
            Form11.Show()
            Form11.OculBTN()
        End If
    End Sub
End Class
