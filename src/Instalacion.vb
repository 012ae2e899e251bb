Imports System.IO
''' <summary>
''' Folders the program uses and the install/upgrade run that Form1 starts when the executable is
''' newer than DMXPARAM.IdVersion.
''' </summary>
Module Instalacion

    Public Sub CrearDirectorios()
        Try
            ' Creates any missing parent folders and does nothing when the folder already exists.
            My.Computer.FileSystem.CreateDirectory(Directorio)
            My.Computer.FileSystem.CreateDirectory(RutReportEmail)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al crear directorios", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes report folders that earlier versions left under ReportEmail; only names starting
    ''' with Report_TELREVEX are touched and the current RutReportEmail is kept.
    ''' </summary>
    Public Sub Eliminar_Directorios_Versiones_Ant()
        ' Built with a backslash, so Raiz is the ReportEmail folder only on paths that use that
        ' separator.
        Dim Raiz As String = Directorio & "\ReportEmail"
        Try
            If Not Directory.Exists(Raiz) Then Exit Sub
            ' Only direct children of Raiz are matched; deeper folders with the same prefix are
            ' not searched.
            For Each Dir As String In Directory.GetDirectories(Raiz, "Report_TELREVEX*")
                ' Full paths without a trailing separator, so "X\" and "X" compare equal. The
                ' comparison is ordinal, so case counts.
                If Path.GetFullPath(Dir).TrimEnd("\"c, "/"c) <> Path.GetFullPath(RutReportEmail).TrimEnd("\"c, "/"c) Then
                    ' Deletes the folder with everything inside it.
                    Directory.Delete(Dir, True)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al eliminar directorios de versiones anteriores", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs every setup step in dependency order: the TELREVEX database before the tables kept
    ''' there, tables before the rows, views and procedures that use them, SP_ADDTOGRA before the
    ''' report formats. Each step reports its own errors. CambiarVersion runs last.
    ''' </summary>
    Public Sub Programar(Barra As ProgressBar, Texto As Label, Panel As Panel)
        ' List order is execution order, so a new step goes after everything it depends on. The
        ' lambda reads Estacion when the step runs.
        Dim Pasos As New List(Of Tuple(Of String, Action)) From {
            Tuple.Create(Of String, Action)("Creando base de datos TELREVEX", AddressOf CrearBaseDatos),
            Tuple.Create(Of String, Action)("Creando tabla de parámetros", AddressOf CrearTablaParametros),
            Tuple.Create(Of String, Action)("Creando tabla de instalaciones", AddressOf CrearTablaInstalaciones),
            Tuple.Create(Of String, Action)("Creando tabla de módulos", AddressOf CrearTablaModulos),
            Tuple.Create(Of String, Action)("Creando tabla de permisos", AddressOf CrearTablaPermisoModulos),
            Tuple.Create(Of String, Action)("Creando tabla de permisos de estación", AddressOf CrearTablaPermisoLog),
            Tuple.Create(Of String, Action)("Insertando módulos", AddressOf InsertarModulos),
            Tuple.Create(Of String, Action)("Limpiando tabla temporal", AddressOf BorrarTablaTemporal),
            Tuple.Create(Of String, Action)("Insertando permisos por nivel", AddressOf InsertarNivelSuperUsuario),
            Tuple.Create(Of String, Action)("Creando tabla de auditoría", AddressOf CrearTablaAuditoria),
            Tuple.Create(Of String, Action)("Creando tabla de correo", AddressOf CrearTablaEmail),
            Tuple.Create(Of String, Action)("Actualizando tablas Saint", AddressOf CajaDeActualizaciones),
            Tuple.Create(Of String, Action)("Creando tabla ControlZ", AddressOf CrearTablaControlZ),
            Tuple.Create(Of String, Action)("Creando configuración factor", AddressOf CrearTablaCofigFactor),
            Tuple.Create(Of String, Action)("Creando tabla de tasas", AddressOf CrearTablaTasas),
            Tuple.Create(Of String, Action)("Creando configuración masivo", AddressOf CrearTablaCofigMasivo),
            Tuple.Create(Of String, Action)("Creando configuración visor", AddressOf CrearTablaConfVistaProd),
            Tuple.Create(Of String, Action)("Actualizando configuración visor", AddressOf ActualizarTablaConfVistaProdAct),
            Tuple.Create(Of String, Action)("Registrando estación en visor", Sub() InsertarTelrevexVisorProd(Estacion)),
            Tuple.Create(Of String, Action)("Borrando vistas anteriores", AddressOf BorrarVistaActualizacion),
            Tuple.Create(Of String, Action)("Borrando vista de códigos de barra", AddressOf BorrarVistaCodBarras),
            Tuple.Create(Of String, Action)("Creando vista de códigos de barra", AddressOf CrearVistaCodBarras),
            Tuple.Create(Of String, Action)("Borrando procedimiento de reportes", AddressOf BorrarProcSP_ADDTOGRA),
            Tuple.Create(Of String, Action)("Creando procedimiento de reportes", AddressOf CrearProcSP_ADDTOGRA),
            Tuple.Create(Of String, Action)("Creando reportes", AddressOf CrearReportesTELREVEX),
            Tuple.Create(Of String, Action)("Copiando librerías de reportes", AddressOf CrearDierctDllReport),
            Tuple.Create(Of String, Action)("Actualizando versión", AddressOf CambiarVersion)}
        Panel.Visible = True
        Barra.Minimum = 0
        ' One unit per step, 27 in all, so the bar is full after the last step.
        Barra.Maximum = Pasos.Count
        Barra.Value = 0
        For Each Paso In Pasos
            Texto.Text = Paso.Item1 & " . . ."
            ' The loop runs on the UI thread without processing messages, so without Refresh the
            ' label would not repaint between steps.
            Panel.Refresh()
            ' An exception escaping a step ends the loop before CambiarVersion runs.
            Paso.Item2.Invoke()
            Barra.Value += 1
            Barra.Refresh()
        Next
        ' Shows the version that CambiarVersion has just recorded.
        Texto.Text = "Versión " & IdVersion & " instalada"
        Panel.Refresh()
    End Sub

End Module
