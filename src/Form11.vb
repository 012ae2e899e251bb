' Serves as a menu form: on load it turns a set of licence day counts into a message and an
' enabled or disabled button state, then shows and stacks only the panels whose module permission
' is "1". Each of the seven modules has two buttons that lead to the same target form. A click
' re-checks that module's permission, plays a navigation sound, shows the target form and hides
' this one. Paired buttons also share hover colours, so pointing at one recolours its partner.
' Load runs the licence checks first and the panel layout last, and closing this form also closes
' Form1.
Imports System.ComponentModel
Imports System.Globalization

Public Class Form11
    ''' <summary>
    ''' Gathers all licence figures up front and then picks exactly one outcome, so each helper is
    ''' called once per load whatever branch is taken.
    ''' </summary>
    Private Sub Form11_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set before any other call so that everything after it on this thread formats and parses
        ' dates and numbers as es-ES.
        Application.CurrentCulture = New CultureInfo("es-ES")
        ' FechaSaint is state held outside this form; it is assigned here, before the day counts
        ' are read.
        FechaSaint = VerFechaSaint()
        Dim DiasVenc As Integer = DiasLic()
        Dim DiasSinVali As Integer = DiasSinValidar()
        Dim DiasApi As Integer = DiasLicApi()
        Dim Tiplic As Integer = TipoLic()
        ' Fires only when the count is exactly 15, not 15 or more, and it runs before and apart
        ' from the branch below, so it can happen alongside any outcome.
        If DiasSinVali = 15 Then
            InsertarReg()
        End If
        ' The first matching test wins. An expired count (zero or negative) is checked before
        ' anything else, so an expired licence is disabled even when the other counts are fine.
        If DiasVenc <= 0 Then
            Desactivar()
            MsgBox("Licencia TELREVEX Vencida Llame a su representante Saint para su activación!!!", vbCritical)
        ElseIf DiasVenc <= 30 And DiasVenc >= 1 And Tiplic = 1 Then
            MsgBox("Su Licencia cuenta con " & DiasVenc & " dias para su vencimiento" & vbCr & "Llame a su representante Saint para su recarga!!!", vbInformation)
        ElseIf DiasSinVali >= 30 Then
            Desactivar()
            MsgBox("Licencia con mas de 30 dias sin validar" & vbCr & "Presione Licenciamiento y valide", vbInformation)
        ElseIf DiasApi <= 0 Then
            Desactivar()
            MsgBox("Licencia Saint Vencida Llame a su representante Saint para su activación!!!", vbCritical)
        Else
            ' Buttons are enabled only when no earlier condition matched.
            Activar()
        End If
        ' Layout runs after every branch, so panel visibility depends on permissions alone and not
        ' on licence state.
        OculBTN()
    End Sub
    ''' <summary>
    ''' Hides each module panel the user has no permission for, then stacks the visible ones top to
    ''' bottom and grows the form to fit them.
    ''' </summary>
    Public Sub OculBTN()
        ' CaMay is the form height to use for the next visible panel and Alt is the vertical step
        ' between panels. Both grow by 50 for each panel placed, starting at height 95 and y = 5.
        Dim CaMay As Integer = 95
        Dim Alt As Integer = 50
        Dim xPos As Integer = 6
        Dim yPos As Integer = 5

        ' Each module name is looked up once here, and the same names are checked again in the
        ' click handlers.
        Dim Permi1 As String = MostraPermisosMod("Visor de Precios")
        Dim Permi2 As String = MostraPermisosMod("Cambio de Precios Masivos")
        Dim Permi3 As String = MostraPermisosMod("Precio Factor")
        Dim Permi4 As String = MostraPermisosMod("Permisologia")
        Dim Permi5 As String = MostraPermisosMod("Conexión")
        Dim Permi6 As String = MostraPermisosMod("Auditoria")
        Dim Permi7 As String = MostraPermisosMod("Licenciamiento")


        ' Only the exact string "1" shows a panel; any other value, including an empty string,
        ' hides it.
        If Permi1 = "1" Then
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If
        If Permi2 = "1" Then
            Panel2.Visible = True
        Else
            Panel2.Visible = False
        End If
        If Permi3 = "1" Then
            Panel3.Visible = True
        Else
            Panel3.Visible = False
        End If
        If Permi4 = "1" Then
            Panel4.Visible = True
        Else
            Panel4.Visible = False
        End If
        If Permi5 = "1" Then
            Panel5.Visible = True
        Else
            Panel5.Visible = False
        End If
        If Permi6 = "1" Then
            Panel6.Visible = True
        Else
            Panel6.Visible = False
        End If
        If Permi7 = "1" Then
            Panel7.Visible = True
        Else
            Panel7.Visible = False
        End If
        Dim ctrl As Object
        ' Panels are placed in the order they appear in Me.Controls, not by their number, so
        ' reordering controls in the designer changes the stacking order.
        For Each ctrl In Me.Controls
            If TypeOf (ctrl) Is Panel Then
                If ctrl.Visible = True Then
                    ' Limits the layout to the seven module panels, so any other Panel on the form
                    ' is neither moved nor counted toward the height.
                    If ctrl.Name = "Panel1" Or ctrl.Name = "Panel2" Or ctrl.Name = "Panel3" Or
                 ctrl.Name = "Panel4" Or ctrl.Name = "Panel5" Or ctrl.Name = "Panel6" Or ctrl.Name = "Panel7" Then
                        ctrl.Location = New Point(xPos, yPos)
                        ' Height is set before the step is added, so it ends at 95 + 50 × (n − 1)
                        ' for n visible panels. Three panels sit at y = 5, 55 and 105, and the
                        ' form height ends at 195. With no visible panel the height is left
                        ' unchanged.
                        Me.Height = CaMay
                        yPos += Alt
                        CaMay += Alt
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Disables Button1 to Button12 only. Button13 and Button14, which lead to Licenciamiento, stay
    ''' usable while everything else is disabled.
    ''' </summary>
    Public Sub Desactivar()
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False
    End Sub
    ''' <summary>
    ''' Enables all fourteen buttons, including the two that Desactivar leaves alone.
    ''' </summary>
    Public Sub Activar()
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
        Button5.Enabled = True
        Button6.Enabled = True
        Button7.Enabled = True
        Button8.Enabled = True
        Button9.Enabled = True
        Button10.Enabled = True
        Button11.Enabled = True
        Button12.Enabled = True
        Button13.Enabled = True
        Button14.Enabled = True
    End Sub
    ''' <summary>
    ''' Permission is re-read at click time rather than trusted from the panel's visibility, so a
    ''' change made after load still takes effect.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Permiso As String = MostraPermisosMod("Visor de Precios")
        If Permiso = "1" Then
            ' Played in the background so the form switch does not wait for the sound to finish.
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form12.Show()
            ' The form is hidden, not closed, so the instance and its state remain for when it is
            ' shown again.
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Same module and target as Button1; the two buttons are interchangeable entry points.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Permiso As String = MostraPermisosMod("Visor de Precios")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form12.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Button3 and Button4 both check "Cambio de Precios Masivos" and open Form14.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim Permiso As String = MostraPermisosMod("Cambio de Precios Masivos")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form14.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim Permiso As String = MostraPermisosMod("Cambio de Precios Masivos")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form14.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Button5 and Button6 both check "Precio Factor" and open Form17.
    ''' </summary>
    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles Button5.Click
        Dim Permiso As String = MostraPermisosMod("Precio Factor")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form17.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        Dim Permiso As String = MostraPermisosMod("Precio Factor")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form17.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Button7 and Button8 both check "Permisologia" and open Form5.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim Permiso As String = MostraPermisosMod("Permisologia")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form5.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim Permiso As String = MostraPermisosMod("Permisologia")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form5.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Button9 and Button10 both check "Conexión" and open Form2.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim Permiso As String = MostraPermisosMod("Conexión")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form2.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim Permiso As String = MostraPermisosMod("Conexión")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form2.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Button11 and Button12 both check "Auditoria" and open Form9.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim Permiso As String = MostraPermisosMod("Auditoria")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form9.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Dim Permiso As String = MostraPermisosMod("Auditoria")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form9.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Button13 and Button14 both check "Licenciamiento" and open Form4, and Desactivar never
    ''' disables them.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim Permiso As String = MostraPermisosMod("Licenciamiento")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form4.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim Permiso As String = MostraPermisosMod("Licenciamiento")
        If Permiso = "1" Then
            My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
            Form4.Show()
            Me.Hide()
        Else
            MsgBox("Permiso no autorizado a este modulo consulte a su Supervisor", vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Hovering over a button colours its partner Coral, never itself. The pairs are 1–2, 3–4, 5–6,
    ''' 7–8, 9–10, 11–12 and 13–14, so each module's two buttons highlight together.
    ''' </summary>
    Private Sub Button1_MouseMove(sender As Object, e As MouseEventArgs) Handles Button1.MouseMove
        Button2.BackColor = Color.Coral
    End Sub

    Private Sub Button2_MouseMove(sender As Object, e As MouseEventArgs) Handles Button2.MouseMove
        Button1.BackColor = Color.Coral
    End Sub

    Private Sub Button3_MouseMove(sender As Object, e As MouseEventArgs) Handles Button3.MouseMove
        Button4.BackColor = Color.Coral
    End Sub

    Private Sub Button4_MouseMove(sender As Object, e As MouseEventArgs) Handles Button4.MouseMove
        Button3.BackColor = Color.Coral
    End Sub

    Private Sub Button5_MouseMove(sender As Object, e As MouseEventArgs) Handles Button5.MouseMove
        Button6.BackColor = Color.Coral
    End Sub

    Private Sub Button6_MouseMove(sender As Object, e As MouseEventArgs) Handles Button6.MouseMove
        Button5.BackColor = Color.Coral
    End Sub

    Private Sub Button7_MouseMove(sender As Object, e As MouseEventArgs) Handles Button7.MouseMove
        Button8.BackColor = Color.Coral
    End Sub

    Private Sub Button8_MouseMove(sender As Object, e As MouseEventArgs) Handles Button8.MouseMove
        Button7.BackColor = Color.Coral
    End Sub

    Private Sub Button9_MouseMove(sender As Object, e As MouseEventArgs) Handles Button9.MouseMove
        Button10.BackColor = Color.Coral
    End Sub

    Private Sub Button10_MouseMove(sender As Object, e As MouseEventArgs) Handles Button10.MouseMove
        Button9.BackColor = Color.Coral
    End Sub

    Private Sub Button11_MouseMove(sender As Object, e As MouseEventArgs) Handles Button11.MouseMove
        Button12.BackColor = Color.Coral
    End Sub

    Private Sub Button12_MouseMove(sender As Object, e As MouseEventArgs) Handles Button12.MouseMove
        Button11.BackColor = Color.Coral
    End Sub

    Private Sub Button13_MouseMove(sender As Object, e As MouseEventArgs) Handles Button13.MouseMove
        Button14.BackColor = Color.Coral
    End Sub

    Private Sub Button14_MouseMove(sender As Object, e As MouseEventArgs) Handles Button14.MouseMove
        Button13.BackColor = Color.Coral
    End Sub

    ''' <summary>
    ''' Leaving a button sets its partner back to OrangeRed, which undoes the Coral set by the
    ''' matching MouseMove handler.
    ''' </summary>
    Private Sub Button1_MouseLeave(sender As Object, e As EventArgs) Handles Button1.MouseLeave
        Button2.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button2_MouseLeave(sender As Object, e As EventArgs) Handles Button2.MouseLeave
        Button1.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button3_MouseLeave(sender As Object, e As EventArgs) Handles Button3.MouseLeave
        Button4.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button4_MouseLeave(sender As Object, e As EventArgs) Handles Button4.MouseLeave
        Button3.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button5_MouseLeave(sender As Object, e As EventArgs) Handles Button5.MouseLeave
        Button6.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button6_MouseLeave(sender As Object, e As EventArgs) Handles Button6.MouseLeave
        Button5.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button7_MouseLeave(sender As Object, e As EventArgs) Handles Button7.MouseLeave
        Button8.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button8_MouseLeave(sender As Object, e As EventArgs) Handles Button8.MouseLeave
        Button7.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button9_MouseLeave(sender As Object, e As EventArgs) Handles Button9.MouseLeave
        Button10.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button10_MouseLeave(sender As Object, e As EventArgs) Handles Button10.MouseLeave
        Button9.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button11_MouseLeave(sender As Object, e As EventArgs) Handles Button11.MouseLeave
        Button12.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button12_MouseLeave(sender As Object, e As EventArgs) Handles Button12.MouseLeave
        Button11.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button13_MouseLeave(sender As Object, e As EventArgs) Handles Button13.MouseLeave
        Button14.BackColor = Color.OrangeRed
    End Sub

    Private Sub Button14_MouseLeave(sender As Object, e As EventArgs) Handles Button14.MouseLeave
        Button13.BackColor = Color.OrangeRed
    End Sub

    ''' <summary>
    ''' Handles the Closing event, which passes CancelEventArgs. Nothing here cancels it, so closing
    ''' this form always goes on to close Form1's default instance as well.
    ''' </summary>
    Private Sub Form11_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
        Form1.Close()
    End Sub
End Class
