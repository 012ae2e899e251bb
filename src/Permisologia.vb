' Builds and maintains the permission data in SQL Server and answers permission questions at run
' time. The setup methods create the tables if they are missing, seed the fixed module list, and
' keep TelrevexPerMod in step with the levels in SSNIVL. They also keep TelrevexPerLog in step
' with the workstations listed in TELREVEX.dbo.TelrevexInstal. Because each writer opens and
' closes the same cnn, a method that calls another one finds cnn closed when that call returns.
' The reader functions avoid that by opening their own connection from ConxSQL and assigning an
' outer cmd variable. MostraPermisosMod gives the current user's Resp for a module by deriving the
' user's level from SSUSRS.
Imports System.Data.Sql
Imports System.Data.SqlClient
''' <summary>
''' Keeps the permission tables: TelrevexMod lists modules, TelrevexPerMod holds one Resp per level and
''' module, and TelrevexPerLog holds one signed-in user per workstation. Most methods open the shared
''' cnn with Conexion() and close it in Finally.
''' </summary>
Module Permisologia
    Public CodMod As String
    Public CodPre As String
    Public Autorizado As String
    Public ConAcceso As Integer

    ''' <summary>
    ''' Safe to call on every start, because the OBJECT_ID check makes the CREATE run only when the
    ''' table is absent. Like every writer here, it shows a failure in a message box and swallows
    ''' it, and it closes cnn whether or not the command succeeds.
    ''' </summary>
    Public Sub CrearTablaModulos()
        Conexion()
        ' CodMod is an identity column, but InsertarModulos sets explicit values, so the codes
        ' stay fixed rather than depending on insert order.
        Dim Cons As String = "IF OBJECT_ID (N'dbo.TelrevexMod', N'U') IS NULL
                 CREATE TABLE TelrevexMod( 
                 CodMod INT IDENTITY (1, 1),
                 Descrip Varchar(40) PRIMARY KEY NOT NULL,
				 CodPadre INT)"
        Dim ags As New SqlCommand(Cons, cnn)
        Try
            ags.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla de TelrevexMod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Sub CrearTablaPermisoModulos()
        Conexion()
        ' The table has no key, so nothing in the database stops duplicate (CodNivel, CodMod)
        ' pairs. Uniqueness depends on the NOT EXISTS and NOT IN checks in the sync methods below.
        Dim Cons As String = "IF OBJECT_ID (N'dbo.TelrevexPerMod', N'U') IS NULL
                 Create Table TelrevexPerMod( 
                 CodNivel INT,
                 CodMod INT,
				 Resp INT NOT NULL)"
        Dim ags As New SqlCommand(Cons, cnn)
        Try
            ags.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla de TelrevexPerMod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Sub CrearTablaPermisoLog()
        Conexion()
        ' Estacion is the primary key, so each workstation has at most one row. A row inserted
        ' without Resp starts at 0.
        Dim Cons As String = "IF OBJECT_ID (N'dbo.TelrevexPerLog', N'U') IS NULL
                 Create Table TelrevexPerLog( 
                 Estacion VARCHAR(40) PRIMARY KEY,
                 CodUsua VARCHAR(80),
                 Resp INT DEFAULT(0))"
        Dim ags As New SqlCommand(Cons, cnn)
        Try
            ags.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla de Permiso Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the module list from scratch, giving codes 1 to 7. InsertarPerModAdminUser
    ''' hard-codes these codes; for example, 6 is 'Licenciamiento'.
    ''' </summary>
    Public Sub InsertarModulos()
        Conexion()
        ' Without BEGIN/END, the IF guards only the TRUNCATE. SET IDENTITY_INSERT and the INSERTs
        ' always run, so CrearTablaModulos must have created the table first or the batch fails.
        Dim Cons As String = "IF OBJECT_ID (N'dbo.TelrevexMod', N'U') IS NOT NULL
				  Truncate table TelrevexMod;
   				  SET IDENTITY_INSERT TelrevexMod ON
 		          Insert TelrevexMod (CodMod,Descrip,CodPadre) Values(1,'Visor de Precios','')
 				  Insert TelrevexMod (CodMod,Descrip,CodPadre) Values(2,'Cambio de Precios Masivos','')
 		          Insert TelrevexMod (CodMod,Descrip,CodPadre) Values(3,'Precio Factor','')
 				  Insert TelrevexMod (CodMod,Descrip,CodPadre) Values(4,'Permisologia','')
 				  Insert TelrevexMod (CodMod,Descrip,CodPadre) Values(5,'Conexión','')
 				  Insert TelrevexMod (CodMod,Descrip,CodPadre) Values(6,'Licenciamiento','')
                  Insert TelrevexMod (CodMod,Descrip,CodPadre) Values(7,'Auditoria','')
            	  SET IDENTITY_INSERT TelrevexMod OFF"
        Dim ags As New SqlCommand(Cons, cnn)
        Try
            ags.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al insertar modulos", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Sub BorrarTablaTemporal()
        Conexion()
        ' Clears a TempTelrevexPerMod left behind by a failed batch. InsertarPerModAdminUser creates
        ' that table without first checking whether it exists.
        Dim Cons As String = "IF OBJECT_ID (N'dbo.TempTelrevexPerMod', N'U') IS NOT NULL
                BEGIN
			    DROP TABLE TempTelrevexPerMod;
				END;"
        Dim ags As New SqlCommand(Cons, cnn)
        Try
            ags.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al borrar tabla temporal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Syncs TelrevexPerMod with the current set of levels (SSNIVL) and modules (TelrevexMod) without
    ''' overwriting Resp values that are already stored.
    ''' </summary>
    Public Sub ActualizarTelrevexPerMod()
        Conexion()
        ' Builds every level × module pair in a temp table, with Resp 1 for levels 1 and 2 and 0
        ' for all other levels. It copies in pairs for modules or levels that have no rows yet,
        ' then deletes modules and levels that no longer exist. Example: with levels 1, 2 and 5
        ' and a new module 8, it adds (1,8,1), (2,8,1) and (5,8,0). If SSNIVL or TelrevexMod is
        ' empty, the temp table is empty, NOT IN is true for every row, and all permission rows
        ' are deleted.
        Dim Getmp As String = "IF OBJECT_ID (N'dbo.TempTELREVEXPerMod', N'U') IS NOT NULL
                  DROP TABLE TempTELREVEXPerMod;
                  CREATE TABLE TempTELREVEXPerMod(CodNivel INT,CodMod INT,Resp INT)   
                  DECLARE @CODMOD SYSNAME
                  DECLARE cur_back CURSOR FOR
                  SELECT CodMod FROM TelrevexMod ORDER BY CodMod
                  OPEN cur_back 
                  FETCH NEXT FROM cur_back 
                  INTO @CODMOD 
                  WHILE @@fetch_status = 0 
                  BEGIN
	                INSERT INTO TempTelrevexPerMod (CodNivel,CodMod,Resp) SELECT CodNivl,@CodMod,CASE WHEN CodNivl IN(1,2) THEN 1 ELSE 0 END
					FROM SSNIVL
				  FETCH NEXT FROM cur_back 
	                INTO @CODMOD 
                  END;
                  CLOSE cur_back 
                  DEALLOCATE cur_back;
				  INSERT TelrevexPerMod  SELECT  * FROM TempTelrevexPerMod WHERE CodMod NOT IN (SELECT CodMod FROM TelrevexPerMod)
				  INSERT TelrevexPerMod  SELECT  * FROM TempTelrevexPerMod WHERE CodNivel NOT IN (SELECT CodNivel FROM TelrevexPerMod GROUP BY CodNivel)
				  DELETE TelrevexPerMod WHERE CodMod IN (SELECT CodMod FROM TelrevexPerMod WHERE CodMod NOT IN(SELECT CodMod FROM TempTelrevexPerMod GROUP BY CodMod) GROUP BY CodMod)
				  DELETE TelrevexPerMod WHERE CodNivel IN (SELECT CodNivel FROM TelrevexPerMod WHERE CodNivel NOT IN(SELECT CodNivel FROM TempTelrevexPerMod GROUP BY CodNivel) GROUP BY CodNivel)
				  DROP TABLE TempTelrevexPerMod"
        Dim Createtmp As New SqlCommand(Getmp, cnn)
        Try
            Createtmp.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Actualizar TelrevexPerMod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Sub InsertarNivelSuperUsuario()
        Conexion()
        ' Upserts level '1' in SSNIVL so that it always exists with the description 'Directiva'.
        ' Level 2 is not created here; only its permission rows are.
        Dim sql = "MERGE SSNIVL
                  USING (SELECT '1' AS CodNivl) AS SRC ON SRC.CodNivl = SSNIVL.CodNivl
                  WHEN MATCHED THEN
                  UPDATE SET Descrip = 'Directiva'
                  WHEN NOT MATCHED THEN
		          INSERT (CodNivl,Descrip) VALUES ('1','Directiva');"
        Dim cmd As New SqlCommand(sql, cnn)
        Try
            cmd.ExecuteNonQuery()
            ' Each of the following calls opens and closes cnn itself and shows its own errors, so
            ' this Catch mainly reports a MERGE failure.
            Dim Propiedades As New Propiedades
            Propiedades.Nivel = 1
            ' Levels 1 and 2 are seeded with full access before InsertarPerModAdminUser runs. This
            ' happens only if they have no rows yet.
            InsertarPerMod(Propiedades)
            Propiedades.Nivel = 2
            InsertarPerMod(Propiedades)
            InsertarPerModAdminUser()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear nivel Directiva", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Function MostraPerLog() As String
        Conexion()
        Dim Resp As String = "0"
        ' Returns the text "Resp CodUsua", for example "1 ADMIN", for this workstation. A caller
        ' has to split it at the first space to get both values.
        Dim Cons As String = "SELECT CONCAT(Resp,' ',CodUsua) AS Resp FROM TelrevexPerLog WHERE Estacion=@Estacion"
        Dim cmd As New SqlCommand(Cons, cnn)
        ' Appending "" turns a Nothing Estacion into an empty string, so the parameter always has
        ' a value.
        cmd.Parameters.AddWithValue("@Estacion", Estacion & "")
        Try
            Dim Reader As SqlDataReader = cmd.ExecuteReader()
            If Reader.Read() = True Then
                Resp = (Reader.Item("Resp").ToString())
            End If
            ' If there is no row for the workstation, "0" is returned with no user part. The
            ' Finally block still closes cnn after the Return.
            Return Resp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al MostraPermisosLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Resp
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function
    Public Function MostrarTelrevexPerLog() As DataTable
        Try
            Using con As New SqlConnection(ConxSQL)
                con.Open()
                ' cmd is not declared in this function. Each Mostrar function overwrites the same
                ' outer variable.
                cmd = New SqlCommand("SELECT * FROM TelrevexPerLog")
                cmd.Connection = con
                ' ExecuteNonQuery returns -1 for a SELECT, which converts to True, so this branch
                ' is taken and the adapter runs the query again to fill the table.
                If cmd.ExecuteNonQuery() Then
                    Using table As New DataTable()
                        Using da As New SqlDataAdapter(cmd)
                            da.Fill(table)
                            Return table
                        End Using
                    End Using
                End If
                Return Nothing
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar PerLog!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function MostrarEstaciones() As DataTable
        Try
            Using con As New SqlConnection(ConxSQL)
                ' con belongs only to this call, so the USE switch below does not change the
                ' database of the shared cnn.
                con.Open()
                ' USE TELREVEX switches this connection to the TELREVEX database, where TelrevexInstal is
                ' read.
                cmd = New SqlCommand("USE TELREVEX
                                      SELECT  DISTINCT(ESTACION) FROM TelrevexInstal")
                cmd.Connection = con
                If cmd.ExecuteNonQuery() Then
                    Using table As New DataTable()
                        Using da As New SqlDataAdapter(cmd)
                            da.Fill(table)
                            Return table
                        End Using
                    End Using
                End If
                Return Nothing
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar PerLog!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Sub InsertarPermisosLog()
        Conexion()
        ' This only updates rows that already exist. A workstation with no TelrevexPerLog row is not
        ' added, and ActualizarTelrevexPerLog is what creates those rows.
        Dim cons As String = "UPDATE TelrevexPerLog SET CodUsua=@CodUsua,Resp=@Resp WHERE Estacion=@Estacion"
        Dim comando As New SqlCommand(cons, cnn)
        Try
            ' Sends one UPDATE per grid row, reusing one command. With no transaction, an error
            ' stops the loop, and rows already updated stay changed.
            For i As Integer = 0 To (Form6.MultiData.Rows.Count - 1)
                Dim filarecor As DataGridViewRow = Form6.MultiData.Rows(i)
                ' Rows with an empty user are skipped, so clearing a user in the grid does not
                ' clear it in the table.
                If filarecor.Cells("CodUsua").Value <> "" Then
                    ' Clearing the parameters is needed because the same command is reused, and
                    ' adding the names again would otherwise duplicate them.
                    comando.Parameters.Clear()
                    comando.Parameters.AddWithValue("@CodUsua", Convert.ToString(filarecor.Cells("CodUsua").Value))
                    ' Resp is passed as the raw cell value, without conversion.
                    comando.Parameters.AddWithValue("@Resp", filarecor.Cells("Resp").Value)
                    comando.Parameters.AddWithValue("@Estacion", Convert.ToString(filarecor.Cells("Estacion").Value))
                    comando.ExecuteNonQuery()
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Insertar PermisosLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Sub ModificarPermisosLog()
        Conexion()
        ' Only Resp is reset, and CodUsua is kept. After this call, MostraPerLog returns "0 "
        ' followed by that user.
        Dim cons As String = "UPDATE TelrevexPerLog SET Resp=0 WHERE Estacion=@Estacion"
        Dim comando As New SqlCommand(cons, cnn)
        comando.Parameters.AddWithValue("@Estacion", Estacion & "")
        Try
            comando.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar TelrevexPerLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Sub ActualizarTelrevexPerLog()
        ' Registers this workstation in TelrevexInstal first, so the MERGE below keeps its row instead
        ' of deleting it.
        InsertarRegInstal()
        Conexion()
        ' TelrevexPerLog ends up with exactly the distinct stations in TELREVEX.dbo.TelrevexInstal. New
        ' stations get an empty user and Resp 0, and stations that are missing from TelrevexInstal are
        ' deleted.
        Dim Merge As String = "MERGE TelrevexPerLog AS TARGET
    USING (SELECT  DISTINCT(ESTACION) FROM TELREVEX.dbo.TelrevexInstal) AS SOURCE
        ON TARGET.Estacion COLLATE SQL_Latin1_General_CP1_CI_AS = SOURCE.ESTACION COLLATE SQL_Latin1_General_CP1_CI_AS 
WHEN MATCHED THEN 
    UPDATE SET TARGET.Estacion =SOURCE.ESTACION
WHEN NOT MATCHED BY TARGET THEN 
    INSERT (Estacion,CodUsua,Resp) VALUES (SOURCE.ESTACION,'',0)
WHEN NOT MATCHED BY SOURCE THEN 
    DELETE;"

        ' Forcing one collation on both sides lets columns from two databases be compared, and the
        ' match ignores case. The MATCHED update then rewrites the stored name in the source's
        ' spelling, so 'pc01' becomes 'PC01'. CodUsua and Resp are kept.
        Dim cmd As New SqlCommand(Merge, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al actualizar TelrevexPerLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Gives the level full access (Resp 1) to every module. This happens only when the level has
    ''' no TelrevexPerMod rows yet, so existing settings are never overwritten.
    ''' </summary>
    Public Sub InsertarPerMod(ByVal Nivel As Propiedades)
        Conexion()
        ' @Nivel is copied into a VARCHAR(4) variable and compared with the INT column CodNivel.
        ' The module list is read at call time, so modules added later reach this level only
        ' through ActualizarTelrevexPerMod.
        Dim sql = "DECLARE @CodNivel VARCHAR(4)
                  SET @CodNivel=@Nivel
                  IF NOT EXISTS (Select CodNivel From TelrevexPerMod Where CodNivel=@CodNivel GROUP BY CodNivel)
                  BEGIN 
                  INSERT INTO TelrevexPerMod (CodNivel,CodMod,Resp) SELECT @CodNivel,CodMod,1 FROM TelrevexMod
                  END"
        Dim cmd As New SqlCommand(sql, cnn)
        ' The level is sent as text, and a Nothing level becomes an empty string.
        cmd.Parameters.AddWithValue("@Nivel", Nivel.Nivel & "")
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al InsertarPerMod", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Sub InsertarPerModAdminUser()
        Conexion()
        ' Runs only when level 3 has no rows. Since level 3 is never created here, the block runs
        ' again on every call until SSNIVL has a level 3. It fills the same kind of temp table as
        ' ActualizarTelrevexPerMod, but with Resp 1 everywhere. The final UPDATEs apply to the
        ' whole table and not just new rows. They set modules 1 to 5 and 7 to 0 for every level
        ' except 1 and 2, and module 6 to 0 for every level except 1. For example, level 2 loses
        ' 'Licenciamiento' and level 5 loses every module.
        Dim sql = "DECLARE @CodNivel3 VARCHAR(4)
                  SET @CodNivel3='3'
                  IF NOT EXISTS (Select CodNivel From TelrevexPerMod Where CodNivel=@CodNivel3 GROUP BY CodNivel)
                  BEGIN 
                  CREATE TABLE TempTelrevexPerMod(CodNivel INT,CodMod INT,Resp INT)   
                  DECLARE @CODMOD SYSNAME
                  DECLARE cur_back CURSOR FOR
                  SELECT CodMod FROM TelrevexMod ORDER BY CodMod
                  OPEN cur_back 
                  FETCH NEXT FROM cur_back 
                  INTO @CODMOD 
                  WHILE @@fetch_status = 0 
                  BEGIN
	                INSERT INTO TempTelrevexPerMod (CodNivel,CodMod,Resp) SELECT CodNivl,@CodMod,1 FROM SSNIVL
	              FETCH NEXT FROM cur_back 
	                INTO @CODMOD 
                  END;
                  CLOSE cur_back 
                  DEALLOCATE cur_back;
				  INSERT TelrevexPerMod  SELECT  * FROM TempTelrevexPerMod WHERE CodMod NOT IN (SELECT CodMod FROM TelrevexPerMod)
				  INSERT TelrevexPerMod  SELECT  * FROM TempTelrevexPerMod WHERE CodNivel NOT IN (SELECT CodNivel FROM TelrevexPerMod GROUP BY CodNivel)
				  DELETE TelrevexPerMod WHERE CodMod IN (SELECT CodMod FROM TelrevexPerMod WHERE CodMod NOT IN(SELECT CodMod FROM TempTelrevexPerMod GROUP BY CodMod) GROUP BY CodMod)
				  DELETE TelrevexPerMod WHERE CodNivel IN (SELECT CodNivel FROM TelrevexPerMod WHERE CodNivel NOT IN(SELECT CodNivel FROM TempTelrevexPerMod GROUP BY CodNivel) GROUP BY CodNivel)
				  DROP TABLE TempTelrevexPerMod;
				  UPDATE TelrevexPerMod SET Resp=0 WHERE CodNivel NOT IN (1,2) AND CodMod=1
				  UPDATE TelrevexPerMod SET Resp=0 WHERE CodNivel NOT IN (1,2) AND CodMod=2
				  UPDATE TelrevexPerMod SET Resp=0 WHERE CodNivel NOT IN (1,2) AND CodMod=3
				  UPDATE TelrevexPerMod SET Resp=0 WHERE CodNivel NOT IN (1,2) AND CodMod=4
				  UPDATE TelrevexPerMod SET Resp=0 WHERE CodNivel NOT IN (1,2) AND CodMod=5
                  UPDATE TelrevexPerMod SET Resp=0 WHERE CodNivel NOT IN (1) AND CodMod=6
				  UPDATE TelrevexPerMod SET Resp=0 WHERE CodNivel NOT IN (1,2) AND CodMod=7
                  END"
        Dim cmd As New SqlCommand(sql, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al InsertarPerModAdmin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Descrip is the TelrevexMod key, so at most one row comes back.
    ''' </summary>
    Public Function MostrarTelrevexMod(ByVal Descrip As Propiedades) As DataTable
        Try
            Using con As New SqlConnection(ConxSQL)
                con.Open()
                ' The description is matched exactly as text. An unknown description gives an
                ' empty table, not Nothing.
                cmd = New SqlCommand("Select * From TelrevexMod where Descrip=@Descrip")
                cmd.Parameters.AddWithValue("@Descrip", Descrip.Descrip & "")
                cmd.Connection = con
                If cmd.ExecuteNonQuery() Then
                    Using table As New DataTable()
                        Using da As New SqlDataAdapter(cmd)
                            da.Fill(table)
                            Return table
                        End Using
                    End Using
                End If
                Return Nothing
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ejecutar Query MostrarModulos!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function MostrarTelrevexPerMod(ByVal CodNivel As Propiedades, ByVal CodMod As Propiedades) As DataTable
        Try
            Using con As New SqlConnection(ConxSQL)
                con.Open()
                ' Both codes are sent as text and compared with INT columns. Because the table has
                ' no key, duplicate pairs come back as several rows.
                cmd = New SqlCommand("Select * From TelrevexPerMod where CodNivel= @CodNivel and CodMod= @CodMod")
                cmd.Parameters.AddWithValue("@CodNivel", CodNivel.CodNivel & "")
                cmd.Parameters.AddWithValue("@CodMod", CodMod.CodMod & "")
                cmd.Connection = con
                If cmd.ExecuteNonQuery() Then
                    Using table As New DataTable()
                        Using da As New SqlDataAdapter(cmd)
                            da.Fill(table)
                            Return table
                        End Using
                    End Using
                End If
                Return Nothing
            End Using
        Catch ex As Exception
            ' Unlike the other readers, this one shows a fixed message instead of ex.Message, and
            ' returns Nothing.
            MsgBox("Error al ejecutar Query MostrarTelrevexPerMod!", MsgBoxStyle.Information, "Alerta de comando")
            Return Nothing
        End Try
    End Function
    Public Sub ModificarPerMod(ByVal Respuesta As Propiedades, ByVal CodNivel As Propiedades, ByVal CodMod As Propiedades)
        Conexion()
        ' Only existing rows change. A level and module pair with no row stays missing, because no
        ' row is inserted, and duplicate rows are all updated.
        Dim SQL As String = "Update TelrevexPerMod Set Resp= @Resp Where CodNivel= @CodNivel and CodMod= @CodMod"
        Dim cmd As New SqlCommand(SQL, cnn)
        ' All three values are sent as strings and compared with the INT columns in TelrevexPerMod.
        cmd.Parameters.AddWithValue("@Resp", Respuesta.Resp & "")
        cmd.Parameters.AddWithValue("@CodNivel", CodNivel.CodNivel & "")
        cmd.Parameters.AddWithValue("@CodMod", CodMod.CodMod & "")
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar permiso", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Public Function MostraPermisosMod(ByRef Descrip As String) As String
        Conexion()
        ' Three results are possible: "0" when the user, level or module has no matching row, the
        ' stored Resp when a row exists, and Nothing on an error. Callers must handle Nothing
        ' separately from "0".
        Dim respuesta As String = "0"
        ' The level code is the character at position 193 of SData2 followed by the one at
        ' position 77 of SData1, as in the join. Only Resp is read.
        Dim Cons As String = "Select A.CodUsua,CONVERT(INT,CONCAT(SUBSTRING(A.SData2,193,1),SUBSTRING(A.SData1,77,1))) CodNivel,B.CodMod,C.Descrip,B.Resp
                  From SSUSRS A
                  INNER JOIN TELREVEXPerMod B ON B.CodNivel=CONVERT(INT,CONCAT(SUBSTRING(A.SData2,193,1),SUBSTRING(A.SData1,77,1)))
                  INNER JOIN TELREVEXMod C ON C.CodMod=B.CodMod
                  WHERE A.CodUsua=@CodUsua AND C.Descrip=@Descrip"
        Dim cmd As New SqlCommand(Cons, cnn)
        ' The user comes from the application settings, not from TelrevexPerLog.
        cmd.Parameters.AddWithValue("@CodUsua", My.Settings.CodUsua & "")
        cmd.Parameters.AddWithValue("@Descrip", Descrip & "")
        Try
            Dim Reader As SqlDataReader = cmd.ExecuteReader
            ' The two characters are joined and then converted. For example, '0' and '3' give
            ' '03', which becomes level 3. A pair that is not numeric makes CONVERT fail, which
            ' leads to the Catch below. If duplicate rows exist, only the first row read is used.
            If Reader.Read = True Then
                respuesta = (Reader.Item("Resp").ToString())
            End If
            Return respuesta
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al MostraPermisosMod", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

End Module
