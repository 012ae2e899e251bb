Module ControlZ
    Public NroCtrolZ As Integer
    Public CantRe As Integer
    Public NumeroD As String
    ''' <summary>
    ''' Builds the snapshot table so that running it again does no harm. It is one batch, so the
    ''' create and all the column checks run on a single round trip.
    ''' </summary>
    Public Sub CrearTablaControlZ()
        Conexion()
        ' OBJECT_ID returns NULL only when no user table has that name, so an existing table is
        ' left as it is. The later IF NOT EXISTS checks then add any of the twelve cost columns it
        ' lacks. On a table this batch has just created, every check finds its column and does
        ' nothing. Price and factor columns are never added to a table that already exists. NOT
        ' NULL with DEFAULT 0 lets ALTER TABLE ADD succeed even when the table already has rows,
        ' because those rows get 0.
        Dim sql As String = "IF OBJECT_ID (N'dbo.TelrevexControlZ', N'U') IS NULL
    Create Table TelrevexControlZ(
        CodMod VARCHAR(10), 
        CodProd VARCHAR(20),
        NumeroD VARCHAR(20), 
        -----------------------------------------------
        CostAct DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostPro DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostAnt DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostActN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostProN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostAntN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostActI DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostProI DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostAntI DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostActIN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostProIN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        CostAntIN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        -----------------------------------------------
        Precio1 DECIMAL(28,4) DEFAULT((0))NOT NULL,   
        Precio2 DECIMAL(28,4) DEFAULT((0))NOT NULL,   
        Precio3 DECIMAL(28,4) DEFAULT((0))NOT NULL,
        Precio1N DECIMAL(28,4) DEFAULT((0))NOT NULL,  
        Precio2N DECIMAL(28,4) DEFAULT((0))NOT NULL,  
        Precio3N DECIMAL(28,4) DEFAULT((0))NOT NULL,
        P1Factor DECIMAL(28,4) DEFAULT((0))NOT NULL,  
        P2Factor DECIMAL(28,4) DEFAULT((0))NOT NULL,  
        P3Factor DECIMAL(28,4) DEFAULT((0))NOT NULL,
        P1FactorN DECIMAL(28,4) DEFAULT((0))NOT NULL, 
        P2FactorN DECIMAL(28,4) DEFAULT((0))NOT NULL, 
        P3FactorN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        ----------------------------------------------- 
        PrecioU1 DECIMAL(28,4) DEFAULT((0))NOT NULL,  
        PrecioU2 DECIMAL(28,4) DEFAULT((0))NOT NULL,  
        PrecioU3 DECIMAL(28,4) DEFAULT((0))NOT NULL,
        PrecioU1N DECIMAL(28,4) DEFAULT((0))NOT NULL, 
        PrecioU2N DECIMAL(28,4) DEFAULT((0))NOT NULL, 
        PrecioU3N DECIMAL(28,4) DEFAULT((0))NOT NULL,
        PU1Factor DECIMAL(28,4) DEFAULT((0))NOT NULL, 
        PU2Factor DECIMAL(28,4) DEFAULT((0))NOT NULL, 
        PU3Factor DECIMAL(28,4) DEFAULT((0))NOT NULL,
        PU1FactorN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        PU2FactorN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        PU3FactorN DECIMAL(28,4) DEFAULT((0))NOT NULL,
        -----------------------------------------------
        EsServ INT NOT NULL DEFAULT ((0)),
        FechaE DATETIME)
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostAct' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostAct DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostPro' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostPro DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostAnt' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostAnt DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostActN' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostActN DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostProN' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostProN DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostAntN' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostAntN DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostActI' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostActI DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostProI' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostProI DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostAntI' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostAntI DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostActIN' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostActIN DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostProIN' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostProIN DECIMAL(28,4) DEFAULT((0)) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostAntIN' AND TABLE_NAME ='TelrevexControlZ')
			ALTER TABLE TelrevexControlZ ADD CostAntIN DECIMAL(28,4) DEFAULT((0)) NOT NULL;"
        Dim cmd As New SqlClient.SqlCommand(sql, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The error is shown and swallowed, so a caller cannot tell whether the table exists
            ' afterwards.
            MessageBox.Show(ex.Message, "Error al Crear Tabla TelrevexControlZ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the distinct snapshot numbers stored today for one module and service flag, or
    ''' Nothing after an error.
    ''' </summary>
    Public Function MostrarNroDControlZ(ByRef CodigoModulo As String, EsServ As String) As DataTable
        Try
            Conexion()
            ' FechaE is a DATETIME, so the yyyyMMdd string is converted to today at midnight. Only
            ' rows whose FechaE is exactly midnight today match, and a row stored with a time part
            ' is left out. NumeroD is VARCHAR, so the descending order is textual: '9' comes
            ' before '10'.
            cmd = New SqlClient.SqlCommand("SELECT DISTINCT(NumeroD) FROM TelrevexControlZ WHERE CodMod=@CodMod AND EsServ=@EsServ AND FechaE=FORMAT(GETDATE(),'yyyyMMdd') ORDER BY NumeroD DESC")
            ' A Nothing argument is sent as an empty string rather than as DBNull.
            cmd.Parameters.AddWithValue("@CodMod", If(CodigoModulo, ""))
            cmd.Parameters.AddWithValue("@EsServ", If(EsServ, ""))
            cmd.Connection = cnn
            ' For a SELECT, ExecuteNonQuery returns -1, so this test passes and the query runs a
            ' second time inside Fill. An empty result therefore gives an empty table rather than
            ' Nothing.
            If cmd.ExecuteNonQuery() <> 0 Then
                Using dt As New DataTable
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        ' Fill finds cnn already open and leaves it open. This function never
                        ' closes the connection.
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' Callers must check for Nothing, since this is what any failure returns.
            MessageBox.Show(ex.Message, "Error al mostrar lista controlZ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Restores the plain cost and price columns of snapshot NumeroZ for module CodigoModulo.
    ''' EsServ "0" targets SAPROD and "1" targets SASERV.
    ''' </summary>
    Public Sub CtrolZ(ByRef CodigoModulo As String, NumeroZ As String, EsServ As String)
        Conexion()
        Dim sql As String = ""
        ' Any EsServ value other than "0" or "1" leaves sql empty. ExecuteNonQuery then throws
        ' because CommandText is not set, and the Catch below shows that message.
        If EsServ = "0" Then
            ' The inner join updates only products that have a row in the chosen snapshot, and all
            ' other products keep their values. Snapshot column PrecioU1 is written to
            ' SAPROD.PrecioU, which has no digit. If a snapshot holds two rows for one CodProd,
            ' SQL Server uses one of them, and which one is not defined.
            sql = "UPDATE A SET
                     A.CostAct=B.CostAct, A.CostPro= B.CostPro, A.CostAnt= B.CostAnt,
                     A.Precio1=B.Precio1, A.Precio2= B.Precio2, A.Precio3= B.Precio3,
                     A.PrecioU=B.PrecioU1,A.PrecioU2=B.PrecioU2,A.PrecioU3=B.PrecioU3
                  FROM SAPROD A
                  INNER JOIN TelrevexControlZ B ON B.CodProd = A.CodProd
                  WHERE
                  B.NumeroD = @NumeroZ AND B.CodMod=@CodMod"
        ElseIf EsServ = "1" Then
            ' For services the snapshot's CodProd is matched against CodServ. Only CostAct is
            ' written, into Costo, and CostPro, CostAnt and the PrecioU columns are not copied.
            sql = "UPDATE A SET
                     A.Costo=B.CostAct, 
                     A.Precio1 = B.Precio1,A.Precio2 = B.Precio2,A.Precio3 = B.Precio3
                  FROM SASERV A
                  INNER JOIN TelrevexControlZ B ON B.CodProd = A.CodServ
                  WHERE
                  B.NumeroD = @NumeroZ AND B.CodMod=@CodMod"
        End If
        Dim cmd As New SqlClient.SqlCommand(sql, cnn)
        ' CodigoModulo is passed ByRef but is only read here, so the caller's variable is not
        ' changed.
        cmd.Parameters.AddWithValue("@NumeroZ", If(NumeroZ, ""))
        cmd.Parameters.AddWithValue("@CodMod", If(CodigoModulo, ""))
        Try
            ' The count of affected rows is ignored, so a NumeroZ that matches nothing finishes
            ' silently.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al realizar ControlZ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Same restore as CtrolZ, but it also copies the I-suffixed costs and the factor columns.
    ''' </summary>
    Public Sub CtrolZFactor(ByRef CodigoModulo As String, NumeroZ As String, EsServ As String)
        Conexion()
        Dim sql As String = ""
        If EsServ = "0" Then
            ' Each factor value is written to two places: B.P1Factor fills both A.P1Factor and
            ' A.PrecioI1, and B.PU1Factor fills both A.PU1Factor and A.PrecioIU1. The PrecioI and
            ' PrecioIU columns therefore end up equal to their factor columns.
            sql = "UPDATE A SET
                      A.CostAct=  B.CostAct,  A.CostPro=  B.CostPro,  A.CostAnt=  B.CostAnt,
                      A.CostActI= B.CostActI, A.CostProI= B.CostProI, A.CostAntI= B.CostAntI,
                      A.Precio1=  B.Precio1,  A.Precio2=  B.Precio2,  A.Precio3=  B.Precio3,
                      A.PrecioU=  B.PrecioU1, A.PrecioU2= B.PrecioU2, A.PrecioU3= B.PrecioU3,
                      A.P1Factor= B.P1Factor, A.P2Factor= B.P2Factor, A.P3Factor= B.P3Factor,
                      A.PrecioI1= B.P1Factor, A.PrecioI2= B.P2Factor, A.PrecioI3= B.P3Factor,
                      A.PU1Factor=B.PU1Factor,A.PU2Factor=B.PU2Factor,A.PU3Factor=B.PU3Factor,
                      A.PrecioIU1=B.PU1Factor,A.PrecioIU2=B.PU2Factor,A.PrecioIU3=B.PU3Factor
                  FROM SAPROD A
                  INNER JOIN TelrevexControlZ B ON B.CodProd = A.CodProd
                  WHERE
                  B.NumeroD = @NumeroZ AND B.CodMod=@CodMod"
        ElseIf EsServ = "1" Then
            ' For services only CostActI is copied, into CostoI. The three P factors fill both
            ' PrecioI1..3 and P1Factor..3, and no PU columns are touched.
            sql = "UPDATE A SET
                      A.Costo=   B.CostAct, A.CostoI=  B.CostActI,
                      A.Precio1= B.Precio1, A.Precio2= B.Precio2, A.Precio3= B.Precio3,
                      A.PrecioI1=B.P1Factor,A.PrecioI2=B.P2Factor,A.PrecioI3=B.P3Factor,
                      A.P1Factor=B.P1Factor,A.P2Factor=B.P2Factor,A.P3Factor=B.P3Factor
                  FROM SASERV A
                  INNER JOIN TelrevexControlZ B ON B.CodProd = A.CodServ
                  WHERE
                  B.NumeroD = @NumeroZ AND B.CodMod=@CodMod"
        End If
        Dim cmd As New SqlClient.SqlCommand(sql, cnn)
        cmd.Parameters.AddWithValue("@NumeroZ", If(NumeroZ, ""))
        cmd.Parameters.AddWithValue("@CodMod", If(CodigoModulo, ""))
        Try
            ' Errors are shown under a title of their own, so the message tells a user which of
            ' the four restores failed.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al realizar ControlZ en factor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of CtrolZ that reads the N-suffixed snapshot columns (CostActN, Precio1N, PrecioU1N
    ''' and so on) instead of the plain ones. The targets, the join and the handling of EsServ are
    ''' the same.
    ''' </summary>
    Public Sub CtrolY(ByRef CodigoModulo As String, NumeroZ As String, EsServ As String)
        Conexion()
        Dim sql As String = ""
        If EsServ = "0" Then
            sql = "UPDATE A SET
                      A.CostAct=B.CostActN, A.CostPro= B.CostProN, A.CostAnt= B.CostAntN,
                      A.Precio1=B.Precio1N, A.Precio2= B.Precio2N, A.Precio3= B.Precio3N,
                      A.PrecioU=B.PrecioU1N,A.PrecioU2=B.PrecioU2N,A.PrecioU3=B.PrecioU3N
                  FROM SAPROD A
                  INNER JOIN TelrevexControlZ B ON B.CodProd = A.CodProd
                  WHERE
                  B.NumeroD = @NumeroZ AND B.CodMod=@CodMod"
        ElseIf EsServ = "1" Then
            ' As in CtrolZ, services receive only the current cost and the three list prices. Here
            ' they come from CostActN and Precio1N..3N.
            sql = "UPDATE A SET
                     A.Costo   = B.CostActN,
                     A.Precio1 = B.Precio1N,A.Precio2 = B.Precio2N,A.Precio3 = B.Precio3N
                  FROM SASERV A
                  INNER JOIN TelrevexControlZ B ON B.CodProd = A.CodServ
                  WHERE
                  B.NumeroD = @NumeroZ AND B.CodMod=@CodMod"
        End If
        Dim cmd As New SqlClient.SqlCommand(sql, cnn)
        cmd.Parameters.AddWithValue("@NumeroZ", If(NumeroZ, ""))
        cmd.Parameters.AddWithValue("@CodMod", If(CodigoModulo, ""))
        Try
            ' No transaction wraps the update. It is one statement, so it either applies to all
            ' matched rows or fails as a whole.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al realizar ControlY", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Sub CtrolYFactor(ByRef CodigoModulo As String, NumeroZ As String, EsServ As String)
        Conexion()
        Dim sql As String = ""
        If EsServ = "0" Then
            ' As in CtrolZFactor, each N factor fills two columns: P1FactorN goes to both P1Factor
            ' and PrecioI1, and PU1FactorN goes to both PU1Factor and PrecioIU1.
            sql = "UPDATE A SET
                      A.CostAct=  B.CostActN,  A.CostPro=  B.CostProN,  A.CostAnt=  B.CostAntN,
                      A.CostActI= B.CostActIN, A.CostProI= B.CostProIN, A.CostAntI= B.CostAntIN,
                      A.Precio1=  B.Precio1N,  A.Precio2=  B.Precio2N,  A.Precio3=  B.Precio3N,
                      A.PrecioU=  B.PrecioU1N, A.PrecioU2= B.PrecioU2N, A.PrecioU3= B.PrecioU3N,
                      A.P1Factor= B.P1FactorN, A.P2Factor= B.P2FactorN, A.P3Factor= B.P3FactorN,
                      A.PrecioI1= B.P1FactorN, A.PrecioI2= B.P2FactorN, A.PrecioI3= B.P3FactorN,
                      A.PU1Factor=B.PU1FactorN,A.PU2Factor=B.PU2FactorN,A.PU3Factor=B.PU3FactorN,
                      A.PrecioIU1=B.PU1FactorN,A.PrecioIU2=B.PU2FactorN,A.PrecioIU3=B.PU3FactorN
                  FROM SAPROD A
                  INNER JOIN TelrevexControlZ B ON B.CodProd = A.CodProd
                  WHERE
                  B.NumeroD = @NumeroZ AND B.CodMod=@CodMod"
        ElseIf EsServ = "1" Then
            ' Service version: CostActN goes to Costo and CostActIN goes to CostoI. The P factors
            ' are again written both to PrecioI1..3 and to P1Factor..3.
            sql = "UPDATE A SET
                      A.Costo  = B.CostActN, A.CostoI = B.CostActIN,
                      A.Precio1= B.Precio1N, A.Precio2= B.Precio2N, A.Precio3= B.Precio3N,
                      A.PrecioI1=B.P1FactorN,A.PrecioI2=B.P2FactorN,A.PrecioI3=B.P3FactorN,
                      A.P1Factor=B.P1FactorN,A.P2Factor=B.P2FactorN,A.P3Factor=B.P3FactorN
                  FROM SASERV A
                  INNER JOIN TelrevexControlZ B ON B.CodProd = A.CodServ
                  WHERE
                  B.NumeroD = @NumeroZ AND B.CodMod=@CodMod"
        End If
        Dim cmd As New SqlClient.SqlCommand(sql, cnn)
        cmd.Parameters.AddWithValue("@NumeroZ", If(NumeroZ, ""))
        cmd.Parameters.AddWithValue("@CodMod", If(CodigoModulo, ""))
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al realizar ControlY factor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closing only when the state is Open avoids touching a connection that Conexion() may
            ' have failed to open.
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

End Module
