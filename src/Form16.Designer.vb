<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form16
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form16))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Cost3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Cost2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Cost1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PU3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PU2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PU1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.P3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.P2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.P1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(505, 261)
        Me.Panel1.TabIndex = 234
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Linen
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label24.Location = New System.Drawing.Point(19, 84)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(148, 22)
        Me.Label24.TabIndex = 254
        Me.Label24.Text = "Costos "
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Linen
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Cost3)
        Me.Panel5.Controls.Add(Me.Cost2)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.Cost1)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Location = New System.Drawing.Point(18, 107)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(149, 96)
        Me.Panel5.TabIndex = 255
        '
        'Cost3
        '
        Me.Cost3.BackColor = System.Drawing.Color.Transparent
        Me.Cost3.BackgroundImage = CType(resources.GetObject("Cost3.BackgroundImage"), System.Drawing.Image)
        Me.Cost3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cost3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Cost3.Location = New System.Drawing.Point(102, 62)
        Me.Cost3.Name = "Cost3"
        Me.Cost3.OffColor = System.Drawing.Color.Gray
        Me.Cost3.OnColor = System.Drawing.Color.OrangeRed
        Me.Cost3.Size = New System.Drawing.Size(35, 20)
        Me.Cost3.TabIndex = 247
        Me.Cost3.Value = True
        '
        'Cost2
        '
        Me.Cost2.BackColor = System.Drawing.Color.Transparent
        Me.Cost2.BackgroundImage = CType(resources.GetObject("Cost2.BackgroundImage"), System.Drawing.Image)
        Me.Cost2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cost2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Cost2.Location = New System.Drawing.Point(102, 36)
        Me.Cost2.Name = "Cost2"
        Me.Cost2.OffColor = System.Drawing.Color.Gray
        Me.Cost2.OnColor = System.Drawing.Color.OrangeRed
        Me.Cost2.Size = New System.Drawing.Size(35, 20)
        Me.Cost2.TabIndex = 245
        Me.Cost2.Value = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label25.Location = New System.Drawing.Point(4, 69)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(73, 13)
        Me.Label25.TabIndex = 248
        Me.Label25.Text = "Costo Anterior"
        '
        'Cost1
        '
        Me.Cost1.BackColor = System.Drawing.Color.Transparent
        Me.Cost1.BackgroundImage = CType(resources.GetObject("Cost1.BackgroundImage"), System.Drawing.Image)
        Me.Cost1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cost1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Cost1.Location = New System.Drawing.Point(102, 10)
        Me.Cost1.Name = "Cost1"
        Me.Cost1.OffColor = System.Drawing.Color.Gray
        Me.Cost1.OnColor = System.Drawing.Color.OrangeRed
        Me.Cost1.Size = New System.Drawing.Size(35, 20)
        Me.Cost1.TabIndex = 243
        Me.Cost1.Value = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label27.Location = New System.Drawing.Point(4, 43)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(81, 13)
        Me.Label27.TabIndex = 246
        Me.Label27.Text = "Costo Promedio"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label28.Location = New System.Drawing.Point(4, 17)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(67, 13)
        Me.Label28.TabIndex = 244
        Me.Label28.Text = "Costo Actual"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Linen
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(337, 84)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(149, 22)
        Me.Label16.TabIndex = 251
        Me.Label16.Text = "Precio Unitario"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Linen
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.PU3)
        Me.Panel4.Controls.Add(Me.PU2)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.PU1)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Location = New System.Drawing.Point(337, 107)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(149, 96)
        Me.Panel4.TabIndex = 252
        '
        'PU3
        '
        Me.PU3.BackColor = System.Drawing.Color.Transparent
        Me.PU3.BackgroundImage = CType(resources.GetObject("PU3.BackgroundImage"), System.Drawing.Image)
        Me.PU3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PU3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PU3.Location = New System.Drawing.Point(102, 62)
        Me.PU3.Name = "PU3"
        Me.PU3.OffColor = System.Drawing.Color.Gray
        Me.PU3.OnColor = System.Drawing.Color.OrangeRed
        Me.PU3.Size = New System.Drawing.Size(35, 20)
        Me.PU3.TabIndex = 247
        Me.PU3.Value = True
        '
        'PU2
        '
        Me.PU2.BackColor = System.Drawing.Color.Transparent
        Me.PU2.BackgroundImage = CType(resources.GetObject("PU2.BackgroundImage"), System.Drawing.Image)
        Me.PU2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PU2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PU2.Location = New System.Drawing.Point(102, 36)
        Me.PU2.Name = "PU2"
        Me.PU2.OffColor = System.Drawing.Color.Gray
        Me.PU2.OnColor = System.Drawing.Color.OrangeRed
        Me.PU2.Size = New System.Drawing.Size(35, 20)
        Me.PU2.TabIndex = 245
        Me.PU2.Value = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label17.Location = New System.Drawing.Point(4, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 13)
        Me.Label17.TabIndex = 248
        Me.Label17.Text = "Precio Detallado 3"
        '
        'PU1
        '
        Me.PU1.BackColor = System.Drawing.Color.Transparent
        Me.PU1.BackgroundImage = CType(resources.GetObject("PU1.BackgroundImage"), System.Drawing.Image)
        Me.PU1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PU1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PU1.Location = New System.Drawing.Point(102, 10)
        Me.PU1.Name = "PU1"
        Me.PU1.OffColor = System.Drawing.Color.Gray
        Me.PU1.OnColor = System.Drawing.Color.OrangeRed
        Me.PU1.Size = New System.Drawing.Size(35, 20)
        Me.PU1.TabIndex = 243
        Me.PU1.Value = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label19.Location = New System.Drawing.Point(4, 43)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(94, 13)
        Me.Label19.TabIndex = 246
        Me.Label19.Text = "Precio Detallado 2"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label20.Location = New System.Drawing.Point(4, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(97, 13)
        Me.Label20.TabIndex = 244
        Me.Label20.Text = "Precio Detallado 1 "
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Linen
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(177, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(149, 22)
        Me.Label10.TabIndex = 249
        Me.Label10.Text = "Precios"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(28, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 17)
        Me.Label5.TabIndex = 240
        Me.Label5.Text = "Actualiza solo en:"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(8, 51)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(487, 3)
        Me.Panel2.TabIndex = 239
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(414, 230)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 24)
        Me.Button1.TabIndex = 231
        Me.Button1.Text = "Guardar "
        Me.Button1.UseVisualStyleBackColor = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Image = My.Resources.Resources.Cerrar
        Me.PictureBox4.Location = New System.Drawing.Point(479, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 230
        Me.PictureBox4.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Linen
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.P3)
        Me.Panel3.Controls.Add(Me.P2)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.P1)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Location = New System.Drawing.Point(177, 107)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(149, 96)
        Me.Panel3.TabIndex = 249
        '
        'P3
        '
        Me.P3.BackColor = System.Drawing.Color.Transparent
        Me.P3.BackgroundImage = CType(resources.GetObject("P3.BackgroundImage"), System.Drawing.Image)
        Me.P3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.P3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.P3.Location = New System.Drawing.Point(102, 62)
        Me.P3.Name = "P3"
        Me.P3.OffColor = System.Drawing.Color.Gray
        Me.P3.OnColor = System.Drawing.Color.OrangeRed
        Me.P3.Size = New System.Drawing.Size(35, 20)
        Me.P3.TabIndex = 247
        Me.P3.Value = True
        '
        'P2
        '
        Me.P2.BackColor = System.Drawing.Color.Transparent
        Me.P2.BackgroundImage = CType(resources.GetObject("P2.BackgroundImage"), System.Drawing.Image)
        Me.P2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.P2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.P2.Location = New System.Drawing.Point(102, 36)
        Me.P2.Name = "P2"
        Me.P2.OffColor = System.Drawing.Color.Gray
        Me.P2.OnColor = System.Drawing.Color.OrangeRed
        Me.P2.Size = New System.Drawing.Size(35, 20)
        Me.P2.TabIndex = 245
        Me.P2.Value = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label9.Location = New System.Drawing.Point(4, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 248
        Me.Label9.Text = "Precio 3"
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.Color.Transparent
        Me.P1.BackgroundImage = CType(resources.GetObject("P1.BackgroundImage"), System.Drawing.Image)
        Me.P1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.P1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.P1.Location = New System.Drawing.Point(102, 10)
        Me.P1.Name = "P1"
        Me.P1.OffColor = System.Drawing.Color.Gray
        Me.P1.OnColor = System.Drawing.Color.OrangeRed
        Me.P1.Size = New System.Drawing.Size(35, 20)
        Me.P1.TabIndex = 243
        Me.P1.Value = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label8.Location = New System.Drawing.Point(4, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 246
        Me.Label8.Text = "Precio 2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label7.Location = New System.Drawing.Point(4, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 244
        Me.Label7.Text = "Precio 1 "
        '
        'Form16
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(515, 271)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form16"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Actualiza en"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label24 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Cost3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Cost2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label25 As Label
    Friend WithEvents Cost1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents PU3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents PU2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label17 As Label
    Friend WithEvents PU1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents P3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents P2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label9 As Label
    Friend WithEvents P1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
End Class
