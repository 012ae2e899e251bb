' Holds module-wide fields that any part of the program can read or set, plus three routines that
' work on the SACORRELSIS counter table through the shared connection cnn. PROXCORREL reads a
' named counter and left-pads it with zeros to the width LongCorrel reads from the LenCorrel row.
' Reading and advancing are separate calls, so a caller that takes a number must call
' AUMENTARPROXCORREL itself. Each routine calls Conexion() first and closes cnn in its Finally
' block.
Imports System.Data.SqlClient
Module PreciosUnit
    ''' <summary>
    ''' Every field except RespExit is a String, so the quantities, costs and prices kept here are
    ''' text and stay Nothing until assigned.
    ''' </summary>
    Public CodInstancia As String
    Public CodNuevaInst As String
    Public CodIVA As String
    Public Deposito As String
    Public CodUbic As String
    Public CodUbic2 As String
    Public CodigoProd As String
    Public CodItem As String
    Public CodigoServ As String
    Public CodSerial As String
    Public Cantidad As String
    Public CantidadU As String
    Public CantEmpaq As String
    Public CantidadParte As String
    Public NroUnico As String
    Public CodigoParte As String
    Public ParteEsServ As String
    Public NroLote As String
    Public DepoLote As String
    Public CostoLote As String
    Public CostoLoteU As String
    Public Prec1Lote As String
    Public Prec2Lote As String
    Public Prec3Lote As String
    Public Prec1LoteU As String
    Public Prec2LoteU As String
    Public Prec3LoteU As String
    Public UbicLote As String
    Public EsUnidad As String
    Public NroLinea As String
    Public TipoCargo As String
    Public UnidadMedida As String
    Public UnidadMedidaU As String
    Public Referencia As String
    Public TipoInst As String
    Public RespExit As Integer
    Public DescripCajaText As String
    Public CodAlte As String
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Function LongCorrel() As Integer
        ' Returns the width from the LenCorrel row, or 0 when the row is missing or the read
        ' fails; a width of 0 makes PROXCORREL add no padding.
        Conexion()
        Dim Longitud As Integer = 0
        Dim SQL As String = "SELECT valueInt FROM SACORRELSIS where FieldName='LenCorrel'"
        Dim cmd3 As New SqlCommand(SQL, cnn)
        Dim RsCorrel As SqlDataReader
        Try
            RsCorrel = cmd3.ExecuteReader
            If RsCorrel.Read() Then
                Longitud = RsCorrel("valueInt").ToString
            End If
            Return Longitud
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ver longitud de correlativo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Longitud
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Function
    Function PROXCORREL(ByRef FieldName As String) As String
        ' LongCorrel runs before Conexion() because its Finally block closes cnn, so the
        ' connection has to be opened again afterwards.
        Dim LenCorrel As Integer = LongCorrel()
        Conexion()
        Dim Correl As String = ""
        Dim SQL As String = "SELECT ValueInt FROM SACORRELSIS WHERE FieldName=@FieldName"
        Dim cmd3 As New SqlCommand(SQL, cnn)
        ' A Nothing field name is sent as an empty string, so the parameter always has a value.
        cmd3.Parameters.AddWithValue("@FieldName", If(FieldName, ""))
        Dim RsCorrel As SqlDataReader
        Try
            RsCorrel = cmd3.ExecuteReader
            If RsCorrel.Read() Then
                Correl = RsCorrel("ValueInt")
            End If
            ' With width 6 and ValueInt 42 this gives 000042, while 1234567 comes back unchanged;
            ' with no matching row it gives 000000.
            Correl = Correl.PadLeft(LenCorrel, "0"c)
            Return Correl
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error proximo correlativo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Function
    Sub AUMENTARPROXCORREL(ByRef FieldName As String)
        Conexion()
        ' The increment happens inside SQL, so no read is needed here; a FieldName with no row
        ' updates nothing and raises no error.
        Dim SQL As String = "UPDATE SACORRELSIS SET ValueInt=ValueInt+1 WHERE FieldName=@FieldName"
        Dim cmd3 As New SqlCommand(SQL, cnn)
        cmd3.Parameters.AddWithValue("@FieldName", If(FieldName, ""))
        Try
            cmd3.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al modificar SACORRELSIS", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub

End Module
