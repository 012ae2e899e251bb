''' <summary>
''' Drops and recreates a SQL Server view that lists SACODBAR rows whose CodAlte differs from
''' CodProd. Each routine calls Conexion, runs one statement on the shared cnn, shows any error in a
''' message box and closes the connection in Finally. BorrarVistaCodBarras has to run before
''' CrearVistaCodBarras, since CREATE VIEW fails when the view already exists and must be the first
''' statement of its own batch.
''' </summary>
Module Maestro_CodBarras

    Public Sub BorrarVistaCodBarras()
        Conexion()
        Dim sql As String
        sql = "IF EXISTS (SELECT * FROM sysobjects WHERE name='VW_ADM_SACODBAR_SOLDANEX_TELREVEX') 
                 BEGIN
                 DROP VIEW [dbo].[VW_ADM_SACODBAR_SOLDANEX_TELREVEX]
                 END"
        Dim cmd As New SqlClient.SqlCommand(sql, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message,
            "Error al borrar Vista codigos de barra (MOD CambioPrecio)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub
    Public Sub CrearVistaCodBarras()
        Conexion()
        Dim sql As String
        sql = "CREATE VIEW [dbo].[VW_ADM_SACODBAR_SOLDANEX_TELREVEX] AS
                 SELECT CodProd,CodAlte FROM SACODBAR WHERE CodProd<>CodAlte"
        Dim cmd As New SqlClient.SqlCommand(sql, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message,
            "Error al Crear Vista codigos de barras", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try

    End Sub


End Module
