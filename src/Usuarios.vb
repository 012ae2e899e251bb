Imports System.Data.SqlClient
''' <summary>
''' Saint's users (SSUSRS) and levels (SSNIVL). CodUsua is the signed-in user; CodNivel is the level
''' of the last user ConsultarUsuario accepted (Form8 reads it for the supervisor).
''' </summary>
Module Usuarios
    Public CodUsua As String
    Public CodNivel As Integer

    ''' <summary>
    ''' Users with CodUsua, Descrip, CodNivl and DesNivl. An empty Usuario lists every user; every
    ''' caller passes an empty Nivel.
    ''' </summary>
    Public Function MostrarUsuarios(ByVal Usuario As String, ByVal Nivel As String) As DataTable
        Try
            Conexion()
            cmd = New SqlCommand("SELECT A.CodUsua,A.Descrip,CONVERT(INT,CONCAT(SUBSTRING(A.SData2,193,1),SUBSTRING(A.SData1,77,1))) CodNivl,IsNull(B.Descrip,'') DesNivl
                                  FROM SSUSRS A LEFT JOIN SSNIVL B ON B.CodNivl=CONVERT(INT,CONCAT(SUBSTRING(A.SData2,193,1),SUBSTRING(A.SData1,77,1)))
                                  WHERE (@CodUsua='' OR A.CodUsua=@CodUsua) ORDER BY A.CodUsua", cnn)
            cmd.Parameters.AddWithValue("@CodUsua", Usuario & "")
            Dim Data As New DataTable
            Using adp As New SqlDataAdapter(cmd)
                adp.Fill(Data)
            End Using
            Return Data
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar usuarios", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' 1 signed in, 0 wrong password, 2 unknown user, -1 on a database error. The password is
    ''' compared with SSUSRS.Password as stored. When accepted, CodNivel gets the user's level and,
    ''' unless Ingresar is False (Form8's supervisor check), the user becomes the signed-in one.
    ''' </summary>
    Public Function ConsultarUsuario(ByVal Usuario As String, ByVal Clave As String, Optional ByVal Ingresar As Boolean = True) As Integer
        Dim Resp As Integer = 2
        Conexion()
        Dim cmd As New SqlCommand("SELECT Password FROM SSUSRS WHERE CodUsua=@CodUsua", cnn)
        cmd.Parameters.AddWithValue("@CodUsua", Usuario & "")
        Try
            Using Rd As SqlDataReader = cmd.ExecuteReader
                If Rd.Read Then
                    Resp = If(Rd("Password").ToString = Clave, 1, 0)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al consultar usuario", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Resp = -1
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
        If Resp = 1 Then
            Dim Usua As DataTable = MostrarUsuarios(Usuario, "")
            CodNivel = Usua.Rows(0).Item("CodNivl")
            If Ingresar Then
                CodUsua = Usua.Rows(0).Item("CodUsua").ToString
                My.Settings.CodUsua = CodUsua
                My.Settings.DesUsua = Usua.Rows(0).Item("Descrip").ToString
                My.Settings.CodNivl = Usua.Rows(0).Item("CodNivl").ToString
                My.Settings.DesNivl = Usua.Rows(0).Item("DesNivl").ToString
                My.Settings.Save()
            End If
        End If
        Return Resp
    End Function
End Module
