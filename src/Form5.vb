' Lets an operator grant or deny module access per user level. The left tree lists levels with
' their users; selecting a level shows the right tree of modules, whose icons show the stored
' permission for that level. Both trees are filled from SQL tables on load. A right click on a
' module opens a menu whose handlers write the permission through Permisologia, repeat it for the
' module's direct children and log one audit entry through RegistroAudi. Level and module codes
' are recovered from node text, so the text format built while loading matters to every later
' handler.
Imports System.Data.SqlClient
Imports System.ComponentModel
Public Class Form5
    Dim ModuloAct As String
    ''' <summary>
    ''' Descrip, Respuesta, CodNivel and CodModulo carry arguments to Permisologia; each handler
    ''' overwrites the property it needs before each call, so no value is relied on between events.
    ''' </summary>
    Dim Descrip As New Propiedades
    Dim Usuario As New Propiedades
    Dim Respuesta As New Propiedades
    Dim CodNivel As New Propiedades
    Dim CodModulo As New Propiedades
    ''' <summary>
    ''' oVista is reassigned by each tree loader, so after loading it holds the filtered view of
    ''' child modules from CargarTreeV2, not the users view.
    ''' </summary>
    Private oVista As DataView
    Dim DragDropTreeView As Boolean
    Dim NodoOrigen As TreeNode

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Module code 5 and the value 2 are set before ActualizarTelrevexPerMod runs; TreeView2
        ' stays hidden until a level is selected in TreeView1.
        Permisologia.CodMod = "5"
        Permisologia.Autorizado = "2"
        Permisologia.ActualizarTelrevexPerMod()
        TreeView2.Visible = False
        CargarTreeV1()
        CargarTreeV2()
    End Sub
    Public Sub CargarTreeV1() 'Nivel
        TreeView1.ImageList = ImageList1
        Dim TN As TreeNode
        Dim conx1 As New SqlConnection
        conx1.ConnectionString = My.Settings.ConxSQL

        Dim ADP1 As New SqlDataAdapter("SELECT * FROM SSNIVL ORDER BY CodNivl", conx1)

        ' Each user's level is rebuilt from the character at position 193 of SData2 followed by
        ' the one at position 77 of SData1, converted to INT, so it can be matched against CodNivl
        ' in the RowFilter below.
        Dim ADP4 As New SqlDataAdapter("SELECT CodUsua,Descrip,CONVERT(INT,CONCAT(SUBSTRING(SData2,193,1),SUBSTRING(SData1,77,1))) CodNivl FROM SSUSRS ORDER BY CONVERT(INT,CONCAT(SUBSTRING(SData2,193,1),SUBSTRING(SData1,77,1)))", conx1)


        Dim DS As New DataSet

        conx1.Open()
        ' Both fills share one open connection, and the Finally closes it even if a query fails.
        Try
            ADP1.Fill(DS, "Descrip")
            ADP4.Fill(DS, "CodUsua")
        Finally
            conx1.Close()
        End Try

        Dim TB As DataTable = DS.Tables("CodUsua")
        Dim Tabla As DataTable = DS.Tables("Descrip")
        Dim oRow As DataRow
        oVista = TB.DefaultView

        TreeView1.BeginUpdate()
        TreeView1.Nodes.Add("Grupo de Niveles")
        TreeView1.Font = New System.Drawing.Font("Calibri", 11, FontStyle.Bold)

        For Each oRow In Tabla.Rows
            ' Node text is the level code and description joined by a space; the handlers split it
            ' on spaces, taking element 0 as the level code and element 1 for audit text, e.g. "3
            ' Ventas generales" gives "3" and "Ventas".
            TN = TreeView1.Nodes(0).Nodes.Add(Trim(oRow.Item("CodNivl")) + " " + Trim(oRow.Item("Descrip")))
            ' A level with no matching users gets a node with no children.
            oVista.RowFilter = "CodNivl = " & oRow.Item("CodNivl")
            TN.NodeFont = New System.Drawing.Font("Calibri", 11, FontStyle.Bold)
            TN.ImageIndex = 1
            Dim i As Integer
            For i = 0 To oVista.Count - 1
                TN.Nodes.Add(Trim(oVista(i).Row("CodUsua")) + " - " + Trim(oVista(i).Row("Descrip")))
                ' TN.Nodes(i) is the node just added because Sorted is still False here; sorting
                ' is switched on only after every node exists.
                TN.Nodes(i).NodeFont = New System.Drawing.Font("Calibri", 9, FontStyle.Regular)
                TN.Nodes(i).ImageIndex = 2
            Next i
            TN.ExpandAll()
        Next oRow

        TreeView1.EndUpdate()
        TreeView1.AllowDrop = True
        ' Sorting is by node text, so a level "10" sorts before "2".
        TreeView1.Sorted = True

        ' ExpandAll on the whole tree runs once per root node; with the single root added above
        ' that is one call.
        For Each i As TreeNode In TreeView1.Nodes
            TreeView1.ExpandAll()
        Next i
    End Sub
    Public Sub CargarTreeV2() 'Categoria Modulo

        TreeView2.ImageList = ImageList1
        TreeView2.ShowNodeToolTips = True
        Dim TN As TreeNode
        Dim conx1 As New SqlConnection
        conx1.ConnectionString = My.Settings.ConxSQL

        ' Top-level modules have CodPadre 0; a module appears under the top-level module whose
        ' CodMod equals its CodPadre, so only two levels of modules are shown.
        Dim ADP1 As New SqlDataAdapter("SELECT * FROM TelrevexMod WHERE CodPadre = 0 ORDER BY CodMod", conx1)
        Dim ADP2 As New SqlDataAdapter("SELECT * FROM TelrevexMod WHERE CodPadre <> 0 ORDER BY CodMod", conx1)
        Dim DS2 As New DataSet
        Dim DS As New DataSet

        conx1.Open()
        ADP1.Fill(DS, "Descrip")
        ADP2.Fill(DS2, "Descrip")
        conx1.Close()

        Dim TB As DataTable = DS.Tables("Descrip")
        Dim Tabla As DataTable = DS2.Tables("Descrip")
        Dim oRow As DataRow
        oVista = Tabla.DefaultView

        TreeView2.BeginUpdate()
        TreeView2.Nodes.Add("Grupo de Modulos")
        TreeView2.Font = New System.Drawing.Font("Calibri", 11, FontStyle.Bold)
        For Each oRow In TB.Rows
            ' Only the description is shown, so handlers find the module code later by looking
            ' this text up again.
            TN = TreeView2.Nodes(0).Nodes.Add(Trim(oRow.Item("Descrip")))
            TN.NodeFont = New System.Drawing.Font("Calibri", 11, FontStyle.Bold)
            ' Icon 3 marks an allowed top-level module and 4 an allowed child; VerNodos2 and the
            ' click handlers reuse these indices, with 5 for denied.
            TN.ImageIndex = 3
            oVista.RowFilter = "CodPadre = " & oRow.Item("CodMod")
            Dim i As Integer
            For i = 0 To oVista.Count - 1
                TN.Nodes.Add(Trim(oVista(i).Row("Descrip")))
                TN.Nodes(i).NodeFont = New System.Drawing.Font("Calibri", 9, FontStyle.Regular)
                TN.Nodes(i).ImageIndex = 4
            Next i
        Next oRow
        TreeView2.EndUpdate()
        TreeView2.AllowDrop = True
        TreeView2.Sorted = True

        For Each i As TreeNode In TreeView2.Nodes
            TreeView2.ExpandAll()
        Next i
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Level 1 nodes are access levels; the root and the user nodes hide the module tree, so
        ' the module menu is only reachable while a level node is selected.
        Dim Nivel As Integer = TreeView1.SelectedNode.Level
        Select Case Nivel
            Case 1
                TreeView2.Visible = True
                Label2.Text = "Grupo  " + TreeView1.SelectedNode.Text
                ' Recolors every module icon from the stored permissions of the newly selected
                ' level.
                ActualizarNodos2(TreeView2)
            Case Is <> 1
                TreeView2.Visible = False
                Label2.Text = "Grupo de Nivel"
        End Select
    End Sub

    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
    End Sub
    Private Sub TreeView2_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView2.NodeMouseClick
        If Not IsNothing(TreeView2.SelectedNode) Then
            ' The menu follows the level of the clicked node.
            Dim Nivel As Integer = e.Node.Level
            ' Making the clicked node the selection is what lets Permite_Click and NoPermite_Click
            ' act on it.
            TreeView2.SelectedNode = e.Node
            If e.Button.ToString() = "Right" Then
                ' The previous menu is disposed before a new one is assigned on each right click.
                TreeView2.ContextMenuStrip?.Dispose()
                If Nivel = 1 Or Nivel = 2 Then
                    Dim CtxtMnu As New ContextMenuStrip
                    Dim msgPermite As New ToolStripMenuItem
                    Dim msgNOPermite As New ToolStripMenuItem
                    msgPermite.Text = "Permite Acceso"
                    msgNOPermite.Text = "No Permite Acceso"
                    CtxtMnu.Items.Add(msgPermite)
                    CtxtMnu.Items.Add(msgNOPermite)
                    msgPermite.Image = ImageList1.Images(6)
                    msgNOPermite.Image = ImageList1.Images(5)
                    ' A new menu and new handlers are built on every right click; the old menu
                    ' was disposed above.
                    AddHandler msgPermite.Click, AddressOf Permite_Click
                    AddHandler msgNOPermite.Click, AddressOf NoPermite_Click
                    TreeView2.ContextMenuStrip = CtxtMnu
                ElseIf Nivel <> 1 Then
                    TreeView2.ContextMenuStrip = Nothing
                End If
            End If
        End If

    End Sub

    Private Sub Permite_Click(sender As Object, e As EventArgs)
        If Not IsNothing(TreeView1.SelectedNode) Then
            Dim SplitNodo() As String
            Descrip.Descrip = TreeView2.SelectedNode.Text
            ' The module code is taken from the first row returned for the node text, so module
            ' descriptions must be unique and an unmatched text raises an error at Rows(0).
            CodModulo.CodMod = Permisologia.MostrarTelrevexMod(Descrip).Rows(0).Item("CodMod").ToString
            SplitNodo = Split(TreeView1.SelectedNode.Text, " ")
            ' Element 0 of the level node text is the level code.
            CodNivel.CodNivel = SplitNodo(0)
            Respuesta.Resp = "1"
            Dim Nodo As TreeNode
            Nodo = TreeView2.SelectedNode
            If Nodo.Level = 1 Then
                Nodo.ImageIndex = 3
            Else
                Nodo.ImageIndex = 4
            End If
            ' The selected module is saved first, then the loop applies the same answer to each
            ' direct child; grandchildren are not visited and only one audit entry is written.
            Permisologia.ModificarPerMod(Respuesta, CodNivel, CodModulo)
            Auditoria.Resultado = "SI permite acceso al nivel: " & SplitNodo(1) & ", del modulo: " & TreeView2.SelectedNode.Text
            RegistroAudi()
            For i As Integer = 0 To Nodo.Nodes.Count - 1
                Nodo.Nodes(i).ImageIndex = 4
                Descrip.Descrip = Nodo.Nodes(i).Text
                CodModulo.CodMod = Permisologia.MostrarTelrevexMod(Descrip).Rows(0).Item("CodMod").ToString
                Permisologia.ModificarPerMod(Respuesta, CodNivel, CodModulo)
            Next
        Else
            MsgBox("Selecione un Nivel", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub NoPermite_Click(sender As Object, e As EventArgs)
        If Not IsNothing(TreeView1.SelectedNode) Then
            Dim SplitNodo() As String
            Descrip.Descrip = TreeView2.SelectedNode.Text
            CodModulo.CodMod = Permisologia.MostrarTelrevexMod(Descrip).Rows(0).Item("CodMod").ToString
            SplitNodo = Split(TreeView1.SelectedNode.Text, " ")
            ' Level 1 cannot be denied the Permisologia module; the check compares node text
            ' exactly and runs before anything is saved or recolored.
            If SplitNodo(0) = "1" And TreeView2.SelectedNode.Text = "Permisologia" Then
                MsgBox("Este nivel no permite bloqueos en este modulo!!!", MsgBoxStyle.Information)
                Exit Sub
            End If
            CodNivel.CodNivel = SplitNodo(0)
            Respuesta.Resp = "0"
            Dim Nodo As TreeNode
            Nodo = TreeView2.SelectedNode
            ' Denied nodes use icon 5 at either depth.
            Nodo.ImageIndex = 5
            Permisologia.ModificarPerMod(Respuesta, CodNivel, CodModulo)
            Auditoria.Resultado = "NO permite acceso al nivel: " & SplitNodo(1) & ", del modulo: " & TreeView2.SelectedNode.Text
            RegistroAudi()
            For i As Integer = 0 To Nodo.Nodes.Count - 1
                Nodo.Nodes(i).ImageIndex = 5
                Descrip.Descrip = Nodo.Nodes(i).Text
                CodModulo.CodMod = Permisologia.MostrarTelrevexMod(Descrip).Rows(0).Item("CodMod").ToString
                Permisologia.ModificarPerMod(Respuesta, CodNivel, CodModulo)
            Next
        Else
            MsgBox("Selecione un Nivel", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Walks a subtree depth first; the root has no module row, so only nodes at levels 1 and 2 are
    ''' looked up and recolored.
    ''' </summary>
    Private Sub VerNodos2(ByVal Nodo As TreeNode)
        If Not IsNothing(TreeView1.SelectedNode) Then
            Dim SplitNodo() As String
            SplitNodo = Split(TreeView1.SelectedNode.Text, " ")
            CodNivel.CodNivel = SplitNodo(0)

            If Nodo.Level <> 0 Then
                Descrip.Descrip = Nodo.Text
                CodModulo.CodMod = Permisologia.MostrarTelrevexMod(Descrip).Rows(0).Item("CodMod").ToString
                ' Uses the first permission row for this level and module, so a missing pair
                ' raises an error at Rows(0). This local hides the Respuesta field, and its text
                ' is compared to numbers by implicit conversion: "0" gives icon 5, "1" at level 2
                ' gives icon 4, and any other value leaves the icon unchanged.
                Dim Respuesta As String = Permisologia.MostrarTelrevexPerMod(CodNivel, CodModulo).Rows(0).Item("Resp").ToString
                If Respuesta = 0 Then
                    Nodo.ImageIndex = 5
                ElseIf Respuesta = 1 And Nodo.Level = 1 Then
                    Nodo.ImageIndex = 3
                ElseIf Respuesta = 1 And Nodo.Level = 2 Then
                    Nodo.ImageIndex = 4
                End If
            End If
            For Each SubNodo As TreeNode In Nodo.Nodes
                VerNodos2(SubNodo)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Starts VerNodos2 at each root of the given tree.
    ''' </summary>
    Private Sub ActualizarNodos2(ByVal Vista As TreeView)
        For Each Nodo As TreeNode In Vista.Nodes
            VerNodos2(Nodo)
        Next
    End Sub

    Private Sub Form5_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        ' Closing this form shows Form11 again and calls its OculBTN.
        My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
        Form11.Show()
        Form11.OculBTN()
    End Sub

    Dim NumeroD As New Propiedades
    Dim NumeroN As New Propiedades
    Dim Estacion As New Propiedades
    Dim Caso As New Propiedades
    Dim Modulo As New Propiedades
    Dim TipoReg As String
    Dim ResulAudi As String
    Dim User As String
    Sub RegistroAudi() 'Auditoria
        ' These locals hide the class fields of the same names, so each audit call builds new
        ' objects; only TipoReg writes a field.
        Dim NumeroD As New Propiedades
        Dim NumeroN As New Propiedades
        Dim User As New Propiedades
        Dim Caso As New Propiedades
        Dim Modulo As New Propiedades
        Dim Estacion As New Propiedades
        Modulo.Modulo = "Permisologia"
        User.Usuario = My.Settings.CodUsua
        NumeroD.NumeroD = "N/A"
        NumeroN.NumeroN = "N/A"
        TipoReg = "Mod:."
        ' Caso is "Mod:. " plus the text the caller put in Auditoria.Resultado, e.g. "Mod:. NO
        ' permite acceso al nivel: Ventas, del modulo: Ventas".
        Caso.Caso = TipoReg & " " & Auditoria.Resultado
        Auditoria.InsertarRegAudi(User, Caso, NumeroD, NumeroN, Modulo)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Form6 is shown modally after ActualizarTelrevexPerLog runs, and is closed once the
        ' dialog returns.
        Permisologia.ActualizarTelrevexPerLog()
        Form6.ShowDialog()
        Form6.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Form23.ShowDialog()
        Form23.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
        ' Actualizador.exe is started from the application folder only when no process with that
        ' name is already running.
        Dim proc() = Process.GetProcessesByName("Actualizador")
        Dim direct As String = Application.StartupPath
        If proc.Length = 0 Then
            Process.Start(direct + "\Actualizador.exe")
        End If
    End Sub

End Class
