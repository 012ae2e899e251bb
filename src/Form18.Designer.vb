<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form18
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form18))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CostM3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Cost3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Cost2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.CostM2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Cost1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.CostM1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PUM3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PU3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PU2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PUM2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PU1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PUM1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PM3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.P3 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.P2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PM2 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.P1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.PM1 = New Bunifu.Framework.UI.BunifuiOSSwitch()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(547, 402)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 24)
        Me.Button1.TabIndex = 231
        Me.Button1.Text = "Guardar "
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TextBox3
        '
        Me.TextBox3.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(162, 117)
        Me.TextBox3.MaxLength = 100
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(345, 26)
        Me.TextBox3.TabIndex = 230
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 17)
        Me.Label4.TabIndex = 229
        Me.Label4.Text = "Pagina Web "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 17)
        Me.Label3.TabIndex = 228
        Me.Label3.Text = "Simbolo de moneda"
        '
        'TextBox2
        '
        Me.TextBox2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(162, 85)
        Me.TextBox2.MaxLength = 3
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 26)
        Me.TextBox2.TabIndex = 227
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(162, 19)
        Me.TextBox1.MaxLength = 100
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(167, 26)
        Me.TextBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 17)
        Me.Label1.TabIndex = 225
        Me.Label1.Text = "Tasa de Dia"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 17)
        Me.Label2.TabIndex = 224
        Me.Label2.Text = "Tipo de Conversión"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(162, 51)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(345, 28)
        Me.ComboBox1.TabIndex = 223
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(645, 431)
        Me.Panel1.TabIndex = 233
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Linen
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.Location = New System.Drawing.Point(112, 256)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 40)
        Me.Label23.TabIndex = 256
        Me.Label23.Text = "Ver  Moneda local"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Linen
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label24.Location = New System.Drawing.Point(9, 256)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(100, 40)
        Me.Label24.TabIndex = 254
        Me.Label24.Text = "Costos Moneda Referencial"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Linen
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.CostM3)
        Me.Panel5.Controls.Add(Me.Cost3)
        Me.Panel5.Controls.Add(Me.Cost2)
        Me.Panel5.Controls.Add(Me.CostM2)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.Cost1)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Controls.Add(Me.CostM1)
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Controls.Add(Me.Label30)
        Me.Panel5.Location = New System.Drawing.Point(8, 301)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(204, 96)
        Me.Panel5.TabIndex = 255
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label25.Location = New System.Drawing.Point(4, 69)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 13)
        Me.Label25.TabIndex = 248
        Me.Label25.Text = "Costo Ant"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label26.Location = New System.Drawing.Point(99, 70)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 13)
        Me.Label26.TabIndex = 254
        Me.Label26.Text = "Moneda Ant"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label27.Location = New System.Drawing.Point(4, 43)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 13)
        Me.Label27.TabIndex = 246
        Me.Label27.Text = "Costo Pro"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label28.Location = New System.Drawing.Point(4, 17)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 13)
        Me.Label28.TabIndex = 244
        Me.Label28.Text = "Costo Act"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label29.Location = New System.Drawing.Point(99, 43)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 13)
        Me.Label29.TabIndex = 252
        Me.Label29.Text = "Moneda Pro"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label30.Location = New System.Drawing.Point(99, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 13)
        Me.Label30.TabIndex = 250
        Me.Label30.Text = "Moneda Act"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Linen
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(531, 256)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 40)
        Me.Label15.TabIndex = 253
        Me.Label15.Text = "Ver  Moneda local"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Linen
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(428, 256)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 40)
        Me.Label16.TabIndex = 251
        Me.Label16.Text = "Precio Unit Moneda Referencial"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Linen
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.PUM3)
        Me.Panel4.Controls.Add(Me.PU3)
        Me.Panel4.Controls.Add(Me.PU2)
        Me.Panel4.Controls.Add(Me.PUM2)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.PU1)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Controls.Add(Me.PUM1)
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Location = New System.Drawing.Point(428, 301)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(204, 96)
        Me.Panel4.TabIndex = 252
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label17.Location = New System.Drawing.Point(4, 69)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 13)
        Me.Label17.TabIndex = 248
        Me.Label17.Text = "Precio3"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label18.Location = New System.Drawing.Point(99, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 254
        Me.Label18.Text = "Moneda3"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label19.Location = New System.Drawing.Point(4, 43)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 13)
        Me.Label19.TabIndex = 246
        Me.Label19.Text = "Precio2"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label20.Location = New System.Drawing.Point(4, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 13)
        Me.Label20.TabIndex = 244
        Me.Label20.Text = "Precio1 "
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label21.Location = New System.Drawing.Point(99, 43)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 13)
        Me.Label21.TabIndex = 252
        Me.Label21.Text = "Moneda2"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label22.Location = New System.Drawing.Point(99, 17)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 250
        Me.Label22.Text = "Moneda1 "
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Linen
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(322, 256)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 40)
        Me.Label11.TabIndex = 250
        Me.Label11.Text = "Ver  Moneda local"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Linen
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(218, 256)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 40)
        Me.Label10.TabIndex = 249
        Me.Label10.Text = "Precio Moneda Referencial"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 17)
        Me.Label6.TabIndex = 242
        Me.Label6.Text = "Moneda ref"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Divide entre factor de reconversión", "Multiplica entre factor de reconversión"})
        Me.ComboBox2.Location = New System.Drawing.Point(162, 181)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(345, 28)
        Me.ComboBox2.TabIndex = 241
        Me.ToolTip1.SetToolTip(Me.ComboBox2, "Actualiza Moneda en instrumentos de pago")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(28, 230)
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
        Me.Panel2.Location = New System.Drawing.Point(8, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(627, 3)
        Me.Panel2.TabIndex = 239
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(7, 153)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(168, 24)
        Me.CheckBox1.TabIndex = 232
        Me.CheckBox1.Text = "Actualiza factor Saint"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Actualiza el factor del configurador" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Moneda referencial" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Moneda alternativa (Modulo d" &
        "e facturación)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ")
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Linen
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.PM3)
        Me.Panel3.Controls.Add(Me.P3)
        Me.Panel3.Controls.Add(Me.P2)
        Me.Panel3.Controls.Add(Me.PM2)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.P1)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.PM1)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Location = New System.Drawing.Point(218, 301)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(204, 96)
        Me.Panel3.TabIndex = 249
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label9.Location = New System.Drawing.Point(4, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 248
        Me.Label9.Text = "Precio3"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label12.Location = New System.Drawing.Point(99, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 254
        Me.Label12.Text = "Moneda3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label8.Location = New System.Drawing.Point(4, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 246
        Me.Label8.Text = "Precio2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label7.Location = New System.Drawing.Point(4, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 244
        Me.Label7.Text = "Precio1 "
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label13.Location = New System.Drawing.Point(99, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 13)
        Me.Label13.TabIndex = 252
        Me.Label13.Text = "Moneda2"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.Label14.Location = New System.Drawing.Point(99, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 13)
        Me.Label14.TabIndex = 250
        Me.Label14.Text = "Moneda1 "
        '
        'CostM3
        '
        Me.CostM3.BackColor = System.Drawing.Color.Transparent
        Me.CostM3.BackgroundImage = CType(resources.GetObject("CostM3.BackgroundImage"), System.Drawing.Image)
        Me.CostM3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CostM3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CostM3.Location = New System.Drawing.Point(160, 62)
        Me.CostM3.Name = "CostM3"
        Me.CostM3.OffColor = System.Drawing.Color.Gray
        Me.CostM3.OnColor = System.Drawing.Color.OrangeRed
        Me.CostM3.Size = New System.Drawing.Size(35, 20)
        Me.CostM3.TabIndex = 253
        Me.CostM3.Value = True
        '
        'Cost3
        '
        Me.Cost3.BackColor = System.Drawing.Color.Transparent
        Me.Cost3.BackgroundImage = CType(resources.GetObject("Cost3.BackgroundImage"), System.Drawing.Image)
        Me.Cost3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cost3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Cost3.Location = New System.Drawing.Point(55, 62)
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
        Me.Cost2.Location = New System.Drawing.Point(55, 36)
        Me.Cost2.Name = "Cost2"
        Me.Cost2.OffColor = System.Drawing.Color.Gray
        Me.Cost2.OnColor = System.Drawing.Color.OrangeRed
        Me.Cost2.Size = New System.Drawing.Size(35, 20)
        Me.Cost2.TabIndex = 245
        Me.Cost2.Value = True
        '
        'CostM2
        '
        Me.CostM2.BackColor = System.Drawing.Color.Transparent
        Me.CostM2.BackgroundImage = CType(resources.GetObject("CostM2.BackgroundImage"), System.Drawing.Image)
        Me.CostM2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CostM2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CostM2.Location = New System.Drawing.Point(160, 36)
        Me.CostM2.Name = "CostM2"
        Me.CostM2.OffColor = System.Drawing.Color.Gray
        Me.CostM2.OnColor = System.Drawing.Color.OrangeRed
        Me.CostM2.Size = New System.Drawing.Size(35, 20)
        Me.CostM2.TabIndex = 251
        Me.CostM2.Value = True
        '
        'Cost1
        '
        Me.Cost1.BackColor = System.Drawing.Color.Transparent
        Me.Cost1.BackgroundImage = CType(resources.GetObject("Cost1.BackgroundImage"), System.Drawing.Image)
        Me.Cost1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cost1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Cost1.Location = New System.Drawing.Point(55, 10)
        Me.Cost1.Name = "Cost1"
        Me.Cost1.OffColor = System.Drawing.Color.Gray
        Me.Cost1.OnColor = System.Drawing.Color.OrangeRed
        Me.Cost1.Size = New System.Drawing.Size(35, 20)
        Me.Cost1.TabIndex = 243
        Me.Cost1.Value = True
        '
        'CostM1
        '
        Me.CostM1.BackColor = System.Drawing.Color.Transparent
        Me.CostM1.BackgroundImage = CType(resources.GetObject("CostM1.BackgroundImage"), System.Drawing.Image)
        Me.CostM1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CostM1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CostM1.Location = New System.Drawing.Point(160, 10)
        Me.CostM1.Name = "CostM1"
        Me.CostM1.OffColor = System.Drawing.Color.Gray
        Me.CostM1.OnColor = System.Drawing.Color.OrangeRed
        Me.CostM1.Size = New System.Drawing.Size(35, 20)
        Me.CostM1.TabIndex = 249
        Me.CostM1.Value = True
        '
        'PUM3
        '
        Me.PUM3.BackColor = System.Drawing.Color.Transparent
        Me.PUM3.BackgroundImage = CType(resources.GetObject("PUM3.BackgroundImage"), System.Drawing.Image)
        Me.PUM3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PUM3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PUM3.Location = New System.Drawing.Point(160, 62)
        Me.PUM3.Name = "PUM3"
        Me.PUM3.OffColor = System.Drawing.Color.Gray
        Me.PUM3.OnColor = System.Drawing.Color.OrangeRed
        Me.PUM3.Size = New System.Drawing.Size(35, 20)
        Me.PUM3.TabIndex = 253
        Me.PUM3.Value = True
        '
        'PU3
        '
        Me.PU3.BackColor = System.Drawing.Color.Transparent
        Me.PU3.BackgroundImage = CType(resources.GetObject("PU3.BackgroundImage"), System.Drawing.Image)
        Me.PU3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PU3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PU3.Location = New System.Drawing.Point(55, 62)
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
        Me.PU2.Location = New System.Drawing.Point(55, 36)
        Me.PU2.Name = "PU2"
        Me.PU2.OffColor = System.Drawing.Color.Gray
        Me.PU2.OnColor = System.Drawing.Color.OrangeRed
        Me.PU2.Size = New System.Drawing.Size(35, 20)
        Me.PU2.TabIndex = 245
        Me.PU2.Value = True
        '
        'PUM2
        '
        Me.PUM2.BackColor = System.Drawing.Color.Transparent
        Me.PUM2.BackgroundImage = CType(resources.GetObject("PUM2.BackgroundImage"), System.Drawing.Image)
        Me.PUM2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PUM2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PUM2.Location = New System.Drawing.Point(160, 36)
        Me.PUM2.Name = "PUM2"
        Me.PUM2.OffColor = System.Drawing.Color.Gray
        Me.PUM2.OnColor = System.Drawing.Color.OrangeRed
        Me.PUM2.Size = New System.Drawing.Size(35, 20)
        Me.PUM2.TabIndex = 251
        Me.PUM2.Value = True
        '
        'PU1
        '
        Me.PU1.BackColor = System.Drawing.Color.Transparent
        Me.PU1.BackgroundImage = CType(resources.GetObject("PU1.BackgroundImage"), System.Drawing.Image)
        Me.PU1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PU1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PU1.Location = New System.Drawing.Point(55, 10)
        Me.PU1.Name = "PU1"
        Me.PU1.OffColor = System.Drawing.Color.Gray
        Me.PU1.OnColor = System.Drawing.Color.OrangeRed
        Me.PU1.Size = New System.Drawing.Size(35, 20)
        Me.PU1.TabIndex = 243
        Me.PU1.Value = True
        '
        'PUM1
        '
        Me.PUM1.BackColor = System.Drawing.Color.Transparent
        Me.PUM1.BackgroundImage = CType(resources.GetObject("PUM1.BackgroundImage"), System.Drawing.Image)
        Me.PUM1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PUM1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PUM1.Location = New System.Drawing.Point(160, 10)
        Me.PUM1.Name = "PUM1"
        Me.PUM1.OffColor = System.Drawing.Color.Gray
        Me.PUM1.OnColor = System.Drawing.Color.OrangeRed
        Me.PUM1.Size = New System.Drawing.Size(35, 20)
        Me.PUM1.TabIndex = 249
        Me.PUM1.Value = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.Image = My.Resources.Resources.Cerrar
        Me.PictureBox4.Location = New System.Drawing.Point(619, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 230
        Me.PictureBox4.TabStop = False
        '
        'PM3
        '
        Me.PM3.BackColor = System.Drawing.Color.Transparent
        Me.PM3.BackgroundImage = CType(resources.GetObject("PM3.BackgroundImage"), System.Drawing.Image)
        Me.PM3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PM3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PM3.Location = New System.Drawing.Point(160, 62)
        Me.PM3.Name = "PM3"
        Me.PM3.OffColor = System.Drawing.Color.Gray
        Me.PM3.OnColor = System.Drawing.Color.OrangeRed
        Me.PM3.Size = New System.Drawing.Size(35, 20)
        Me.PM3.TabIndex = 253
        Me.PM3.Value = True
        '
        'P3
        '
        Me.P3.BackColor = System.Drawing.Color.Transparent
        Me.P3.BackgroundImage = CType(resources.GetObject("P3.BackgroundImage"), System.Drawing.Image)
        Me.P3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.P3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.P3.Location = New System.Drawing.Point(55, 62)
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
        Me.P2.Location = New System.Drawing.Point(55, 36)
        Me.P2.Name = "P2"
        Me.P2.OffColor = System.Drawing.Color.Gray
        Me.P2.OnColor = System.Drawing.Color.OrangeRed
        Me.P2.Size = New System.Drawing.Size(35, 20)
        Me.P2.TabIndex = 245
        Me.P2.Value = True
        '
        'PM2
        '
        Me.PM2.BackColor = System.Drawing.Color.Transparent
        Me.PM2.BackgroundImage = CType(resources.GetObject("PM2.BackgroundImage"), System.Drawing.Image)
        Me.PM2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PM2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PM2.Location = New System.Drawing.Point(160, 36)
        Me.PM2.Name = "PM2"
        Me.PM2.OffColor = System.Drawing.Color.Gray
        Me.PM2.OnColor = System.Drawing.Color.OrangeRed
        Me.PM2.Size = New System.Drawing.Size(35, 20)
        Me.PM2.TabIndex = 251
        Me.PM2.Value = True
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.Color.Transparent
        Me.P1.BackgroundImage = CType(resources.GetObject("P1.BackgroundImage"), System.Drawing.Image)
        Me.P1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.P1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.P1.Location = New System.Drawing.Point(55, 10)
        Me.P1.Name = "P1"
        Me.P1.OffColor = System.Drawing.Color.Gray
        Me.P1.OnColor = System.Drawing.Color.OrangeRed
        Me.P1.Size = New System.Drawing.Size(35, 20)
        Me.P1.TabIndex = 243
        Me.P1.Value = True
        '
        'PM1
        '
        Me.PM1.BackColor = System.Drawing.Color.Transparent
        Me.PM1.BackgroundImage = CType(resources.GetObject("PM1.BackgroundImage"), System.Drawing.Image)
        Me.PM1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PM1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PM1.Location = New System.Drawing.Point(160, 10)
        Me.PM1.Name = "PM1"
        Me.PM1.OffColor = System.Drawing.Color.Gray
        Me.PM1.OnColor = System.Drawing.Color.OrangeRed
        Me.PM1.Size = New System.Drawing.Size(35, 20)
        Me.PM1.TabIndex = 249
        Me.PM1.Value = True
        '
        'Form18
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(655, 441)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form18"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form18"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents P1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents CostM3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Cost3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Cost2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents CostM2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Cost1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents CostM1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PUM3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents PU3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents PU2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents PUM2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PU1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PUM1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PM3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents P3 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents P2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents PM2 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PM1 As Bunifu.Framework.UI.BunifuiOSSwitch
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
