<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class msg2img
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(msg2img))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnAyuda1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtLongFile = New System.Windows.Forms.TextBox()
        Me.txtArchivo = New System.Windows.Forms.TextBox()
        Me.btnArchivo = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTexto = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtTamImg = New System.Windows.Forms.TextBox()
        Me.btnEliminar = New System.Windows.Forms.Button()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.rtxtInfo = New System.Windows.Forms.RichTextBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkArchivo = New System.Windows.Forms.CheckBox()
        Me.chkTexto = New System.Windows.Forms.CheckBox()
        Me.btnEncriptar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkVerclave = New System.Windows.Forms.CheckBox()
        Me.btnNuevo = New System.Windows.Forms.Button()
        Me.txtClave = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnAyuda2 = New System.Windows.Forms.Button()
        Me.btnSalir2 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btnLoad2 = New System.Windows.Forms.Button()
        Me.rtxtInfo2 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.btnNuevo2 = New System.Windows.Forms.Button()
        Me.btnDesencriptar = New System.Windows.Forms.Button()
        Me.btnSalvar2 = New System.Windows.Forms.Button()
        Me.txtArchivo2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTexto2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkverClave2 = New System.Windows.Forms.CheckBox()
        Me.txtClave2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.txtMensaje = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(646, 432)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Beige
        Me.TabPage1.Controls.Add(Me.btnAyuda1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.btnSalir)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.chkVerclave)
        Me.TabPage1.Controls.Add(Me.btnNuevo)
        Me.TabPage1.Controls.Add(Me.txtClave)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(638, 406)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Encriptar o cifrar un mensaje"
        '
        'btnAyuda1
        '
        Me.btnAyuda1.Location = New System.Drawing.Point(510, 337)
        Me.btnAyuda1.Name = "btnAyuda1"
        Me.btnAyuda1.Size = New System.Drawing.Size(100, 25)
        Me.btnAyuda1.TabIndex = 20
        Me.btnAyuda1.Text = "Ayuda"
        Me.btnAyuda1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtLongFile)
        Me.GroupBox2.Controls.Add(Me.txtArchivo)
        Me.GroupBox2.Controls.Add(Me.btnArchivo)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtTexto)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 246)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(462, 154)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        '
        'txtLongFile
        '
        Me.txtLongFile.BackColor = System.Drawing.Color.Beige
        Me.txtLongFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLongFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtLongFile.Location = New System.Drawing.Point(219, 106)
        Me.txtLongFile.Name = "txtLongFile"
        Me.txtLongFile.ReadOnly = True
        Me.txtLongFile.Size = New System.Drawing.Size(192, 13)
        Me.txtLongFile.TabIndex = 18
        '
        'txtArchivo
        '
        Me.txtArchivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtArchivo.Location = New System.Drawing.Point(15, 128)
        Me.txtArchivo.Name = "txtArchivo"
        Me.txtArchivo.ReadOnly = True
        Me.txtArchivo.Size = New System.Drawing.Size(434, 20)
        Me.txtArchivo.TabIndex = 16
        '
        'btnArchivo
        '
        Me.btnArchivo.Location = New System.Drawing.Point(12, 102)
        Me.btnArchivo.Name = "btnArchivo"
        Me.btnArchivo.Size = New System.Drawing.Size(167, 23)
        Me.btnArchivo.TabIndex = 15
        Me.btnArchivo.Text = "Archivo a encriptar"
        Me.btnArchivo.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Texto a encriptar"
        '
        'txtTexto
        '
        Me.txtTexto.AcceptsReturn = True
        Me.txtTexto.Location = New System.Drawing.Point(12, 27)
        Me.txtTexto.Multiline = True
        Me.txtTexto.Name = "txtTexto"
        Me.txtTexto.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTexto.Size = New System.Drawing.Size(378, 69)
        Me.txtTexto.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.Controls.Add(Me.txtTamImg)
        Me.Panel1.Controls.Add(Me.btnEliminar)
        Me.Panel1.Controls.Add(Me.btnEnviar)
        Me.Panel1.Controls.Add(Me.rtxtInfo)
        Me.Panel1.Controls.Add(Me.btnLoad)
        Me.Panel1.Controls.Add(Me.btnGuardar)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(637, 191)
        Me.Panel1.TabIndex = 17
        '
        'txtTamImg
        '
        Me.txtTamImg.BackColor = System.Drawing.Color.Silver
        Me.txtTamImg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTamImg.ForeColor = System.Drawing.Color.Blue
        Me.txtTamImg.Location = New System.Drawing.Point(370, 160)
        Me.txtTamImg.Name = "txtTamImg"
        Me.txtTamImg.ReadOnly = True
        Me.txtTamImg.Size = New System.Drawing.Size(182, 13)
        Me.txtTamImg.TabIndex = 14
        Me.txtTamImg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnEliminar
        '
        Me.btnEliminar.Enabled = False
        Me.btnEliminar.Location = New System.Drawing.Point(567, 82)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(61, 26)
        Me.btnEliminar.TabIndex = 13
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.UseVisualStyleBackColor = True
        '
        'btnEnviar
        '
        Me.btnEnviar.Enabled = False
        Me.btnEnviar.Location = New System.Drawing.Point(567, 50)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(61, 26)
        Me.btnEnviar.TabIndex = 12
        Me.btnEnviar.Text = "Enviar"
        Me.btnEnviar.UseVisualStyleBackColor = True
        '
        'rtxtInfo
        '
        Me.rtxtInfo.BackColor = System.Drawing.Color.Silver
        Me.rtxtInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtxtInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.rtxtInfo.Location = New System.Drawing.Point(211, 7)
        Me.rtxtInfo.Name = "rtxtInfo"
        Me.rtxtInfo.ReadOnly = True
        Me.rtxtInfo.Size = New System.Drawing.Size(138, 146)
        Me.rtxtInfo.TabIndex = 11
        Me.rtxtInfo.Text = ""
        '
        'btnLoad
        '
        Me.btnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoad.Location = New System.Drawing.Point(42, 159)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(124, 26)
        Me.btnLoad.TabIndex = 1
        Me.btnLoad.Text = "Abrir imagen"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnGuardar
        '
        Me.btnGuardar.Enabled = False
        Me.btnGuardar.Location = New System.Drawing.Point(567, 18)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(61, 26)
        Me.btnGuardar.TabIndex = 4
        Me.btnGuardar.Text = "Guardar"
        Me.btnGuardar.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(364, 7)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(195, 146)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(7, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(195, 146)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btnSalir
        '
        Me.btnSalir.Location = New System.Drawing.Point(510, 369)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(100, 25)
        Me.btnSalir.TabIndex = 14
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkArchivo)
        Me.GroupBox1.Controls.Add(Me.chkTexto)
        Me.GroupBox1.Controls.Add(Me.btnEncriptar)
        Me.GroupBox1.Location = New System.Drawing.Point(477, 194)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(155, 107)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'chkArchivo
        '
        Me.chkArchivo.AutoSize = True
        Me.chkArchivo.Location = New System.Drawing.Point(88, 30)
        Me.chkArchivo.Name = "chkArchivo"
        Me.chkArchivo.Size = New System.Drawing.Size(61, 17)
        Me.chkArchivo.TabIndex = 12
        Me.chkArchivo.Text = "archivo"
        Me.chkArchivo.UseVisualStyleBackColor = True
        '
        'chkTexto
        '
        Me.chkTexto.AutoSize = True
        Me.chkTexto.Location = New System.Drawing.Point(26, 30)
        Me.chkTexto.Name = "chkTexto"
        Me.chkTexto.Size = New System.Drawing.Size(49, 17)
        Me.chkTexto.TabIndex = 11
        Me.chkTexto.Text = "texto"
        Me.chkTexto.UseVisualStyleBackColor = True
        '
        'btnEncriptar
        '
        Me.btnEncriptar.BackColor = System.Drawing.Color.LightBlue
        Me.btnEncriptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEncriptar.Location = New System.Drawing.Point(33, 63)
        Me.btnEncriptar.Name = "btnEncriptar"
        Me.btnEncriptar.Size = New System.Drawing.Size(103, 27)
        Me.btnEncriptar.TabIndex = 5
        Me.btnEncriptar.Text = "Encriptar"
        Me.btnEncriptar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 202)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Clave:"
        '
        'chkVerclave
        '
        Me.chkVerclave.AutoSize = True
        Me.chkVerclave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVerclave.Location = New System.Drawing.Point(60, 224)
        Me.chkVerclave.Name = "chkVerclave"
        Me.chkVerclave.Size = New System.Drawing.Size(90, 17)
        Me.chkVerclave.TabIndex = 7
        Me.chkVerclave.Text = "Mostrar clave"
        Me.chkVerclave.UseVisualStyleBackColor = True
        '
        'btnNuevo
        '
        Me.btnNuevo.Location = New System.Drawing.Point(510, 307)
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(100, 25)
        Me.btnNuevo.TabIndex = 6
        Me.btnNuevo.Text = "Nuevo"
        Me.btnNuevo.UseVisualStyleBackColor = True
        '
        'txtClave
        '
        Me.txtClave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClave.Location = New System.Drawing.Point(60, 199)
        Me.txtClave.Name = "txtClave"
        Me.txtClave.Size = New System.Drawing.Size(330, 22)
        Me.txtClave.TabIndex = 2
        Me.txtClave.UseSystemPasswordChar = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Beige
        Me.TabPage2.Controls.Add(Me.btnAyuda2)
        Me.TabPage2.Controls.Add(Me.btnSalir2)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.btnNuevo2)
        Me.TabPage2.Controls.Add(Me.btnDesencriptar)
        Me.TabPage2.Controls.Add(Me.btnSalvar2)
        Me.TabPage2.Controls.Add(Me.txtArchivo2)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.txtTexto2)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.chkverClave2)
        Me.TabPage2.Controls.Add(Me.txtClave2)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(638, 406)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Desencriptar o descifrar un mensaje"
        '
        'btnAyuda2
        '
        Me.btnAyuda2.Location = New System.Drawing.Point(525, 259)
        Me.btnAyuda2.Name = "btnAyuda2"
        Me.btnAyuda2.Size = New System.Drawing.Size(104, 24)
        Me.btnAyuda2.TabIndex = 15
        Me.btnAyuda2.Text = "Ayuda"
        Me.btnAyuda2.UseVisualStyleBackColor = True
        '
        'btnSalir2
        '
        Me.btnSalir2.Location = New System.Drawing.Point(525, 293)
        Me.btnSalir2.Name = "btnSalir2"
        Me.btnSalir2.Size = New System.Drawing.Size(104, 26)
        Me.btnSalir2.TabIndex = 14
        Me.btnSalir2.Text = "Salir"
        Me.btnSalir2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.Controls.Add(Me.ListBox1)
        Me.Panel2.Controls.Add(Me.btnLoad2)
        Me.Panel2.Controls.Add(Me.rtxtInfo2)
        Me.Panel2.Controls.Add(Me.PictureBox3)
        Me.Panel2.Location = New System.Drawing.Point(-4, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(641, 174)
        Me.Panel2.TabIndex = 13
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(25, 50)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(154, 95)
        Me.ListBox1.TabIndex = 3
        Me.ListBox1.Visible = False
        '
        'btnLoad2
        '
        Me.btnLoad2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoad2.Location = New System.Drawing.Point(25, 18)
        Me.btnLoad2.Name = "btnLoad2"
        Me.btnLoad2.Size = New System.Drawing.Size(106, 26)
        Me.btnLoad2.TabIndex = 2
        Me.btnLoad2.Text = "Abrir imagen"
        Me.btnLoad2.UseVisualStyleBackColor = True
        '
        'rtxtInfo2
        '
        Me.rtxtInfo2.BackColor = System.Drawing.Color.Silver
        Me.rtxtInfo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtxtInfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.rtxtInfo2.Location = New System.Drawing.Point(407, 12)
        Me.rtxtInfo2.Name = "rtxtInfo2"
        Me.rtxtInfo2.Size = New System.Drawing.Size(211, 146)
        Me.rtxtInfo2.TabIndex = 1
        Me.rtxtInfo2.Text = ""
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(194, 12)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(195, 146)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'btnNuevo2
        '
        Me.btnNuevo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuevo2.Location = New System.Drawing.Point(525, 222)
        Me.btnNuevo2.Name = "btnNuevo2"
        Me.btnNuevo2.Size = New System.Drawing.Size(105, 26)
        Me.btnNuevo2.TabIndex = 12
        Me.btnNuevo2.Text = "Nuevo"
        Me.btnNuevo2.UseVisualStyleBackColor = True
        '
        'btnDesencriptar
        '
        Me.btnDesencriptar.BackColor = System.Drawing.Color.LightBlue
        Me.btnDesencriptar.Enabled = False
        Me.btnDesencriptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesencriptar.Location = New System.Drawing.Point(525, 186)
        Me.btnDesencriptar.Name = "btnDesencriptar"
        Me.btnDesencriptar.Size = New System.Drawing.Size(105, 26)
        Me.btnDesencriptar.TabIndex = 11
        Me.btnDesencriptar.Text = "Desencriptar"
        Me.btnDesencriptar.UseVisualStyleBackColor = False
        '
        'btnSalvar2
        '
        Me.btnSalvar2.Enabled = False
        Me.btnSalvar2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvar2.Location = New System.Drawing.Point(335, 369)
        Me.btnSalvar2.Name = "btnSalvar2"
        Me.btnSalvar2.Size = New System.Drawing.Size(112, 26)
        Me.btnSalvar2.TabIndex = 10
        Me.btnSalvar2.Text = "Guardar como"
        Me.btnSalvar2.UseVisualStyleBackColor = True
        '
        'txtArchivo2
        '
        Me.txtArchivo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArchivo2.Location = New System.Drawing.Point(64, 370)
        Me.txtArchivo2.Name = "txtArchivo2"
        Me.txtArchivo2.Size = New System.Drawing.Size(243, 22)
        Me.txtArchivo2.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 370)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Archivo:"
        '
        'txtTexto2
        '
        Me.txtTexto2.Location = New System.Drawing.Point(55, 250)
        Me.txtTexto2.Multiline = True
        Me.txtTexto2.Name = "txtTexto2"
        Me.txtTexto2.ReadOnly = True
        Me.txtTexto2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTexto2.Size = New System.Drawing.Size(444, 102)
        Me.txtTexto2.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 253)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Texto:"
        '
        'chkverClave2
        '
        Me.chkverClave2.AutoSize = True
        Me.chkverClave2.Location = New System.Drawing.Point(55, 216)
        Me.chkverClave2.Name = "chkverClave2"
        Me.chkverClave2.Size = New System.Drawing.Size(90, 17)
        Me.chkverClave2.TabIndex = 5
        Me.chkverClave2.Text = "Mostrar clave"
        Me.chkverClave2.UseVisualStyleBackColor = True
        '
        'txtClave2
        '
        Me.txtClave2.Location = New System.Drawing.Point(55, 190)
        Me.txtClave2.Name = "txtClave2"
        Me.txtClave2.Size = New System.Drawing.Size(285, 20)
        Me.txtClave2.TabIndex = 4
        Me.txtClave2.UseSystemPasswordChar = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 190)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Clave:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'txtMensaje
        '
        Me.txtMensaje.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMensaje.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMensaje.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMensaje.ForeColor = System.Drawing.Color.Blue
        Me.txtMensaje.Location = New System.Drawing.Point(4, 435)
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.ReadOnly = True
        Me.txtMensaje.Size = New System.Drawing.Size(638, 22)
        Me.txtMensaje.TabIndex = 1
        '
        'msg2img
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(646, 462)
        Me.Controls.Add(Me.txtMensaje)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "msg2img"
        Me.Text = "Msg2Img_v2. Encriptar/Desencriptar mensajes en imágenes"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtTexto As System.Windows.Forms.TextBox
    Friend WithEvents txtClave As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnNuevo As System.Windows.Forms.Button
    Friend WithEvents btnEncriptar As System.Windows.Forms.Button
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkVerclave As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents chkArchivo As System.Windows.Forms.CheckBox
    Friend WithEvents chkTexto As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnArchivo As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtArchivo As System.Windows.Forms.TextBox
    Friend WithEvents rtxtInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents btnNuevo2 As System.Windows.Forms.Button
    Friend WithEvents btnDesencriptar As System.Windows.Forms.Button
    Friend WithEvents btnSalvar2 As System.Windows.Forms.Button
    Friend WithEvents txtArchivo2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTexto2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkverClave2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtClave2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnLoad2 As System.Windows.Forms.Button
    Friend WithEvents rtxtInfo2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnSalir2 As System.Windows.Forms.Button
    Friend WithEvents txtLongFile As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMensaje As System.Windows.Forms.TextBox
    Friend WithEvents btnAyuda1 As System.Windows.Forms.Button
    Friend WithEvents btnAyuda2 As System.Windows.Forms.Button
    Friend WithEvents btnEliminar As System.Windows.Forms.Button
    Friend WithEvents txtTamImg As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
