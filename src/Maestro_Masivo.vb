' Handles bulk changes to the costs and prices of products and services in SQL Server. It also
' covers the one-row configuration table and the instance lookups that feed the screen. The read
' methods build filtered SELECTs and return DataTables for grids. The write paths take each grid
' row's edited values along with the originals carried in the O columns, log both into
' TelrevexControlZ under a document number, and update SAPROD or SASERV. Database methods share
' the connection cnn and call Conexion before running their command. CambiarPreciosProdServ writes
' row by row, while CambiarPreciosProdServ2 sends one transactional batch.
Imports System.Data.SqlClient
Imports System.Globalization

Module Maestro_Masivo

    ''' <summary>
    ''' Creates the configuration table only when OBJECT_ID finds no user table with that name, and
    ''' inserts a row only when the table is empty. Calling it again therefore adds nothing. A new
    ''' table ends up with one row whose nine flags all start at 1 through the column defaults.
    ''' </summary>
    Public Sub CrearTablaCofigMasivo()
        Conexion()
        Dim queryString As String = "IF OBJECT_ID (N'dbo.TelrevexConfigMasivo', N'U') IS NULL
    BEGIN
        CREATE TABLE TelrevexConfigMasivo( 
            CodConf    INT IDENTITY (1, 1) PRIMARY KEY NOT NULL,
			EsCostAct   INT DEFAULT((1)) NOT NULL,
			EsCostPro   INT DEFAULT((1)) NOT NULL,
			EsCostAnt   INT DEFAULT((1)) NOT NULL,
			EsPrecio1   INT DEFAULT((1)) NOT NULL,
			EsPrecio2   INT DEFAULT((1)) NOT NULL,
			EsPrecio3   INT DEFAULT((1)) NOT NULL,
			EsPrecioU1  INT DEFAULT((1)) NOT NULL,
			EsPrecioU2  INT DEFAULT((1)) NOT NULL,
			EsPrecioU3  INT DEFAULT((1)) NOT NULL)
		END;
    IF NOT EXISTS(SELECT * FROM TelrevexConfigMasivo)
		INSERT INTO TelrevexConfigMasivo(EsCostAct) VALUES(1);"

        Dim cmd As SqlCommand = New SqlCommand(queryString, cnn)
        Try
            ' A failure is shown in a message box and not rethrown, so the caller carries on
            ' without knowing whether setup succeeded.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla configuración masivo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Drops three views and two stored procedures by name. Each drop has its own sysobjects check,
    ''' so objects that are already gone are skipped and the rest are still dropped in the same
    ''' batch.
    ''' </summary>
    Public Sub BorrarVistaActualizacion()
        Conexion()
        Dim queryString As String = "IF EXISTS (SELECT * FROM sysobjects WHERE name='VW_ADM_SAPROD_DMX_TELREVEX') 
                 DROP VIEW [dbo].[VW_ADM_SAPROD_DMX_TELREVEX]
                 IF EXISTS (SELECT * FROM sysobjects WHERE name='VW_ADM_SASERV_DMX_TELREVEX') 
                 DROP VIEW [dbo].[VW_ADM_SASERV_DMX_TELREVEX]
                 IF EXISTS (SELECT * FROM sysobjects WHERE name='VW_ADM_ProdXprov_DMX_TELREVEX') 
                 DROP VIEW [dbo].[VW_ADM_ProdXprov_DMX_TELREVEX]
                 IF EXISTS (SELECT * FROM sysobjects WHERE name='SP_ADM_CAMBCODPROD_DMX_TELREVEX') 
                 DROP PROCEDURE [dbo].[SP_ADM_CAMBCODPROD_DMX_TELREVEX]
                 IF EXISTS (SELECT * FROM sysobjects WHERE name='SP_ADM_CAMBCODSERV_DMX_TELREVEX') 
                 DROP PROCEDURE [dbo].[SP_ADM_CAMBCODSERV_DMX_TELREVEX]"
        Dim cmd As SqlCommand = New SqlCommand(queryString, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al borrar Vistas de Actualización", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns the whole configuration table, or Nothing after showing a message if the query
    ''' fails.
    ''' </summary>
    Public Function MostrarConfigMasivo() As DataTable
        Try
            Conexion()
            cmd = New SqlCommand("SELECT * FROM TelrevexConfigMasivo")
            cmd.Connection = cnn
            ' For a SELECT, ExecuteNonQuery returns -1, which the If treats as True. The Fill
            ' branch is therefore taken whenever the command runs without an exception, and the
            ' statement runs once here and again inside the adapter.
            If cmd.ExecuteNonQuery Then
                Using tb As New DataTable()
                    Using da = New SqlDataAdapter(cmd)
                        da.Fill(tb)
                        Return tb
                    End Using
                End Using
            End If
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar configurador masivo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds one SELECT over active products and services, reshaped into a common set of columns,
    ''' and narrows it with optional AND clauses. Filter, supplier and instance values go in as
    ''' parameters. Only MuestroGrid and EsServ_F are concatenated into the text as numbers.
    ''' </summary>
    Public Function MostrarProdServMasivo(ByRef Filtro_F As String, CodProv_F As String, CodInst_F As String, EsServ_F As Integer, Existen_F As Integer, GridVacio As Boolean) As DataTable
        Dim MuestroGrid As Integer
        ' When GridVacio is True the WHERE reads (1=0), so the query returns no rows but the
        ' DataTable still gets every column. This lets a caller bind an empty grid with the right
        ' layout.
        If GridVacio = True Then MuestroGrid = 0 Else MuestroGrid = 1
        Dim StrSql As String = ""
        Dim Filtro As String = ""
        Dim CodProv As String = ""
        Dim CodInst As String = ""
        Dim Existen As String = ""

        If Filtro_F <> "" Then
            ' One @Filtro parameter serves four columns. It gets a trailing % below, so TOR
            ' matches codes, descriptions, references or brands that start with TOR, not ones that
            ' only contain it.
            Filtro = "AND (PS.CodItem LIKE @Filtro OR PS.Descrip LIKE @Filtro OR PS.Refere LIKE @Filtro OR PS.Marca LIKE @Filtro) "
        End If
        If CodProv_F <> "" Then
            ' Keeps items that have at least one SAITEMCOM row for the supplier. The GROUP BY only
            ' removes repeated codes from the subquery.
            CodProv = "AND PS.CodItem IN(SELECT CodItem FROM SAITEMCOM WHERE CodProv=@CodProv GROUP BY CodItem) "
        End If
        Dim CodInstValores As String() = {}
        If CodInst_F <> "" Then
            ' CodInst_F is a comma list whose items may be quoted. For example, '12', 15 splits
            ' into '12' and 15, trims to 12 and 15, and yields IN(@CodInst0,@CodInst1), with one
            ' parameter bound per value further down.
            CodInstValores = CodInst_F.Split(","c)
            Dim CodInstNombres As New List(Of String)
            For i As Integer = 0 To CodInstValores.Length - 1
                CodInstValores(i) = CodInstValores(i).Trim().Trim("'"c)
                CodInstNombres.Add("@CodInst" & i)
            Next
            CodInst = "AND PS.CodInst IN(" & String.Join(",", CodInstNombres) & ") "
        End If
        ' Keeps only items where Existen or ExUnidad is above zero.
        If Existen_F = "1" Then
            Existen = "AND (PS.Existen > 0 OR PS.ExUnidad>0) "
        End If
        Try
            Conexion()
            ' Services get EsServ 1 and put their single Costo in CostAct. They get zeros or empty
            ' strings where products have CostPro, CostAnt, package data, unit prices and stock.
            ' MtoTax is 0 for exempt items, otherwise the largest tax amount linked to the item,
            ' or 0 when none is linked. The O columns repeat the current costs and prices, so
            ' after the user edits the grid the write methods still have the original values to
            ' log.
            StrSql = "SELECT 
	PS.CodItem,PS.Descrip,
	PS.CostAct,PS.CostPro,PS.CostAnt,
	PS.Unidad,
	PS.Precio1,PS.Precio2,PS.Precio3,
	PS.UndEmpaq,
	PS.PrecioU1,PS.PrecioU2,PS.PrecioU3,
	PS.EsEmpaque,PS.CantEmpaq,PS.EsServ,PS.ExDecimal,PS.EsExento,
	PS.MtoTax,PS.FechaAct,PS.Refere,PS.Marca,PS.CodInst,
	PS.CostActO,PS.CostProO,PS.CostAntO,
    PS.Precio1O,PS.Precio2O,PS.Precio3O,
    PS.PrecioU1O,PS.PrecioU2O,PS.PrecioU3O,
    PS.Existen,PS.ExUnidad
FROM
	(SELECT 
				P.CodProd CodItem,P.Descrip,
				P.CostAct,P.CostPro,P.CostAnt,
				P.Unidad,
				P.Precio1,P.Precio2,P.Precio3,
				P.UndEmpaq,
				P.PrecioU PrecioU1,P.PrecioU2,P.PrecioU3,
				P.EsEmpaque,P.CantEmpaq,0 EsServ,P.ExDecimal,P.EsExento,
				IIF(P.EsExento=1,0,ISNULL(I.MtoTax,0)) MtoTax,
				P.FechaAct,P.Refere,P.Marca,P.CodInst,
				P.CostAct CostActO,P.CostPro CostProO,P.CostAnt CostAntO,
                P.Precio1 Precio1O,P.Precio2 Precio2O,P.Precio3 Precio3O,
                P.PrecioU PrecioU1O,P.PrecioU2 PrecioU2O,P.PrecioU3 PrecioU3O,
                P.Existen,P.ExUnidad
	FROM SAPROD P WITH (NOLOCK)
	LEFT JOIN (SELECT MAX(Monto) MtoTax,CodProd FROM SATAXPRD GROUP BY CodProd) I ON I.CodProd=P.CodProd
	WHERE P.Activo=1
		UNION ALL
	SELECT 
				S.CodServ,S.Descrip,
				S.Costo,0,0,
				S.Unidad,
				S.Precio1,S.Precio2,S.Precio3,
				'',
				0,0,0,
				0,0,1 EsServ,0,S.EsExento,
				IIF(S.EsExento=1,0,ISNULL(I.MtoTax,0)) MtoTax,
				S.FechaAct,'','',S.CodInst,
				S.Costo,0,0,
                S.Precio1,S.Precio2,S.Precio3,
                0,0,0,0,0
	FROM SASERV S WITH (NOLOCK)
	LEFT JOIN (SELECT MAX(Monto) MtoTax,CodServ FROM SATAXSRV GROUP BY CodServ) I ON I.CodServ=S.CodServ
	WHERE S.Activo=1) PS
	WHERE (1=" & MuestroGrid & ") AND EsServ=" & EsServ_F & "
    " & Filtro & CodProv & CodInst & Existen
            Dim cmd As SqlCommand = New SqlCommand(StrSql, cnn)
            ' The % is added to the value rather than to the SQL, so the LIKE stays a prefix match
            ' on whatever the user typed.
            If Filtro_F <> "" Then cmd.Parameters.AddWithValue("@Filtro", Filtro_F & "%")
            If CodProv_F <> "" Then cmd.Parameters.AddWithValue("@CodProv", CodProv_F)
            ' Runs zero times when no instance filter was given, because CodInstValores starts as
            ' an empty array.
            For i As Integer = 0 To CodInstValores.Length - 1
                cmd.Parameters.AddWithValue("@CodInst" & i, CodInstValores(i))
            Next
            If cmd.ExecuteNonQuery Then
                Using tb As New DataTable()
                    Using da = New SqlDataAdapter(cmd)
                        da.Fill(tb)
                        Return tb
                    End Using
                End Using
            End If
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Mostrar productos y servicios Factor", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Lists SAINSTA instances sorted by description. They can be filtered by exact code, by
    ''' TipoIns (returned as EsServ) and by a prefix on code or description. The (1=1) lets every
    ''' optional clause start with AND.
    ''' </summary>
    Public Function MostrarInstancias(ByRef CodInst_F As String, EsServ_F As String, Filtro_F As String) As DataTable
        Dim StrSql As String = ""
        Dim CodInst As String = ""
        Dim EsServ As String = ""
        Dim Filtro As String = ""

        If CodInst_F <> "" Then
            CodInst = "AND CodInst=@CodInst "
        End If
        If EsServ_F <> "" Then
            EsServ = "AND TipoIns=@TipoIns "
        End If
        If Filtro_F <> "" Then
            Filtro = "AND (CodInst LIKE @Filtro OR Descrip LIKE @Filtro) "
        End If

        Try
            Conexion()
            ' The CASE tests the flags in order and stops at the first match. An instance with
            ' both DEsComp and DEsSeri set is labelled ES COMPUESTO, and each row gets exactly one
            ' label.
            cmd = New SqlCommand("SELECT CodInst,Descrip,
                                  CASE 
			 	                  WHEN DEsComp=1 THEN 'ES COMPUESTO'
                                  WHEN DEsSeri=1 THEN 'USA SERIALES' 
                                  WHEN DEsLote=1 THEN 'ES DE LOTE'
                                  ELSE 'GENERAL' END TIPO,
                                  TipoIns EsServ,DEsComp,DEsSeri,DEsLote FROM SAINSTA WHERE (1=1) " & EsServ & CodInst & Filtro & " ORDER BY Descrip ASC")
            cmd.Connection = cnn
            If CodInst_F <> "" Then cmd.Parameters.AddWithValue("@CodInst", CodInst_F)
            If EsServ_F <> "" Then cmd.Parameters.AddWithValue("@TipoIns", EsServ_F)
            If Filtro_F <> "" Then cmd.Parameters.AddWithValue("@Filtro", Filtro_F & "%")
            If cmd.ExecuteNonQuery Then
                Using tb As New DataTable()
                    Using da = New SqlDataAdapter(cmd)
                        da.Fill(tb)
                        Return tb
                    End Using
                End Using
            End If
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar instancias", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes the nine flag values held in EsPrecio1 through EsCostAnt into the configuration
    ''' table. With no WHERE, the UPDATE applies to every row, which is the single row
    ''' CrearTablaCofigMasivo seeds in a new table.
    ''' </summary>
    Public Sub ModificarConfiMasivo()
        Conexion()
        Dim queryString As String = "
        UPDATE TelrevexConfigMasivo SET 
            EsPrecio1=" & EsPrecio1 & ",EsPrecio2=" & EsPrecio2 & ",EsPrecio3=" & EsPrecio3 & ",
			EsPrecioU1=" & EsPrecioU1 & ",EsPrecioU2=" & EsPrecioU2 & ",EsPrecioU3=" & EsPrecioU3 & ",
            EsCostAct=" & EsCostAct & ",EsCostPro=" & EsCostPro & ",EsCostAnt=" & EsCostAnt

        Dim Comm As SqlCommand = New SqlCommand(queryString, cnn)
        ' CommandTimeout is in seconds, so 1800 allows up to 30 minutes.
        Dim tiempo As Integer = 1800
        Comm.CommandType = CommandType.Text
        Comm.CommandTimeout = tiempo
        Try
            Comm.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar TelrevexConfigMasivo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Applies the grid's edited costs and prices one row at a time. Each row runs as its own
    ''' command that logs before and after values under one document number, then updates SAPROD
    ''' when EsServ_F is 0 or SASERV when it is 1. Returns a status text for the caller to show. On
    ''' failure it passes the run's number to EliminarError and returns the error text.
    ''' </summary>
    Public Function CambiarPreciosProdServ(ByRef EsServ_F As Integer, Dtgv As DataGridView, Panel As Panel, Progres As ProgressBar, Label1 As Label, Label2 As Label, label3 As Label, Btn1 As Button) As String
        'Obtengo el número Correlativo
        Dim Correls As String = "NumControlZ"
        ' The number is fetched, and AUMENTARPROXCORREL is called, before any grid row is
        ' processed. NumeroD keeps the value so the Catch can hand it to EliminarError.
        Dim CorrelNumeroD As String = PROXCORREL(Correls)
        'Actualizo el correlativo
        Correls = "NumControlZ"
        AUMENTARPROXCORREL(Correls)
        NumeroD = CorrelNumeroD
        'Levanto el query de Productos
        Conexion()
        ' Progress is counted in grid rows. With zero rows the loop below never runs, so the
        ' percentage division is never reached.
        Dim rows As Integer = Dtgv.RowCount
        Progres.Maximum = rows
        Progres.Minimum = 0
        Dim QyUpdate As String = ""
        'Estructuro el Query de Actualización
        If EsServ_F = 0 Then
            ' The log insert is guarded per item and document number, so an item is logged once
            ' under this NumeroD and keeps its first original values, while the SAPROD UPDATE runs
            ' every time. Original values go to the unsuffixed columns and new values to the N
            ' columns. The grid's PrecioU1 goes to the SAPROD column PrecioU.
            QyUpdate = "SET DATEFORMAT YMD
IF NOT EXISTS(SELECT TOP 1 NumeroD FROM TelrevexControlZ WITH (NOLOCK) WHERE CodProd=@CodItem AND NumeroD='" & CorrelNumeroD & "')
    BEGIN
        INSERT INTO TelrevexControlZ (CodMod,CodProd,NumeroD,
                                    CostAct, CostPro, CostAnt, CostActN, CostProN, CostAntN,
                                    Precio1, Precio2, Precio3, Precio1N, Precio2N, Precio3N,
                                    PrecioU1,PrecioU2,PrecioU3,PrecioU1N,PrecioU2N,PrecioU3N,
                                    EsServ,FechaE)
                           VALUES('" & CodMod & "',@CodItem,'" & CorrelNumeroD & "',
                                    @CostActO,@CostProO,@CostAntO,@CostAct,@CostPro,@CostAnt,
                                    @Precio1O,@Precio2O,@Precio3O,@precio1,@precio2,@precio3,
                                    @precioU1O,@precioU2O,@precioU3O,@precioU1,@precioU2,@precioU3,
                                    0,FORMAT(GETDATE(),'yyyyMMdd'));
    END;
        UPDATE SAPROD WITH (ROWLOCK) SET 
                                        CostAct=@CostAct,CostPro=@CostPro,CostAnt=@CostAnt,
                                        Precio1=@precio1,Precio2=@precio2,Precio3=@precio3,
                                        PrecioU=@precioU1,PrecioU2=@precioU2,PrecioU3=@precioU3,
                                        FechaAct=Getdate() 
        WHERE CodProd=@CodItem"
        ElseIf EsServ_F = 1 Then
            ' SASERV has a single cost, so the grid's CostAct goes to Costo, and only CostAct,
            ' CostActN and the three prices are logged. The service code is stored in the CodProd
            ' column of the log, as product codes are.
            QyUpdate = "SET DATEFORMAT YMD
IF NOT EXISTS(SELECT TOP 1 NumeroD FROM TelrevexControlZ WITH (NOLOCK) WHERE CodProd=@CodItem AND NumeroD='" & CorrelNumeroD & "')
    BEGIN
        INSERT TelrevexControlZ (CodMod,CodProd,NumeroD,
                                CostAct, CostActN,
                                Precio1,Precio2,Precio3,Precio1N,Precio2N,Precio3N,
                                EsServ,FechaE)
                      VALUES('" & CodMod & "',@CodItem,'" & CorrelNumeroD & "',
                                @CostActO,@CostAct,
                                @Precio1O,@Precio2O,@Precio3O,@precio1,@precio2,@precio3,
                                1,FORMAT(GETDATE(),'yyyyMMdd'));
    END;
        UPDATE SASERV WITH (ROWLOCK) SET 
                                        Costo=@CostAct,
                                        Precio1=@precio1,Precio2=@precio2,Precio3=@precio3,
                                        FechaAct=Getdate() 
        WHERE CodServ=@CodItem"
        End If


        ' One command serves every row. Its parameters are cleared and bound again on each pass.
        Dim cmd As SqlCommand = New SqlCommand(QyUpdate, cnn)
        Try
            Panel.Visible = True
            Panel.Enabled = True
            Btn1.Visible = False
            Dtgv.Refresh()
            For iRow As Integer = 0 To Dtgv.Rows.Count - 1
                With Dtgv.Rows(iRow)
                    ' Value runs from 1 to rows, matching the Maximum set above.
                    Progres.Value = iRow + 1
                    cmd.Parameters.Clear()
                    ' Every cell goes through Convert.ToString or Convert.ToDecimal. A DBNull or
                    ' non-numeric cell makes the conversion throw, which sends the run to the
                    ' Catch.
                    cmd.Parameters.AddWithValue("@CodItem", Convert.ToString(.Cells("CodItem").Value))
                    cmd.Parameters.AddWithValue("@CostAct", Convert.ToDecimal(.Cells("CostAct").Value))
                    cmd.Parameters.AddWithValue("@CostPro", Convert.ToDecimal(.Cells("CostPro").Value))
                    cmd.Parameters.AddWithValue("@CostAnt", Convert.ToDecimal(.Cells("CostAnt").Value))
                    cmd.Parameters.AddWithValue("@CostActO", Convert.ToDecimal(.Cells("CostActO").Value))
                    cmd.Parameters.AddWithValue("@CostProO", Convert.ToDecimal(.Cells("CostProO").Value))
                    cmd.Parameters.AddWithValue("@CostAntO", Convert.ToDecimal(.Cells("CostAntO").Value))
                    cmd.Parameters.AddWithValue("@Costo", Convert.ToDecimal(.Cells("CostPro").Value))
                    cmd.Parameters.AddWithValue("@Precio1", Convert.ToDecimal(.Cells("Precio1").Value))
                    cmd.Parameters.AddWithValue("@Precio2", Convert.ToDecimal(.Cells("Precio2").Value))
                    cmd.Parameters.AddWithValue("@Precio3", Convert.ToDecimal(.Cells("Precio3").Value))
                    cmd.Parameters.AddWithValue("@Precio1O", Convert.ToDecimal(.Cells("Precio1O").Value))
                    cmd.Parameters.AddWithValue("@Precio2O", Convert.ToDecimal(.Cells("Precio2O").Value))
                    cmd.Parameters.AddWithValue("@Precio3O", Convert.ToDecimal(.Cells("Precio3O").Value))
                    cmd.Parameters.AddWithValue("@PrecioU1", Convert.ToDecimal(.Cells("PrecioU1").Value))
                    cmd.Parameters.AddWithValue("@PrecioU2", Convert.ToDecimal(.Cells("PrecioU2").Value))
                    cmd.Parameters.AddWithValue("@PrecioU3", Convert.ToDecimal(.Cells("PrecioU3").Value))
                    cmd.Parameters.AddWithValue("@PrecioU1O", Convert.ToDecimal(.Cells("PrecioU1O").Value))
                    cmd.Parameters.AddWithValue("@PrecioU2O", Convert.ToDecimal(.Cells("PrecioU2O").Value))
                    cmd.Parameters.AddWithValue("@PrecioU3O", Convert.ToDecimal(.Cells("PrecioU3O").Value))
                    label3.Text = "Ejecutando cambio espere por favor..."
                    label3.Refresh()
                    ' Each row is written on its own. A failure at row k leaves the earlier rows
                    ' already changed, and the Catch then passes the document number to
                    ' EliminarError.
                    cmd.ExecuteNonQuery()
                    Label1.Refresh()
                    Label2.Refresh()
                    label3.Refresh()
                    ' VB's / divides in floating point, and the assignment to Integer rounds. With
                    ' 3 rows the label shows 33, 67 and then 100.
                    Dim Porcentaje As Integer = 100 / rows * (iRow + 1)
                    Label1.Text = .Cells("Descrip").Value & " MODIFICADO"
                    Label2.Text = Porcentaje & "%  Completado"
                    label3.Text = iRow + 1 & " Items con nuevo precio"
                    label3.Refresh()
                    If iRow = rows Then
                        Exit For
                    End If
                End With
            Next
            Btn1.Visible = True
            Btn1.Focus()
            label3.Text = rows & " Items con nuevo precio"
            ' The count returned is the grid row count, not a number of rows reported as changed
            ' by the database.
            Return rows & " Items con nuevo precio"
        Catch ex As Exception
            label3.Text = "Revirtiendo cambios espere un momento por favor..."
            label3.Refresh()
            EliminarError(CodMod, NumeroD, ProdServ.EsServ)
            Btn1.Visible = True
            Btn1.Focus()

            label3.Text = "Error al modificar precios Nro. " & NumeroD & vbCrLf & ex.Message
            Return "Error al modificar precios Nro. " & NumeroD & vbCrLf & ex.Message
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Calls CtrolZ with the same code, number and type first, while the log rows still exist. It
    ''' then deletes every TelrevexControlZ row carrying that document number.
    ''' </summary>
    Public Sub EliminarError(ByRef CodMod_F As String, NumeroZ_F As String, EsServ_F As String)
        CtrolZ(CodMod_F, NumeroZ_F, EsServ_F)
        Conexion()
        Dim queryString As String = ("DELETE FROM TelrevexControlZ WHERE NumeroD=@NumeroD")
        Dim cmd As SqlCommand = New SqlCommand(queryString, cnn)
        ' If swaps Nothing for an empty string, so the parameter always has a value.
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
    ''' <summary>
    ''' Batch counterpart of CambiarPreciosProdServ. The grid becomes one T-SQL script with values
    ''' written as literals. The script runs in a single SERIALIZABLE transaction that takes its own
    ''' document number, logs and updates each row, and commits only when no statement reported an
    ''' error. Success shows Btn1; failure shows a message and Btn2.
    ''' </summary>
    Public Sub CambiarPreciosProdServ2(ByRef EsServ_F As Integer, Dtgv As DataGridView, Panel As Panel, Progres As ProgressBar, Label1 As Label, Label2 As Label, label3 As Label, Btn1 As Button, Btn2 As Button)
        Dim rows As Integer = Dtgv.RowCount
        Progres.Maximum = rows
        Progres.Minimum = 0
        Dim NumErrors As Integer = 0
        Dim InsertControlZ As String = ""
        Dim QyInsertControlZ As String = ""
        Dim InsertControlZServ As String = ""
        Dim QyInsertControlZServ As String = ""
        Panel.Visible = True
        Panel.Enabled = True
        Btn1.Visible = False
        Btn2.Visible = False
        Dtgv.Refresh()
        ' This loop only builds text. The progress bar and the MODIFICADO labels track script
        ' building, and nothing is written to the database until the batch runs after the loop.
        For iRow As Integer = 0 To Dtgv.Rows.Count - 1
            With Dtgv.Rows(iRow)
                Progres.Value = iRow + 1
                'Levanto Variables
                Dim CodItem As String = LiteralTexto(Convert.ToString(.Cells("CodItem").FormattedValue))
                Dim CodModTxt As String = LiteralTexto(CodMod)
                ' LiteralNumero writes decimals with the invariant culture. A value of 12,5 held
                ' under a comma-decimal culture is therefore written as 12.5, which T-SQL reads as
                ' a number.
                Dim CostPro As String = LiteralNumero(.Cells("CostPro").Value)
                Dim CostAct As String = LiteralNumero(.Cells("CostAct").Value)
                Dim CostActO As String = LiteralNumero(.Cells("CostActO").Value)
                Dim Precio1 As String = LiteralNumero(.Cells("Precio1").Value)
                Dim Precio2 As String = LiteralNumero(.Cells("Precio2").Value)
                Dim Precio3 As String = LiteralNumero(.Cells("Precio3").Value)
                Dim PrecioU1 As String = LiteralNumero(.Cells("PrecioU1").Value)
                Dim PrecioU2 As String = LiteralNumero(.Cells("PrecioU2").Value)
                Dim PrecioU3 As String = LiteralNumero(.Cells("PrecioU3").Value)
                Dim Precio1N As String = LiteralNumero(.Cells("Precio1O").Value)
                Dim Precio2N As String = LiteralNumero(.Cells("Precio2O").Value)
                Dim Precio3N As String = LiteralNumero(.Cells("Precio3O").Value)
                Dim PrecioU1N As String = LiteralNumero(.Cells("PrecioU1O").Value)
                Dim PrecioU2N As String = LiteralNumero(.Cells("PrecioU2O").Value)
                Dim PrecioU3N As String = LiteralNumero(.Cells("PrecioU3O").Value)

                ' In the log, the unsuffixed columns take the original values and the N columns
                ' take the new ones. So Precio1N here, read from the Precio1O cell, lands in
                ' Precio1, and the grid's Precio1 lands in Precio1N. This matches the layout used
                ' by CambiarPreciosProdServ. CostPro is written to SAPROD but not recorded in
                ' TelrevexControlZ.
                InsertControlZ = "------------------------------------------------------------------------------------------------------------------------------------
            INSERT TelrevexControlZ (CodMod,CodProd,NumeroD,Precio1,Precio2,Precio3,Precio1N,Precio2N,Precio3N,PrecioU1,PrecioU2,PrecioU3,PrecioU1N,PrecioU2N,PrecioU3N,EsServ,FechaE)
                          VALUES(" & CodModTxt & "," & CodItem & ",@NumeroD," & Precio1N & "," & Precio2N & "," & Precio3N & "," & Precio1 & "," & Precio2 & "," & Precio3 & "," & PrecioU1N & "," & PrecioU2N & "," & PrecioU3N & "," & PrecioU1 & "," & PrecioU2 & "," & PrecioU3 & ",0,FORMAT(GETDATE(),'yyyyMMdd'))
            SET @NUMERRORS=@NUMERRORS+@@ERROR;
            UPDATE SAPROD WITH (ROWLOCK) SET CostPro=" & CostPro & ",Precio1=" & Precio1 & ",Precio2=" & Precio2 & ",Precio3=" & Precio3 & ",PrecioU=" & PrecioU1 & ",PrecioU2=" & PrecioU2 & ",PrecioU3=" & PrecioU3 & ",FechaAct= Getdate() WHERE CodProd=" & CodItem & "
            SET @NUMERRORS=@NUMERRORS+@@ERROR;"
                ' Services variant: SASERV gets only Costo, from the CostAct column as in
                ' CambiarPreciosProdServ, and Precio1 to Precio3, while the unit-price values are
                ' still written to the log with the old and new cost.
                InsertControlZServ = "------------------------------------------------------------------------------------------------------------------------------------
            INSERT TelrevexControlZ (CodMod,CodProd,NumeroD,CostAct,CostActN,Precio1,Precio2,Precio3,Precio1N,Precio2N,Precio3N,PrecioU1,PrecioU2,PrecioU3,PrecioU1N,PrecioU2N,PrecioU3N,EsServ,FechaE)
                          VALUES(" & CodModTxt & "," & CodItem & ",@NumeroD," & CostActO & "," & CostAct & "," & Precio1N & "," & Precio2N & "," & Precio3N & "," & Precio1 & "," & Precio2 & "," & Precio3 & "," & PrecioU1N & "," & PrecioU2N & "," & PrecioU3N & "," & PrecioU1 & "," & PrecioU2 & "," & PrecioU3 & ",1,FORMAT(GETDATE(),'yyyyMMdd'))
            SET @NUMERRORS=@NUMERRORS+@@ERROR;
            UPDATE SASERV WITH (ROWLOCK) SET Costo=" & CostAct & ",Precio1=" & Precio1 & ",Precio2=" & Precio2 & ",Precio3=" & Precio3 & ",FechaAct= Getdate() WHERE CodServ=" & CodItem & "
            SET @NUMERRORS=@NUMERRORS+@@ERROR;"
                ' Product and service fragments are both built for every row, and one of the two
                ' scripts is set aside after the loop.
                QyInsertControlZ &= vbCrLf & InsertControlZ
                QyInsertControlZServ &= vbCrLf & InsertControlZServ
                Label1.Refresh()
                Label2.Refresh()
                label3.Refresh()
                Dim Porcentaje As Integer = 100 / rows * (iRow + 1)
                Label1.Text = .Cells("Descrip").Value & " MODIFICADO"
                Label2.Text = Porcentaje & "%  Completado"
                label3.Text = iRow + 1 & " Items con nuevo precio"
                If iRow = rows Then
                    Exit For
                End If
            End With
        Next
        ' With EsServ_F 0 the product script takes the place of the service one. Any other value
        ' keeps the SASERV script.
        If EsServ_F = 0 Then
            QyInsertControlZServ = QyInsertControlZ
        End If
        ' The document number comes from SP_ADM_PROXCORREL inside the transaction, and every
        ' fragment refers to that @NumeroD. After each statement, @@ERROR is added to @NUMERRORS.
        ' The marker 1004 is set when the number already has log rows. Any positive total rolls
        ' back, otherwise the batch commits, and the closing SELECT reports the total and the
        ' number.
        Dim QueryComplete As String = "SET TRANSACTION ISOLATION LEVEL SERIALIZABLE
BEGIN TRANSACTION PRECIOS
SET DATEFORMAT YMD;
DECLARE  
 @NUMERRORS   INT,          
 @NumeroD VARCHAR(20);
SET @NUMERRORS=0;
    EXEC SP_ADM_PROXCORREL '00000','','NumControlZ',@NumeroD OUTPUT;
    SET @NUMERRORS=@NUMERRORS+@@ERROR;
------------------------------------------------------------------------------------------------------------------------------------
    IF NOT EXISTS(SELECT TOP 1 NumeroD FROM TelrevexControlZ WITH (NOLOCK) WHERE NumeroD=@NumeroD)
        BEGIN
" & QyInsertControlZServ & "
------------------------------------------------------------------------------------------------------------------------------------
        END
    ELSE
      SET  @NUMERRORS=1004;
IF @NUMERRORS>0
    ROLLBACK TRANSACTION PRECIOS;
ELSE
    COMMIT TRANSACTION PRECIOS;
SELECT @NUMERRORS AS ERROR, ISNULL(@NumeroD,'') AS NumeroD;"

        Conexion()
        label3.Text = rows & "Ejecutando cambio de  precios en base de datos"
        label3.Refresh()
        Dim cmd As SqlCommand = New SqlCommand(QueryComplete, cnn)
        Dim tiempo As Integer = 1800
        cmd.CommandType = CommandType.Text
        cmd.CommandTimeout = tiempo
        Try
            ' Only the first row of the result is read. It carries the ERROR total and the
            ' document number.
            Dim dr As SqlDataReader = cmd.ExecuteReader()
            If dr.Read() Then
                ' ERROR arrives as text and is converted to Integer on assignment.
                NumErrors = dr.Item("ERROR").ToString()
                NumeroD = dr.Item("NumeroD").ToString()
            End If
            ' 1004 is the batch's own marker for a number that already has log rows. Any other
            ' positive total gets a generic message. Both go through the Catch, which shows Btn2.
            If NumErrors = 1004 Then Throw New ArgumentException("El documento " & NumeroD & " ya existe revise e intente de nuevo!!!")
            If NumErrors > 0 And NumErrors <> 1004 Then Throw New ArgumentException("Error ejecutando acción en base de datos!!!")
            Btn1.Visible = True
            Btn1.Focus()
            label3.Text = rows & " Items con nuevo precio"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar precios", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Btn2.Visible = True
            Btn2.Focus()
            label3.Text = "Error al cargar precios"
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Converts a cell value to Decimal and formats it with a period as the decimal separator and
    ''' no grouping, for example 1234.5. Nothing becomes 0, while DBNull or non-numeric text throws.
    ''' </summary>
    Private Function LiteralNumero(ByVal Valor As Object) As String
        Return Convert.ToDecimal(Valor).ToString(CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Wraps text in single quotes and doubles any quote inside it, so the result can be spliced
    ''' into T-SQL as a string literal. Nothing becomes ''.
    ''' </summary>
    Private Function LiteralTexto(ByVal Valor As String) As String
        Return "'" & Replace(If(Valor, ""), "'", "''") & "'"
    End Function
End Module
