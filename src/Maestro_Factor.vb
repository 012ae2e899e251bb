' Keeps an exchange factor and its settings in a one-row TelrevexConfigFactor table. It pushes a
' new factor out to SACONF, SATARJ, TaSpMultiCurrency and the SAITEO and SAITCV amounts, logs
' rates in TelrevexTasasDia, and rewrites product and service costs and prices in bulk. The module
' fields carry the settings between the forms and ModificarConfgFactor, which saves them as they
' stand, so they must be loaded before that call. InsertarPreciosProdServFactor snapshots each
' item in TelrevexControlZ under one NumeroD, and on a failure EliminarErrorFactor restores that
' batch through ControlZ and deletes the snapshot. Errors caught in the Try blocks are shown in a
' message box rather than thrown, except in InsertarPreciosProdServFactor, which writes them to a
' label and returns them.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Bunifu
Module Maestro_Factor
    '------------------------------------Factor
    Public TipoConver As Integer
    Public Factor As String
    ''' <summary>
    ''' Written as a bare number into the SQL of ModificarConfgFactor and saved to both SACONF and
    ''' TelrevexConfigFactor; a new table defaults it to 2.
    ''' </summary>
    Public TipoFactor As Integer
    Public SimbFac As String
    Public PagWeb As String
    Public Filas As Integer
    Public pausa As Integer
    ''' <summary>
    ''' Written as text into the SQL of ModificarConfgFactor and saved to TelrevexConfigFactor,
    ''' where ModificarFactor later reads it back to decide whether SACONF, SATARJ and
    ''' TaSpMultiCurrency follow the factor.
    ''' </summary>
    Public ActSaint As Integer
    ''' <summary>
    ''' Saved with DesTarj in the CodTarj and Descrip columns of TelrevexConfigFactor, and used as
    ''' the SATARJ key whose Monto receives the factor.
    ''' </summary>
    Public CodTarj As String
    Public DesTarj As String

    ''' <summary>
    ''' Each flag is saved to the same-named column of TelrevexConfigFactor by ModificarConfgFactor.
    ''' </summary>
    Public EsPrecio1 As Integer
    Public EsPrecio2 As Integer
    Public EsPrecio3 As Integer
    Public EsPrecioI1 As Integer
    Public EsPrecioI2 As Integer
    Public EsPrecioI3 As Integer
    Public EsPrecioU1 As Integer
    Public EsPrecioU2 As Integer
    Public EsPrecioU3 As Integer
    Public EsPrecioUI1 As Integer
    Public EsPrecioUI2 As Integer
    Public EsPrecioUI3 As Integer
    Public EsCostAct As Integer
    Public EsCostPro As Integer
    Public EsCostAnt As Integer
    Public EsCostActI As Integer
    Public EsCostProI As Integer
    Public EsCostAntI As Integer

    ''' <summary>
    ''' Can be run repeatedly, because each step checks first. A new table gets its flag columns
    ''' with default 1, but columns missing from an existing table are added with default 0, so rows
    ''' that existed before the upgrade have those flags off. The final INSERT adds one row when the
    ''' table is empty. The unfiltered UPDATE in ModificarConfgFactor and the TOP 1 reads in
    ''' ModificarFactor rely on that row.
    ''' </summary>
    Public Sub CrearTablaCofigFactor()
        Conexion()
        Dim Sentencia As String = "IF OBJECT_ID (N'dbo.TelrevexConfigFactor', N'U') IS NULL
    BEGIN
        CREATE TABLE TelrevexConfigFactor( 
            CodConf    INT IDENTITY (1, 1) PRIMARY KEY NOT NULL,
            Factor     DECIMAL(28,4) DEFAULT((0)) NOT NULL,
            TipoFactor INT DEFAULT((2)) NOT NULL,
			SimbFac     VARCHAR(3),
			PagWeb      VARCHAR(150),
			ActSaint    INT DEFAULT((1)) NOT NULL,
			CodTarj     VARCHAR(10),
			Descrip     VARCHAR(60),
			EsCostAct   INT DEFAULT((1)) NOT NULL,
            EsCostActI  INT DEFAULT((1)) NOT NULL,
			EsCostPro   INT DEFAULT((1)) NOT NULL,
			EsCostProI  INT DEFAULT((1)) NOT NULL,
			EsCostAnt   INT DEFAULT((1)) NOT NULL,
			EsCostAntI  INT DEFAULT((1)) NOT NULL,
			EsPrecio1   INT DEFAULT((1)) NOT NULL,
            EsPrecioI1  INT DEFAULT((1)) NOT NULL,
			EsPrecio2   INT DEFAULT((1)) NOT NULL,
			EsPrecioI2  INT DEFAULT((1)) NOT NULL,
			EsPrecio3   INT DEFAULT((1)) NOT NULL,
			EsPrecioI3  INT DEFAULT((1)) NOT NULL,
			EsPrecioU1  INT DEFAULT((1)) NOT NULL,
			EsPrecioUI1 INT DEFAULT((1)) NOT NULL,
			EsPrecioU2  INT DEFAULT((1)) NOT NULL,
			EsPrecioUI2 INT DEFAULT((1)) NOT NULL,
			EsPrecioU3  INT DEFAULT((1)) NOT NULL,
			EsPrecioUI3 INT DEFAULT((1)) NOT NULL)
		END;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsPrecioI1' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsPrecioI1 INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsPrecioI2' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsPrecioI2 INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsPrecioI3' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsPrecioI3 INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsPrecioUI1' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsPrecioUI1 INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsPrecioUI2' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsPrecioUI2 INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsPrecioUI3' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsPrecioUI3 INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsCostAct' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsCostAct INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsCostActI' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsCostActI INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsCostPro' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsCostPro INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsCostProI' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsCostProI INT DEFAULT(0) NOT NULL;			
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsCostAnt' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsCostAnt INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='EsCostAntI' AND TABLE_NAME ='TelrevexConfigFactor')
			ALTER TABLE TelrevexConfigFactor ADD EsCostAntI INT DEFAULT(0) NOT NULL;
		IF NOT EXISTS(SELECT * FROM TelrevexConfigFactor)
			INSERT INTO TelrevexConfigFactor(Factor) VALUES(0);"
        Dim cmd As New SqlCommand(Sentencia, cnn)
        Try
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla configuración factor", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Creates the rate history table only when it is absent; unlike CrearTablaCofigFactor it adds
    ''' no columns to an existing table and seeds no row.
    ''' </summary>
    Public Sub CrearTablaTasas()
        Conexion()
        Dim Sentencia As String = "IF NOT EXISTS 
    (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'dbo.TelrevexTasasDia') AND type in (N'U'))
        BEGIN
            Create Table TelrevexTasasDia( 
            CodTas INT IDENTITY (1, 1) PRIMARY KEY NOT NULL,
            FechaTasa DATETIME,
            TasAnt Decimal(16,4),
            TasAct Decimal(16,4),
            Usuario VARCHAR(40))
        END;"
        Dim cmd As New SqlCommand(Sentencia, cnn)
        Try
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla de Tasas", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns every row of TelrevexConfigFactor, which CrearTablaCofigFactor seeds with one. On an
    ''' error it shows the message and returns Nothing, so callers must check for Nothing.
    ''' </summary>
    Public Function MostrarConfigFactor() As DataTable
        Try
            Conexion()
            cmd = New SqlClient.SqlCommand("SELECT * FROM TelrevexConfigFactor")
            cmd.Connection = cnn
            ' ExecuteNonQuery runs the SELECT once and returns -1 for it, which VB converts to
            ' True. The adapter branch is therefore taken, and Fill runs the query a second time
            ' to load the rows; the other Mostrar functions repeat this pattern.
            If cmd.ExecuteNonQuery Then
                Using dt As New DataTable
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        dta.Fill(dt)
                        Return dt
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar configurador factor", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Lists active SATARJ rows with TipoIns 0. SATARJ is the table whose Monto the two factor
    ''' updates set for the configured CodTarj.
    ''' </summary>
    Public Function MostrarMonedasRef() As DataTable
        Try
            Conexion()
            cmd = New SqlClient.SqlCommand("SELECT * FROM SATARJ WHERE TipoIns=0 AND Activo=1")
            cmd.Connection = cnn
            If cmd.ExecuteNonQuery Then
                Using dt As New DataTable
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        dta.Fill(dt)
                        Return dt
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar monedas referenciales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Merges active products from SAPROD and active services from SASERV into one column layout,
    ''' then keeps only the rows matching EsServ_F and the optional filters. User text is bound as
    ''' parameters; only GVacio and EsServ_F are written into the SQL text, both as numbers.
    ''' </summary>
    Public Function MostrarProdServFactor(ByRef Filtro_F As String, CodProv_F As String, CodInst_F As String, EsServ_F As Integer, Existen_F As Integer, GridVacio As Boolean) As DataTable
        Dim GVacio As Integer
        ' An empty grid gives WHERE (1=0), so the query returns only the column layout with no
        ' rows; otherwise (1=1) lets every row through.
        If GridVacio = True Then
            GVacio = 0
        Else
            GVacio = 1
        End If
        Dim sql As String = ""
        Dim sqlFiltro As String = ""
        Dim sqlProveedor As String = ""
        Dim sqlInstr As String = ""
        Dim sqlExisten As String = ""
        If Filtro_F <> "" Then
            ' Prefix match: Filtro "AB" keeps items whose code, description, reference or brand
            ' starts with AB.
            sqlFiltro = "AND (PS.CodItem LIKE @Filtro+'%' OR PS.Descrip LIKE @Filtro+'%' OR PS.Refere LIKE @Filtro+'%' OR PS.Marca LIKE @Filtro+'%') "
        End If
        If CodProv_F <> "" Then
            ' Keeps items that appear at least once for this supplier in SAITEMCOM.
            sqlProveedor = "AND PS.CodItem IN(SELECT CodItem FROM SAITEMCOM WHERE CodProv=@CodProv GROUP BY CodItem) "
        End If
        Dim instValores As New List(Of String)
        If CodInst_F <> "" Then
            Dim instNombres As New List(Of String)
            ' Splits a comma list and strips spaces and single quotes. For example, "'A1', 'B2'"
            ' becomes @CodInst0='A1' and @CodInst1='B2', and the filter reads
            ' IN(@CodInst0,@CodInst1). Blank parts are dropped, and if none remain no instance
            ' filter is added.
            For Each parte As String In CodInst_F.Split(","c)
                Dim valor As String = parte.Trim().Trim("'"c)
                If valor <> "" Then
                    instNombres.Add("@CodInst" & instValores.Count)
                    instValores.Add(valor)
                End If
            Next
            If instNombres.Count > 0 Then
                sqlInstr = " AND PS.CodInst IN(" & String.Join(",", instNombres) & ") "
            End If
        End If
        If Existen_F = "1" Then
            ' Keeps items with stock in either the main quantity or the unit quantity.
            sqlExisten = "AND (PS.Existen>0 OR PS.ExUnidad>0) "
        End If
        Try
            Conexion()
            ' Services fill the product-only columns with 0 and the text columns with '' so both
            ' UNION ALL halves line up. PrecioU is aliased PrecioU1, the grid column name that
            ' InsertarPreciosProdServFactor reads back. MtoTax is the largest tax amount linked to
            ' the item, or 0 when the item is exempt or has none.
            sql = "SELECT 
	PS.CodItem,PS.Descrip,
	PS.CodInst,
	PS.CostAct,PS.CostActI,
	PS.CostPro,PS.CostProI,
	PS.CostAnt,PS.CostAntI,
	PS.Precio1,PS.PrecioI1,
	PS.Precio2,PS.PrecioI2,
	PS.Precio3,PS.PrecioI3,
	PS.PrecioU1,PS.PrecioIU1,
	PS.PrecioU2,PS.PrecioIU2,
	PS.PrecioU3,PS.PrecioIU3,
	PS.EsEmpaque,PS.EsServ,
	PS.MtoTax,
	PS.FechaAct,PS.Refere,PS.Marca,
    PS.Existen,PS.ExUnidad
FROM
	(SELECT 
				P.CodProd CodItem,P.Descrip,
				P.CodInst,
				P.CostAct,P.CostActI,
				P.CostPro,P.CostProI,
				P.CostAnt,P.CostAntI,
				P.Precio1,P.PrecioI1,
				P.Precio2,P.PrecioI2,
				P.Precio3,P.PrecioI3,
				P.PrecioU PrecioU1,P.PrecioIU1,
				P.PrecioU2,P.PrecioIU2,
				P.PrecioU3,P.PrecioIU3,
				P.EsEmpaque,0 EsServ,
				IIF(P.EsExento=1,0,ISNULL(I.MtoTax,0)) MtoTax,
				P.FechaAct,P.Refere,P.Marca,
                P.Existen,P.ExUnidad
	FROM SAPROD P WITH (NOLOCK)
	LEFT JOIN (SELECT MAX(Monto) MtoTax,CodProd FROM SATAXPRD GROUP BY CodProd) I ON I.CodProd=P.CodProd
	WHERE P.Activo=1
		UNION ALL
	SELECT 
				S.CodServ,S.Descrip,
                S.CodInst,
				S.Costo,S.CostoI,
				0,0,
				0,0,
				S.Precio1,S.PrecioI1,
				S.Precio2,S.PrecioI2,
				S.Precio3,S.PrecioI3,
				0,0,
				0,0,
				0,0,
				0,1 EsServ,
				IIF(S.EsExento=1,0,ISNULL(I.MtoTax,0)) MtoTax,
				S.FechaAct,'','',0,0
	FROM SASERV S WITH (NOLOCK)
	LEFT JOIN (SELECT MAX(Monto) MtoTax,CodServ FROM SATAXSRV GROUP BY CodServ) I ON I.CodServ=S.CodServ
	WHERE S.Activo=1) PS
	WHERE (1=" & GVacio & ") AND EsServ=" & EsServ_F & "
    " & sqlFiltro & sqlProveedor & sqlInstr & sqlExisten
            Dim cmd As New SqlClient.SqlCommand(sql, cnn)
            ' @Filtro and @CodProv are always bound, even when their clauses are absent from the
            ' text; an unused parameter does not change the result.
            cmd.Parameters.AddWithValue("@Filtro", If(Filtro_F, ""))
            cmd.Parameters.AddWithValue("@CodProv", If(CodProv_F, ""))
            For k As Integer = 0 To instValores.Count - 1
                cmd.Parameters.AddWithValue("@CodInst" & k, instValores(k))
            Next
            If cmd.ExecuteNonQuery Then
                Using DTP As New DataTable
                    Using DAP As New SqlClient.SqlDataAdapter(cmd)
                        DAP.Fill(DTP)
                        Return DTP
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Mostrar productos y servicios Factor", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns SAPROV rows ordered by description. With a filter, because (1=1) is always true, a
    ''' row is kept when its code, description or email starts with the filter text.
    ''' </summary>
    Public Function MostrarProveedores(ByRef Filtro_F As String) As DataTable
        Dim sqlFiltro As String = ""
        If Filtro_F <> "" Then
            sqlFiltro = "AND CodProv LIKE @Filtro+'%' OR Descrip LIKE @Filtro+'%' OR Email LIKE @Filtro+'%' "
        End If

        Try
            Conexion()
            cmd = New SqlClient.SqlCommand("SELECT * FROM SAPROV WHERE (1=1) " & sqlFiltro & " ORDER BY Descrip ASC")
            cmd.Connection = cnn
            cmd.Parameters.AddWithValue("@Filtro", If(Filtro_F, ""))
            If cmd.ExecuteNonQuery Then
                Using dt As New DataTable
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        dta.Fill(dt)
                        Return dt
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar SAPROV", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Newest first; both rates are cast to two decimals for display, though the table stores four.
    ''' </summary>
    Public Function MostrarHistorialTasas() As DataTable
        Try
            Conexion()
            cmd = New SqlClient.SqlCommand("SELECT 
                                  CodTas,FechaTasa,
                                  CAST (TasAnt as decimal (16,02)) as TasAnt,
                                  CAST (TasAct as decimal (16,02)) as TasAct,
                                  Usuario
                                  FROM TelrevexTasasDia ORDER BY FechaTasa DESC")
            cmd.Connection = cnn
            If cmd.ExecuteNonQuery Then
                Using dt As New DataTable
                    Using dta As New SqlClient.SqlDataAdapter(cmd)
                        dta.Fill(dt)
                        Return dt
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ejecutar Query Mostrar SASERV", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Saves the module fields as they stand, so every field, including all eighteen Es flags, must
    ''' be loaded first; a flag left at 0 is saved as off.
    ''' </summary>
    Public Sub ModificarConfgFactor()
        Conexion()
        ' When ActSaint is 1, the factor is also written to SACONF.Factor and FactorM. It is
        ' written to SATARJ for the chosen card only when CodTarj is not empty, and to
        ' TaSpMultiCurrency only if that table exists. The SACONF and TelrevexConfigFactor updates
        ' have no WHERE clause, so they apply to every row of both tables.
        Dim Sentencia As String = "DECLARE @ActSaint INT 
DECLARE @CodTarj VARCHAR(10)
    SET @ActSaint=" & ActSaint & "
    SET @CodTarj=@CodTarjeta
        IF @ActSaint=1
            BEGIN
                UPDATE SACONF SET
                Factor=@Factor,
                FactorM=@Factor;
                IF @CodTarj<>''
                    UPDATE SATARJ SET Monto=@Factor WHERE CodTarj=@CodTarj;
                IF EXISTS (SELECT * FROM sysobjects WHERE name='TaSpMultiCurrency')
				    UPDATE TaSpMultiCurrency SET Factor=@Factor,RegDate=GETDATE() WHERE IdCurrency=7
            END;
        UPDATE SACONF SET 
            ActFactorTelrevex='" & ActSaint & "',
            FactorTelrevex=@Factor,
            SimbFac=@SimbFac,
            TipoFactor=" & TipoFactor & ",
            PagWeb=@PagWeb
        UPDATE TelrevexConfigFactor SET 
            Factor=@Factor,
            TipoFactor=" & TipoFactor & ",
            SimbFac=@SimbFac,
            PagWeb=@PagWeb,
            ActSaint='" & ActSaint & "',
            CodTarj=@CodTarjeta,
            Descrip=@DesTarj,
            EsPrecio1=" & EsPrecio1 & ",EsPrecio2=" & EsPrecio2 & ",EsPrecio3=" & EsPrecio3 & ",
            EsPrecioI1=" & EsPrecioI1 & ",EsPrecioI2=" & EsPrecioI2 & ",EsPrecioI3=" & EsPrecioI3 & ",
			EsPrecioU1=" & EsPrecioU1 & ",EsPrecioU2=" & EsPrecioU2 & ",EsPrecioU3=" & EsPrecioU3 & ",
            EsPrecioUI1=" & EsPrecioUI1 & ",EsPrecioUI2=" & EsPrecioUI2 & ",EsPrecioUI3=" & EsPrecioUI3 & ",
            EsCostAct=" & EsCostAct & ",EsCostPro=" & EsCostPro & ",EsCostAnt=" & EsCostAnt & ",
            EsCostActI=" & EsCostActI & ",EsCostProI=" & EsCostProI & ",EsCostAntI=" & EsCostAntI

        Dim cmd As New SqlClient.SqlCommand(Sentencia, cnn)
        ' Allows the batch up to 1800 seconds (30 minutes) before the command is abandoned.
        Dim timerCommand = 1800
        cmd.CommandType = CommandType.Text
        cmd.CommandTimeout = timerCommand
        ' If(x, "") replaces Nothing with an empty string, because a parameter whose value is
        ' Nothing is not sent and the command would fail for the missing parameter.
        cmd.Parameters.AddWithValue("@Factor", If(Factor, ""))
        cmd.Parameters.AddWithValue("@CodTarjeta", If(CodTarj, ""))
        cmd.Parameters.AddWithValue("@SimbFac", If(SimbFac, ""))
        cmd.Parameters.AddWithValue("@PagWeb", If(PagWeb, ""))
        cmd.Parameters.AddWithValue("@DesTarj", If(DesTarj, ""))
        Try
            cmd.ExecuteNonQuery()
            ' Shown only when the whole batch ran without an exception.
            MsgBox("Cambios modificado con Exito", MsgBoxStyle.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar saconf", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Logs a rate change. TasAnt is read from SACONF.Factor at the moment of the call, so it holds
    ''' the previous rate only if this runs before ModificarFactor writes the new one with ActSaint
    ''' 1. Usuario comes from the saved CodUsua setting.
    ''' </summary>
    Public Sub AgregarTasa(Factor_F As String)
        Conexion()
        ' @TasAnt is text here and is converted to the DECIMAL(16,4) column when the row is
        ' inserted.
        Dim Sentencia As String = "DECLARE @TasAnt VARCHAR(20)
                  SET @TasAnt=(SELECT Factor FROM SACONF)
                  INSERT INTO TelrevexTasasDia (TasAct,TasAnt,FechaTasa,Usuario) VALUES (@TasAct,@TasAnt,GETDATE(),@Usuario)"

        Dim cmd As New SqlClient.SqlCommand(Sentencia, cnn)
        cmd.Parameters.AddWithValue("@TasAct", If(Factor_F, ""))
        cmd.Parameters.AddWithValue("@Usuario", If(My.Settings.CodUsua, ""))
        Try
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al insertar tasa", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' CodTarj and ActSaint are read from the saved TelrevexConfigFactor row, not from the module
    ''' fields, so settings not yet saved through ModificarConfgFactor have no effect here. When
    ''' ActSaint is not 1, only FactorTelrevex, TelrevexConfigFactor and the supplier amounts change.
    ''' </summary>
    Public Sub ModificarFactor(Factor_F As String)
        Conexion()
        ' The TOP 1 reads take the single row that CrearTablaCofigFactor seeds. The last two
        ' updates reprice supplier rows with Medida 1 and a positive PrecioI as Monto = PrecioI
        ' times the factor cast to DECIMAL(28,10); for example, PrecioI 2.5 with factor "36.5"
        ' gives 91.25. Rows with PrecioI 0 keep their Monto.
        Dim Sentencia As String = "DECLARE @CodTarj VARCHAR(10)
    SET @CodTarj=(SELECT TOP 1 ISNULL(CodTarj,'') CodTarj FROM TelrevexConfigFactor)
        IF (SELECT TOP 1 ActSaint FROM TelrevexConfigFactor)=1
            BEGIN
                UPDATE SACONF SET
                    Factor=@Factor,
                    FactorM=@Factor;
                IF @CodTarj<>''
                    UPDATE SATARJ SET Monto=@Factor WHERE CodTarj=@CodTarj;
                IF EXISTS (SELECT * FROM sysobjects WHERE name='TaSpMultiCurrency')
				    UPDATE TaSpMultiCurrency SET Factor=@Factor,RegDate=GETDATE() WHERE IdCurrency=7;
            END;
        UPDATE SACONF SET FactorTelrevex=@Factor;
        UPDATE TelrevexConfigFactor SET Factor=@Factor;
-------------------------------------------------------------------------------Prov
UPDATE SAITEO SET Monto=PrecioI*CAST(@Factor AS DECIMAL(28,10)) WHERE Medida=1 AND PrecioI>0
UPDATE SAITCV SET Monto=PrecioI*CAST(@Factor AS DECIMAL(28,10)) WHERE Medida=1 AND PrecioI>0
-------------------------------------------------------------------------------Prov"
        Dim cmd As New SqlClient.SqlCommand(Sentencia, cnn)
        Dim timerCommand = 1800
        cmd.CommandType = CommandType.Text
        cmd.CommandTimeout = timerCommand
        cmd.Parameters.AddWithValue("@Factor", If(Factor_F, ""))
        Try
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar saconf", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes each grid row to SAPROD when EsServ_F is 0 or to SASERV when it is 1. It runs one
    ''' command per row with no transaction, so rows already written stay changed when a later row
    ''' fails; the per-item snapshot and the catch block restore them. The grid columns must carry
    ''' the names that MostrarProdServFactor returns. The summary text it returns is also shown in
    ''' label3.
    ''' </summary>
    Public Function InsertarPreciosProdServFactor(ByRef EsServ_F As Integer, Dtgv As DataGridView, Panel As Panel, Progres As ProgressBar, Label1 As Label, Label2 As Label, label3 As Label, Btn1 As Button) As String
        ' Reserves the next NumControlZ correlative as this batch's number and hands it to
        ' ControlZ, which uses it for the restore.
        Dim NumeroD As String = PROXCORREL("NumControlZ")
        AUMENTARPROXCORREL("NumControlZ")
        ControlZ.NumeroD = NumeroD

        Conexion()
        Dim contador As Integer = Dtgv.RowCount
        Dim p As Integer = 0
        Progres.Maximum = contador
        Progres.Minimum = 0

        Dim SentenciaUPD As String = ""
        ' Any EsServ_F other than 0 or 1 leaves SentenciaUPD empty.
        If EsServ_F = 0 Then
            ' The old values are copied into TelrevexControlZ before SAPROD is updated, next to the
            ' new ones (columns ending in N), so a failed batch can be put back. IF NOT EXISTS
            ' keeps only the first snapshot of an item within one NumeroD, so a repeated CodItem
            ' cannot replace the original values with already changed ones.
            SentenciaUPD = "IF NOT EXISTS(SELECT * FROM TelrevexControlZ WHERE CodProd=@CodItem AND NumeroD=@NumeroD)
                  BEGIN
                  INSERT TelrevexControlZ (CodMod,CodProd,NumeroD,
                  CostAct,  CostPro,  CostAnt,  CostActN,  CostProN,  CostAntN,
                  CostActI, CostProI, CostAntI, CostActIN, CostProIN, CostAntIN,
                  Precio1,  Precio2,  Precio3,  Precio1N,  Precio2N,  Precio3N,
                  P1Factor, P2Factor, P3Factor, P1FactorN, P2FactorN, P3FactorN,
                  PrecioU1, PrecioU2, PrecioU3, PrecioU1N, PrecioU2N, PrecioU3N,
                  PU1Factor,PU2Factor,PU3Factor,PU1FactorN,PU2FactorN,PU3FactorN,
                  EsServ,FechaE)
                  SELECT @CodMod,CodProd,@NumeroD,
                  CostAct,  CostPro,  CostAnt,  @CostAct,  @CostPro,  @CostAnt,
                  CostActI, CostProI, CostAntI, @CostActI, @CostProI, @CostAntI,
                  Precio1,  Precio2,  Precio3,  @precio1,  @precio2,  @precio3,
                  PrecioI1, PrecioI2, PrecioI3, @P1Factor, @P2Factor, @P3Factor,
                  PrecioU,  PrecioU2, PrecioU3, @precioU1, @precioU2, @precioU3,
                  PrecioIU1,PrecioIU2,PrecioIU3,@PU1Factor,@PU2Factor,@PU3Factor,
                  0,FORMAT(GETDATE(),'yyyyMMdd')  
                  FROM SAPROD WHERE CodProd=@CodItem;
                  END;
                  UPDATE SAPROD SET 
                  CostAct=  @CostAct,  CostPro=   @CostPro, CostAnt= @CostAnt,
                  CostActI= @CostActI, CostProI=  @CostProI,CostAntI=@CostAntI,
                  Precio1=  @Precio1,  PrecioI1=  @P1Factor, 
                  Precio2=  @Precio2,  PrecioI2=  @P2Factor, 
                  Precio3=  @Precio3,  PrecioI3=  @P3Factor,
                  PrecioU=  @PrecioU1, PrecioIU1= @PU1Factor, 
                  PrecioU2= @PrecioU2, PrecioIU2= @PU2Factor, 
                  PrecioU3= @PrecioU3, PrecioIU3= @PU3Factor
                  WHERE CodProd=@CodItem;"
        ElseIf EsServ_F = 1 Then
            ' Services have a single cost, Costo and CostoI. The snapshot stores it in the CostAct
            ' columns, and the update sets it from the grid's CostAct and CostActI; the other cost
            ' and PrecioU parameters are still bound below but this statement does not use them.
            SentenciaUPD = "IF NOT EXISTS(SELECT * FROM TelrevexControlZ WHERE CodProd=@CodItem AND NumeroD=@NumeroD)
                  BEGIN
                  INSERT TelrevexControlZ (CodMod,CodProd,NumeroD,
                  CostAct,  CostActI, CostActN,  CostActIN,
                  Precio1,  Precio2,  Precio3,  Precio1N,  Precio2N,  Precio3N,
                  P1Factor, P2Factor, P3Factor, P1FactorN, P2FactorN, P3FactorN,
                  EsServ,
                  FechaE)
                  SELECT @CodMod,CodServ,@NumeroD,
                  Costo,    CostoI,   @CostAct, @CostActI,
                  Precio1,  Precio2,  Precio3,  @precio1,  @precio2,  @precio3,
                  PrecioI1, PrecioI2, PrecioI3, @P1Factor, @P2Factor, @P3Factor,
                  1,
                  FORMAT(GETDATE(),'yyyyMMdd')  
                  FROM SASERV WHERE CodServ=@CodItem;
                  END;
                  UPDATE SASERV SET 
                  Costo=    @CostAct,  CostoI=    @CostActI,
                  Precio1=  @Precio1,  PrecioI1=  @P1Factor, 
                  Precio2=  @Precio2,  PrecioI2=  @P2Factor, 
                  Precio3=  @Precio3,  PrecioI3=  @P3Factor
                  WHERE CodServ=@CodItem;"
        End If

        Dim CmdSqlUPD As New SqlClient.SqlCommand(SentenciaUPD, cnn)
        Try
            Panel.Visible = True
            Panel.Enabled = True
            Btn1.Visible = False
            Dtgv.Refresh()
            For i As Integer = 0 To Dtgv.Rows.Count - 1
                Dim row As DataGridViewRow = Dtgv.Rows(i)
                Progres.Value = (i + 1)
                ' The one command is reused for every row, so its parameters are cleared and bound
                ' again from the current row each time.
                CmdSqlUPD.Parameters.Clear()
                CmdSqlUPD.Parameters.AddWithValue("@NumeroD", If(NumeroD, ""))
                CmdSqlUPD.Parameters.AddWithValue("@CodMod", If(CodMod, ""))
                CmdSqlUPD.Parameters.AddWithValue("@CodItem", Convert.ToString(row.Cells("CodItem").Value))
                ' Convert.ToDecimal turns a cell holding Nothing into 0, but throws on DBNull or
                ' on text it cannot parse, which sends control to the catch block and its restore.
                CmdSqlUPD.Parameters.AddWithValue("@CostAct", Convert.ToDecimal(row.Cells("CostAct").Value))
                CmdSqlUPD.Parameters.AddWithValue("@CostPro", Convert.ToDecimal(row.Cells("CostPro").Value))
                CmdSqlUPD.Parameters.AddWithValue("@CostAnt", Convert.ToDecimal(row.Cells("CostAnt").Value))

                CmdSqlUPD.Parameters.AddWithValue("@CostActI", Convert.ToDecimal(row.Cells("CostActI").Value))
                CmdSqlUPD.Parameters.AddWithValue("@CostProI", Convert.ToDecimal(row.Cells("CostProI").Value))
                CmdSqlUPD.Parameters.AddWithValue("@CostAntI", Convert.ToDecimal(row.Cells("CostAntI").Value))

                CmdSqlUPD.Parameters.AddWithValue("@Precio1", Convert.ToDecimal(row.Cells("Precio1").Value))
                CmdSqlUPD.Parameters.AddWithValue("@Precio2", Convert.ToDecimal(row.Cells("Precio2").Value))
                CmdSqlUPD.Parameters.AddWithValue("@Precio3", Convert.ToDecimal(row.Cells("Precio3").Value))

                CmdSqlUPD.Parameters.AddWithValue("@P1Factor", Convert.ToDecimal(row.Cells("PrecioI1").Value))
                CmdSqlUPD.Parameters.AddWithValue("@P2Factor", Convert.ToDecimal(row.Cells("PrecioI2").Value))
                CmdSqlUPD.Parameters.AddWithValue("@P3Factor", Convert.ToDecimal(row.Cells("PrecioI3").Value))

                CmdSqlUPD.Parameters.AddWithValue("@PrecioU1", Convert.ToDecimal(row.Cells("PrecioU1").Value))
                CmdSqlUPD.Parameters.AddWithValue("@PrecioU2", Convert.ToDecimal(row.Cells("PrecioU2").Value))
                CmdSqlUPD.Parameters.AddWithValue("@PrecioU3", Convert.ToDecimal(row.Cells("PrecioU3").Value))

                CmdSqlUPD.Parameters.AddWithValue("@PU1Factor", Convert.ToDecimal(row.Cells("PrecioIU1").Value))
                CmdSqlUPD.Parameters.AddWithValue("@PU2Factor", Convert.ToDecimal(row.Cells("PrecioIU2").Value))
                CmdSqlUPD.Parameters.AddWithValue("@PU3Factor", Convert.ToDecimal(row.Cells("PrecioIU3").Value))
                label3.Text = "Ejecutando cambio espere por favor..."
                ' Refresh repaints at once, because the loop blocks the UI thread and the form
                ' would not otherwise redraw until it ends.
                label3.Refresh()

                CmdSqlUPD.ExecuteNonQuery()

                Label1.Refresh()
                Label2.Refresh()
                label3.Refresh()

                ' The percentage is computed as a Double and rounded into an Integer: with 3 rows,
                ' 33.3 becomes 33, then 66.7 becomes 67, then 100.
                p = (100 / contador) * (i + 1)
                Label1.Text = row.Cells("Descrip").Value & " MODIFICADO"
                Label2.Text = p & "%  Completado"
                label3.Text = (i) & " Items con nuevo precio"
                label3.Refresh()
                If i = contador Then Exit For
            Next
            Btn1.Visible = True
            Btn1.Focus()
            label3.Text = contador & " Items con nuevo precio"
            Return contador & " Items con nuevo precio"
        Catch ex As Exception
            label3.Text = ControlZ.NumeroD & " Error al modificar precios" & vbCrLf & ex.Message & vbCrLf
            label3.Text = "Revirtiendo cambios espere un momento por favor..." & vbCrLf
            label3.Refresh()
            ' Restores every item snapshotted under this NumeroD, including rows written before
            ' the failure, and then deletes that snapshot.
            EliminarErrorFactor(CodMod, ControlZ.NumeroD, EsServ)
            Btn1.Visible = True
            Btn1.Focus()
            label3.Text = "Error al modificar precios factor Nro. " & ControlZ.NumeroD & vbCrLf & ex.Message
            Return "Error al modificar precios factor Nro. " & ControlZ.NumeroD & vbCrLf & ex.Message
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function
    Public Sub EliminarErrorFactor(ByRef CodMod_F As String, NumeroZ_F As String, EsServ_F As String)
        ' This call comes before the DELETE, so it still finds this batch's TelrevexControlZ rows. The
        ' DELETE then removes every snapshot row with this NumeroD, whatever CodMod they carry.
        ControlZ.CtrolZFactor(CodMod_F, NumeroZ_F, EsServ_F)
        Conexion()
        ' Once these rows are deleted, the batch can no longer be restored from TelrevexControlZ.
        ' An error here is only shown, so the caller still reaches its own return.
        Dim Sentencia As String = "DELETE FROM TelrevexControlZ WHERE NumeroD=@NumeroD"
        Dim cmd As New SqlClient.SqlCommand(Sentencia, cnn)
        cmd.Parameters.AddWithValue("@NumeroD", If(NumeroZ_F, ""))
        Try
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error revirtiendo cambios", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
End Module
