''' <summary>
''' Keeps one settings row per station in the SQL Server table TelrevexVisorProd. It creates the
''' table, rebuilds an older layout, seeds a station's row, reads rows back, and saves either the
''' display settings or the redenomination settings. Each routine calls Conexion and works through
''' the shared connection cnn, and all but MostrarTelrevexVisorProd close it when done. The save
''' routines take their values from the public V_ fields, so a caller fills those first and then
''' saves. Errors are shown in a message box and never rethrown; only MostrarTelrevexVisorProd
''' signals failure, by returning Nothing.
''' </summary>
Module Visor
    ''' <summary>
    ''' Each field holds one column of the station's TelrevexVisorProd row. The save routines read these
    ''' fields, so they must be filled before ModificarConfVistaProd or ModificarReconvVisor runs.
    ''' </summary>
    Public V_Exist, V_Marca, V_Linea, V_PGrab, V_Impuest, V_PConImp As Integer
    Public V_Precio As String
    Public V_Ubic, V_Imag As Integer
    Public ImagProd As Image
    Public V_Etiqueta As String
    Public V_UndVenta As Integer
    ''' <summary>
    ''' V_MtoConIm is saved to the TotalConImp column, not to a column of its own name.
    ''' </summary>
    Public V_BusqExta, V_MtoConIm As Integer
    ''' <summary>
    ''' The U-suffixed fields fill the columns of the same name that also end in U.
    ''' </summary>
    Public V_ExistU, V_PGrabU, V_ImpuestU, V_PConImpU As Integer
    Public V_PrecioU As String
    Public V_EtiquetaU As String
    Public V_UndVentaU As Integer
    ''' <summary>
    ''' V_VerCantEmpaq is saved to the CantEmpaq column.
    ''' </summary>
    Public V_VerProdEmpaq, V_VerCantEmpaq As Integer
    Public V_EsEmpaque As Integer
    ''' <summary>
    ''' Saved to TiempoCon; a row created without a value gets 10 from the column default.
    ''' </summary>
    Public V_TiempoCon As Integer
    ''' <summary>
    ''' Each of these code columns is VARCHAR(10).
    ''' </summary>
    Public V_CodTarj, V_CodTarjU, V_CodUbic As String
    ''' <summary>
    ''' V_TipoIMG is text but the TipoIMG column is INT, so it must hold a value SQL Server can
    ''' convert to an integer. RutaIMG holds up to 200 characters.
    ''' </summary>
    Public V_TipoIMG, V_RutaIMG As String
    ''' <summary>
    ''' Written straight into the statement text by ModificarReconvVisor and by no other routine
    ''' here.
    ''' </summary>
    Public V_ReconvActiv, V_ReconvSigno As Integer
    ''' <summary>
    ''' These go as text parameters. ReconvMonto must convert to DECIMAL(28,4) and ReconvFecha to
    ''' DATETIME, and each of the two code columns holds four characters.
    ''' </summary>
    Public V_ReconvMonto, V_ReconvExpM1, V_ReconvExpM2, V_ReconvFecha As String
    Public V_Estacion As String
    'PROCEDIMIENOS PARA CREAR LA TABLA DE CONFIGURACION VISOR DEL PROD Y SERV PARA SER UTILIZADO EN LOS MODULOS DE VISOR
    Public Sub CrearTablaConfVistaProd()
        ' Conexion must leave cnn open, since ExecuteNonQuery needs an open connection; the
        ' Finally below closes it.
        Call Conexion()
        ' The table is created only when it does not exist, and then one row keyed by the current
        ' Estacion is seeded, with Nothing becoming empty text. If the table already exists
        ' nothing runs, so later stations need InsertarTelrevexVisorProd.
        Dim Consulta As String = "IF OBJECT_ID (N'dbo.TelrevexVisorProd', N'U') IS NULL
                 BEGIN
                 CREATE TABLE TelrevexVisorProd(
                 Estacion VARCHAR(20) PRIMARY KEY NOT NULL,
                 Exist        INT DEFAULT ((0)) NOT NULL,
                 Marca        INT DEFAULT ((0)) NOT NULL,
                 Linea        INT DEFAULT ((0)) NOT NULL,
                 Ubic         INT DEFAULT ((0)) NOT NULL,
                 Imag         INT DEFAULT ((0)) NOT NULL,
                 PGrab        INT DEFAULT ((0)) NOT NULL,
                 Impuest      INT DEFAULT ((0)) NOT NULL,
                 PConImp      INT DEFAULT ((0)) NOT NULL,
				 UndVenta     INT DEFAULT ((0)) NOT NULL,
 				 VerProdEmpaq INT DEFAULT ((0)) NOT NULL,
				 ExistU       INT DEFAULT ((0)) NOT NULL,
				 CantEmpaq    INT DEFAULT ((0)) NOT NULL,
				 PGrabU       INT DEFAULT ((0)) NOT NULL,
				 ImpuestU     INT DEFAULT ((0)) NOT NULL,
				 PConImpU     INT DEFAULT ((0)) NOT NULL,
				 UndVentaU    INT DEFAULT ((0)) NOT NULL, 
                 TipoIMG      INT DEFAULT ((0)) NOT NULL,
                 BusqExta     INT DEFAULT ((1)) NOT NULL,
                 TotalConImp  INT DEFAULT ((1)) NOT NULL,
                 TiempoCon    INT DEFAULT ((10)) NOT NULL,
                 Precio       VARCHAR(4)  DEFAULT (('1')) NOT NULL,
				 PrecioU      VARCHAR(4)  DEFAULT (('1')) NOT NULL,
                 DescripEtiq  VARCHAR(40) DEFAULT (('Total a pagar')) NULL,
				 DescripEtiqU VARCHAR(40) DEFAULT (('Total a pagar')) NULL,
				 CodTarj      VARCHAR(10),
                 CodTarjU     VARCHAR(10),
                 CodUbic      VARCHAR(10),
                 RutaIMG      VARCHAR(200),
                 ReconvActiv  INT DEFAULT ((0)) NOT NULL,
                 ReconvSigno  INT DEFAULT ((0)) NOT NULL,
                 ReconvMonto  DECIMAL(28,4) DEFAULT ((0)) NOT NULL,
                 ReconvExpM1  VARCHAR(4),
                 ReconvExpM2  VARCHAR(4),
                 ReconvFecha  DATETIME);
                 INSERT INTO TelrevexVisorProd (Estacion) VALUES (@Estacion);
                 END"
        Dim cmd As New SqlClient.SqlCommand(Consulta, cnn)
        cmd.Parameters.AddWithValue("@Estacion", If(Estacion, ""))
        Try
            ' A failure is reported only through the message box, and the caller is not told.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla TelrevexVisorProd", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    'PROCEDIMIENOS PARA ACTUALIZAR LA TABLA DE CONFIGURACION VISOR DEL PROD Y SERV PARA SER UTILIZADO EN LOS MODULOS DE VISOR
    Public Sub ActualizarTablaConfVistaProdAct()
        ' Nothing here creates the table: when it is absent the whole batch is skipped, so new
        ' databases need CrearTablaConfVistaProd.
        Call Conexion()
        ' The rebuild runs when any of six marker columns is missing, and the presence of all six
        ' is taken as the current layout. The old rows go to TABLATEMP_VISOR, the table is dropped
        ' and recreated, the rows are copied back, and the copy is dropped. A TABLATEMP_VISOR left
        ' from an earlier run is dropped first. Example: a table lacking only ReconvActiv is
        ' rebuilt, and its CodTarj and RutaIMG values return through the IF EXISTS updates matched
        ' on Estacion.
        Dim Consulta As String = "IF OBJECT_ID (N'dbo.TelrevexVisorProd', N'U') IS NOT NULL
	BEGIN
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CodUbic'     AND TABLE_NAME ='TelrevexVisorProd') OR
		   NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='BusqExta'    AND TABLE_NAME ='TelrevexVisorProd') OR
           NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='TotalConImp' AND TABLE_NAME ='TelrevexVisorProd') OR
           NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='TiempoCon'   AND TABLE_NAME ='TelrevexVisorProd') OR
           NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='TipoIMG'     AND TABLE_NAME ='TelrevexVisorProd') OR
           NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='ReconvActiv' AND TABLE_NAME ='TelrevexVisorProd')
			BEGIN
				IF OBJECT_ID (N'dbo.TABLATEMP_VISOR', N'U') IS NOT NULL
					DROP TABLE TABLATEMP_VISOR;
				 SELECT * INTO TABLATEMP_VISOR FROM TelrevexVisorProd;
					DROP TABLE TelrevexVisorProd;
						 CREATE TABLE TelrevexVisorProd(
						 Estacion VARCHAR(20) PRIMARY KEY NOT NULL,
						 Exist        INT DEFAULT ((0)) NOT NULL,
						 Marca        INT DEFAULT ((0)) NOT NULL,
						 Linea        INT DEFAULT ((0)) NOT NULL,
						 Ubic         INT DEFAULT ((0)) NOT NULL,
						 Imag         INT DEFAULT ((0)) NOT NULL,
						 PGrab        INT DEFAULT ((0)) NOT NULL,
						 Impuest      INT DEFAULT ((0)) NOT NULL,
						 PConImp      INT DEFAULT ((0)) NOT NULL,
						 UndVenta     INT DEFAULT ((0)) NOT NULL,
 						 VerProdEmpaq INT DEFAULT ((0)) NOT NULL,
						 ExistU       INT DEFAULT ((0)) NOT NULL,
						 CantEmpaq    INT DEFAULT ((0)) NOT NULL,
						 PGrabU       INT DEFAULT ((0)) NOT NULL,
						 ImpuestU     INT DEFAULT ((0)) NOT NULL,
						 PConImpU     INT DEFAULT ((0)) NOT NULL,
						 UndVentaU    INT DEFAULT ((0)) NOT NULL, 
                         TipoIMG      INT DEFAULT ((0)) NOT NULL,
                         BusqExta     INT DEFAULT ((1)) NOT NULL,
                         TotalConImp  INT DEFAULT ((1)) NOT NULL,
                         TiempoCon    INT DEFAULT ((10)) NOT NULL,
						 Precio       VARCHAR(4)  DEFAULT (('1')) NOT NULL,
						 PrecioU      VARCHAR(4)  DEFAULT (('1')) NOT NULL,
						 DescripEtiq  VARCHAR(40) DEFAULT (('Total a pagar')) NULL,
						 DescripEtiqU VARCHAR(40) DEFAULT (('Total a pagar')) NULL,
						 CodTarj      VARCHAR(10),
                         CodTarjU     VARCHAR(10),
                         CodUbic      VARCHAR(10),
                         RutaIMG      VARCHAR(200),
                         ReconvActiv  INT DEFAULT ((0)) NOT NULL,
                         ReconvSigno  INT DEFAULT ((0)) NOT NULL,
                         ReconvMonto  DECIMAL(28,4) DEFAULT ((0)) NOT NULL,
                         ReconvExpM1  VARCHAR(4),
                         ReconvExpM2  VARCHAR(4),
                         ReconvFecha  DATETIME);
				 INSERT INTO TelrevexVisorProd (Estacion,Exist,Marca,Linea,Ubic,Imag,PGrab,Impuest,PConImp,UndVenta,VerProdEmpaq,
				                            ExistU,CantEmpaq,PGrabU,ImpuestU,PConImpU,UndVentaU,Precio,PrecioU,DescripEtiq,DescripEtiqU)
                                     SELECT Estacion,Exist,Marca,Linea,Ubic,Imag,PGrab,Impuest,PConImp,UndVenta,VerProdEmpaq,
				                            ExistU,CantEmpaq,PGrabU,ImpuestU,PConImpU,UndVentaU,Precio,PrecioU,DescripEtiq,DescripEtiqU 
									 FROM TABLATEMP_VISOR;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='TipoIMG' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.TipoIMG=B.TipoIMG FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='BusqExta' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.BusqExta=B.BusqExta FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='TotalConImp' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.TotalConImp=B.TotalConImp FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='TiempoCon' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.TiempoCon=B.TiempoCon FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CodTarj' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.CodTarj=B.CodTarj FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CodTarjU' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.CodTarjU=B.CodTarjU FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CodUbic' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.CodUbic=B.CodUbic FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='RutaIMG' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.RutaIMG=B.RutaIMG FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='ReconvActiv' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.ReconvActiv=B.ReconvActiv FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='ReconvSigno' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.ReconvSigno=B.ReconvSigno FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='ReconvMonto' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.ReconvMonto=B.ReconvMonto FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='ReconvExpM1' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.ReconvExpM1=B.ReconvExpM1 FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='ReconvExpM2' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.ReconvExpM2=B.ReconvExpM2 FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='ReconvFecha' AND TABLE_NAME ='TABLATEMP_VISOR') UPDATE A SET A.ReconvFecha=B.ReconvFecha FROM TelrevexVisorProd A INNER JOIN TABLATEMP_VISOR B ON B.Estacion=A.Estacion;
                 DROP TABLE TABLATEMP_VISOR;
			END
	END;"
        ' The 21 columns named in the INSERT are carried over, then each newer column the old
        ' table already has. Every other column in the rebuilt table takes its default or NULL.
        ' The old table must have all 21 columns, or the copy fails and the error is shown. The
        ' CREATE TABLE here must match the one in CrearTablaConfVistaProd.
        Dim cmd As New SqlClient.SqlCommand(Consulta, cnn)
        ' This can be called on every start, because once all six columns exist the batch changes
        ' nothing.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al actualizar Tabla TelrevexVisorProd", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Adds a row of column defaults for Estacion_F when none exists, so calling it twice for one
    ''' station still leaves one row. The table must already exist. Estacion_F, though ByRef, is not
    ''' changed, and Nothing is stored as empty text.
    ''' </summary>
    Public Sub InsertarTelrevexVisorProd(ByRef Estacion_F As String)
        Call Conexion()
        Dim Consulta As String = "IF NOT EXISTS (SELECT * FROM TelrevexVisorProd WHERE Estacion=@EstacionF)
    BEGIN
        INSERT INTO TelrevexVisorProd (Estacion)  VALUES (@EstacionF);
    END"
        Dim cmd As New SqlClient.SqlCommand(Consulta, cnn)
        cmd.Parameters.AddWithValue("@EstacionF", If(Estacion_F, ""))
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al insertar Estacion en TelrevexVisorProd", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns the rows for one station, or every row when Estacion_F is empty, and returns Nothing
    ''' after an error.
    ''' </summary>
    Public Function MostrarTelrevexVisorProd(ByRef Estacion_F As String) As DataTable
        Dim SQL As String = ""
        ' In VB a Nothing string equals "", so Nothing also selects every station.
        If Not Estacion_F = "" Then SQL = "AND Estacion =@EstacionF"
        Try
            ' Conexion runs inside the Try here, so a connection error is shown and Nothing is
            ' returned.
            Call Conexion()
            ' WHERE (1=1) lets the optional AND clause be appended unchanged. Unlike in the other
            ' routines, cmd here is not a local.
            cmd = New SqlClient.SqlCommand("SELECT * FROM TelrevexVisorProd WHERE (1=1) " & SQL)
            cmd.Connection = cnn
            If Not Estacion_F = "" Then cmd.Parameters.AddWithValue("@EstacionF", Estacion_F)
            ' For a SELECT, ExecuteNonQuery returns -1, so this test passes and the query then
            ' runs a second time inside Fill.
            If cmd.ExecuteNonQuery() <> 0 Then
                ' Leaving the Using blocks disposes dt as it is returned; a DataTable keeps its
                ' rows after Dispose.
                Using dt As New DataTable()
                    Using adapter As New SqlClient.SqlDataAdapter(cmd)
                        ' Fill leaves an already open connection open, so cnn stays open after
                        ' this method, unlike after the other routines.
                        adapter.Fill(dt)
                        Return dt
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' The caller gets Nothing here and must check for it; a station with no row gives an
            ' empty table instead.
            MessageBox.Show(ex.Message, "Error al ejecutar Query MostrarVisorProd (Mod Visor)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    'PROCEDIMIENOS MODIFICAR/ACTUALIZAR/CAMBIAR EN LA TABLA DE CONFIGURACION VISOR DEL PROD Y SERV PARA SER UTILIZADO EN LOS MODULOS DE VISOR
    Public Sub ModificarConfVistaProd(ByRef Estacion_F As String)
        ' Every display field is read at this moment, so a field never set saves 0 for an integer
        ' or empty text for a string.
        Call Conexion()
        ' The row is looked up by Estacion_F, and a missing row is inserted under the same key.
        ' Integer settings are written into the statement text, and text settings go as
        ' parameters.
        Dim Consulta As String = " MERGE TelrevexVisorProd A
                   USING (SELECT @EstacionF AS Estacion) AS B ON B.Estacion = A.Estacion
                   WHEN MATCHED THEN
                   UPDATE SET 
                   Exist=" & V_Exist & ",
                   Marca=" & V_Marca & ",
                   Linea=" & V_Linea & ",
                   Ubic=" & V_Ubic & ",
                   Imag=" & V_Imag & ",
                   PGrab=" & V_PGrab & ",
                   Impuest=" & V_Impuest & ",
                   PConImp=" & V_PConImp & ",
                   Precio=@Precio,
                   UndVenta=" & V_UndVenta & ",
                   DescripEtiq=@Etiqueta,
                   VerProdEmpaq=" & V_VerProdEmpaq & ",
                   ExistU=" & V_ExistU & ",
                   CantEmpaq=" & V_VerCantEmpaq & ",
                   PGrabU=" & V_PGrabU & ",
                   ImpuestU=" & V_ImpuestU & ",
                   PConImpU=" & V_PConImpU & ",
                   PrecioU=@PrecioU,
                   UndVentaU=" & V_UndVentaU & ",
                   DescripEtiqU=@EtiquetaU,
                   CodTarj=@CodTarj,
                   CodTarjU=@CodTarjU,
                   CodUbic=@CodUbic,
                   BusqExta=" & V_BusqExta & ",
                   TotalConImp=" & V_MtoConIm & ",
                   TiempoCon=" & V_TiempoCon & ",
                   TipoIMG=@TipoIMG,
                   RutaIMG=@RutaIMG
                   WHEN NOT MATCHED THEN
                   INSERT (Estacion,Exist,Marca,Linea,Ubic,Imag,PGrab,Impuest,PConImp,Precio,UndVenta,DescripEtiq,VerProdEmpaq,ExistU,CantEmpaq,PGrabU,ImpuestU,PConImpU,PrecioU,UndVentaU,DescripEtiqU,CodTarj,CodTarjU,CodUbic,BusqExta,TotalConImp,TiempoCon,TipoIMG,RutaIMG) VALUES (
                   @Estacion,
                   " & V_Exist & ",
                   " & V_Marca & ",
                   " & V_Linea & ",
                   " & V_Ubic & ",
                   " & V_Imag & ",
                   " & V_PGrab & ",
                   " & V_Impuest & ",
                   " & V_PConImp & ",
                   @Precio,
                   " & V_UndVenta & ",
                   @Etiqueta,
                   " & V_VerProdEmpaq & ",
                   " & V_ExistU & ",
                   " & V_VerCantEmpaq & ",
                   " & V_PGrabU & ",
                   " & V_ImpuestU & ",
                   " & V_PConImpU & ",
                   @PrecioU,
                   " & V_UndVentaU & ",
                   @EtiquetaU,
                   @CodTarj,
                   @CodTarjU,
                   @CodUbic,
                   " & V_BusqExta & ",
                   " & V_MtoConIm & ",
                   " & V_TiempoCon & ",
                   @TipoIMG,
                   @RutaIMG);"
        ' @EstacionF drives the match and @Estacion the insert, and both carry the same key.
        ' Example: saving for CAJA1 updates its row if present and otherwise inserts one with
        ' these values. In both cases the Reconv columns keep what they held or take their
        ' defaults.
        Dim cmd As New SqlClient.SqlCommand(Consulta, cnn)
        cmd.Parameters.AddWithValue("@EstacionF", If(Estacion_F, ""))
        cmd.Parameters.AddWithValue("@Estacion", If(Estacion_F, ""))
        ' Each text setting that is Nothing is sent as empty text, so the NOT NULL Precio columns
        ' never receive NULL.
        cmd.Parameters.AddWithValue("@Precio", If(V_Precio, ""))
        cmd.Parameters.AddWithValue("@Etiqueta", If(V_Etiqueta, ""))
        cmd.Parameters.AddWithValue("@PrecioU", If(V_PrecioU, ""))
        cmd.Parameters.AddWithValue("@EtiquetaU", If(V_EtiquetaU, ""))
        cmd.Parameters.AddWithValue("@CodTarj", If(V_CodTarj, ""))
        cmd.Parameters.AddWithValue("@CodTarjU", If(V_CodTarjU, ""))
        cmd.Parameters.AddWithValue("@CodUbic", If(V_CodUbic, ""))
        ' TipoIMG goes to an INT column, so SQL Server converts this text, and the whole save
        ' fails if it cannot.
        cmd.Parameters.AddWithValue("@TipoIMG", If(V_TipoIMG, ""))
        cmd.Parameters.AddWithValue("@RutaIMG", If(V_RutaIMG, ""))
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Cambiar Configuración (Mod Visor)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Puts V_ReconvActiv and V_ReconvSigno into the statement text and sends the other four
    ''' V_Reconv fields as parameters, so all six must be set first.
    ''' </summary>
    Public Sub ModificarReconvVisor(ByRef Estacion_F As String)
        Call Conexion()
        ' Only the redenomination fields are saved. A missing row is inserted under Estacion_F,
        ' with all other columns at their defaults.
        Dim Consulta As String = " MERGE TelrevexVisorProd A
USING (SELECT @EstacionF AS Estacion) AS B ON B.Estacion = A.Estacion
    WHEN MATCHED THEN
        UPDATE SET 
                ReconvActiv=" & V_ReconvActiv & ",
                ReconvSigno=" & V_ReconvSigno & ",  
                ReconvMonto=@ReconvMonto,  
                ReconvExpM1=@ReconvExpM1, 
                ReconvExpM2=@ReconvExpM2,  
                ReconvFecha=@ReconvFecha
    WHEN NOT MATCHED THEN
        INSERT (Estacion,ReconvActiv,ReconvSigno,ReconvMonto,ReconvExpM1,ReconvExpM2,ReconvFecha) VALUES (
                @Estacion,
                " & V_ReconvActiv & ",
                " & V_ReconvSigno & ",
                @ReconvMonto,
                @ReconvExpM1,
                @ReconvExpM2,
                @ReconvFecha);"
        ' As in ModificarConfVistaProd, @EstacionF matches and @Estacion inserts, and both carry
        ' the same key.
        Dim cmd As New SqlClient.SqlCommand(Consulta, cnn)
        cmd.Parameters.AddWithValue("@EstacionF", If(Estacion_F, ""))
        cmd.Parameters.AddWithValue("@Estacion", If(Estacion_F, ""))
        ' ReconvMonto is text that the server converts to DECIMAL(28,4); for example 1000000 is
        ' stored as 1000000.0000. Text that does not convert makes the MERGE fail.
        cmd.Parameters.AddWithValue("@ReconvMonto", If(V_ReconvMonto, ""))
        cmd.Parameters.AddWithValue("@ReconvExpM1", If(V_ReconvExpM1, ""))
        cmd.Parameters.AddWithValue("@ReconvExpM2", If(V_ReconvExpM2, ""))
        ' ReconvFecha is text the server must convert to DATETIME, which depends on its date
        ' format settings.
        cmd.Parameters.AddWithValue("@ReconvFecha", If(V_ReconvFecha, ""))
        Try
            ' An error stops the single MERGE, so neither the update nor the insert takes effect.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Cambiar Configuración (Reconversión Visor)", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
End Module
