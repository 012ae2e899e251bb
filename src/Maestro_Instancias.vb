Imports System.Data.SqlClient
Module Maestro_Instancias

    ''' <summary>
    ''' Follows SAINSTA's InsPadre links down from CodInst_F. Returns the codes of the instance and
    ''' all its descendants joined by "." and, after "|", their descriptions joined by ", ", e.g.
    ''' "10.12.15|ROPA, CAMISAS, PANTALONES". After an error only the code itself comes back.
    ''' </summary>
    Public Function VerInstanciasPadresHijos(ByRef CodInst_F As String) As String
        Dim Codigos As New List(Of String) From {Trim(CodInst_F)}
        Dim Descrip As New List(Of String)
        Try
            Conexion()
            Dim dt As New DataTable
            Using da As New SqlDataAdapter("SELECT CodInst,InsPadre,Descrip FROM SAINSTA", cnn)
                da.Fill(dt)
            End Using
            Dim i As Integer = 0
            While i < Codigos.Count
                For Each fila As DataRow In dt.Rows
                    Dim Cod As String = Trim(fila("CodInst").ToString)
                    If Cod = Codigos(i) Then Descrip.Add(Trim(fila("Descrip").ToString))
                    If Trim(fila("InsPadre").ToString) = Codigos(i) AndAlso Not Codigos.Contains(Cod) Then Codigos.Add(Cod)
                Next
                i += 1
            End While
            Return String.Join(".", Codigos) & "|" & String.Join(", ", Descrip)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ver instancias", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Trim(CodInst_F) & "|"
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Function

End Module
