''' <summary>
''' Product and warehouse lookups that each build a SQL Server query from optional filters, run it
''' on the connection set up by Conexion() and return the rows as a DataTable. Empty filter
''' arguments drop their WHERE clause, but every parameter is still added, and a Nothing argument is
''' sent as an empty string. On any exception the caller sees a message box and gets Nothing back.
''' </summary>
Module Maestro_Productos
    Public DT_PROD As New DataTable

#Region "Búsqueda general para decantar resultados"
    Function BuscarCodProd(ByRef Filtro_F As String, CodUbic_F As String, BusqExac As Integer) As DataTable
        Dim Str_sql As String = ""
        Dim WhereBusq As String = ""
        Dim WhereBusqParc As String = ""
        Dim WhereUbi As String = ""
        If BusqExac = 1 Then
            WhereBusq = "AND (
				    A.CodProd LIKE @Filtro OR A.Refere   LIKE @Filtro OR B.CodAlte  LIKE @Filtro OR 
				    A.Descrip LIKE @Filtro OR A.Descrip2 LIKE @Filtro OR A.Descrip3 LIKE @Filtro) "
        Else
            WhereBusqParc = "AND (
				    A.CodProd LIKE @Filtro + '%' OR A.Refere   LIKE @Filtro + '%' OR B.CodAlte  LIKE @Filtro + '%' OR 
				    A.Descrip LIKE @Filtro + '%' OR A.Descrip2 LIKE @Filtro + '%' OR A.Descrip3 LIKE @Filtro + '%') "
        End If
        ' This tests the location table joined through SAEXIS, so a product with no stock row for
        ' that location is dropped.
        If CodUbic_F <> "" Then WhereUbi = "AND D.CodUbic =@CodUbic "
        ' The join to SACODBAR skips barcodes equal to the product code. Products with several
        ' alternate codes or locations repeat, and GROUP BY folds them back to one row per product
        ' and location.
        Str_sql = "SET DATEFORMAT YMD
        SELECT A.CodProd,A.Descrip,C.PuestoI,C.CodUbic
            FROM SAPROD A        WITH (NOLOCK)
            LEFT JOIN SACODBAR B WITH (NOLOCK) ON B.CodAlte<>B.CodProd AND B.CodProd=A.CodProd
            LEFT JOIN SAEXIS C   WITH (NOLOCK) ON C.CodProd=A.CodProd 
            LEFT JOIN SADEPO D   WITH (NOLOCK) ON D.CodUbic=C.CodUbic
        WHERE A.Activo=1 " & WhereBusq & WhereBusqParc & WhereUbi & "
             GROUP BY A.CodProd,A.Descrip,C.PuestoI,C.CodUbic"

        Conexion()
        Try
            Dim CmdSql As New SqlClient.SqlCommand(Str_sql, cnn)
            CmdSql.Parameters.AddWithValue("@Filtro", If(Filtro_F, ""))
            CmdSql.Parameters.AddWithValue("@CodUbic", If(CodUbic_F, ""))
            ' ExecuteNonQuery runs the batch once before Fill runs it again. Its count is read as
            ' a Boolean, so any nonzero result, including the -1 that SQL Server reports for a
            ' SELECT, takes the fill branch.
            If CmdSql.ExecuteNonQuery Then
                Using Dtbl As New DataTable
                    Using Dadp As New SqlClient.SqlDataAdapter(CmdSql)
                        Dadp.Fill(Dtbl)
                        Return Dtbl
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Mostrar productos en visor", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region


    Function MostrarProductosVisor(ByRef CodProd_F As String, CodUbic_F As String) As DataTable
        Dim Str_sql As String = ""
        Dim WhereProd As String = ""
        Dim WhereUbic As String = ""
        If CodProd_F <> "" Then WhereProd = "AND P.CodProd=@CodProd "
        ' The single parameter inside IN is one value, so this matches exactly one location code.
        If CodUbic_F <> "" Then WhereUbic = "AND B.CodUbic IN(@CodUbic) "
        ' MtoTax is 0 for exempt products and for products with no SATAXPRD row, otherwise the tax
        ' amount. Products with several stock, image or tax rows come back once per combination.
        Str_sql = "SELECT 
				P.CodProd,P.Descrip,
				P.Precio1,P.Precio2,P.Precio3,
				P.PrecioI1,P.PrecioI2,P.PrecioI3,
				P.PrecioU PrecioU1,P.PrecioU2,P.PrecioU3,
				P.PrecioIU1,P.PrecioIU2,P.PrecioIU3,
                P.Existen,P.ExUnidad,
				P.Unidad,P.UndEmpaq,P.CantEmpaq,
				IIF(P.EsExento=1,0,ISNULL(E.Monto,0)) MtoTax,
				P.EsEmpaque,P.EsExento,
				P.Refere,P.Marca,P.CodInst,C.Descrip DesInsta,
				B.PuestoI,B.CodUbic,D.Imagen
	FROM SAPROD P        WITH (NOLOCK)
	LEFT JOIN SAEXIS   B WITH (NOLOCK) ON B.CodProd=P.CodProd
	LEFT JOIN SAINSTA  C WITH (NOLOCK) ON C.CodInst=P.CodInst  
    LEFT JOIN SAIPRD   D WITH (NOLOCK) ON D.CodProd=P.CodProd
	LEFT JOIN SATAXPRD E WITH (NOLOCK) ON E.CodProd=P.CodProd
	WHERE P.Activo=1 " & WhereProd & WhereUbic

        Conexion()
        Try
            Dim CmdSql As New SqlClient.SqlCommand(Str_sql, cnn)
            CmdSql.Parameters.AddWithValue("@CodProd", If(CodProd_F, ""))
            CmdSql.Parameters.AddWithValue("@CodUbic", If(CodUbic_F, ""))
            If CmdSql.ExecuteNonQuery Then
                Using Dtbl As New DataTable
                    Using Dadp As New SqlClient.SqlDataAdapter(CmdSql)
                        Dadp.Fill(Dtbl)
                        Return Dtbl
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Mostrar productos en visor", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    Function MostrarDepositos(ByRef CodUbic_F As String, Filtro_F As String) As DataTable
        Dim WhereDeposito As String = ""
        Dim WhereCriterio As String = ""
        If CodUbic_F <> "" Then WhereDeposito = "AND CodUbic=@CodUbic "
        ' The filter is a prefix match on either the code or the description.
        If Filtro_F <> "" Then WhereCriterio = "AND (CodUbic LIKE @Filtro + '%' OR Descrip LIKE @Filtro + '%') "

        Try
            Conexion()
            ' WHERE (1=1) lets either optional AND clause be appended without checking whether it
            ' is the first. The second column replaces Descrip with "code - description" for
            ' display. This method uses the shared cmd rather than a local command.
            cmd = New SqlClient.SqlCommand("SELECT CodUbic,CodUbic +' - '+ Descrip Descrip FROM SADEPO WHERE (1=1) " & WhereDeposito & WhereCriterio)
            cmd.Connection = cnn
            cmd.Parameters.AddWithValue("@CodUbic", If(CodUbic_F, ""))
            cmd.Parameters.AddWithValue("@Filtro", If(Filtro_F, ""))
            If cmd.ExecuteNonQuery Then
                Using DT As New DataTable
                    Using DA As New SqlClient.SqlDataAdapter(cmd)
                        DA.Fill(DT)
                        Return DT
                    End Using
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al MostrarImpuestos", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
End Module
