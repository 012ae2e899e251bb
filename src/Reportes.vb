' Prints reports through one of two native libraries and prepares the files and database objects
' they need. ImprimirRPT reads the login from the first row of MostrarConexEstatus1(), builds the
' connection string each library expects, and chooses a library by comparing IdVersion with
' V_SaintRep. CrearDierctDllReport copies the libraries to the fixed paths the Declare statements
' load from. CREATE PROCEDURE fails when the procedure already exists, so BorrarProcSP_ADDTOGRA
' must run before CrearProcSP_ADDTOGRA.
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.IO
Module Reportes

    Public CNX_Report1 As String
    Public CNX_Report2 As String

    ''' <summary>
    ''' Both declarations bind the same entry point, ImprimirRPT, from two different library files.
    ''' Each file is loaded on its first call, and strings are passed as ANSI because that is the
    ''' Declare default.
    ''' </summary>
    Public Declare Function ImprimirRPT_V1 Lib "C:\SOLDANEX\PrnReports_V1.dll" Alias "ImprimirRPT" (ByVal sConecction As String, ByVal sTypeRep As String, ByVal sFormatName As String,
                    ByVal sPrinter As String, ByVal sCopy As String, ByVal sfldnames As String, ByVal sfldvalues As String,
                    ByVal sOperadores As String, ByVal sDevice As String) As Integer
    Public Declare Function ImprimirRPT_V2 Lib "C:\SOLDANEX\PrnReports_V2.dll" Alias "ImprimirRPT" (ByVal sConecction As String, ByVal sTypeRep As String, ByVal sFormatName As String,
                    ByVal sPrinter As String, ByVal sCopy As String, ByVal sfldnames As String, ByVal sfldvalues As String,
                    ByVal sOperadores As String, ByVal sDevice As String) As Integer

    Public RutReportEmail As String = "C:\SOLDANEX\ReportEmail\Report_TELREVEX\"
    ''' <summary>
    ''' ImprimirRPT compares the IdVersion value against this threshold.
    ''' </summary>
    Public V_SaintRep As Integer = 9000602

    Sub ImprimirRPT(ByVal sTypeRep As String, ByVal sFormatName As String, ByVal sPrinter As String, ByVal sCopy As String, ByVal sfldnames As String, ByVal sfldvalues As String, ByVal sOperadores As String, ByVal sDevice As String)

        Dim Versn As Integer
        Dim Deconex As String
        Dim DesBD As String
        Dim Usuario As String
        Dim Password As String


        Versn = VerCampoSaconf("IdVersion")

        ' Only the first row is read, so the table needs at least one row; otherwise Rows(0)
        ' throws IndexOutOfRangeException.
        Dim tabla As DataTable = MostrarConexEstatus1()
        Deconex = tabla.Rows(0).Item("DesIstan").ToString
        DesBD = tabla.Rows(0).Item("DesBD").ToString
        Usuario = tabla.Rows(0).Item("Usuario").ToString
        Password = tabla.Rows(0).Item("Pass").ToString
        Dim descrp As String = tabla.Rows(0).Item("Descrip").ToString
        Dim pais As String = tabla.Rows(0).Item("Pais").ToString

        Dim cnx As String = "Data Source=" & Deconex & "; initial catalog = " & DesBD & "; user id =" & Usuario & "; password =" & Password

        ' CNX_Report1 is a provider-prefixed key=value string for the first library. CNX_Report2
        ' lists the server, database, user and password separated by semicolons and ends with Yes,
        ' for the second library. Both stay in the module fields after the call.
        CNX_Report1 = "Provider= Sqlncli11.1;" & cnx
        CNX_Report2 = Deconex & ";" & DesBD & ";" & Usuario & ";" & Password & ";" & "Yes"

        ' For example, IdVersion 9000601 goes to ImprimirRPT_V1, while 9000602 or higher goes to
        ' ImprimirRPT_V2; each library gets only its own string.
        If Versn < V_SaintRep Then
            ImprimirRPT_V1(CNX_Report1, sTypeRep, sFormatName, sPrinter, sCopy, sfldnames, sfldvalues, sOperadores, sDevice)
        Else
            ImprimirRPT_V2(CNX_Report2, sTypeRep, sFormatName, sPrinter, sCopy, sfldnames, sfldvalues, sOperadores, sDevice)
        End If

    End Sub
    Sub CrearDierctDllReport()

        Dim DllReport1 As String = Application.StartupPath & "\PrnReports_V1.dll"
        Dim DllReport2 As String = Application.StartupPath & "\PrnReports_V2.dll"

        Dim DllReporte1 As String = "C:\SOLDANEX\PrnReports_V1.dll"
        Dim DllReporte2 As String = "C:\SOLDANEX\PrnReports_V2.dll"

        ' Creating this path also creates the folder above it that receives the libraries, so
        ' File.Copy has a destination. CreateDirectory does nothing if the path already exists.
        My.Computer.FileSystem.CreateDirectory(RutReportEmail)

        ' A library is copied only when the program folder has it and the target does not, so a
        ' file already at the target is left as it is.
        If System.IO.File.Exists(DllReport1) = True Then
            If System.IO.File.Exists(DllReporte1) = False Then
                System.IO.File.Copy(DllReport1, DllReporte1)
            End If
        End If
        If System.IO.File.Exists(DllReport2) = True Then
            If System.IO.File.Exists(DllReporte2) = False Then
                System.IO.File.Copy(DllReport2, DllReporte2)
            End If
        End If
    End Sub
    '.'.'.'.'.'.'.'..''.'.'.'.'.'.'.'.'.'.'.'..''.'.'.'.'.'.'.'.'.''.'.'..'..''.'.'..'..''.'.'.'..'.''.'..'.
    Sub BorrarProcSP_ADDTOGRA()

        Conexion()
        ' Checking sysobjects by name first lets the batch finish quietly when the procedure is
        ' absent.
        Dim SP_ADDTOGRA As String = "IF EXISTS (SELECT * FROM sysobjects WHERE name='SP_ADDTOGRA') 
    BEGIN
        DROP PROCEDURE [dbo].[SP_ADDTOGRA]
    END"
        Dim command As New SqlCommand(SP_ADDTOGRA, cnn)
        Try
            command.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al borrar SP ADDTOGRA", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try

    End Sub
    Sub CrearProcSP_ADDTOGRA()

        Conexion()
        ' For an existing object named @tname, the procedure replaces its SATABL and SAFIEL rows.
        ' It adds one table row with @alias, then one field row per column, using the column name
        ' as the alias, the CASE list for the type label (unlisted codes become dtString), and
        ' fixed T/F flags. For a name not found it only prints a message.
        Dim SP_ADDTOGRA As String = "CREATE PROCEDURE [dbo].[SP_ADDTOGRA]
	               @tname varchar(80), 
	               @alias varchar(80)
WITH ENCRYPTION
    AS BEGIN
        SET NOCOUNT ON 
        IF EXISTS (SELECT * FROM SYSOBJECTS WHERE NAME=@tname) 
            BEGIN
		            DELETE SATABL WHERE TableName=@tname 
		            DELETE SAFIEL WHERE TableName=@tname
		            INSERT INTO SATABL (tablename, tablealias) VALUES (@tname, @alias) 
		            INSERT INTO SAFIEL 
		            (TableName, FieldName, FieldAlias, DataType, Selectable, Searchable,Sortable, AutoSearch, Mandatory) 
		            (SELECT 
                      A.Name As TableName,
		              B.Name As FieldName,
		              B.Name As FieldAlias,
	                  Case B.XType 
			                When 56  Then 'dtLongInt'
				            When 58  Then 'dtDateTime'
				            When 106 Then 'dtDouble'
				            When 62  Then 'dtDouble'
				            When 167 Then 'dtString'
				            When 61  Then 'dtDateTime'
				            When 35  Then 'dtMemo'
				            When 52  Then 'dtInteger'
				            When 34  Then 'dtGraphic'
				            When 165 Then 'dtBlob'
				            Else 'dtString'
				            End As DataType, 
			          'T' Selectable, 
			          'T' Searchable, 
			          'T' Sortable, 
			          'F' AutoSearch, 
			          'F' Mandatory 
		            FROM SysObjects A, syscolumns B WHERE A.id=B.id and A.name=@tname) 
            END
            ELSE
                PRINT 'OBJETO NO EXISTE . . .'
    END;"
        Dim command As New SqlCommand(SP_ADDTOGRA, cnn)
        ' Errors, such as the procedure already existing, appear in a message box and are not
        ' rethrown, so the caller carries on either way.
        Try
            command.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear SP ADDTOGRA", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try

    End Sub
End Module
