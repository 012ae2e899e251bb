''' <summary>The first login on a new company database installs the program; a rerun changes nothing.</summary>
Public Class InstalacionTests
    Private Const Pregunta As String = "¿Desea actualizar a la nueva versión 1.3.7?"

    ''' <summary>Row counts of every table and view of the company database, plus the rows of the program's own tables.</summary>
    Private Function Foto(bd As String) As String
        Dim sb As New Text.StringBuilder
        For Each r As DataRow In Consultar(bd, "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES ORDER BY TABLE_NAME").Rows
            sb.AppendLine(r(0) & "=" & Valor(bd, "SELECT COUNT(*) FROM " & r(0)).ToString)
        Next
        For Each t In {"TelrevexMod ORDER BY CodMod", "TelrevexPerMod ORDER BY CodNivel, CodMod", "DMXPARAM", "TelrevexVisorProd"}
            For Each r As DataRow In Consultar(bd, "SELECT * FROM " & t).Rows
                sb.AppendLine(String.Join("|", r.ItemArray))
            Next
        Next
        Return sb.ToString
    End Function

    <Fact>
    Public Sub PrimerIngreso_InstalaTodo_YReinstalarNoCambiaNada()
        Dim bd = NuevaEmpresa(instalar:=False)
        Ingresar("001", actualizar:=True)

        Assert.True(Visto(Pregunta))
        Assert.True(Formularios.Form11.Visible)
        ' Only the question and the licence stand-in's refusals: no step of the install failed.
        Assert.Empty(Mensajes.Where(Function(m) m <> Mensajes(0) AndAlso Not m.Contains("Licencia")))
        Assert.Equal(1, CInt(Valor("master", "SELECT COUNT(*) FROM sysdatabases WHERE name = 'TELREVEX'")))
        Dim tablas = Consultar(bd, "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).ToUpper).ToList
        For Each t In {"DMXPARAM", "TELREVEXMOD", "TELREVEXPERMOD", "TELREVEXPERLOG", "TELREVEXEMAIL", "TELREVEXCONTROLZ",
                       "TELREVEXCONFIGFACTOR", "TELREVEXTASASDIA", "TELREVEXCONFIGMASIVO", "TELREVEXVISORPROD"}
            Assert.Contains(t, tablas)
        Next
        Assert.Equal(2, CInt(Valor("TELREVEX", "SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME IN ('TelrevexInstal', 'TelrevexAudi')")))
        Assert.Equal(7, CInt(Valor(bd, "SELECT COUNT(*) FROM TelrevexMod")))
        ' Levels 1 and 2 get every module except Licenciamiento, kept for level 1; level 3 none.
        Assert.Equal("1:7/7,2:6/7,3:0/7", String.Join(",", Consultar(bd, "SELECT CodNivel, SUM(Resp), COUNT(*) FROM TelrevexPerMod GROUP BY CodNivel ORDER BY CodNivel").Rows _
            .Cast(Of DataRow).Select(Function(r) r(0) & ":" & r(1) & "/" & r(2))))
        Assert.Equal(137, CInt(Valor(bd, "SELECT IdVersion FROM DMXPARAM WHERE App = 'TELREVEX'")))
        Assert.Equal(5, CInt(Valor(bd, "SELECT COUNT(*) FROM SAFORM WHERE FormatName LIKE '% TELREVEX'")))

        ' A right changed since then must survive the reinstall that a version reset starts.
        Ejecutar(bd, "UPDATE TelrevexPerMod SET Resp = 0 WHERE CodNivel = 2 AND CodMod = 1")
        Dim antes = Foto(bd)
        Conex.ResetVersion()
        Mensajes.Clear()
        Ingresar("001", actualizar:=True)
        Assert.True(Visto(Pregunta))
        Assert.Equal(antes, Foto(bd))
    End Sub
End Class
