<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.dgvIPs = New System.Windows.Forms.DataGridView()
        Me.dgvHistorial = New System.Windows.Forms.DataGridView()
        Me.nudIntervalo = New System.Windows.Forms.NumericUpDown()
        Me.txtCorreo = New System.Windows.Forms.TextBox()
        Me.chkEnviarCorreo = New System.Windows.Forms.CheckBox()
        Me.btnConfigSMTP = New System.Windows.Forms.Button()
        Me.btnEliminar = New System.Windows.Forms.Button()
        Me.btnGuardarDispositivos = New System.Windows.Forms.Button()
        Me.txtSMTPServer = New System.Windows.Forms.TextBox()
        Me.txtSMTPPort = New System.Windows.Forms.TextBox()
        Me.txtSMTPUser = New System.Windows.Forms.TextBox()
        Me.txtSMTPPassword = New System.Windows.Forms.TextBox()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnExportarHistorial = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.LEstado = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btimer = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkGuardarMySQL = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.btnImportarIPs = New System.Windows.Forms.Button()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.btnGenerarIPs = New System.Windows.Forms.Button()
        Me.btnEscanearIPsLocales = New System.Windows.Forms.Button()
        Me.btnExportarEscaneo = New System.Windows.Forms.Button()
        CType(Me.dgvIPs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHistorial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIntervalo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvIPs
        '
        Me.dgvIPs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvIPs.BackgroundColor = System.Drawing.Color.White
        Me.dgvIPs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIPs.Location = New System.Drawing.Point(16, 76)
        Me.dgvIPs.Name = "dgvIPs"
        Me.dgvIPs.Size = New System.Drawing.Size(783, 260)
        Me.dgvIPs.TabIndex = 0
        '
        'dgvHistorial
        '
        Me.dgvHistorial.AllowUserToAddRows = False
        Me.dgvHistorial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvHistorial.BackgroundColor = System.Drawing.Color.White
        Me.dgvHistorial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHistorial.Location = New System.Drawing.Point(16, 415)
        Me.dgvHistorial.Name = "dgvHistorial"
        Me.dgvHistorial.Size = New System.Drawing.Size(783, 150)
        Me.dgvHistorial.TabIndex = 1
        '
        'nudIntervalo
        '
        Me.nudIntervalo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudIntervalo.ForeColor = System.Drawing.Color.Purple
        Me.nudIntervalo.Location = New System.Drawing.Point(499, 9)
        Me.nudIntervalo.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudIntervalo.Name = "nudIntervalo"
        Me.nudIntervalo.Size = New System.Drawing.Size(105, 31)
        Me.nudIntervalo.TabIndex = 2
        '
        'txtCorreo
        '
        Me.txtCorreo.Location = New System.Drawing.Point(88, 43)
        Me.txtCorreo.Name = "txtCorreo"
        Me.txtCorreo.Size = New System.Drawing.Size(154, 20)
        Me.txtCorreo.TabIndex = 3
        '
        'chkEnviarCorreo
        '
        Me.chkEnviarCorreo.AutoSize = True
        Me.chkEnviarCorreo.Location = New System.Drawing.Point(13, 13)
        Me.chkEnviarCorreo.Name = "chkEnviarCorreo"
        Me.chkEnviarCorreo.Size = New System.Drawing.Size(169, 17)
        Me.chkEnviarCorreo.TabIndex = 4
        Me.chkEnviarCorreo.Text = "Enviar correo de aviso de fallo"
        Me.chkEnviarCorreo.UseVisualStyleBackColor = True
        '
        'btnConfigSMTP
        '
        Me.btnConfigSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfigSMTP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnConfigSMTP.Location = New System.Drawing.Point(13, 251)
        Me.btnConfigSMTP.Name = "btnConfigSMTP"
        Me.btnConfigSMTP.Size = New System.Drawing.Size(240, 34)
        Me.btnConfigSMTP.TabIndex = 5
        Me.btnConfigSMTP.Text = "GUARDAR OPCIONES"
        Me.btnConfigSMTP.UseVisualStyleBackColor = True
        '
        'btnEliminar
        '
        Me.btnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEliminar.ForeColor = System.Drawing.Color.Maroon
        Me.btnEliminar.Location = New System.Drawing.Point(16, 342)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(136, 35)
        Me.btnEliminar.TabIndex = 6
        Me.btnEliminar.Text = "Eliminar seleccionado"
        Me.btnEliminar.UseVisualStyleBackColor = True
        '
        'btnGuardarDispositivos
        '
        Me.btnGuardarDispositivos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarDispositivos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnGuardarDispositivos.Location = New System.Drawing.Point(621, 8)
        Me.btnGuardarDispositivos.Name = "btnGuardarDispositivos"
        Me.btnGuardarDispositivos.Size = New System.Drawing.Size(178, 39)
        Me.btnGuardarDispositivos.TabIndex = 7
        Me.btnGuardarDispositivos.Text = "GUARDAR  listado de IPs"
        Me.btnGuardarDispositivos.UseVisualStyleBackColor = True
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(88, 79)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(154, 20)
        Me.txtSMTPServer.TabIndex = 8
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.Location = New System.Drawing.Point(95, 112)
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.Size = New System.Drawing.Size(67, 20)
        Me.txtSMTPPort.TabIndex = 9
        '
        'txtSMTPUser
        '
        Me.txtSMTPUser.Location = New System.Drawing.Point(95, 144)
        Me.txtSMTPUser.Name = "txtSMTPUser"
        Me.txtSMTPUser.Size = New System.Drawing.Size(147, 20)
        Me.txtSMTPUser.TabIndex = 10
        '
        'txtSMTPPassword
        '
        Me.txtSMTPPassword.Location = New System.Drawing.Point(95, 183)
        Me.txtSMTPPassword.Name = "txtSMTPPassword"
        Me.txtSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSMTPPassword.Size = New System.Drawing.Size(147, 20)
        Me.txtSMTPPassword.TabIndex = 11
        '
        'chkSSL
        '
        Me.chkSSL.AutoSize = True
        Me.chkSSL.Location = New System.Drawing.Point(13, 209)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(125, 17)
        Me.chkSSL.TabIndex = 12
        Me.chkSSL.Text = "SSL/TLS para salida"
        Me.chkSSL.UseVisualStyleBackColor = True
        '
        'btnExportarHistorial
        '
        Me.btnExportarHistorial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExportarHistorial.Location = New System.Drawing.Point(563, 571)
        Me.btnExportarHistorial.Name = "btnExportarHistorial"
        Me.btnExportarHistorial.Size = New System.Drawing.Size(236, 29)
        Me.btnExportarHistorial.TabIndex = 13
        Me.btnExportarHistorial.Text = "Exportar histórico de errores en CSV"
        Me.btnExportarHistorial.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Destinatario:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(68, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(428, 24)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Tiempo de validación establecido para el sondeo:"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.chkEnviarCorreo)
        Me.Panel1.Controls.Add(Me.btnConfigSMTP)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtSMTPPassword)
        Me.Panel1.Controls.Add(Me.chkSSL)
        Me.Panel1.Controls.Add(Me.txtSMTPUser)
        Me.Panel1.Controls.Add(Me.txtCorreo)
        Me.Panel1.Controls.Add(Me.txtSMTPPort)
        Me.Panel1.Controls.Add(Me.txtSMTPServer)
        Me.Panel1.Location = New System.Drawing.Point(805, 76)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(270, 301)
        Me.Panel1.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(33, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Password:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 151)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Usuario SMTP:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(41, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Puerto:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(33, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Servidor:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LEstado})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 615)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1087, 22)
        Me.StatusStrip1.TabIndex = 18
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'LEstado
        '
        Me.LEstado.BackColor = System.Drawing.Color.Transparent
        Me.LEstado.Name = "LEstado"
        Me.LEstado.Size = New System.Drawing.Size(510, 17)
        Me.LEstado.Text = "Estado > Pal AutoPing versión 1.1.1.0, por Marta Ruiz - Sondeador automatizado de IPs :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(828, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(220, 18)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Opciones del servidor de correo"
        '
        'Btimer
        '
        Me.Btimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btimer.ForeColor = System.Drawing.Color.Purple
        Me.Btimer.Location = New System.Drawing.Point(805, 383)
        Me.Btimer.Name = "Btimer"
        Me.Btimer.Size = New System.Drawing.Size(270, 34)
        Me.Btimer.TabIndex = 19
        Me.Btimer.Text = "Parar sondeo de IPs"
        Me.Btimer.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(596, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = ":: Consejo: Para agregar una IP, sólo es necesario escribir la dirección IP y el no" &
    "mbre: Ejemplo 8.8.8.8, nombre: google.com ::"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 396)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(616, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = ":: Existe un fichero llamado config.json donde se definen y guardan los parámetros." &
    " Ejemplo, número de reintentos si falla el ping ::"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(497, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 13)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Segundos"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(297, 572)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(188, 26)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "Ajustes de la base de datos ..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkGuardarMySQL
        '
        Me.chkGuardarMySQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkGuardarMySQL.AutoSize = True
        Me.chkGuardarMySQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGuardarMySQL.Location = New System.Drawing.Point(66, 578)
        Me.chkGuardarMySQL.Name = "chkGuardarMySQL"
        Me.chkGuardarMySQL.Size = New System.Drawing.Size(225, 17)
        Me.chkGuardarMySQL.TabIndex = 31
        Me.chkGuardarMySQL.Text = "Insertar aciertos y fallos en la base"
        Me.chkGuardarMySQL.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Purple
        Me.Button2.Location = New System.Drawing.Point(1016, 17)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 23)
        Me.Button2.TabIndex = 32
        Me.Button2.Text = "Colabora, gracias"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(10, 574)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(50, 33)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 30
        Me.PictureBox5.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(953, 549)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(77, 54)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(937, 465)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(154, 162)
        Me.PictureBox2.TabIndex = 24
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(778, 419)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(188, 150)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 27
        Me.PictureBox4.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(10, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(61, 46)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(794, 6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(293, 49)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 33
        Me.PictureBox6.TabStop = False
        '
        'btnImportarIPs
        '
        Me.btnImportarIPs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImportarIPs.Location = New System.Drawing.Point(511, 342)
        Me.btnImportarIPs.Name = "btnImportarIPs"
        Me.btnImportarIPs.Size = New System.Drawing.Size(135, 35)
        Me.btnImportarIPs.TabIndex = 34
        Me.btnImportarIPs.Text = "Importar CSV"
        Me.btnImportarIPs.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(601, 18)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(28, 19)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 35
        Me.PictureBox7.TabStop = False
        '
        'btnGenerarIPs
        '
        Me.btnGenerarIPs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGenerarIPs.Location = New System.Drawing.Point(322, 342)
        Me.btnGenerarIPs.Name = "btnGenerarIPs"
        Me.btnGenerarIPs.Size = New System.Drawing.Size(168, 35)
        Me.btnGenerarIPs.TabIndex = 36
        Me.btnGenerarIPs.Text = "Importación automatizada"
        Me.btnGenerarIPs.UseVisualStyleBackColor = True
        '
        'btnEscanearIPsLocales
        '
        Me.btnEscanearIPsLocales.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEscanearIPsLocales.Location = New System.Drawing.Point(170, 342)
        Me.btnEscanearIPsLocales.Name = "btnEscanearIPsLocales"
        Me.btnEscanearIPsLocales.Size = New System.Drawing.Size(135, 35)
        Me.btnEscanearIPsLocales.TabIndex = 37
        Me.btnEscanearIPsLocales.Text = "Escaneo automático"
        Me.btnEscanearIPsLocales.UseVisualStyleBackColor = True
        '
        'btnExportarEscaneo
        '
        Me.btnExportarEscaneo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExportarEscaneo.Location = New System.Drawing.Point(662, 342)
        Me.btnExportarEscaneo.Name = "btnExportarEscaneo"
        Me.btnExportarEscaneo.Size = New System.Drawing.Size(137, 35)
        Me.btnExportarEscaneo.TabIndex = 38
        Me.btnExportarEscaneo.Text = "Exportar IPs"
        Me.btnExportarEscaneo.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1087, 637)
        Me.Controls.Add(Me.btnExportarEscaneo)
        Me.Controls.Add(Me.btnEscanearIPsLocales)
        Me.Controls.Add(Me.btnGenerarIPs)
        Me.Controls.Add(Me.btnImportarIPs)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.chkGuardarMySQL)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.dgvHistorial)
        Me.Controls.Add(Me.Btimer)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnExportarHistorial)
        Me.Controls.Add(Me.btnGuardarDispositivos)
        Me.Controls.Add(Me.btnEliminar)
        Me.Controls.Add(Me.nudIntervalo)
        Me.Controls.Add(Me.dgvIPs)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1103, 676)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ":::: Pal AutoPing 1.1.1.0 :: por @martaruiz,  www.autor.example ::::"
        CType(Me.dgvIPs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHistorial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIntervalo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvIPs As DataGridView
    Friend WithEvents dgvHistorial As DataGridView
    Friend WithEvents nudIntervalo As NumericUpDown
    Friend WithEvents txtCorreo As TextBox
    Friend WithEvents chkEnviarCorreo As CheckBox
    Friend WithEvents btnConfigSMTP As Button
    Friend WithEvents btnEliminar As Button
    Friend WithEvents btnGuardarDispositivos As Button
    Friend WithEvents txtSMTPServer As TextBox
    Friend WithEvents txtSMTPPort As TextBox
    Friend WithEvents txtSMTPUser As TextBox
    Friend WithEvents txtSMTPPassword As TextBox
    Friend WithEvents chkSSL As CheckBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents btnExportarHistorial As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents LEstado As ToolStripStatusLabel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Btimer As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents chkGuardarMySQL As CheckBox
    Friend WithEvents Button2 As Button
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents btnImportarIPs As Button
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents btnGenerarIPs As Button
    Friend WithEvents btnEscanearIPsLocales As Button
    Friend WithEvents btnExportarEscaneo As Button
End Class
