''' <summary>
''' Adds missing columns to SACONF, SAPROD, SASERV, SATARJ, SAITEO and SAITCV, and seeds one
''' SACORRELSIS row, with CajaDeActualizaciones running each step in a fixed order. Each method
''' calls Conexion(), sends one T-SQL batch on the shared cnn, and closes cnn in its Finally block,
''' so no step relies on a connection left open by another. Every change is guarded by an existence
''' check, so rerunning the sequence skips whatever is already there. A failing step shows its error
''' in a message box and returns normally, so later steps still run.
''' </summary>
Module Actualizaciones

    ''' <summary>
    ''' No step here reads what an earlier one adds, so the order only decides which error box
    ''' appears first. Because each step catches its own exception, one failed table does not stop
    ''' the rest.
    ''' </summary>
    Public Sub CajaDeActualizaciones()
        ActualizarTablaSACONF()
        ActualizarTablaSAPROD()
        ActualizarTablaSASERV()
        ActualizarTablaSATARJ()
        ActualizarTablaSAITEO()
        ActualizarTablaSAITCV()
        ActualizarTablaSACORRELSIS()
    End Sub

    Public Sub ActualizarTablaSATARJ()
        Conexion()
        ' The ALTER runs only while INFORMATION_SCHEMA.COLUMNS has no Monto column for SATARJ, so
        ' it takes effect on the first call only. Adding a NOT NULL column to a table that already
        ' has rows needs the DEFAULT, which SQL Server writes into every existing row, here 0.
        Dim Actualizar = "IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='Monto' AND TABLE_NAME ='SATARJ')
                 BEGIN
                 ALTER TABLE SATARJ ADD Monto DECIMAL(28,4) DEFAULT((0)) NOT NULL;
                 END;"
        Dim cmd2 = New SqlClient.SqlCommand(Actualizar, cnn)
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            ' The exception is shown and swallowed, so the caller cannot tell whether the column
            ' was added.
            MessageBox.Show(ex.Message, "Error al Actualizar Tabla SATARJ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closing here leaves cnn closed whether the batch succeeded or failed, before the
            ' next step calls Conexion() again.
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub

    Public Sub ActualizarTablaSACONF()
        Conexion()
        ' Four independent IF NOT EXISTS blocks share one batch, so a database that already has
        ' some of these columns gets just the rest. PagWeb is nullable and needs no default. The
        ' three NOT NULL columns take their DEFAULT in existing rows, so TipoFactor starts at 2
        ' and the other two start at 0.
        Dim Actualizar = "IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PagWeb' AND TABLE_NAME ='SACONF')
                 BEGIN
                 ALTER TABLE SACONF ADD PagWeb VARCHAR(100) NULL;
                 END;
                 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='TipoFactor' AND TABLE_NAME ='SACONF')
                 BEGIN
                 ALTER TABLE SACONF ADD TipoFactor INT DEFAULT((2)) NOT NULL;
                 END;
                 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='FactorTelrevex' AND TABLE_NAME ='SACONF')
                 BEGIN
                 ALTER TABLE SACONF ADD FactorTelrevex DECIMAL(20,4) DEFAULT((0)) NOT NULL;
                 END;
                 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='ActFactorTelrevex' AND TABLE_NAME ='SACONF')
                 BEGIN
                 ALTER TABLE SACONF ADD ActFactorTelrevex INT DEFAULT((0)) NOT NULL;
                 END;"
        Dim cmd2 = New SqlClient.SqlCommand(Actualizar, cnn)
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ActualizarTablaSACONF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub
    Public Sub ActualizarTablaSAPROD()
        Conexion()
        ' Sixteen guarded ALTERs add six factor columns at DECIMAL(16,4), nine price and cost
        ' columns at DECIMAL(28,4), and FechaAct. DECIMAL(16,4) leaves 12 digits before the point
        ' and DECIMAL(28,4) leaves 24. FechaAct is a nullable DATETIME with no default, so rows
        ' that already exist stay NULL until something writes it.
        Dim Actualizar = "IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='P1Factor' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD P1Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='P2Factor' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD P2Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='P3Factor' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD P3Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
                 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PU1Factor' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PU1Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PU2Factor' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PU2Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PU3Factor' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PU3Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioI1' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PrecioI1 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioI2' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PrecioI2 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioI3' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PrecioI3 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
			     IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioIU1' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PrecioIU1 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioIU2' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PrecioIU2 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioIU3' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD PrecioIU3 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
                 IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostActI' AND TABLE_NAME ='SAPROD')
                 BEGIN
                    ALTER TABLE SAPROD ADD CostActI DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostAntI' AND TABLE_NAME ='SAPROD')
                 BEGIN
                    ALTER TABLE SAPROD ADD CostAntI DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostProI' AND TABLE_NAME ='SAPROD')
                 BEGIN
                    ALTER TABLE SAPROD ADD CostProI DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
                 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='FechaAct' AND TABLE_NAME ='SAPROD')
                 BEGIN
                 ALTER TABLE SAPROD ADD FechaAct DATETIME NULL;
                 END"
        Dim cmd2 = New SqlClient.SqlCommand(Actualizar, cnn)
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Actualizar Tabla SAPROD precio factor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub
    Public Sub ActualizarTablaSASERV()
        Conexion()
        ' Follows the SAPROD pattern with eight columns: three factor columns, three PrecioI
        ' columns, a single CostoI in place of the three SAPROD cost columns, and FechaAct. No
        ' PU-prefixed columns are added to SASERV.
        Dim Actualizar = "IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='P1Factor' AND TABLE_NAME ='SASERV')
                 BEGIN
                 ALTER TABLE SASERV ADD P1Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='P2Factor' AND TABLE_NAME ='SASERV')
                 BEGIN
                 ALTER TABLE SASERV ADD P2Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='P3Factor' AND TABLE_NAME ='SASERV')
                 BEGIN
                 ALTER TABLE SASERV ADD P3Factor DECIMAL(16,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioI1' AND TABLE_NAME ='SASERV')
                 BEGIN
                 ALTER TABLE SASERV ADD PrecioI1 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioI2' AND TABLE_NAME ='SASERV')
                 BEGIN
                 ALTER TABLE SASERV ADD PrecioI2 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
				 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioI3' AND TABLE_NAME ='SASERV')
                 BEGIN
                 ALTER TABLE SASERV ADD PrecioI3 DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
			     IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CostoI' AND TABLE_NAME ='SASERV')
                 BEGIN
                    ALTER TABLE SASERV ADD CostoI DECIMAL(28,4) NOT NULL DEFAULT(0);
                 END;
                 IF NOT EXISTS 
                 (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='FechaAct' AND TABLE_NAME ='SASERV')
                 BEGIN
                 ALTER TABLE SASERV ADD FechaAct DATETIME NULL;
                 END"
        Dim cmd2 = New SqlClient.SqlCommand(Actualizar, cnn)
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Actualizar Tabla SASERV precio factor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub
    Public Sub ActualizarTablaSACORRELSIS()
        Conexion()
        ' Seeds the NumControlZ row with ValueInt 1 under CodSucu '00000'. The check looks only at
        ' FieldName, so an existing NumControlZ row for any CodSucu blocks the insert. A row
        ' already present keeps its current ValueInt and is not reset to 1.
        Dim Actualizar = "IF NOT EXISTS(SELECT * FROM SACORRELSIS WHERE FieldName='NumControlZ')
                 BEGIN
                 INSERT INTO SACORRELSIS (CodSucu,FieldName,ValueInt) VALUES('00000','NumControlZ',1);
                 END"
        Dim cmd2 = New SqlClient.SqlCommand(Actualizar, cnn)
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ActualizarTablaSACONF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub
    Public Sub ActualizarTablaSAITEO()
        Conexion()
        ' Adds one PrecioI column at DECIMAL(28,4), the same width as the PrecioI columns added to
        ' SAPROD and SASERV; existing rows get 0.
        Dim Actualizar = "IF NOT EXISTS 
    (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioI' AND TABLE_NAME ='SAITEO')
        BEGIN
            ALTER TABLE SAITEO ADD PrecioI DECIMAL(28,4) NOT NULL DEFAULT(0);
        END;"
        Dim cmd2 = New SqlClient.SqlCommand(Actualizar, cnn)
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Actualizar Tabla SAITEO", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub

    Public Sub ActualizarTablaSAITCV()
        Conexion()
        ' Makes the same one-column change as ActualizarTablaSAITEO, but on SAITCV. Because the
        ' two are separate steps, an error on one table still lets the other be changed.
        Dim Actualizar = "IF NOT EXISTS 
    (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='PrecioI' AND TABLE_NAME ='SAITCV')
        BEGIN
            ALTER TABLE SAITCV ADD PrecioI DECIMAL(28,4) NOT NULL DEFAULT(0);
        END;"
        Dim cmd2 = New SqlClient.SqlCommand(Actualizar, cnn)
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Actualizar Tabla SAITCV", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub
End Module
