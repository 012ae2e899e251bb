' Creates an audit table, adds entries to it, and reads it back newest first, either whole or for
' a date range. CrearTablaAuditoria must have run before InsertarRegAudi or either reader can
' succeed, since none of those create the table. Each method calls Conexion(), works on the shared
' cnn, and closes cnn in Finally; the readers also reuse the shared cmd. Errors go to a message
' box and are not rethrown, and the readers then return Nothing.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient

''' <summary>
''' Audit log kept in the TELREVEX database. Every statement switches to it with USE, so the log stays
''' there whatever database cnn points at, and Empresa records which company a row came from.
''' </summary>
Module Auditoria

    Public TipoReg As String
    Public Resultado As String
    Public Sub CrearTablaAuditoria()
        Conexion()
        ' The CREATE runs only when OBJECT_ID finds no such user table. The ALTER COLUMN then runs
        ' on every call, even right after creation, and resizes Usuario to VARCHAR(10) in a table
        ' made earlier with another width. ALTER COLUMN without NOT NULL leaves the column
        ' nullable.
        Dim TableAudi = "USE TELREVEX
                 IF OBJECT_ID (N'dbo.TelrevexAudi', N'U') IS NULL
				 BEGIN
                 Create Table TelrevexAudi( 
                 NroCaso int IDENTITY (1, 1) PRIMARY KEY NOT NULL,
                 Usuario Varchar(10),
				 Estacion Varchar(40),
				 FechaCaso Datetime,
				 Caso Varchar(MAX),
				 NroDocument Varchar(40),
				 NroDocAfect Varchar(40),
                 Modulo Varchar(40),
                 Empresa Varchar(60))
				 END;
				 IF OBJECT_ID (N'dbo.TelrevexAudi', N'U') IS NOT NULL
                 ALTER TABLE TelrevexAudi ALTER COLUMN Usuario VARCHAR(10);"
        Dim cmd2 = New SqlClient.SqlCommand(TableAudi, cnn)
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla de conexión", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub

    Public Sub InsertarRegAudi(ByVal Usuario As Propiedades, ByVal Caso As Propiedades, ByVal NumeroD As Propiedades, ByVal NumeroN As Propiedades, ByVal Modulo As Propiedades)
        Conexion()
        ' FechaCaso comes from GETDATE() on the server, so entries follow the server clock rather
        ' than the station's.
        Dim StrAuditi = "Use TELREVEX
                 Insert Into TelrevexAudi (Usuario,Estacion,FechaCaso,Caso,NroDocument,NroDocAfect,Modulo,Empresa) Values(
                 @Usuario,
                 @Estacion, 
                 GETDATE(),
                 @Caso,
                 @NumeroD,
                 @NumeroN,
                 @Modulo,
                 @Empresa)"
        Dim cmd2 = New SqlClient.SqlCommand(StrAuditi, cnn)
        ' Each value comes from the like-named property of a separate Propiedades argument.
        ' Appending "" turns Nothing into an empty string; AddWithValue given Nothing would send
        ' no value, and the INSERT would fail for a missing parameter.
        cmd2.Parameters.AddWithValue("@Usuario", Usuario.Usuario & "")
        cmd2.Parameters.AddWithValue("@Estacion", Estacion & "")
        cmd2.Parameters.AddWithValue("@Caso", Caso.Caso & "")
        cmd2.Parameters.AddWithValue("@NumeroD", NumeroD.NumeroD & "")
        cmd2.Parameters.AddWithValue("@NumeroN", NumeroN.NumeroN & "")
        cmd2.Parameters.AddWithValue("@Modulo", Modulo.Modulo & "")
        cmd2.Parameters.AddWithValue("@Empresa", My.Settings.EmpAct & "")
        Try
            cmd2.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Registro de Auditoria", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub

    Public Function MostrarAudi() As DataTable
        Try
            Conexion()
            cmd = New SqlClient.SqlCommand("Use TELREVEX
                                  SELECT * FROM TelrevexAudi ORDER BY FechaCaso DESC")
            cmd.Connection = cnn
            ' For a SELECT, ExecuteNonQuery returns -1, which converts to True, so this branch
            ' runs whenever the query does not throw. Fill then runs the same command a second
            ' time to load the rows.
            If cmd.ExecuteNonQuery() Then
                Using Dt_Audi As New DataTable
                    Using Da_Audi As New SqlClient.SqlDataAdapter(cmd)
                        Da_Audi.Fill(Dt_Audi)
                        Return Dt_Audi
                    End Using
                End Using
            End If
            Return Nothing
        Catch ex As Exception
            MsgBox("Error al ejecutar Query MostrarAuditoria!", MsgBoxStyle.Exclamation, "Alerta de comando")
            ' Callers get Nothing on any error and must check for it before using the result.
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

    Public Function MostrarAudiFiltrado(ByVal Fdesde As Propiedades, ByVal Fhasta As Propiedades) As DataTable
        Try
            Conexion()
            cmd = New SqlClient.SqlCommand("Use TELREVEX
                                  SELECT * FROM TelrevexAudi WHERE FechaCaso between @Desde AND @Hasta ORDER BY FechaCaso DESC")
            ' The time suffixes stretch the day-only inputs so BETWEEN starts at midnight of the
            ' first day and reaches the last instant of the last.
            cmd.Parameters.AddWithValue("@Desde", Fdesde.Fdesde & " 00:00")
            ' The suffix is .997 rather than .999 because datetime stores thousandths in steps of
            ' about 3 ms. It would round .999 up to midnight of the next day and pull that day's
            ' first entries into the range.
            cmd.Parameters.AddWithValue("@Hasta", Fhasta.Fhasta & " 23:59:59.997")
            cmd.Connection = cnn
            If cmd.ExecuteNonQuery() Then
                Using Dt_Audi As New DataTable
                    Using Da_Audi As New SqlClient.SqlDataAdapter(cmd)
                        Da_Audi.Fill(Dt_Audi)
                        Return Dt_Audi
                    End Using
                End Using
            End If
            Return Nothing
        Catch ex As Exception
            MsgBox("Error al ejecutar Query MostrarAuditoria!", MsgBoxStyle.Exclamation, "Alerta de comando")
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

End Module
