Imports System.ServiceModel.Security
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.ServiceModel
''' <summary>
''' Registers five fixed report formats in the database. Each one is written by a single
''' parameterized batch that passes a table and an alias to a stored procedure and then upserts a
''' row of comma-separated field names. The five public methods differ only in the arguments they
''' hand to the shared private routine. Four of them build on the CamposZ base list. The shared
''' connection cnn is set up by Conexion and closed after each format.
''' </summary>
Module Reportes_Formatos

    ''' <summary>
    ''' Creates every report format in turn; an exception skips all later ones.
    ''' </summary>
    Public Sub CrearReportesTELREVEX()
        CrearReporteCambioPM()
        CrearReporteCambioSM()
        CrearReporteInventarioF()
        CrearReporteCambioPF()
        CrearReporteCambioSF()
    End Sub

    ''' <summary>
    ''' Base field list for the TelrevexControlZ formats; the service price-change format uses it as
    ''' is, and the others append their extra columns after a comma.
    ''' </summary>
    Private Const CamposZ As String = "CodProd,NumeroD,FechaE,CostAct,CostActN,Precio1,Precio1N,Precio2,Precio2N,Precio3,Precio3N"
    Public Sub CrearReporteCambioPM()
        RegistrarFormato("CAMBIO PRECIOS PROD TELREVEX", "TelrevexControlZ", "Cambios de precios", CamposZ & ",CostPro,CostProN,CostAnt,CostAntN,PrecioU1,PrecioU1N,PrecioU2,PrecioU2N,PrecioU3,PrecioU3N")
    End Sub
    Public Sub CrearReporteCambioSM()
        RegistrarFormato("CAMBIO PRECIOS SERV TELREVEX", "TelrevexControlZ", "Cambios de precios", CamposZ)
    End Sub
    Public Sub CrearReporteInventarioF()
        ' The factor-configuration format uses another table, so it lists its own fields instead
        ' of CamposZ.
        RegistrarFormato("INVENTARIO FACTOR TELREVEX", "TelrevexConfigFactor", "Configuracion factor", "Factor,SimbFac,CodProd,Descrip,Existen,Precio1,P1Factor,Precio2,P2Factor,Precio3,P3Factor")
    End Sub
    Public Sub CrearReporteCambioPF()
        RegistrarFormato("CAMBIO FACTOR PROD TELREVEX", "TelrevexControlZ", "Cambios de precios", CamposZ & ",CostActI,CostActIN,P1Factor,P1FactorN,P2Factor,P2FactorN,P3Factor,P3FactorN,PU1Factor,PU1FactorN,PU2Factor,PU2FactorN,PU3Factor,PU3FactorN")
    End Sub
    Public Sub CrearReporteCambioSF()
        RegistrarFormato("CAMBIO FACTOR SERV TELREVEX", "TelrevexControlZ", "Cambios de precios", CamposZ & ",CostActI,CostActIN,P1Factor,P1FactorN,P2Factor,P2FactorN,P3Factor,P3FactorN")
    End Sub
    ''' <summary>
    ''' Registers the table in SATABL/SAFIEL through SP_ADDTOGRA and keeps one SAFORM row per report
    ''' type and name, which ImprimirRPT prints with type "2".
    ''' </summary>
    Private Sub RegistrarFormato(Nombre As String, Tabla As String, Titulo As String, Campos As String)
        ' This call sits outside the Try, so a failure here skips the message box and reaches the
        ' caller, which stops the remaining formats.
        Conexion()
        ' The table is created only when SAFORM is missing, and the MERGE matches on type and
        ' name, so a rerun overwrites the table and fields rather than duplicating the row.
        Dim sql As String = "EXEC SP_ADDTOGRA @Tabla, @Alias
                 IF OBJECT_ID (N'dbo.SAFORM', N'U') IS NULL
                 CREATE TABLE SAFORM(TypeRep VARCHAR(2), FormatName VARCHAR(80), TableName VARCHAR(80), Fields VARCHAR(MAX))
                 MERGE SAFORM
                 USING (SELECT @Tipo AS TypeRep, @Nombre AS FormatName) AS SRC ON SRC.TypeRep = SAFORM.TypeRep AND SRC.FormatName = SAFORM.FormatName
                 WHEN MATCHED THEN
                 UPDATE SET TableName = @Tabla, Fields = @Campos
                 WHEN NOT MATCHED THEN
                 INSERT (TypeRep,FormatName,TableName,Fields) VALUES (@Tipo,@Nombre,@Tabla,@Campos);"
        Dim cmd As New SqlCommand(sql, cnn)
        cmd.Parameters.AddWithValue("@Tabla", Tabla)
        cmd.Parameters.AddWithValue("@Alias", Titulo)
        cmd.Parameters.AddWithValue("@Tipo", "2")
        cmd.Parameters.AddWithValue("@Nombre", Nombre)
        cmd.Parameters.AddWithValue("@Campos", Campos)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al crear reporte " & Nombre, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block leaves cnn closed whether the batch succeeded or failed.
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub

End Module
