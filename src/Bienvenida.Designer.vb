<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Bienvenida
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Bienvenida))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TransparentControl1 = New TransControl_src.TransparentControl()
        Me.btnSiguiente = New Bunifu.Framework.UI.BunifuThinButton2()
        Me.btnContinueBack = New Bunifu.Framework.UI.BunifuThinButton2()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TransparentControl1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(-4, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 49)
        Me.Label4.TabIndex = 147
        Me.Label4.Text = "Nombre de la Conexión:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox1.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(84, 76)
        Me.TextBox1.MaxLength = 40
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(151, 21)
        Me.TextBox1.TabIndex = 0
        '
        'TransparentControl1
        '
        Me.TransparentControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TransparentControl1.Controls.Add(Me.btnSiguiente)
        Me.TransparentControl1.Controls.Add(Me.btnContinueBack)
        Me.TransparentControl1.Location = New System.Drawing.Point(-4, 124)
        Me.TransparentControl1.MinimumSize = New System.Drawing.Size(100, 75)
        Me.TransparentControl1.Name = "TransparentControl1"
        Me.TransparentControl1.Opacity = 0.5R
        Me.TransparentControl1.Size = New System.Drawing.Size(232, 101)
        Me.TransparentControl1.TabIndex = 1
        Me.TransparentControl1.Text = "TransparentControl1"
        Me.TransparentControl1.Transparent = True
        Me.TransparentControl1.TransparentColor = System.Drawing.Color.OrangeRed
        '
        'btnSiguiente
        '
        Me.btnSiguiente.ActiveBorderThickness = 1
        Me.btnSiguiente.ActiveCornerRadius = 20
        Me.btnSiguiente.ActiveFillColor = System.Drawing.Color.Gray
        Me.btnSiguiente.ActiveForecolor = System.Drawing.Color.Transparent
        Me.btnSiguiente.ActiveLineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSiguiente.BackColor = System.Drawing.Color.Transparent
        Me.btnSiguiente.BackgroundImage = CType(resources.GetObject("btnSiguiente.BackgroundImage"), System.Drawing.Image)
        Me.btnSiguiente.ButtonText = "Continuar"
        Me.btnSiguiente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSiguiente.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSiguiente.ForeColor = System.Drawing.Color.SeaGreen
        Me.btnSiguiente.IdleBorderThickness = 1
        Me.btnSiguiente.IdleCornerRadius = 20
        Me.btnSiguiente.IdleFillColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSiguiente.IdleForecolor = System.Drawing.Color.Transparent
        Me.btnSiguiente.IdleLineColor = System.Drawing.Color.Gray
        Me.btnSiguiente.Location = New System.Drawing.Point(67, 55)
        Me.btnSiguiente.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(168, 42)
        Me.btnSiguiente.TabIndex = 146
        Me.btnSiguiente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnContinueBack
        '
        Me.btnContinueBack.ActiveBorderThickness = 1
        Me.btnContinueBack.ActiveCornerRadius = 20
        Me.btnContinueBack.ActiveFillColor = System.Drawing.Color.Gray
        Me.btnContinueBack.ActiveForecolor = System.Drawing.Color.Transparent
        Me.btnContinueBack.ActiveLineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnContinueBack.BackColor = System.Drawing.Color.Transparent
        Me.btnContinueBack.BackgroundImage = CType(resources.GetObject("btnContinueBack.BackgroundImage"), System.Drawing.Image)
        Me.btnContinueBack.ButtonText = "Regresar"
        Me.btnContinueBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnContinueBack.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinueBack.ForeColor = System.Drawing.Color.OrangeRed
        Me.btnContinueBack.IdleBorderThickness = 1
        Me.btnContinueBack.IdleCornerRadius = 20
        Me.btnContinueBack.IdleFillColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnContinueBack.IdleForecolor = System.Drawing.Color.Transparent
        Me.btnContinueBack.IdleLineColor = System.Drawing.Color.Gray
        Me.btnContinueBack.Location = New System.Drawing.Point(-10, 55)
        Me.btnContinueBack.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnContinueBack.Name = "btnContinueBack"
        Me.btnContinueBack.Size = New System.Drawing.Size(168, 42)
        Me.btnContinueBack.TabIndex = 145
        Me.btnContinueBack.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 136)
        Me.Label1.TabIndex = 148
        Me.Label1.Text = "Al continuar el sistema desplegara el asistente de conexión en caso de querer rea" &
    "lizar cualquier modificación o actualización desde este acceda al la instalación" &
    "."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(545, 322)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.IMG1
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(545, 322)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Bienvenida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BackgroundImage = My.Resources.Resources.conecteSaint
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(553, 330)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TransparentControl1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Bienvenida"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bienvenido"
        Me.TransparentControl1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Timer1 As Timer
    Private WithEvents Label4 As Label
    Private WithEvents TextBox1 As TextBox
    Private WithEvents TransparentControl1 As TransControl_src.TransparentControl
    Private WithEvents btnSiguiente As Bunifu.Framework.UI.BunifuThinButton2
    Private WithEvents btnContinueBack As Bunifu.Framework.UI.BunifuThinButton2
    Private WithEvents Label1 As Label
End Class
