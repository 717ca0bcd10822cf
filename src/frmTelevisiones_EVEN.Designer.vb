<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTelevisiones_EVEN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTelevisiones_EVEN))
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtHor = New System.Windows.Forms.TextBox()
        Me.GroupBoxFEC = New System.Windows.Forms.GroupBox()
        Me.txtFec = New System.Windows.Forms.TextBox()
        Me.btnCal = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnXml = New System.Windows.Forms.Button()
        Me.dgvProg = New System.Windows.Forms.DataGridView()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.cbRetra = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbTV = New System.Windows.Forms.ComboBox()
        Me.btnAñadir = New System.Windows.Forms.Button()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.txtIdProgra = New System.Windows.Forms.TextBox()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnEliminar = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBoxFEC.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvProg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtHor)
        Me.GroupBox6.Location = New System.Drawing.Point(501, 9)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(83, 43)
        Me.GroupBox6.TabIndex = 17
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Hora (hhmm)"
        '
        'txtHor
        '
        Me.txtHor.Location = New System.Drawing.Point(16, 17)
        Me.txtHor.MaxLength = 4
        Me.txtHor.Name = "txtHor"
        Me.txtHor.Size = New System.Drawing.Size(50, 20)
        Me.txtHor.TabIndex = 5
        Me.txtHor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxFEC
        '
        Me.GroupBoxFEC.Controls.Add(Me.txtFec)
        Me.GroupBoxFEC.Controls.Add(Me.btnCal)
        Me.GroupBoxFEC.Location = New System.Drawing.Point(337, 9)
        Me.GroupBoxFEC.Name = "GroupBoxFEC"
        Me.GroupBoxFEC.Size = New System.Drawing.Size(158, 43)
        Me.GroupBoxFEC.TabIndex = 16
        Me.GroupBoxFEC.TabStop = False
        Me.GroupBoxFEC.Text = "Fecha (dd-mm-aaaa)"
        '
        'txtFec
        '
        Me.txtFec.Location = New System.Drawing.Point(6, 16)
        Me.txtFec.MaxLength = 10
        Me.txtFec.Name = "txtFec"
        Me.txtFec.Size = New System.Drawing.Size(105, 20)
        Me.txtFec.TabIndex = 5
        Me.txtFec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnCal
        '
        Me.btnCal.Image = CType(resources.GetObject("btnCal.Image"), System.Drawing.Image)
        Me.btnCal.Location = New System.Drawing.Point(127, 13)
        Me.btnCal.Name = "btnCal"
        Me.btnCal.Size = New System.Drawing.Size(25, 23)
        Me.btnCal.TabIndex = 4
        Me.btnCal.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.btnXml)
        Me.GroupBox2.Controls.Add(Me.dgvProg)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 128)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(711, 370)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 350)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "v.1.0 (mysql)"
        '
        'btnXml
        '
        Me.btnXml.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnXml.Image = CType(resources.GetObject("btnXml.Image"), System.Drawing.Image)
        Me.btnXml.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXml.Location = New System.Drawing.Point(602, 343)
        Me.btnXml.Name = "btnXml"
        Me.btnXml.Size = New System.Drawing.Size(99, 25)
        Me.btnXml.TabIndex = 1
        Me.btnXml.Text = "Generar"
        Me.btnXml.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnXml.UseVisualStyleBackColor = True
        Me.btnXml.Visible = False
        '
        'dgvProg
        '
        Me.dgvProg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProg.Location = New System.Drawing.Point(5, 19)
        Me.dgvProg.MultiSelect = False
        Me.dgvProg.Name = "dgvProg"
        Me.dgvProg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProg.Size = New System.Drawing.Size(696, 324)
        Me.dgvProg.TabIndex = 0
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cbRetra)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(590, 9)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(132, 43)
        Me.GroupBox9.TabIndex = 19
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Tipo Retransmisión"
        '
        'cbRetra
        '
        Me.cbRetra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbRetra.FormattingEnabled = True
        Me.cbRetra.Location = New System.Drawing.Point(10, 15)
        Me.cbRetra.Name = "cbRetra"
        Me.cbRetra.Size = New System.Drawing.Size(112, 23)
        Me.cbRetra.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbTV)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(325, 43)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Televisión"
        '
        'cbTV
        '
        Me.cbTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTV.FormattingEnabled = True
        Me.cbTV.Location = New System.Drawing.Point(10, 15)
        Me.cbTV.MaxDropDownItems = 40
        Me.cbTV.Name = "cbTV"
        Me.cbTV.Size = New System.Drawing.Size(306, 23)
        Me.cbTV.TabIndex = 0
        '
        'btnAñadir
        '
        Me.btnAñadir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAñadir.Location = New System.Drawing.Point(581, 19)
        Me.btnAñadir.Name = "btnAñadir"
        Me.btnAñadir.Size = New System.Drawing.Size(125, 23)
        Me.btnAñadir.TabIndex = 20
        Me.btnAñadir.Text = "Añadir"
        Me.btnAñadir.UseVisualStyleBackColor = True
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(624, -10)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 21
        Me.MonthCalendar1.Visible = False
        '
        'txtIdProgra
        '
        Me.txtIdProgra.Location = New System.Drawing.Point(416, 18)
        Me.txtIdProgra.MaxLength = 4
        Me.txtIdProgra.Name = "txtIdProgra"
        Me.txtIdProgra.Size = New System.Drawing.Size(50, 20)
        Me.txtIdProgra.TabIndex = 22
        Me.txtIdProgra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtIdProgra.Visible = False
        '
        'btnCancelar
        '
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.Location = New System.Drawing.Point(17, 19)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(125, 23)
        Me.btnCancelar.TabIndex = 24
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnEliminar
        '
        Me.btnEliminar.Enabled = False
        Me.btnEliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminar.Location = New System.Drawing.Point(200, 19)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(125, 23)
        Me.btnEliminar.TabIndex = 23
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnAñadir)
        Me.GroupBox3.Controls.Add(Me.txtIdProgra)
        Me.GroupBox3.Controls.Add(Me.btnCancelar)
        Me.GroupBox3.Controls.Add(Me.btnEliminar)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 58)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(716, 53)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        '
        'frmTelevisiones_EVEN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(731, 510)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBoxFEC)
        Me.Controls.Add(Me.GroupBox3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTelevisiones_EVEN"
        Me.ShowInTaskbar = False
        Me.Text = "frmTelevisiones_EVEN"
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBoxFEC.ResumeLayout(False)
        Me.GroupBoxFEC.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvProg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHor As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxFEC As System.Windows.Forms.GroupBox
    Friend WithEvents txtFec As System.Windows.Forms.TextBox
    Friend WithEvents btnCal As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvProg As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cbRetra As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbTV As System.Windows.Forms.ComboBox
    Friend WithEvents btnAñadir As System.Windows.Forms.Button
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtIdProgra As System.Windows.Forms.TextBox
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnEliminar As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnXml As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
