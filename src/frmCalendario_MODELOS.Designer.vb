<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario_MODELOS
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendario_MODELOS))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbDescansa = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_idCompe = New System.Windows.Forms.TextBox()
        Me.txtNroEqu = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbCom = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbDep = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvEqu = New System.Windows.Forms.DataGridView()
        Me.idEquipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descansa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nbEquipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idEquivalencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idEstadio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nbEstadio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pais = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvJor = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txt_idCompeMod = New System.Windows.Forms.TextBox()
        Me.txtNroEquMod = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbComMod = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbDepMod = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnActualizar = New System.Windows.Forms.Button()
        Me.dgvEquMod = New System.Windows.Forms.DataGridView()
        Me.idEquipoMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nbEquipoMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DescansaMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idEquivalenciaMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idEstadioMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nbEstadioMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaisMod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvJorMod = New System.Windows.Forms.DataGridView()
        Me.txt_NroPar = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtACT = New System.Windows.Forms.TextBox()
        Me.btnBajar = New System.Windows.Forms.Button()
        Me.btnSubir = New System.Windows.Forms.Button()
        Me.dgvJor_Aux = New System.Windows.Forms.DataGridView()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvEqu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvJor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvEquMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvJorMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvJor_Aux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbDescansa)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txt_idCompe)
        Me.GroupBox1.Controls.Add(Me.txtNroEqu)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cbCom)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cbDep)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(900, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Competición a crear"
        '
        'cbDescansa
        '
        Me.cbDescansa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDescansa.FormattingEnabled = True
        Me.cbDescansa.Location = New System.Drawing.Point(403, 57)
        Me.cbDescansa.Name = "cbDescansa"
        Me.cbDescansa.Size = New System.Drawing.Size(275, 23)
        Me.cbDescansa.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Gray
        Me.Label9.Location = New System.Drawing.Point(207, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(190, 15)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Añadir Equipo que descansa"
        '
        'txt_idCompe
        '
        Me.txt_idCompe.Location = New System.Drawing.Point(684, 24)
        Me.txt_idCompe.Name = "txt_idCompe"
        Me.txt_idCompe.Size = New System.Drawing.Size(65, 21)
        Me.txt_idCompe.TabIndex = 6
        Me.txt_idCompe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNroEqu
        '
        Me.txtNroEqu.Location = New System.Drawing.Point(826, 22)
        Me.txtNroEqu.Name = "txtNroEqu"
        Me.txtNroEqu.Size = New System.Drawing.Size(65, 21)
        Me.txtNroEqu.TabIndex = 5
        Me.txtNroEqu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(750, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "nº Equipos"
        '
        'cbCom
        '
        Me.cbCom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCom.FormattingEnabled = True
        Me.cbCom.Location = New System.Drawing.Point(403, 22)
        Me.cbCom.Name = "cbCom"
        Me.cbCom.Size = New System.Drawing.Size(275, 23)
        Me.cbCom.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(310, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Competición"
        '
        'cbDep
        '
        Me.cbDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDep.FormattingEnabled = True
        Me.cbDep.Location = New System.Drawing.Point(82, 21)
        Me.cbDep.Name = "cbDep"
        Me.cbDep.Size = New System.Drawing.Size(209, 23)
        Me.cbDep.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(14, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Deporte"
        '
        'dgvEqu
        '
        Me.dgvEqu.AllowUserToAddRows = False
        Me.dgvEqu.AllowUserToDeleteRows = False
        Me.dgvEqu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEqu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.idEquipo, Me.Descansa, Me.nbEquipo, Me.idEquivalencia, Me.idEstadio, Me.nbEstadio, Me.Pais})
        Me.dgvEqu.Location = New System.Drawing.Point(530, 126)
        Me.dgvEqu.Name = "dgvEqu"
        Me.dgvEqu.Size = New System.Drawing.Size(306, 248)
        Me.dgvEqu.TabIndex = 5
        Me.dgvEqu.Visible = False
        '
        'idEquipo
        '
        Me.idEquipo.HeaderText = "idEquipo"
        Me.idEquipo.Name = "idEquipo"
        '
        'Descansa
        '
        Me.Descansa.HeaderText = "Descansa"
        Me.Descansa.Name = "Descansa"
        '
        'nbEquipo
        '
        Me.nbEquipo.HeaderText = "nbEquipo"
        Me.nbEquipo.Name = "nbEquipo"
        '
        'idEquivalencia
        '
        Me.idEquivalencia.HeaderText = "idEquivalencia"
        Me.idEquivalencia.Name = "idEquivalencia"
        '
        'idEstadio
        '
        Me.idEstadio.HeaderText = "idEstadio"
        Me.idEstadio.Name = "idEstadio"
        '
        'nbEstadio
        '
        Me.nbEstadio.HeaderText = "nbEstadio"
        Me.nbEstadio.Name = "nbEstadio"
        '
        'Pais
        '
        Me.Pais.HeaderText = "Pais"
        Me.Pais.Name = "Pais"
        '
        'dgvJor
        '
        Me.dgvJor.BackgroundColor = System.Drawing.Color.White
        Me.dgvJor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvJor.Location = New System.Drawing.Point(27, 282)
        Me.dgvJor.Name = "dgvJor"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvJor.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvJor.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvJor.Size = New System.Drawing.Size(840, 260)
        Me.dgvJor.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txt_idCompeMod)
        Me.GroupBox2.Controls.Add(Me.txtNroEquMod)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.cbComMod)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cbDepMod)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(9, 85)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(899, 50)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modelo"
        '
        'txt_idCompeMod
        '
        Me.txt_idCompeMod.Location = New System.Drawing.Point(685, 23)
        Me.txt_idCompeMod.Name = "txt_idCompeMod"
        Me.txt_idCompeMod.Size = New System.Drawing.Size(65, 21)
        Me.txt_idCompeMod.TabIndex = 9
        Me.txt_idCompeMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNroEquMod
        '
        Me.txtNroEquMod.Location = New System.Drawing.Point(827, 21)
        Me.txtNroEquMod.Name = "txtNroEquMod"
        Me.txtNroEquMod.Size = New System.Drawing.Size(65, 21)
        Me.txtNroEquMod.TabIndex = 8
        Me.txtNroEquMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(751, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 15)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "nº Equipos"
        '
        'cbComMod
        '
        Me.cbComMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbComMod.FormattingEnabled = True
        Me.cbComMod.Location = New System.Drawing.Point(404, 20)
        Me.cbComMod.Name = "cbComMod"
        Me.cbComMod.Size = New System.Drawing.Size(275, 23)
        Me.cbComMod.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(311, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Competición"
        '
        'cbDepMod
        '
        Me.cbDepMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDepMod.FormattingEnabled = True
        Me.cbDepMod.Location = New System.Drawing.Point(83, 19)
        Me.cbDepMod.Name = "cbDepMod"
        Me.cbDepMod.Size = New System.Drawing.Size(209, 23)
        Me.cbDepMod.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(15, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Deporte"
        '
        'btnActualizar
        '
        Me.btnActualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActualizar.Image = CType(resources.GetObject("btnActualizar.Image"), System.Drawing.Image)
        Me.btnActualizar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnActualizar.Location = New System.Drawing.Point(717, 691)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(185, 28)
        Me.btnActualizar.TabIndex = 14
        Me.btnActualizar.Text = "Grabar Calendario"
        Me.btnActualizar.UseVisualStyleBackColor = True
        '
        'dgvEquMod
        '
        Me.dgvEquMod.AllowUserToAddRows = False
        Me.dgvEquMod.AllowUserToDeleteRows = False
        Me.dgvEquMod.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEquMod.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.idEquipoMod, Me.nbEquipoMod, Me.DescansaMod, Me.idEquivalenciaMod, Me.idEstadioMod, Me.nbEstadioMod, Me.PaisMod})
        Me.dgvEquMod.Location = New System.Drawing.Point(530, 401)
        Me.dgvEquMod.Name = "dgvEquMod"
        Me.dgvEquMod.Size = New System.Drawing.Size(306, 236)
        Me.dgvEquMod.TabIndex = 6
        Me.dgvEquMod.Visible = False
        '
        'idEquipoMod
        '
        Me.idEquipoMod.HeaderText = "idEquipo"
        Me.idEquipoMod.Name = "idEquipoMod"
        '
        'nbEquipoMod
        '
        Me.nbEquipoMod.HeaderText = "nbEquipo"
        Me.nbEquipoMod.Name = "nbEquipoMod"
        '
        'DescansaMod
        '
        Me.DescansaMod.HeaderText = "DescansaMod"
        Me.DescansaMod.Name = "DescansaMod"
        '
        'idEquivalenciaMod
        '
        Me.idEquivalenciaMod.HeaderText = "idEquivalencia"
        Me.idEquivalenciaMod.Name = "idEquivalenciaMod"
        '
        'idEstadioMod
        '
        Me.idEstadioMod.HeaderText = "idEstadio"
        Me.idEstadioMod.Name = "idEstadioMod"
        '
        'nbEstadioMod
        '
        Me.nbEstadioMod.HeaderText = "nbEstadio"
        Me.nbEstadioMod.Name = "nbEstadioMod"
        '
        'PaisMod
        '
        Me.PaisMod.HeaderText = "Pais"
        Me.PaisMod.Name = "PaisMod"
        '
        'dgvJorMod
        '
        Me.dgvJorMod.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvJorMod.Location = New System.Drawing.Point(9, 141)
        Me.dgvJorMod.Name = "dgvJorMod"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvJorMod.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvJorMod.Size = New System.Drawing.Size(868, 539)
        Me.dgvJorMod.TabIndex = 1
        Me.dgvJorMod.Visible = False
        '
        'txt_NroPar
        '
        Me.txt_NroPar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NroPar.Location = New System.Drawing.Point(157, 697)
        Me.txt_NroPar.Name = "txt_NroPar"
        Me.txt_NroPar.Size = New System.Drawing.Size(65, 21)
        Me.txt_NroPar.TabIndex = 16
        Me.txt_NroPar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(16, 699)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(135, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Número de Partidos"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(242, 702)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 15)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Actualizando"
        '
        'txtACT
        '
        Me.txtACT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtACT.Location = New System.Drawing.Point(337, 699)
        Me.txtACT.Name = "txtACT"
        Me.txtACT.Size = New System.Drawing.Size(351, 21)
        Me.txtACT.TabIndex = 58
        '
        'btnBajar
        '
        Me.btnBajar.Image = CType(resources.GetObject("btnBajar.Image"), System.Drawing.Image)
        Me.btnBajar.Location = New System.Drawing.Point(879, 194)
        Me.btnBajar.Name = "btnBajar"
        Me.btnBajar.Size = New System.Drawing.Size(31, 27)
        Me.btnBajar.TabIndex = 61
        Me.btnBajar.UseVisualStyleBackColor = True
        '
        'btnSubir
        '
        Me.btnSubir.Image = CType(resources.GetObject("btnSubir.Image"), System.Drawing.Image)
        Me.btnSubir.Location = New System.Drawing.Point(879, 148)
        Me.btnSubir.Name = "btnSubir"
        Me.btnSubir.Size = New System.Drawing.Size(31, 27)
        Me.btnSubir.TabIndex = 60
        Me.btnSubir.UseVisualStyleBackColor = True
        '
        'dgvJor_Aux
        '
        Me.dgvJor_Aux.BackgroundColor = System.Drawing.Color.White
        Me.dgvJor_Aux.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvJor_Aux.Location = New System.Drawing.Point(12, 548)
        Me.dgvJor_Aux.Name = "dgvJor_Aux"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvJor_Aux.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvJor_Aux.Size = New System.Drawing.Size(855, 132)
        Me.dgvJor_Aux.TabIndex = 62
        Me.dgvJor_Aux.Visible = False
        '
        'frmCalendario_MODELOS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 726)
        Me.Controls.Add(Me.dgvJor_Aux)
        Me.Controls.Add(Me.btnBajar)
        Me.Controls.Add(Me.btnSubir)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtACT)
        Me.Controls.Add(Me.txt_NroPar)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dgvEquMod)
        Me.Controls.Add(Me.btnActualizar)
        Me.Controls.Add(Me.dgvEqu)
        Me.Controls.Add(Me.dgvJor)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dgvJorMod)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalendario_MODELOS"
        Me.Text = "CREA CALENDARIOS A PARTIR DE UN MODELO Y DE LA JORNADA 1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvEqu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvJor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvEquMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvJorMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvJor_Aux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbCom As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbDep As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbComMod As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbDepMod As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgvJorMod As System.Windows.Forms.DataGridView
    Friend WithEvents dgvJor As System.Windows.Forms.DataGridView
    Friend WithEvents dgvEqu As System.Windows.Forms.DataGridView
    Friend WithEvents dgvEquMod As System.Windows.Forms.DataGridView
    Friend WithEvents btnActualizar As System.Windows.Forms.Button
    Friend WithEvents txt_idCompe As System.Windows.Forms.TextBox
    Friend WithEvents txtNroEqu As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_idCompeMod As System.Windows.Forms.TextBox
    Friend WithEvents txtNroEquMod As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_NroPar As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtACT As System.Windows.Forms.TextBox
    Friend WithEvents btnBajar As System.Windows.Forms.Button
    Friend WithEvents btnSubir As System.Windows.Forms.Button
    Friend WithEvents dgvJor_Aux As System.Windows.Forms.DataGridView
    Friend WithEvents cbDescansa As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents idEquipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descansa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nbEquipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idEquivalencia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idEstadio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nbEstadio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pais As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idEquipoMod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nbEquipoMod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescansaMod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idEquivalenciaMod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idEstadioMod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nbEstadioMod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PaisMod As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
