' Manages which SQL Server the TELREVEX application connects to, and the tables it keeps there. A
' local file under C:\SOLDANEX holds one line per saved connection, with each field passed through
' Encriptacion and joined by "|". MostrarConexiones reads that file into a DataTable, the editing
' methods change its rows, and GuardarTablaEnTxT writes the whole table back. CadConexDLL takes
' the row with Status "1", checks that its server has a TELREVEX database and puts its connection
' string into ConxSQL, which Conexion uses to open the shared cnn. Most SQL methods open cnn
' through Conexion and close it in Finally, and CrearBaseDatos must run before any batch that
' starts with USE TELREVEX.
Imports System.Data.SqlClient
Imports System.IO

Module Conex
    ''' <summary>
    ''' IdVersion holds a dotted version. The version methods drop its dots and use the rest as a
    ''' number, so "1.2.3" becomes 123. CadConexDLL sets PaisAct from the country of the active
    ''' connection row.
    ''' </summary>
    Public conx, PaisAct, IdVersion, Txt_Conex As String
    ''' <summary>
    ''' Shared command that MostrarInstal, MostrarSaconf, MostrarRegionesSaconf and
    ''' MostrarParamInstal reassign. The other methods declare a local cmd that hides this one.
    ''' </summary>
    Public cmd As New SqlClient.SqlCommand
    ''' <summary>
    ''' Shared connection. Conexion replaces it on every call and VerCampoDMXPARAM assigns its own,
    ''' so whichever method ran last decides what cnn holds.
    ''' </summary>
    Public cnn As New SqlConnection
    ''' <summary>
    ''' Read from settings when the module starts. CadConexDLL later overwrites both this field and
    ''' the setting, and Conexion always opens with whatever is stored here at that moment.
    ''' </summary>
    Public ConxSQL As String = My.Settings.ConxSQL
    Public Directorio As String = "C:\SOLDANEX"
    ''' <summary>
    ''' The .dll extension notwithstanding, this is the text file of saved connections: a header
    ''' line of column names, then one line per connection, with each field encrypted separately.
    ''' </summary>
    Public Dir_ConexApp As String = Directorio & "\ConexApp.dll"
    ''' <summary>
    ''' Keeps the first 10 characters of the computer name, trimmed, so a 12-character name keeps
    ''' only its first 10. This value is the key of TelrevexInstal rows.
    ''' </summary>
    Public Estacion As String = Trim(Mid(My.Computer.Name, 1, 10))
    ''' <summary>
    ''' Company logo that MostrarImagenEmpresa loads from SACONF. It is set to Nothing when the
    ''' stored bytes cannot be read as an image.
    ''' </summary>
    Public ImagEmp As Image
    Public MesCurso As String
    ''' <summary>
    ''' Builds a new SqlConnection from ConxSQL, stores it in cnn and opens it. It returns True on
    ''' success. On failure it shows a message and returns False, which leaves cnn unopened. The
    ''' return type is not declared, so the value comes back as Object.
    ''' </summary>
    Function Conexion()
        Try
            cnn = New SqlConnection(ConxSQL)
            cnn.Open()
            Return True
        Catch ex As Exception
            MsgBox("Sin conexión a base de datos", MsgBoxStyle.Information, "Alerta de conexión")
            Return False
        End Try
    End Function
    Sub CrearBaseDatos()
        ' The batch switches to master itself, so it works whatever initial catalog ConxSQL names,
        ' as long as that login may create databases.
        Conexion()
        ' Runs against master and creates TELREVEX only when it is absent, so repeated calls have no
        ' effect.
        Dim cadena As String = "USE [master]
              IF NOT EXISTS (SELECT * FROM sysdatabases WHERE (name = 'TELREVEX')) 
              BEGIN
	          CREATE DATABASE TELREVEX
              END"
        Dim cmd As SqlCommand = New SqlCommand(cadena, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error al Crear Base de Datos", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' Closes only what Conexion managed to open. The same State check ends every SQL
            ' method in this module.
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    Sub CrearTablaParametros()
        Dim Id As New Integer
        ' Implicit String-to-Integer conversion: "1.2.3" becomes "123" and then 123. It runs
        ' before the Try, so a version containing other characters raises its error to the caller
        ' instead of showing a message box.
        Id = Replace(IdVersion, ".", "") 'SE QUITAN LOS PUNTOS Y SE CONVIERTE EN MI IDVERSION
        Conexion()
        ' Creates DMXPARAM only if it is missing, then keeps a single TELREVEX row. An existing row
        ' gets only IdVersion updated, so Serial and FechaI stay as first inserted.
        Dim cadena As String = "IF OBJECT_ID (N'dbo.DMXPARAM', N'U') IS NULL
                 BEGIN
                 CREATE TABLE DMXPARAM(
				 App VARCHAR(60) PRIMARY KEY NOT NULL,
				 Serial VARCHAR(40),
				 IdVersion INT,
				 FechaI DATETIME);
				 END;
				 MERGE DMXPARAM
                 USING (SELECT 'TELREVEX' AS App) AS SRC ON SRC.App = DMXPARAM.App
                 WHEN MATCHED THEN
                 UPDATE SET IdVersion = @IdVersion
                 WHEN NOT MATCHED THEN
                 INSERT (App,Serial,IdVersion,FechaI) VALUES ('TELREVEX',@Serial,@IdVersion,GETDATE());"
        ' There is no USE in this batch, so DMXPARAM is created in the initial catalog of ConxSQL,
        ' not necessarily in TELREVEX.
        Dim cmd As SqlCommand = New SqlCommand(cadena, cnn)
        cmd.Parameters.AddWithValue("@IdVersion", Id)
        ' Stores an empty string as Serial when the setting is Nothing. Serial only matters on
        ' first insert, because the MERGE never updates it.
        cmd.Parameters.AddWithValue("@Serial", If(My.Settings.Serial, ""))
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error al Crear Tabla de parametros", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Creates C:\SOLDANEX, which raises no error if it already exists. Only when the connections
    ''' file is missing does it write a header-only file: the nine column names, each encrypted,
    ''' separated by "|", with no trailing separator or newline. An existing file is never rewritten
    ''' here, so saved connections survive repeated calls. GuardarTablaEnTxT relies on this after
    ''' deleting the file.
    ''' </summary>
    Public Sub CrearDirectorioConexiones()
        Dim Sep As String = "|"
        Try
            My.Computer.FileSystem.CreateDirectory(Directorio)   ' Crea el Directorio de conexiones
            'Vamos a crear el txt de las conexiones
            Dim Columns() As String = Split("Descrip|DesIstan|DesBD|Usuario|Pass|CadConex|Pais|App|Status", "|")
            If Not File.Exists(Dir_ConexApp) Then
                Dim SW As New StreamWriter(Dir_ConexApp)
                'pintamos las columnas
                Dim ind As Integer = Columns.Count - 1
                For p As Integer = 0 To Columns.Count - 1
                    ' Sep becomes empty at the last column, so nine names get eight separators.
                    If p = ind Then
                        Sep = ""
                    End If
                    SW.Write(Encriptacion.Encriptar(Columns(p)) & Sep)
                Next
                SW.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al crear directorio de conexiones", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
        Sep = "|"
    End Sub
    ''' <summary>
    ''' Sets Status to "0" on all active TELREVEX rows. Rows with other App values are written back
    ''' unchanged.
    ''' </summary>
    Sub ModificarStatus()
        Try
            Dim DtCon As DataTable = MostrarConexiones() 'Cargo mi DataTable con todo el contenido de mi TxTConex
            Dim iColstatus As Integer
            'Buscamos el indice de la columna status en nuestro txT
            For Each col As DataColumn In DtCon.Columns
                If col.ColumnName = "Status" Then
                    iColstatus = DtCon.Columns.IndexOf(col)
                End If
            Next

            Dim Filtros() As DataRow
            ' Select returns the matching rows as an array. Editing those rows changes DtCon
            ' itself, which is then saved whole.
            Filtros = DtCon.Select("Status='1' AND App='TELREVEX'")
            For Each filtro As DataRow In Filtros
                filtro.SetField(iColstatus, "0") ' Modificamos status
            Next
            GuardarTablaEnTxT(DtCon) 'Guardamos los cambios en txT
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar Status de conexión", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    Sub CambiarStatusConexActual(ByRef Cadena As String)
        ' Clears every active TELREVEX connection first, so at most one keeps Status "1" after the
        ' match below is set. The file is saved twice, once per step.
        ModificarStatus()
        Try
            ' Reloaded after ModificarStatus saved, so every TELREVEX row in this table already
            ' has Status "0".
            Dim DtCon As DataTable = MostrarConexiones() 'Cargo mi DataTable con todo el contenido de mi TxTConex
            Dim iColstatus As Integer
            'Buscamos el indice de la columna status en nuestro txT
            For Each col As DataColumn In DtCon.Columns
                If col.ColumnName = "Status" Then
                    iColstatus = DtCon.Columns.IndexOf(col)
                End If
            Next

            Dim Filtros() As DataRow
            ' Single quotes in the connection string are doubled to keep the filter expression
            ' valid. When nothing matches, the file is still saved, with no active connection
            ' left.
            Filtros = DtCon.Select("CadConex='" & Replace(Cadena, "'", "''") & "' AND App='TELREVEX'")
            For Each filtro As DataRow In Filtros
                filtro.SetField(iColstatus, "1") ' Modificamos status
            Next
            GuardarTablaEnTxT(DtCon) 'Guardamos los cambios en txT
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al cambiar status conexion", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Upserts the connection typed in Form2, keyed by the connection string built from server,
    ''' database, user and password. A match is updated in place instead of duplicated, and either
    ''' way it becomes the only active TELREVEX row.
    ''' </summary>
    Sub InsertarRegConex()
        ' Statuses are cleared and saved before the reload below, so the row touched here ends up
        ' as the only active TELREVEX row.
        ModificarStatus()
        Try
            Dim DtCon As DataTable = MostrarConexiones()
            ' This is the same format CadConexDLL builds from a row's fields. For example, server
            ' S1, database DB, user U and password P give "Data Source=S1; initial catalog = DB;
            ' user id =U; password =P". Keeping the two formats identical lets CadConex act as the
            ' key.
            Dim ConxHere As String = "Data Source=" & Form2.TextBox1.Text & "; initial catalog = " & Form2.TextBox2.Text & "; user id =" & Form2.TextBox3.Text & "; password =" & Form2.TextBox4.Text
            Dim index As New Integer
            Dim IsFind As New Integer
            ' index counts the rows passed before the match. Without a match it ends equal to the
            ' row count and is not used.
            For Each fila As DataRow In DtCon.Rows
                If CStr(fila("CadConex")) = ConxHere And CStr(fila("App")) = "TELREVEX" Then
                    IsFind = 1
                    Exit For
                End If
                index += 1
            Next
            If IsFind > 0 Then
                ' CadConex is not rewritten here because it already equals ConxHere.
                With DtCon.Rows(index)
                    .Item("Descrip") = Form2.TextBox5.Text
                    .Item("DesIstan") = Form2.TextBox1.Text
                    .Item("DesBD") = Form2.TextBox2.Text
                    .Item("Usuario") = Form2.TextBox3.Text
                    .Item("Pass") = Form2.TextBox4.Text
                    .Item("Pais") = Form2.ComboBox1.Text
                    .Item("App") = "TELREVEX"
                    .Item("Status") = "1"
                End With
            Else
                ' A new row gets every one of the nine columns, so GuardarTablaEnTxT writes no
                ' DBNull-derived empty fields for it.
                Dim NewRow As DataRow = DtCon.NewRow()
                NewRow("Descrip") = Form2.TextBox5.Text
                NewRow("DesIstan") = Form2.TextBox1.Text
                NewRow("DesBD") = Form2.TextBox2.Text
                NewRow("Usuario") = Form2.TextBox3.Text
                NewRow("Pass") = Form2.TextBox4.Text
                NewRow("CadConex") = ConxHere
                NewRow("Pais") = Form2.ComboBox1.Text
                NewRow("App") = "TELREVEX"
                NewRow("Status") = "1"
                DtCon.Rows.Add(NewRow)
            End If
            GuardarTablaEnTxT(DtCon)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al insertar registro de conexión", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes a header line of column names, then one line per row. Each field is encrypted on its
    ''' own and joined with a plain "|" so MostrarConexiones can split before decrypting. When the
    ''' table has no rows the file is made anew with the header alone.
    ''' </summary>
    Public Sub GuardarTablaEnTxT(ByRef DataTable As DataTable)
        Try
            If DataTable.Rows.Count > 0 Then
                ' Opening a StreamWriter on an existing path replaces the contents, so every save
                ' rewrites the whole file from this table.
                Using SW As New StreamWriter(Dir_ConexApp)
                    ' Header: every column except the last is followed by "|", and the last is
                    ' followed by a newline.
                    For i As Integer = 0 To DataTable.Columns.Count - 2
                        SW.Write(Encriptacion.Encriptar(DataTable.Columns.Item(i).ColumnName) & "|")
                    Next
                    SW.Write(Encriptacion.Encriptar(DataTable.Columns.Item(DataTable.Columns.Count - 1).ColumnName) & Environment.NewLine)

                    ' Every row except the last ends with a newline, and the last row below gets
                    ' none. Splitting in MostrarConexiones therefore yields no empty trailing
                    ' line. With two rows and nine columns the file has three lines and 27
                    ' encrypted data fields.
                    For i As Integer = 0 To DataTable.Rows.Count - 2
                        For j As Integer = 0 To DataTable.Columns.Count - 2
                            SW.Write(Encriptacion.Encriptar(DataTable.Rows(i)(j).ToString) & "|")
                        Next
                        SW.Write(Encriptacion.Encriptar(DataTable.Rows(i)(DataTable.Columns.Count - 1).ToString) & Environment.NewLine)

                    Next
                    For j As Integer = 0 To DataTable.Columns.Count - 2
                        SW.Write(Encriptacion.Encriptar(DataTable.Rows(DataTable.Rows.Count - 1)(j).ToString) & "|")
                    Next
                    SW.Write(Encriptacion.Encriptar(DataTable.Rows(DataTable.Rows.Count - 1)(DataTable.Columns.Count - 1).ToString))
                End Using
            Else
                ' When the file is recreated, its header comes from the fixed list in
                ' CrearDirectorioConexiones, not from this table's columns.
                File.Delete(Dir_ConexApp)
                CrearDirectorioConexiones()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al guardar Tabla en TxT_Conex", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the current version, without dots, into the TELREVEX row of DMXPARAM. For example,
    ''' "1.2.3" is sent as the string "123" and SQL Server converts it for the INT column. When the
    ''' row is missing, nothing is updated and no message appears.
    ''' </summary>
    Sub CambiarVersion()
        Conexion()
        Dim Id, CambiaVersion As String
        Id = Replace(IdVersion, ".", "")
        CambiaVersion = "UPDATE DMXPARAM SET IdVersion=@IdVersion WHERE App='TELREVEX'"
        Dim cmd As SqlCommand = New SqlCommand(CambiaVersion, cnn)
        cmd.Parameters.AddWithValue("@IdVersion", If(Id, ""))
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error al guardar versión", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Stores one less than the current version. This is the same value MostrarParamInstal gives a
    ''' new row, for example 122 for "1.2.3".
    ''' </summary>
    Sub ResetVersion()
        Conexion()
        Dim Id As New Integer
        Dim ResetVersion As String
        ' The conversion runs before the Try, so an IdVersion that is not digits and dots fails
        ' outside the message box.
        Id = Replace(IdVersion, ".", "")
        ResetVersion = "UPDATE DMXPARAM SET IdVersion=@IdVersion WHERE App='TELREVEX'"
        Dim cmd As SqlCommand = New SqlCommand(ResetVersion, cnn)
        cmd.Parameters.AddWithValue("@IdVersion", Id - 1)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error al hacer reset versión", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Reads the whole connections file and rebuilds it as a DataTable of strings: the first line
    ''' gives the column names, and each later line gives one row. It returns Nothing without a
    ''' message when the file is absent, and Nothing after a message on any other failure. A
    ''' header-only file, as CrearDirectorioConexiones writes it, gives an empty table with the nine
    ''' columns.
    ''' </summary>
    Public Function MostrarConexiones() As DataTable
        Try
            Dim con As String = String.Empty
            Dim Lineas() As String
            Dim dt As New DataTable()
            If File.Exists(Dir_ConexApp) Then 'Verificamos que exista el archivo
                con = File.ReadAllText(Dir_ConexApp)
            Else
                Return Nothing
            End If
            ' Splits on the platform newline, which matches what GuardarTablaEnTxT writes between
            ' lines.
            Lineas = con.Split({Environment.NewLine}, StringSplitOptions.None)
            'For para dar formato a los nombres de las columnas
            For i As Integer = 0 To Lineas(0).Split("|").Length - 1
                ' Fields are split on "|" before decrypting, so the encrypted text of a field must
                ' never contain "|".
                Dim ColName As String = Encriptacion.Desencriptar(Lineas(0).Split("|")(i))
                dt.Columns.Add(ColName) 'Se agregan las columnas
            Next
            ' CargarDt Contiene el nombre de las Columnas y se Recorren desde la Línea 1 para insertar nombres y datos de las Filas 
            'Entramos al For con el número total de las líneas
            For i As Integer = 1 To Lineas.Length - 1
                Dim NewRow As DataRow = dt.NewRow()   'Acá creamos una nueva fila basada en la estructura de nuestra tabla
                'Entramos al For con el número total de valores que se han separado por el Pipe
                For j As Integer = 0 To Lineas(i).Split("|").Length - 1
                    'Este IF se cumplirá cuando la posición en la que vamos sea menor o igual a la cantidad de columnas de nuestra tabla
                    If j <= dt.Columns.Count - 1 Then
                        NewRow.Item(j) = Encriptacion.Desencriptar(Lineas(i).Split("|")(j)) 'Se va llenando datos en nuestra nueva fila
                    Else
                        Throw New Exception("El número de columnas en fila " & i & "es mayor que la cantidad de columnas en el encabezado.")
                    End If
                Next
                dt.Rows.Add(NewRow) 'Se van agregando al Datatable las filas nuevas
            Next
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar conexiones", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' ToTable returns a new table holding only the TELREVEX rows, so edits made to the result are
    ''' not saved to the file.
    ''' </summary>
    Function MostrarConexionesAPP() As DataTable
        Dim Dv As DataView
        Try
            Dim DtCon As DataTable = MostrarConexiones()
            Dv = New DataView(DtCon)
            Dv.RowFilter = "App='TELREVEX'"
            Return Dv.ToTable
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar conexión activa", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the TELREVEX rows whose CadConex equals Cadena.Cadena. A match needs exactly the
    ''' string format used by InsertarRegConex and CadConexDLL.
    ''' </summary>
    Function MostrarConeXActiva(ByVal Cadena As Propiedades) As DataTable
        Dim Dv As DataView
        Try
            Dim DtCon As DataTable = MostrarConexiones()
            Dv = New DataView(DtCon)
            Dv.RowFilter = "CadConex ='" & Replace(Cadena.Cadena, "'", "''") & "' AND App='TELREVEX'"
            Return Dv.ToTable
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar conexión activa", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the TELREVEX rows marked active as a separate copy. CadConexDLL uses only the first
    ''' of them.
    ''' </summary>
    Function MostrarConexEstatus1() As DataTable
        Dim Dv As DataView
        Try
            Dim DtCon As DataTable = MostrarConexiones()
            Dv = New DataView(DtCon)
            Dv.RowFilter = "Status ='1' AND App='TELREVEX'"
            Return Dv.ToTable
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al mostrar conexión activa", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Sub ModificarEmpConex()
        Try
            ' Writes Form2.TextBox5 as the description of the matching rows and saves the file.
            ' Form2.Label7 supplies the database name to look for.
            Dim DtCon As DataTable = MostrarConexiones() 'Cargo mi DataTable con todo el contenido de mi TxTConex
            Dim iColDescrip As Integer
            'Buscamos el indice de la columna Descrip en nuestro txT
            For Each col As DataColumn In DtCon.Columns
                If col.ColumnName = "Descrip" Then
                    iColDescrip = DtCon.Columns.IndexOf(col)
                End If
            Next

            Dim Filtros() As DataRow
            ' Renames every TELREVEX connection whose database name equals Form2.Label7, whatever its
            ' server.
            Filtros = DtCon.Select("DesBD='" & Replace(Form2.Label7.Text, "'", "''") & "' AND App='TELREVEX'")
            For Each filtro As DataRow In Filtros
                filtro.SetField(iColDescrip, Form2.TextBox5.Text) ' Modificamos descripción
            Next
            GuardarTablaEnTxT(DtCon) 'Guardamos los cambios en txT
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar Nombre de conexión", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    Sub BorrarConexion()
        Dim cs As String
        Try
            ' Each selected grid row reloads the file, removes every TELREVEX entry with that
            ' connection string, and saves before the next row. This way several selected rows are
            ' all removed.
            If Form3.Conexiones.SelectedRows.Count > 0 Then
                ' Goes through every grid row and checks Selected on each. Each removal is saved
                ' to the file before the next selected row is handled.
                For i As Integer = 0 To Form3.Conexiones.Rows.Count - 1
                    If Form3.Conexiones.Rows(i).Selected Then
                        cs = Convert.ToString(Form3.Conexiones.Rows(i).Cells("CadConex").Value)
                        Dim dt As DataTable = MostrarConexiones()
                        ' Select returns an array, so removing rows while looping over it does not
                        ' disturb the loop.
                        For Each row As DataRow In dt.Select("CadConex ='" & Replace(cs, "'", "''") & "' AND App='TELREVEX'")
                            dt.Rows.Remove(row)
                        Next
                        dt.AcceptChanges()
                        ' When the last connection is removed, GuardarTablaEnTxT finds no rows and
                        ' recreates a header-only file.
                        GuardarTablaEnTxT(dt)
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al eliminar registro de conexión", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops TelrevexInstal when a primary key on a column named IP exists, or when the table lacks
    ''' EsServidor, then recreates it empty. Existing workstation rows are lost in those cases;
    ''' otherwise an existing table is kept as is.
    ''' </summary>
    Sub CrearTablaInstalaciones()
        Conexion()
        ' USE TELREVEX requires CrearBaseDatos to have run on this server first. The first check
        ' matches a primary-key column named IP in any table the information schema shows.
        Dim cadena As String = "USE TELREVEX 
                 IF EXISTS(
                 Select c.column_name as 'COLUMN_NAME' from information_schema.table_constraints t
                 inner join information_schema.key_column_usage c on t.constraint_name = c.constraint_name
                 where t.constraint_type = 'primary key' AND C.COLUMN_NAME='IP')
                 BEGIN
                   DROP TABLE TelrevexInstal;
                 END;
				 IF OBJECT_ID (N'dbo.TelrevexInstal', N'U') IS NOT NULL
				 BEGIN
				 IF NOT EXISTS(SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS
                               WHERE TABLE_NAME = 'TelrevexInstal' AND COLUMN_NAME = 'EsServidor')
				 BEGIN
                   DROP TABLE TelrevexInstal;
                 END;
				 END;
                 IF OBJECT_ID (N'dbo.TelrevexInstal', N'U') IS NULL
                 CREATE TABLE TelrevexInstal(
                 CodPC INT IDENTITY(1,1) PRIMARY KEY NOT NULL, 
                 Estacion VARCHAR(60), 
                 IP VARCHAR(40),
				 EsServidor INT,
                 Estatus INT)"
        Dim cmd As SqlCommand = New SqlCommand(cadena, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error al Crear Tabla de TelrevexInstal", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Asks the connected server for its machine name through SERVERPROPERTY('MachineName'). It
    ''' returns "" when no row comes back, and Nothing after a message on failure.
    ''' </summary>
    Function NombreServSQL() As String
        Try
            Conexion()
            Dim NomServ As String = ""
            Dim cadena As String = "SELECT SERVERPROPERTY('MachineName') AS Servidor"
            Dim cmd As SqlCommand = New SqlCommand(cadena, cnn)
            Dim Rd As SqlDataReader = cmd.ExecuteReader
            If Rd.Read Then
                NomServ = Rd("Servidor").ToString
            End If
            Return NomServ
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error comprobando nombre de servidor", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

    Sub InsertarRegInstal()
        Dim NombreServidor As String
        ' The server name is read first, on its own connection that NombreServSQL closes. Conexion
        ' then opens a fresh connection for the MERGE.
        NombreServidor = NombreServSQL()
        Conexion()
        ' EsServidor is '1' only when the server machine name equals Estacion exactly. For
        ' example, "SRV01" against "SRV01" gives '1', and "SRV01" against "PC07" gives '0'. A new
        ' workstation is inserted with Estatus '0'. The next call finds its row and sets Estatus
        ' '1', along with the current IP and EsServidor.
        Dim Cadena As String = "USE TELREVEX
				  DECLARE @NOMSERV AS VARCHAR(40)
				  DECLARE @NOMESTA AS VARCHAR(40)
				  DECLARE @ESSERVID AS VARCHAR(1)
				  SET @NOMESTA= @Estacion
				  SET @NOMSERV= @Servidor
				  IF @NOMSERV=@NOMESTA 
				  BEGIN
				  SET @ESSERVID='1'
				  END
				  ELSE
				  BEGIN
				  SET @ESSERVID='0'
				  END;
                  MERGE TelrevexInstal
                  USING (SELECT @NOMESTA AS Estacion) AS SRC ON SRC.Estacion = TelrevexInstal.Estacion
                  WHEN MATCHED THEN
                  UPDATE SET IP = @IpAct, Estatus = '1', EsServidor=@ESSERVID
                  WHEN NOT MATCHED THEN
                  INSERT (Estacion,IP,EsServidor,Estatus) VALUES (@NOMESTA,@IpNueva,@ESSERVID,'0');"
        Dim cmd As SqlCommand = New SqlCommand(Cadena, cnn)
        cmd.Parameters.AddWithValue("@Estacion", If(Estacion, ""))
        cmd.Parameters.AddWithValue("@Servidor", If(NombreServidor, ""))
        ' MiIp is called once for each parameter. @IpAct is used only by the update branch and
        ' @IpNueva only by the insert branch.
        cmd.Parameters.AddWithValue("@IpAct", If(Email_Installer.MiIp(), ""))
        cmd.Parameters.AddWithValue("@IpNueva", If(Email_Installer.MiIp(), ""))
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error al Insertar Instalación", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the TelrevexInstal rows for this workstation's Estacion, or Nothing after a message
    ''' on failure.
    ''' </summary>
    Public Function MostrarInstal() As DataTable
        Try
            Conexion()
            cmd = New SqlCommand("USE TELREVEX
                                  Select * from TelrevexInstal Where Estacion=@Estacion")
            cmd.Parameters.AddWithValue("@Estacion", If(Estacion, ""))
            cmd.Connection = cnn
            ' ExecuteNonQuery returns -1 for a SELECT, which VB reads as True. The adapter then
            ' runs the same query again to fill the table.
            If cmd.ExecuteNonQuery Then
                Using Data As New DataTable
                    Using adp As New SqlDataAdapter(cmd)
                        adp.Fill(Data)
                        Return Data
                    End Using
                End Using
            End If
            Return Nothing
        Catch ex As Exception
            MsgBox("Error al ejecutar Query Mostrar Instal", MsgBoxStyle.Information, "Alerta de comando")
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Fills a table with every SACONF row from the database that ConxSQL names as initial catalog.
    ''' CadConexDLL reads NroSerial from the first row.
    ''' </summary>
    Public Function MostrarSaconf() As DataTable 'Método para mostrar los datos de SACONF 
        Try
            Conexion()
            cmd = New SqlCommand("Select * from SACONF")
            cmd.Connection = cnn
            If cmd.ExecuteNonQuery Then
                Using Data As New DataTable
                    Using adp As New SqlDataAdapter(cmd)
                        adp.Fill(Data)
                        MostrarSaconf = Data
                    End Using
                End Using
            End If
        Catch ex As Exception
            MsgBox("Error al ejecutar Query Mostrar SACONF", MsgBoxStyle.Information, "Alerta de comando")
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

    ' Muestra un solo campo del SACONF
    Function VerCampoSaconf(ByRef Nombre_Campo As String) As String
        ' Comprobando si hay conexión
        Conexion()

        Dim VALOR As String = ""
        Dim CADENA As String = "SELECT * FROM SACONF"
        Dim CMD As New SqlCommand(CADENA, cnn)

        Try
            ' Reads the named column of SACONF's first row. With no row the result is "". A
            ' missing column or a DBNull value raises an error, which the Catch turns into a
            ' message and Nothing.
            Dim DR As SqlDataReader = CMD.ExecuteReader
            If DR.Read Then
                VALOR = DR(Nombre_Campo)
            End If
            Return VALOR
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al consultar campo SACONF", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Opens its own connection from Cadena_F and assigns it to the shared cnn, which is closed
    ''' afterwards. A missing TELREVEX row returns "", and any failure returns Nothing without a
    ''' message.
    ''' </summary>
    Function VerCampoDMXPARAM(ByRef Nombre_Campo As String, Cadena_F As String) As String

        Try

            cnn = New SqlConnection(Cadena_F)
            cnn.Open()

            Dim VALOR As String = ""
            Dim CADENA As String = "SELECT * FROM DMXPARAM WHERE App='TELREVEX'"
            Dim CMD As New SqlCommand(CADENA, cnn)

            ' Same read as VerCampoSaconf, but on DMXPARAM's TELREVEX row. For example,
            ' Nombre_Campo "IdVersion" with a stored 123 returns "123".
            Dim DR As SqlDataReader = CMD.ExecuteReader
            If DR.Read Then
                VALOR = DR(Nombre_Campo)
            End If

            Return VALOR
        Catch ex As Exception
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Turns SACONF's region codes into their descriptions. The left joins keep every SACONF row
    ''' even when a code has no match, and IsNull turns each missing description into ''.
    ''' </summary>
    Public Function MostrarRegionesSaconf() As DataTable
        Try
            Conexion()
            cmd = New SqlCommand("SELECT 
                                  IsNull(B.Descrip,'') Pais,
                                  IsNull(C.Descrip,'') Estado,
                                  IsNull(D.Descrip,'') Ciudad,
                                  IsNull(E.Descrip,'') Municipio 
                                  FROM SACONF A 
                                  Left Join SAPAIS B On A.Pais = B.Pais 
                                  Left Join SAESTADO C On A.Estado = C.Estado 
                                  Left Join SACIUDAD D On A.Ciudad = D.Ciudad 
                                  Left Join SAMUNICIPIO E On A.Municipio = E.Municipio")
            cmd.Connection = cnn
            If cmd.ExecuteNonQuery Then
                Using Data As New DataTable
                    Using adp As New SqlDataAdapter(cmd)
                        adp.Fill(Data)
                        MostrarRegionesSaconf = Data
                    End Using
                End Using
            End If
        Catch ex As Exception
            MsgBox("Error al mostrar regiones de SACONF", MsgBoxStyle.Information, "Alerta de comando")
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

    Public Function MostrarParamInstal() As DataTable
        Dim Id As New Integer
        Try
            ' The conversion is inside the Try here, so a malformed IdVersion shows the message
            ' and returns Nothing.
            Id = Replace(IdVersion, ".", "")
            Conexion()
            ' One batch ensures that DMXPARAM and its TELREVEX row exist and ends with the SELECT
            ' that feeds the adapter. The batch runs twice, once through ExecuteNonQuery and again
            ' through Fill, but its IF guards make the second run change nothing.
            cmd = New SqlCommand("IF OBJECT_ID (N'dbo.DMXPARAM', N'U') IS NULL
                                  BEGIN
                                  CREATE TABLE DMXPARAM(
	 			                  App VARCHAR(60) PRIMARY KEY NOT NULL,
	 			                  Serial VARCHAR(40),
	 			                  IdVersion INT,
	 			                  FechaI DATETIME);
		  		                  END;
                                  IF NOT EXISTS(SELECT * FROM DMXPARAM WHERE App='TELREVEX')
                                  INSERT INTO DMXPARAM (App,Serial,IdVersion,FechaI) VALUES ('TELREVEX',@Serial,@IdVersion,GETDATE());
                                  SELECT * FROM DMXPARAM WHERE App='TELREVEX';")
            cmd.Parameters.AddWithValue("@Serial", If(My.Settings.Serial, ""))
            ' A new TELREVEX row starts at the current version minus one, e.g. 122 for "1.2.3". An
            ' existing row is left unchanged.
            cmd.Parameters.AddWithValue("@IdVersion", Id - 1)
            cmd.Connection = cnn
            If cmd.ExecuteNonQuery Then
                Using Data As New DataTable
                    Using adp As New SqlDataAdapter(cmd)
                        adp.Fill(Data)
                        MostrarParamInstal = Data
                    End Using
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ejecutar Query Mostrar DMXPARAM", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

    Sub MostrarMesCurso()
        ' Reads MesCurso from SACONF's first row, expected as year digits followed by month
        ' digits. For "202403", Año is "2024" and Mes goes from "03" to "MARZO", while the setting
        ' receives the raw "202403".
        Conexion()
        Dim Cadena As String = "select MesCurso from SACONF"
        Dim cmd As SqlCommand = New SqlCommand(Cadena, cnn)
        Try
            Dim rd As SqlDataReader = cmd.ExecuteReader
            If rd.Read Then
                Dim Valor As String = rd("MesCurso").ToString
                Dim Año As String = Mid(Valor, 1, 4)
                Dim Mes As String = Mid(Valor, 5, 2)
                If Mes = "01" Then
                    Mes = "ENERO"
                ElseIf Mes = "02" Then
                    Mes = "FEBRERO"
                ElseIf Mes = "03" Then
                    Mes = "MARZO"
                ElseIf Mes = "04" Then
                    Mes = "ABRIL"
                ElseIf Mes = "05" Then
                    Mes = "MAYO"
                ElseIf Mes = "06" Then
                    Mes = "JUNIO"
                ElseIf Mes = "07" Then
                    Mes = "JULIO"
                ElseIf Mes = "08" Then
                    Mes = "AGOSTO"
                ElseIf Mes = "09" Then
                    Mes = "SEPTIEMBRE"
                ElseIf Mes = "10" Then
                    Mes = "OCTUBRE"
                ElseIf Mes = "11" Then
                    Mes = "NOVIEMBRE"
                ElseIf Mes = "12" Then
                    Mes = "DICIEMBRE"
                End If
                ' Without a SACONF row, the setting keeps its previous value.
                My.Settings.MesCurso = Valor
                My.Settings.Save()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al consultar mes en curso", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Loads the Imagen bytes from SACONF's first row into ImagEmp. Any failure, such as a DBNull
    ''' or bytes that are not an image, sets ImagEmp to Nothing with no message. Without a row,
    ''' ImagEmp keeps its previous value.
    ''' </summary>
    Sub MostrarImagenEmpresa()
        Try
            Conexion()
            Dim cadena As String = "Select * From saconf"
            Dim cmd As SqlCommand = New SqlCommand(cadena, cnn)
            Dim rd As SqlDataReader = cmd.ExecuteReader
            If rd.Read Then
                Dim buffer() As Byte = CType(rd("Imagen"), Byte())
                Using stream As New MemoryStream(buffer)
                    ImagEmp = Image.FromStream(stream)
                End Using
            End If
        Catch ex As Exception
            ImagEmp = Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds the connection string from the first TELREVEX row with Status "1". It is kept only when
    ''' the TELREVEX database exists on that server; otherwise the result is Nothing. The result
    ''' replaces ConxSQL, which every later Conexion call uses.
    ''' </summary>
    Function CadConexDLL() As String
        Dim CadConex As String = ""
        Try
            If File.Exists(Dir_ConexApp) = True Then
                Dim Istance, BdIstance, Usuario, Pass, Descripcion, Pais As String
                Dim DtConex As DataTable = MostrarConexEstatus1()
                'Función para Validar conexion
                If DtConex.Rows.Count = 0 Then
                    CadConex = Nothing
                    GoTo Siguiente2
                End If

                Istance = DtConex.Rows(0)("DesIstan").ToString
                BdIstance = DtConex.Rows(0)("DesBD").ToString
                Usuario = DtConex.Rows(0)("Usuario").ToString
                Pass = DtConex.Rows(0)("Pass").ToString
                Descripcion = DtConex.Rows(0)("Descrip").ToString
                Pais = DtConex.Rows(0)("Pais").ToString
                ' The company description and country are saved before the database check. They
                ' therefore change even when the check later rejects the row.
                My.Settings.EmpAct = Descripcion
                My.Settings.PaisAct = Pais
                PaisAct = Pais
                My.Settings.Save()
                CadConex = "Data Source=" & Istance & "; initial catalog = " & BdIstance & "; user id =" & Usuario & "; password =" & Pass
                ' A separate connection tests the row, so cnn is not touched. If Open throws, the
                ' Catch returns Nothing before ConxSQL is changed.
                Dim VCnn As New SqlConnection
                VCnn.ConnectionString = CadConex
                VCnn.Open()
                Dim cadena As String = "USE MASTER
                                         SELECT NAME FROM sysdatabases WHERE (name = 'TELREVEX')"
                Dim cmd2 As SqlCommand = New SqlCommand(cadena, VCnn)
                Dim dr As SqlDataReader = cmd2.ExecuteReader

                If dr.Read Then
                    CadConex = CadConex
                Else
                    CadConex = Nothing
                End If
                VCnn.Close()
            Else
                CadConex = Nothing
            End If
Siguiente2:
            ' From here, Nothing is stored in ConxSQL and in the settings whenever no usable row
            ' was found.
            ConxSQL = CadConex
            My.Settings.ConxSQL = CadConex
            My.Settings.Save()
            ' In VB a Nothing string equals "", so this block runs only for a validated string. It
            ' reads SACONF through the new ConxSQL. If SACONF is empty, Rows(0) fails into the
            ' Catch, which returns Nothing even though ConxSQL has already been updated.
            If CadConex <> "" Then
                Dim dts As DataTable = MostrarSaconf()
                Dim Serial As String = dts.Rows(0).Item("NroSerial").ToString
                My.Settings.LicenSaintClient = Serial
                My.Settings.Save()
            End If
            Return CadConex
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error Actualizando Cadena Conex.dll", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


End Module
