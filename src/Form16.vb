''' <summary>
''' Loads a single row of bulk configuration flags into nine toggle controls and saves them back
''' when Button1 is clicked. On load it sets the Spanish culture, applies the custom regional
''' settings, then reads the row through Maestro_Masivo.MostrarConfigMasivo. On save, each toggle is
''' written as 1 or 0 into a shared Maestro_Factor field before Maestro_Masivo.ModificarConfiMasivo
''' is called, so all nine fields are set first.
''' </summary>
Public Class Form16
    Private Sub Form16_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The culture is set first so the custom regional call that follows runs with es-ES
        ' already in place.
        Application.CurrentCulture = New System.Globalization.CultureInfo("es-ES")
        Call Utilitarios.Configuracion_Regional_Personalizado()

        VerConfiguracion()
    End Sub
    Sub VerConfiguracion()
        Dim dt As DataTable = Maestro_Masivo.MostrarConfigMasivo()
        ' With no rows, the toggles keep their designer defaults; with several rows, only the
        ' first is read.
        If dt.Rows.Count > 0 Then
            ' Any value other than the text "1", such as "0", empty text or a DBNull (whose
            ' ToString is empty), gives False.
            Cost1.Value = If(dt.Rows(0)("EsCostAct").ToString = "1", True, False)
            Cost2.Value = If(dt.Rows(0)("EsCostPro").ToString = "1", True, False)
            Cost3.Value = If(dt.Rows(0)("EsCostAnt").ToString = "1", True, False)

            P1.Value = If(dt.Rows(0)("EsPrecio1").ToString = "1", True, False)
            P2.Value = If(dt.Rows(0)("EsPrecio2").ToString = "1", True, False)
            P3.Value = If(dt.Rows(0)("EsPrecio3").ToString = "1", True, False)

            PU1.Value = If(dt.Rows(0)("EsPrecioU1").ToString = "1", True, False)
            PU2.Value = If(dt.Rows(0)("EsPrecioU2").ToString = "1", True, False)
            PU3.Value = If(dt.Rows(0)("EsPrecioU3").ToString = "1", True, False)
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Each toggle maps True to 1 and False to 0, which matches the "1" test used when loading.
        If P1.Value = True Then
            Maestro_Factor.EsPrecio1 = 1
        Else
            Maestro_Factor.EsPrecio1 = 0
        End If
        If P2.Value = True Then
            Maestro_Factor.EsPrecio2 = 1
        Else
            Maestro_Factor.EsPrecio2 = 0
        End If
        If P3.Value = True Then
            Maestro_Factor.EsPrecio3 = 1
        Else
            Maestro_Factor.EsPrecio3 = 0
        End If

        If PU1.Value = True Then
            Maestro_Factor.EsPrecioU1 = 1
        Else
            Maestro_Factor.EsPrecioU1 = 0
        End If
        If PU2.Value = True Then
            Maestro_Factor.EsPrecioU2 = 1
        Else
            Maestro_Factor.EsPrecioU2 = 0
        End If
        If PU3.Value = True Then
            Maestro_Factor.EsPrecioU3 = 1
        Else
            Maestro_Factor.EsPrecioU3 = 0
        End If

        If Cost1.Value = True Then
            Maestro_Factor.EsCostAct = 1
        Else
            Maestro_Factor.EsCostAct = 0
        End If
        If Cost2.Value = True Then
            Maestro_Factor.EsCostPro = 1
        Else
            Maestro_Factor.EsCostPro = 0
        End If
        If Cost3.Value = True Then
            Maestro_Factor.EsCostAnt = 1
        Else
            Maestro_Factor.EsCostAnt = 0
        End If
        ' Runs only after all nine fields are assigned, and the form closes straight after without
        ' checking the outcome.
        Call Maestro_Masivo.ModificarConfiMasivo()
        Close()
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        ' Closes without writing any toggle state.
        Close()
    End Sub

End Class
