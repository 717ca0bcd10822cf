Partial Class frmCalendario_CALEND
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendario_CALEND))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupPartido = New System.Windows.Forms.GroupBox()
        Me.GroupArb = New System.Windows.Forms.GroupBox()
        Me.btnTodosArbitros = New System.Windows.Forms.Button()
        Me.btnCerrarArbitros = New System.Windows.Forms.Button()
        Me.btnMasArbitros = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbArbitros3 = New System.Windows.Forms.ComboBox()
        Me.cbArbitros2 = New System.Windows.Forms.ComboBox()
        Me.cbArbitros1 = New System.Windows.Forms.ComboBox()
        Me.cbArbitros = New System.Windows.Forms.ComboBox()
        Me.btnCambiar = New System.Windows.Forms.Button()
        Me.GroupFec = New System.Windows.Forms.GroupBox()
        Me.btnUTC = New System.Windows.Forms.Button()
        Me.btnTV = New System.Windows.Forms.Button()
        Me.labelPuesto = New System.Windows.Forms.Label()
        Me.cbPuesto = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbDirecto = New System.Windows.Forms.ComboBox()
        Me.cbTV = New System.Windows.Forms.ComboBox()
        Me.txtHora = New System.Windows.Forms.TextBox()
        Me.txtFecha = New System.Windows.Forms.TextBox()
        Me.btnInicializar = New System.Windows.Forms.Button()
        Me.GroupDto = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtIdCalSDAPI = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtOrden = New System.Windows.Forms.TextBox()
        Me.txtNombrePar = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtIdCalOP = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtIdCal = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPOP = New System.Windows.Forms.TextBox()
        Me.GroupVis = New System.Windows.Forms.GroupBox()
        Me.btnVisD = New System.Windows.Forms.Button()
        Me.btnVis = New System.Windows.Forms.Button()
        Me.txtPaisVisD = New System.Windows.Forms.TextBox()
        Me.txtPaisVis = New System.Windows.Forms.TextBox()
        Me.txtCodVisD = New System.Windows.Forms.TextBox()
        Me.txtCodVis = New System.Windows.Forms.TextBox()
        Me.txtVisD = New System.Windows.Forms.TextBox()
        Me.txtVis = New System.Windows.Forms.TextBox()
        Me.GroupLoc = New System.Windows.Forms.GroupBox()
        Me.labelFormato = New System.Windows.Forms.Label()
        Me.btnLocD = New System.Windows.Forms.Button()
        Me.btnLoc = New System.Windows.Forms.Button()
        Me.txtPaisLocD = New System.Windows.Forms.TextBox()
        Me.txtPaisLoc = New System.Windows.Forms.TextBox()
        Me.txtCodLocD = New System.Windows.Forms.TextBox()
        Me.txtCodLoc = New System.Windows.Forms.TextBox()
        Me.txtLocD = New System.Windows.Forms.TextBox()
        Me.txtLoc = New System.Windows.Forms.TextBox()
        Me.GroupEst = New System.Windows.Forms.GroupBox()
        Me.btnTodosEstadios = New System.Windows.Forms.Button()
        Me.cbEstadios = New System.Windows.Forms.ComboBox()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnModificar = New System.Windows.Forms.Button()
        Me.btnEliminar = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtJor = New System.Windows.Forms.TextBox()
        Me.txtCodFas = New System.Windows.Forms.TextBox()
        Me.cbFechaNBA = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbGrupos = New System.Windows.Forms.ComboBox()
        Me.cbFases = New System.Windows.Forms.ComboBox()
        Me.cbJornadas = New System.Windows.Forms.ComboBox()
        Me.GrupoEqu = New System.Windows.Forms.GroupBox()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.GroupDobles = New System.Windows.Forms.GroupBox()
        Me.opcTenis2 = New System.Windows.Forms.RadioButton()
        Me.opcTenis1 = New System.Windows.Forms.RadioButton()
        Me.dgvEquipos = New System.Windows.Forms.DataGridView()
        Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupPar = New System.Windows.Forms.GroupBox()
        Me.dgvPartidos = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkClasificados = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupPartido.SuspendLayout()
        Me.GroupArb.SuspendLayout()
        Me.GroupFec.SuspendLayout()
        Me.GroupDto.SuspendLayout()
        Me.GroupVis.SuspendLayout()
        Me.GroupLoc.SuspendLayout()
        Me.GroupEst.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GrupoEqu.SuspendLayout()
        Me.GroupDobles.SuspendLayout()
        CType(Me.dgvEquipos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPar.SuspendLayout()
        CType(Me.dgvPartidos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupPartido
        '
        Me.GroupPartido.Controls.Add(Me.GroupArb)
        Me.GroupPartido.Controls.Add(Me.btnCambiar)
        Me.GroupPartido.Controls.Add(Me.GroupFec)
        Me.GroupPartido.Controls.Add(Me.btnInicializar)
        Me.GroupPartido.Controls.Add(Me.GroupDto)
        Me.GroupPartido.Controls.Add(Me.GroupVis)
        Me.GroupPartido.Controls.Add(Me.GroupLoc)
        Me.GroupPartido.Controls.Add(Me.GroupEst)
        Me.GroupPartido.Controls.Add(Me.btnAceptar)
        Me.GroupPartido.Controls.Add(Me.btnCancelar)
        Me.GroupPartido.Controls.Add(Me.btnModificar)
        Me.GroupPartido.Controls.Add(Me.btnEliminar)
        Me.GroupPartido.Location = New System.Drawing.Point(316, 48)
        Me.GroupPartido.Name = "GroupPartido"
        Me.GroupPartido.Size = New System.Drawing.Size(590, 360)
        Me.GroupPartido.TabIndex = 8
        Me.GroupPartido.TabStop = False
        '
        'GroupArb
        '
        Me.GroupArb.Controls.Add(Me.btnTodosArbitros)
        Me.GroupArb.Controls.Add(Me.btnCerrarArbitros)
        Me.GroupArb.Controls.Add(Me.btnMasArbitros)
        Me.GroupArb.Controls.Add(Me.Label16)
        Me.GroupArb.Controls.Add(Me.Label15)
        Me.GroupArb.Controls.Add(Me.Label14)
        Me.GroupArb.Controls.Add(Me.cbArbitros3)
        Me.GroupArb.Controls.Add(Me.cbArbitros2)
        Me.GroupArb.Controls.Add(Me.cbArbitros1)
        Me.GroupArb.Controls.Add(Me.cbArbitros)
        Me.GroupArb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupArb.ForeColor = System.Drawing.Color.Black
        Me.GroupArb.Location = New System.Drawing.Point(310, 151)
        Me.GroupArb.Name = "GroupArb"
        Me.GroupArb.Size = New System.Drawing.Size(276, 51)
        Me.GroupArb.TabIndex = 37
        Me.GroupArb.TabStop = False
        Me.GroupArb.Text = "Arbitro"
        '
        'btnTodosArbitros
        '
        Me.btnTodosArbitros.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTodosArbitros.Image = CType(resources.GetObject("btnTodosArbitros.Image"), System.Drawing.Image)
        Me.btnTodosArbitros.Location = New System.Drawing.Point(207, 17)
        Me.btnTodosArbitros.Name = "btnTodosArbitros"
        Me.btnTodosArbitros.Size = New System.Drawing.Size(25, 22)
        Me.btnTodosArbitros.TabIndex = 48
        Me.btnTodosArbitros.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.btnTodosArbitros, "Sacar todos los árbitros")
        Me.btnTodosArbitros.UseVisualStyleBackColor = True
        '
        'btnCerrarArbitros
        '
        Me.btnCerrarArbitros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrarArbitros.Location = New System.Drawing.Point(191, 116)
        Me.btnCerrarArbitros.Name = "btnCerrarArbitros"
        Me.btnCerrarArbitros.Size = New System.Drawing.Size(74, 22)
        Me.btnCerrarArbitros.TabIndex = 47
        Me.btnCerrarArbitros.Text = "Aceptar"
        Me.btnCerrarArbitros.UseVisualStyleBackColor = True
        '
        'btnMasArbitros
        '
        Me.btnMasArbitros.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMasArbitros.Image = CType(resources.GetObject("btnMasArbitros.Image"), System.Drawing.Image)
        Me.btnMasArbitros.Location = New System.Drawing.Point(238, 17)
        Me.btnMasArbitros.Name = "btnMasArbitros"
        Me.btnMasArbitros.Size = New System.Drawing.Size(25, 22)
        Me.btnMasArbitros.TabIndex = 46
        Me.btnMasArbitros.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.btnMasArbitros, "Añadir asistentes")
        Me.btnMasArbitros.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(11, 96)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(59, 13)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "4º árbitro"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(11, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 13)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = "Asistente 2"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(11, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "Asistente 1"
        '
        'cbArbitros3
        '
        Me.cbArbitros3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbArbitros3.FormattingEnabled = True
        Me.cbArbitros3.Location = New System.Drawing.Point(93, 90)
        Me.cbArbitros3.Name = "cbArbitros3"
        Me.cbArbitros3.Size = New System.Drawing.Size(173, 23)
        Me.cbArbitros3.TabIndex = 21
        '
        'cbArbitros2
        '
        Me.cbArbitros2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbArbitros2.FormattingEnabled = True
        Me.cbArbitros2.Location = New System.Drawing.Point(93, 66)
        Me.cbArbitros2.Name = "cbArbitros2"
        Me.cbArbitros2.Size = New System.Drawing.Size(173, 23)
        Me.cbArbitros2.TabIndex = 20
        '
        'cbArbitros1
        '
        Me.cbArbitros1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbArbitros1.FormattingEnabled = True
        Me.cbArbitros1.Location = New System.Drawing.Point(93, 42)
        Me.cbArbitros1.Name = "cbArbitros1"
        Me.cbArbitros1.Size = New System.Drawing.Size(173, 23)
        Me.cbArbitros1.TabIndex = 19
        '
        'cbArbitros
        '
        Me.cbArbitros.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbArbitros.FormattingEnabled = True
        Me.cbArbitros.Location = New System.Drawing.Point(6, 17)
        Me.cbArbitros.Name = "cbArbitros"
        Me.cbArbitros.Size = New System.Drawing.Size(196, 23)
        Me.cbArbitros.TabIndex = 18
        '
        'btnCambiar
        '
        Me.btnCambiar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCambiar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCambiar.Image = CType(resources.GetObject("btnCambiar.Image"), System.Drawing.Image)
        Me.btnCambiar.Location = New System.Drawing.Point(556, 69)
        Me.btnCambiar.Name = "btnCambiar"
        Me.btnCambiar.Size = New System.Drawing.Size(25, 22)
        Me.btnCambiar.TabIndex = 49
        Me.btnCambiar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.btnCambiar, "Cambiar local por visitante")
        Me.btnCambiar.UseVisualStyleBackColor = True
        '
        'GroupFec
        '
        Me.GroupFec.Controls.Add(Me.btnUTC)
        Me.GroupFec.Controls.Add(Me.btnTV)
        Me.GroupFec.Controls.Add(Me.labelPuesto)
        Me.GroupFec.Controls.Add(Me.cbPuesto)
        Me.GroupFec.Controls.Add(Me.Label10)
        Me.GroupFec.Controls.Add(Me.Label11)
        Me.GroupFec.Controls.Add(Me.Label12)
        Me.GroupFec.Controls.Add(Me.Label13)
        Me.GroupFec.Controls.Add(Me.cbDirecto)
        Me.GroupFec.Controls.Add(Me.cbTV)
        Me.GroupFec.Controls.Add(Me.txtHora)
        Me.GroupFec.Controls.Add(Me.txtFecha)
        Me.GroupFec.Location = New System.Drawing.Point(3, 197)
        Me.GroupFec.Name = "GroupFec"
        Me.GroupFec.Size = New System.Drawing.Size(584, 54)
        Me.GroupFec.TabIndex = 40
        Me.GroupFec.TabStop = False
        '
        'btnUTC
        '
        Me.btnUTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUTC.Image = CType(resources.GetObject("btnUTC.Image"), System.Drawing.Image)
        Me.btnUTC.Location = New System.Drawing.Point(124, 23)
        Me.btnUTC.Name = "btnUTC"
        Me.btnUTC.Size = New System.Drawing.Size(32, 25)
        Me.btnUTC.TabIndex = 51
        Me.btnUTC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnUTC.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnUTC, "Calcula la Hora Española a partir de la Hora de otro País")
        Me.btnUTC.UseVisualStyleBackColor = True
        '
        'btnTV
        '
        Me.btnTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTV.Image = CType(resources.GetObject("btnTV.Image"), System.Drawing.Image)
        Me.btnTV.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnTV.Location = New System.Drawing.Point(421, 23)
        Me.btnTV.Name = "btnTV"
        Me.btnTV.Size = New System.Drawing.Size(47, 23)
        Me.btnTV.TabIndex = 49
        Me.btnTV.Text = "TV"
        Me.btnTV.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTV.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnTV, "Programación TV")
        Me.btnTV.UseVisualStyleBackColor = True
        '
        'labelPuesto
        '
        Me.labelPuesto.AutoSize = True
        Me.labelPuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelPuesto.Location = New System.Drawing.Point(466, 8)
        Me.labelPuesto.Name = "labelPuesto"
        Me.labelPuesto.Size = New System.Drawing.Size(46, 13)
        Me.labelPuesto.TabIndex = 45
        Me.labelPuesto.Text = "Puesto"
        '
        'cbPuesto
        '
        Me.cbPuesto.Enabled = False
        Me.cbPuesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPuesto.FormattingEnabled = True
        Me.cbPuesto.Location = New System.Drawing.Point(469, 25)
        Me.cbPuesto.Name = "cbPuesto"
        Me.cbPuesto.Size = New System.Drawing.Size(111, 23)
        Me.cbPuesto.TabIndex = 44
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(160, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 13)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "GS Directo"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(272, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 13)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "TV directo GS"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(86, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Hora"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(2, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 13)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Fecha"
        '
        'cbDirecto
        '
        Me.cbDirecto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDirecto.FormattingEnabled = True
        Me.cbDirecto.Location = New System.Drawing.Point(157, 25)
        Me.cbDirecto.Name = "cbDirecto"
        Me.cbDirecto.Size = New System.Drawing.Size(118, 23)
        Me.cbDirecto.TabIndex = 39
        '
        'cbTV
        '
        Me.cbTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTV.FormattingEnabled = True
        Me.cbTV.Location = New System.Drawing.Point(275, 25)
        Me.cbTV.MaxDropDownItems = 25
        Me.cbTV.Name = "cbTV"
        Me.cbTV.Size = New System.Drawing.Size(145, 23)
        Me.cbTV.TabIndex = 38
        '
        'txtHora
        '
        Me.txtHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHora.Location = New System.Drawing.Point(86, 25)
        Me.txtHora.MaxLength = 4
        Me.txtHora.Name = "txtHora"
        Me.txtHora.Size = New System.Drawing.Size(37, 21)
        Me.txtHora.TabIndex = 37
        '
        'txtFecha
        '
        Me.txtFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFecha.Location = New System.Drawing.Point(4, 25)
        Me.txtFecha.MaxLength = 10
        Me.txtFecha.Name = "txtFecha"
        Me.txtFecha.Size = New System.Drawing.Size(82, 21)
        Me.txtFecha.TabIndex = 36
        '
        'btnInicializar
        '
        Me.btnInicializar.Enabled = False
        Me.btnInicializar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInicializar.Image = CType(resources.GetObject("btnInicializar.Image"), System.Drawing.Image)
        Me.btnInicializar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInicializar.Location = New System.Drawing.Point(130, 330)
        Me.btnInicializar.Name = "btnInicializar"
        Me.btnInicializar.Size = New System.Drawing.Size(80, 25)
        Me.btnInicializar.TabIndex = 43
        Me.btnInicializar.Text = "Vaciar"
        Me.btnInicializar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInicializar.UseVisualStyleBackColor = True
        '
        'GroupDto
        '
        Me.GroupDto.Controls.Add(Me.Label17)
        Me.GroupDto.Controls.Add(Me.txtIdCalSDAPI)
        Me.GroupDto.Controls.Add(Me.Label6)
        Me.GroupDto.Controls.Add(Me.Label7)
        Me.GroupDto.Controls.Add(Me.txtOrden)
        Me.GroupDto.Controls.Add(Me.txtNombrePar)
        Me.GroupDto.Controls.Add(Me.Label5)
        Me.GroupDto.Controls.Add(Me.txtIdCalOP)
        Me.GroupDto.Controls.Add(Me.Label4)
        Me.GroupDto.Controls.Add(Me.txtIdCal)
        Me.GroupDto.Controls.Add(Me.Label3)
        Me.GroupDto.Controls.Add(Me.txtPOP)
        Me.GroupDto.Location = New System.Drawing.Point(3, 248)
        Me.GroupDto.Name = "GroupDto"
        Me.GroupDto.Size = New System.Drawing.Size(584, 78)
        Me.GroupDto.TabIndex = 41
        Me.GroupDto.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(242, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 13)
        Me.Label17.TabIndex = 50
        Me.Label17.Text = "idPartidoSDAPI"
        '
        'txtIdCalSDAPI
        '
        Me.txtIdCalSDAPI.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdCalSDAPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdCalSDAPI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdCalSDAPI.Location = New System.Drawing.Point(213, 25)
        Me.txtIdCalSDAPI.Name = "txtIdCalSDAPI"
        Me.txtIdCalSDAPI.Size = New System.Drawing.Size(170, 21)
        Me.txtIdCalSDAPI.TabIndex = 49
        Me.txtIdCalSDAPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(397, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Nombre Partido"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(511, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "O. Cuadro"
        '
        'txtOrden
        '
        Me.txtOrden.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrden.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrden.Location = New System.Drawing.Point(515, 25)
        Me.txtOrden.Name = "txtOrden"
        Me.txtOrden.Size = New System.Drawing.Size(57, 21)
        Me.txtOrden.TabIndex = 46
        Me.txtOrden.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNombrePar
        '
        Me.txtNombrePar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombrePar.Location = New System.Drawing.Point(388, 25)
        Me.txtNombrePar.Name = "txtNombrePar"
        Me.txtNombrePar.Size = New System.Drawing.Size(121, 21)
        Me.txtNombrePar.TabIndex = 47
        Me.txtNombrePar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(112, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "idPartido OPTA"
        '
        'txtIdCalOP
        '
        Me.txtIdCalOP.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdCalOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdCalOP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdCalOP.Location = New System.Drawing.Point(110, 25)
        Me.txtIdCalOP.Name = "txtIdCalOP"
        Me.txtIdCalOP.Size = New System.Drawing.Size(97, 21)
        Me.txtIdCalOP.TabIndex = 45
        Me.txtIdCalOP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "idPartido GARBETO"
        '
        'txtIdCal
        '
        Me.txtIdCal.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtIdCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdCal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdCal.Location = New System.Drawing.Point(9, 25)
        Me.txtIdCal.Name = "txtIdCal"
        Me.txtIdCal.ReadOnly = True
        Me.txtIdCal.Size = New System.Drawing.Size(91, 21)
        Me.txtIdCal.TabIndex = 43
        Me.txtIdCal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Xml directo"
        '
        'txtPOP
        '
        Me.txtPOP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPOP.Location = New System.Drawing.Point(99, 52)
        Me.txtPOP.Name = "txtPOP"
        Me.txtPOP.ReadOnly = True
        Me.txtPOP.Size = New System.Drawing.Size(471, 21)
        Me.txtPOP.TabIndex = 41
        '
        'GroupVis
        '
        Me.GroupVis.Controls.Add(Me.btnVisD)
        Me.GroupVis.Controls.Add(Me.btnVis)
        Me.GroupVis.Controls.Add(Me.txtPaisVisD)
        Me.GroupVis.Controls.Add(Me.txtPaisVis)
        Me.GroupVis.Controls.Add(Me.txtCodVisD)
        Me.GroupVis.Controls.Add(Me.txtCodVis)
        Me.GroupVis.Controls.Add(Me.txtVisD)
        Me.GroupVis.Controls.Add(Me.txtVis)
        Me.GroupVis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupVis.Location = New System.Drawing.Point(3, 79)
        Me.GroupVis.Name = "GroupVis"
        Me.GroupVis.Size = New System.Drawing.Size(552, 71)
        Me.GroupVis.TabIndex = 39
        Me.GroupVis.TabStop = False
        Me.GroupVis.Text = "Visitante"
        '
        'btnVisD
        '
        Me.btnVisD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisD.Location = New System.Drawing.Point(11, 43)
        Me.btnVisD.Name = "btnVisD"
        Me.btnVisD.Size = New System.Drawing.Size(26, 19)
        Me.btnVisD.TabIndex = 54
        Me.btnVisD.Text = ">>"
        Me.btnVisD.UseVisualStyleBackColor = True
        Me.btnVisD.Visible = False
        '
        'btnVis
        '
        Me.btnVis.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVis.Location = New System.Drawing.Point(11, 22)
        Me.btnVis.Name = "btnVis"
        Me.btnVis.Size = New System.Drawing.Size(26, 19)
        Me.btnVis.TabIndex = 53
        Me.btnVis.Text = ">>"
        Me.btnVis.UseVisualStyleBackColor = True
        '
        'txtPaisVisD
        '
        Me.txtPaisVisD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPaisVisD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaisVisD.Location = New System.Drawing.Point(377, 42)
        Me.txtPaisVisD.Name = "txtPaisVisD"
        Me.txtPaisVisD.ReadOnly = True
        Me.txtPaisVisD.Size = New System.Drawing.Size(53, 21)
        Me.txtPaisVisD.TabIndex = 52
        Me.txtPaisVisD.Visible = False
        '
        'txtPaisVis
        '
        Me.txtPaisVis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPaisVis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaisVis.Location = New System.Drawing.Point(377, 22)
        Me.txtPaisVis.Name = "txtPaisVis"
        Me.txtPaisVis.ReadOnly = True
        Me.txtPaisVis.Size = New System.Drawing.Size(53, 21)
        Me.txtPaisVis.TabIndex = 51
        '
        'txtCodVisD
        '
        Me.txtCodVisD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCodVisD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodVisD.Location = New System.Drawing.Point(435, 42)
        Me.txtCodVisD.Name = "txtCodVisD"
        Me.txtCodVisD.ReadOnly = True
        Me.txtCodVisD.Size = New System.Drawing.Size(90, 21)
        Me.txtCodVisD.TabIndex = 50
        Me.txtCodVisD.Visible = False
        '
        'txtCodVis
        '
        Me.txtCodVis.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCodVis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodVis.Location = New System.Drawing.Point(435, 22)
        Me.txtCodVis.Name = "txtCodVis"
        Me.txtCodVis.ReadOnly = True
        Me.txtCodVis.Size = New System.Drawing.Size(90, 21)
        Me.txtCodVis.TabIndex = 49
        '
        'txtVisD
        '
        Me.txtVisD.AllowDrop = True
        Me.txtVisD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisD.Location = New System.Drawing.Point(41, 42)
        Me.txtVisD.MaxLength = 150
        Me.txtVisD.Name = "txtVisD"
        Me.txtVisD.Size = New System.Drawing.Size(327, 21)
        Me.txtVisD.TabIndex = 48
        Me.txtVisD.Visible = False
        '
        'txtVis
        '
        Me.txtVis.AllowDrop = True
        Me.txtVis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVis.Location = New System.Drawing.Point(41, 22)
        Me.txtVis.MaxLength = 150
        Me.txtVis.Name = "txtVis"
        Me.txtVis.Size = New System.Drawing.Size(327, 21)
        Me.txtVis.TabIndex = 47
        '
        'GroupLoc
        '
        Me.GroupLoc.Controls.Add(Me.labelFormato)
        Me.GroupLoc.Controls.Add(Me.btnLocD)
        Me.GroupLoc.Controls.Add(Me.btnLoc)
        Me.GroupLoc.Controls.Add(Me.txtPaisLocD)
        Me.GroupLoc.Controls.Add(Me.txtPaisLoc)
        Me.GroupLoc.Controls.Add(Me.txtCodLocD)
        Me.GroupLoc.Controls.Add(Me.txtCodLoc)
        Me.GroupLoc.Controls.Add(Me.txtLocD)
        Me.GroupLoc.Controls.Add(Me.txtLoc)
        Me.GroupLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupLoc.Location = New System.Drawing.Point(3, 7)
        Me.GroupLoc.Name = "GroupLoc"
        Me.GroupLoc.Size = New System.Drawing.Size(553, 71)
        Me.GroupLoc.TabIndex = 38
        Me.GroupLoc.TabStop = False
        Me.GroupLoc.Text = "Local"
        '
        'labelFormato
        '
        Me.labelFormato.AutoSize = True
        Me.labelFormato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelFormato.Location = New System.Drawing.Point(42, 62)
        Me.labelFormato.Name = "labelFormato"
        Me.labelFormato.Size = New System.Drawing.Size(359, 13)
        Me.labelFormato.TabIndex = 40
        Me.labelFormato.Text = "Formato: Salida - Llegada (167 Km)     ó     Salida - Llegada (crono 167 Km)"
        Me.labelFormato.Visible = False
        '
        'btnLocD
        '
        Me.btnLocD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLocD.Location = New System.Drawing.Point(12, 43)
        Me.btnLocD.Name = "btnLocD"
        Me.btnLocD.Size = New System.Drawing.Size(26, 20)
        Me.btnLocD.TabIndex = 39
        Me.btnLocD.Text = ">>"
        Me.btnLocD.UseVisualStyleBackColor = True
        Me.btnLocD.Visible = False
        '
        'btnLoc
        '
        Me.btnLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoc.Location = New System.Drawing.Point(12, 22)
        Me.btnLoc.Name = "btnLoc"
        Me.btnLoc.Size = New System.Drawing.Size(26, 20)
        Me.btnLoc.TabIndex = 38
        Me.btnLoc.Text = ">>"
        Me.btnLoc.UseVisualStyleBackColor = True
        '
        'txtPaisLocD
        '
        Me.txtPaisLocD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPaisLocD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaisLocD.Location = New System.Drawing.Point(375, 42)
        Me.txtPaisLocD.Name = "txtPaisLocD"
        Me.txtPaisLocD.ReadOnly = True
        Me.txtPaisLocD.Size = New System.Drawing.Size(53, 21)
        Me.txtPaisLocD.TabIndex = 37
        Me.txtPaisLocD.Visible = False
        '
        'txtPaisLoc
        '
        Me.txtPaisLoc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPaisLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaisLoc.Location = New System.Drawing.Point(375, 22)
        Me.txtPaisLoc.Name = "txtPaisLoc"
        Me.txtPaisLoc.ReadOnly = True
        Me.txtPaisLoc.Size = New System.Drawing.Size(53, 21)
        Me.txtPaisLoc.TabIndex = 36
        '
        'txtCodLocD
        '
        Me.txtCodLocD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCodLocD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodLocD.Location = New System.Drawing.Point(433, 42)
        Me.txtCodLocD.Name = "txtCodLocD"
        Me.txtCodLocD.ReadOnly = True
        Me.txtCodLocD.Size = New System.Drawing.Size(90, 21)
        Me.txtCodLocD.TabIndex = 35
        Me.txtCodLocD.Visible = False
        '
        'txtCodLoc
        '
        Me.txtCodLoc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCodLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodLoc.Location = New System.Drawing.Point(433, 22)
        Me.txtCodLoc.Name = "txtCodLoc"
        Me.txtCodLoc.ReadOnly = True
        Me.txtCodLoc.Size = New System.Drawing.Size(90, 21)
        Me.txtCodLoc.TabIndex = 34
        '
        'txtLocD
        '
        Me.txtLocD.AllowDrop = True
        Me.txtLocD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocD.Location = New System.Drawing.Point(42, 42)
        Me.txtLocD.MaxLength = 150
        Me.txtLocD.Name = "txtLocD"
        Me.txtLocD.Size = New System.Drawing.Size(327, 21)
        Me.txtLocD.TabIndex = 33
        Me.txtLocD.Visible = False
        '
        'txtLoc
        '
        Me.txtLoc.AllowDrop = True
        Me.txtLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoc.Location = New System.Drawing.Point(42, 22)
        Me.txtLoc.MaxLength = 150
        Me.txtLoc.Name = "txtLoc"
        Me.txtLoc.Size = New System.Drawing.Size(327, 21)
        Me.txtLoc.TabIndex = 32
        '
        'GroupEst
        '
        Me.GroupEst.Controls.Add(Me.btnTodosEstadios)
        Me.GroupEst.Controls.Add(Me.cbEstadios)
        Me.GroupEst.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupEst.ForeColor = System.Drawing.Color.Black
        Me.GroupEst.Location = New System.Drawing.Point(3, 151)
        Me.GroupEst.Name = "GroupEst"
        Me.GroupEst.Size = New System.Drawing.Size(296, 46)
        Me.GroupEst.TabIndex = 36
        Me.GroupEst.TabStop = False
        Me.GroupEst.Text = "Estadio"
        '
        'btnTodosEstadios
        '
        Me.btnTodosEstadios.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTodosEstadios.Image = CType(resources.GetObject("btnTodosEstadios.Image"), System.Drawing.Image)
        Me.btnTodosEstadios.Location = New System.Drawing.Point(243, 18)
        Me.btnTodosEstadios.Name = "btnTodosEstadios"
        Me.btnTodosEstadios.Size = New System.Drawing.Size(25, 22)
        Me.btnTodosEstadios.TabIndex = 49
        Me.btnTodosEstadios.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.btnTodosEstadios, "Sacar todos los estadios")
        Me.btnTodosEstadios.UseVisualStyleBackColor = True
        '
        'cbEstadios
        '
        Me.cbEstadios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEstadios.FormattingEnabled = True
        Me.cbEstadios.Location = New System.Drawing.Point(6, 17)
        Me.cbEstadios.Name = "cbEstadios"
        Me.cbEstadios.Size = New System.Drawing.Size(235, 23)
        Me.cbEstadios.Sorted = True
        Me.cbEstadios.TabIndex = 17
        '
        'btnAceptar
        '
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.Image = CType(resources.GetObject("btnAceptar.Image"), System.Drawing.Image)
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(496, 330)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(80, 25)
        Me.btnAceptar.TabIndex = 29
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(374, 330)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(80, 25)
        Me.btnCancelar.TabIndex = 28
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnModificar
        '
        Me.btnModificar.Enabled = False
        Me.btnModificar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnModificar.Image = CType(resources.GetObject("btnModificar.Image"), System.Drawing.Image)
        Me.btnModificar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnModificar.Location = New System.Drawing.Point(252, 330)
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(80, 25)
        Me.btnModificar.TabIndex = 27
        Me.btnModificar.Text = "Modificar"
        Me.btnModificar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnModificar.UseVisualStyleBackColor = True
        '
        'btnEliminar
        '
        Me.btnEliminar.Enabled = False
        Me.btnEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminar.Image = CType(resources.GetObject("btnEliminar.Image"), System.Drawing.Image)
        Me.btnEliminar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEliminar.Location = New System.Drawing.Point(8, 330)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(80, 25)
        Me.btnEliminar.TabIndex = 26
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEliminar.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtJor)
        Me.GroupBox8.Controls.Add(Me.txtCodFas)
        Me.GroupBox8.Controls.Add(Me.cbFechaNBA)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.cbGrupos)
        Me.GroupBox8.Controls.Add(Me.cbFases)
        Me.GroupBox8.Controls.Add(Me.cbJornadas)
        Me.GroupBox8.Location = New System.Drawing.Point(316, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(588, 41)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        '
        'txtJor
        '
        Me.txtJor.Location = New System.Drawing.Point(248, 18)
        Me.txtJor.Name = "txtJor"
        Me.txtJor.Size = New System.Drawing.Size(36, 20)
        Me.txtJor.TabIndex = 45
        Me.txtJor.Visible = False
        '
        'txtCodFas
        '
        Me.txtCodFas.Location = New System.Drawing.Point(122, 18)
        Me.txtCodFas.Name = "txtCodFas"
        Me.txtCodFas.Size = New System.Drawing.Size(36, 20)
        Me.txtCodFas.TabIndex = 44
        Me.txtCodFas.Visible = False
        '
        'cbFechaNBA
        '
        Me.cbFechaNBA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFechaNBA.FormattingEnabled = True
        Me.cbFechaNBA.ItemHeight = 15
        Me.cbFechaNBA.Location = New System.Drawing.Point(486, 12)
        Me.cbFechaNBA.MaxDropDownItems = 40
        Me.cbFechaNBA.Name = "cbFechaNBA"
        Me.cbFechaNBA.Size = New System.Drawing.Size(90, 23)
        Me.cbFechaNBA.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.cbFechaNBA, "Debe introducir fecha de inicio y fin en la competición")
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(413, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 28)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Fecha USA N.Y. (EDT)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(306, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Grupo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(181, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Jornada"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 15)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Fase"
        '
        'cbGrupos
        '
        Me.cbGrupos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGrupos.FormattingEnabled = True
        Me.cbGrupos.Location = New System.Drawing.Point(354, 12)
        Me.cbGrupos.Name = "cbGrupos"
        Me.cbGrupos.Size = New System.Drawing.Size(50, 23)
        Me.cbGrupos.TabIndex = 2
        '
        'cbFases
        '
        Me.cbFases.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFases.FormattingEnabled = True
        Me.cbFases.Location = New System.Drawing.Point(43, 12)
        Me.cbFases.Name = "cbFases"
        Me.cbFases.Size = New System.Drawing.Size(132, 23)
        Me.cbFases.TabIndex = 1
        '
        'cbJornadas
        '
        Me.cbJornadas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbJornadas.FormattingEnabled = True
        Me.cbJornadas.Location = New System.Drawing.Point(242, 12)
        Me.cbJornadas.MaxDropDownItems = 42
        Me.cbJornadas.Name = "cbJornadas"
        Me.cbJornadas.Size = New System.Drawing.Size(59, 23)
        Me.cbJornadas.TabIndex = 0
        '
        'GrupoEqu
        '
        Me.GrupoEqu.Controls.Add(Me.txtBuscar)
        Me.GrupoEqu.Controls.Add(Me.GroupDobles)
        Me.GrupoEqu.Controls.Add(Me.dgvEquipos)
        Me.GrupoEqu.Location = New System.Drawing.Point(6, 6)
        Me.GrupoEqu.Name = "GrupoEqu"
        Me.GrupoEqu.Size = New System.Drawing.Size(309, 372)
        Me.GrupoEqu.TabIndex = 6
        Me.GrupoEqu.TabStop = False
        '
        'txtBuscar
        '
        Me.txtBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscar.Location = New System.Drawing.Point(8, 35)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(297, 21)
        Me.txtBuscar.TabIndex = 37
        '
        'GroupDobles
        '
        Me.GroupDobles.Controls.Add(Me.opcTenis2)
        Me.GroupDobles.Controls.Add(Me.opcTenis1)
        Me.GroupDobles.Enabled = False
        Me.GroupDobles.Location = New System.Drawing.Point(8, 4)
        Me.GroupDobles.Name = "GroupDobles"
        Me.GroupDobles.Size = New System.Drawing.Size(298, 27)
        Me.GroupDobles.TabIndex = 1
        Me.GroupDobles.TabStop = False
        '
        'opcTenis2
        '
        Me.opcTenis2.AutoSize = True
        Me.opcTenis2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opcTenis2.Location = New System.Drawing.Point(233, 9)
        Me.opcTenis2.Name = "opcTenis2"
        Me.opcTenis2.Size = New System.Drawing.Size(64, 17)
        Me.opcTenis2.TabIndex = 1
        Me.opcTenis2.Text = "Dobles"
        Me.opcTenis2.UseVisualStyleBackColor = True
        '
        'opcTenis1
        '
        Me.opcTenis1.AutoSize = True
        Me.opcTenis1.Checked = True
        Me.opcTenis1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opcTenis1.Location = New System.Drawing.Point(13, 9)
        Me.opcTenis1.Name = "opcTenis1"
        Me.opcTenis1.Size = New System.Drawing.Size(80, 17)
        Me.opcTenis1.TabIndex = 0
        Me.opcTenis1.TabStop = True
        Me.opcTenis1.Text = "Individual"
        Me.opcTenis1.UseVisualStyleBackColor = True
        '
        'dgvEquipos
        '
        Me.dgvEquipos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEquipos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column1, Me.Column2, Me.Column3})
        Me.dgvEquipos.Location = New System.Drawing.Point(6, 62)
        Me.dgvEquipos.MultiSelect = False
        Me.dgvEquipos.Name = "dgvEquipos"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvEquipos.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEquipos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEquipos.Size = New System.Drawing.Size(299, 302)
        Me.dgvEquipos.TabIndex = 0
        '
        'Column4
        '
        Me.Column4.HeaderText = ""
        Me.Column4.Name = "Column4"
        '
        'Column1
        '
        Me.Column1.HeaderText = "Equipo/Jugador"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 340
        '
        'Column2
        '
        Me.Column2.HeaderText = "ID"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Pais"
        Me.Column3.Name = "Column3"
        '
        'GroupPar
        '
        Me.GroupPar.Controls.Add(Me.dgvPartidos)
        Me.GroupPar.Location = New System.Drawing.Point(6, 406)
        Me.GroupPar.Name = "GroupPar"
        Me.GroupPar.Size = New System.Drawing.Size(897, 287)
        Me.GroupPar.TabIndex = 9
        Me.GroupPar.TabStop = False
        '
        'dgvPartidos
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvPartidos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPartidos.BackgroundColor = System.Drawing.Color.White
        Me.dgvPartidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPartidos.Location = New System.Drawing.Point(7, 9)
        Me.dgvPartidos.MultiSelect = False
        Me.dgvPartidos.Name = "dgvPartidos"
        Me.dgvPartidos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPartidos.Size = New System.Drawing.Size(885, 273)
        Me.dgvPartidos.TabIndex = 0
        '
        'chkClasificados
        '
        Me.chkClasificados.AutoSize = True
        Me.chkClasificados.Checked = True
        Me.chkClasificados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClasificados.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClasificados.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkClasificados.Location = New System.Drawing.Point(14, 9)
        Me.chkClasificados.Name = "chkClasificados"
        Me.chkClasificados.Size = New System.Drawing.Size(177, 17)
        Me.chkClasificados.TabIndex = 39
        Me.chkClasificados.Text = "Sacar sólo los clasificados"
        Me.chkClasificados.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.chkClasificados)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 377)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(309, 28)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CheckBox1.Location = New System.Drawing.Point(233, 9)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox1.TabIndex = 40
        Me.CheckBox1.Text = "Todos ?"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'frmCalendario_CALEND
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(910, 695)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GrupoEqu)
        Me.Controls.Add(Me.GroupPar)
        Me.Controls.Add(Me.GroupPartido)
        Me.Controls.Add(Me.GroupBox8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCalendario_CALEND"
        Me.Text = "frmCalendario_CAL"
        Me.GroupPartido.ResumeLayout(False)
        Me.GroupArb.ResumeLayout(False)
        Me.GroupArb.PerformLayout()
        Me.GroupFec.ResumeLayout(False)
        Me.GroupFec.PerformLayout()
        Me.GroupDto.ResumeLayout(False)
        Me.GroupDto.PerformLayout()
        Me.GroupVis.ResumeLayout(False)
        Me.GroupVis.PerformLayout()
        Me.GroupLoc.ResumeLayout(False)
        Me.GroupLoc.PerformLayout()
        Me.GroupEst.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GrupoEqu.ResumeLayout(False)
        Me.GrupoEqu.PerformLayout()
        Me.GroupDobles.ResumeLayout(False)
        Me.GroupDobles.PerformLayout()
        CType(Me.dgvEquipos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPar.ResumeLayout(False)
        CType(Me.dgvPartidos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
