<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario_UTC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendario_UTC))
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtUtcORI = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHorORI = New System.Windows.Forms.TextBox()
        Me.btnCalORI = New System.Windows.Forms.Button()
        Me.txtFecORI = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtUtcDES = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnCalDES = New System.Windows.Forms.Button()
        Me.txtHorDES = New System.Windows.Forms.TextBox()
        Me.txtFecDES = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnCalularDES = New System.Windows.Forms.Button()
        Me.btnCalularORI = New System.Windows.Forms.Button()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.MonthCalendar2 = New System.Windows.Forms.MonthCalendar()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.dgvZonas = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PicZonas = New System.Windows.Forms.PictureBox()
        Me.txtIdZona = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvZonas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicZonas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtZona
        '
        Me.txtZona.Location = New System.Drawing.Point(25, 27)
        Me.txtZona.Name = "txtZona"
        Me.txtZona.Size = New System.Drawing.Size(596, 20)
        Me.txtZona.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Zona Horaria"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtUtcORI)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtHorORI)
        Me.GroupBox1.Controls.Add(Me.btnCalORI)
        Me.GroupBox1.Controls.Add(Me.txtFecORI)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(29, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(182, 157)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fecha / Hora País Origen"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(45, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "dd-mm-aaaa"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(27, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "hhmm"
        '
        'txtUtcORI
        '
        Me.txtUtcORI.Enabled = False
        Me.txtUtcORI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUtcORI.Location = New System.Drawing.Point(88, 106)
        Me.txtUtcORI.Name = "txtUtcORI"
        Me.txtUtcORI.Size = New System.Drawing.Size(80, 21)
        Me.txtUtcORI.TabIndex = 16
        Me.txtUtcORI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(107, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 15)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "UTC"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHorORI
        '
        Me.txtHorORI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHorORI.Location = New System.Drawing.Point(16, 106)
        Me.txtHorORI.Name = "txtHorORI"
        Me.txtHorORI.Size = New System.Drawing.Size(57, 21)
        Me.txtHorORI.TabIndex = 6
        Me.txtHorORI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnCalORI
        '
        Me.btnCalORI.Image = CType(resources.GetObject("btnCalORI.Image"), System.Drawing.Image)
        Me.btnCalORI.Location = New System.Drawing.Point(151, 51)
        Me.btnCalORI.Name = "btnCalORI"
        Me.btnCalORI.Size = New System.Drawing.Size(25, 23)
        Me.btnCalORI.TabIndex = 14
        Me.btnCalORI.UseVisualStyleBackColor = True
        '
        'txtFecORI
        '
        Me.txtFecORI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFecORI.Location = New System.Drawing.Point(16, 51)
        Me.txtFecORI.Name = "txtFecORI"
        Me.txtFecORI.Size = New System.Drawing.Size(125, 21)
        Me.txtFecORI.TabIndex = 5
        Me.txtFecORI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(25, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Hora"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(49, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Fecha"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtUtcDES)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.btnCalDES)
        Me.GroupBox2.Controls.Add(Me.txtHorDES)
        Me.GroupBox2.Controls.Add(Me.txtFecDES)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(415, 89)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(182, 157)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fecha / Hora Madrid"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(48, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "dd-mm-aaaa"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(30, 126)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "hhmm"
        '
        'txtUtcDES
        '
        Me.txtUtcDES.Enabled = False
        Me.txtUtcDES.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUtcDES.Location = New System.Drawing.Point(85, 106)
        Me.txtUtcDES.Name = "txtUtcDES"
        Me.txtUtcDES.Size = New System.Drawing.Size(80, 21)
        Me.txtUtcDES.TabIndex = 18
        Me.txtUtcDES.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(104, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 15)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "UTC"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCalDES
        '
        Me.btnCalDES.Image = CType(resources.GetObject("btnCalDES.Image"), System.Drawing.Image)
        Me.btnCalDES.Location = New System.Drawing.Point(151, 49)
        Me.btnCalDES.Name = "btnCalDES"
        Me.btnCalDES.Size = New System.Drawing.Size(25, 23)
        Me.btnCalDES.TabIndex = 15
        Me.btnCalDES.UseVisualStyleBackColor = True
        '
        'txtHorDES
        '
        Me.txtHorDES.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHorDES.Location = New System.Drawing.Point(16, 106)
        Me.txtHorDES.Name = "txtHorDES"
        Me.txtHorDES.Size = New System.Drawing.Size(57, 21)
        Me.txtHorDES.TabIndex = 6
        Me.txtHorDES.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFecDES
        '
        Me.txtFecDES.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFecDES.Location = New System.Drawing.Point(16, 51)
        Me.txtFecDES.Name = "txtFecDES"
        Me.txtFecDES.Size = New System.Drawing.Size(125, 21)
        Me.txtFecDES.TabIndex = 5
        Me.txtFecDES.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(26, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Hora"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(58, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 15)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Fecha"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCalularDES
        '
        Me.btnCalularDES.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalularDES.Image = CType(resources.GetObject("btnCalularDES.Image"), System.Drawing.Image)
        Me.btnCalularDES.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCalularDES.Location = New System.Drawing.Point(217, 107)
        Me.btnCalularDES.Name = "btnCalularDES"
        Me.btnCalularDES.Size = New System.Drawing.Size(192, 30)
        Me.btnCalularDES.TabIndex = 5
        Me.btnCalularDES.Text = "Convertir"
        Me.btnCalularDES.UseVisualStyleBackColor = True
        '
        'btnCalularORI
        '
        Me.btnCalularORI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalularORI.Image = CType(resources.GetObject("btnCalularORI.Image"), System.Drawing.Image)
        Me.btnCalularORI.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCalularORI.Location = New System.Drawing.Point(217, 195)
        Me.btnCalularORI.Name = "btnCalularORI"
        Me.btnCalularORI.Size = New System.Drawing.Size(192, 30)
        Me.btnCalularORI.TabIndex = 6
        Me.btnCalularORI.Text = "Convertir"
        Me.btnCalularORI.UseVisualStyleBackColor = True
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(8, 166)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 15
        Me.MonthCalendar1.Visible = False
        '
        'MonthCalendar2
        '
        Me.MonthCalendar2.Location = New System.Drawing.Point(395, 166)
        Me.MonthCalendar2.Name = "MonthCalendar2"
        Me.MonthCalendar2.TabIndex = 16
        Me.MonthCalendar2.Visible = False
        '
        'btnAceptar
        '
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.Image = CType(resources.GetObject("btnAceptar.Image"), System.Drawing.Image)
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(448, 269)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(149, 25)
        Me.btnAceptar.TabIndex = 30
        Me.btnAceptar.Text = "Mover Fecha y Hora"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'dgvZonas
        '
        Me.dgvZonas.AllowUserToAddRows = False
        Me.dgvZonas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvZonas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.dgvZonas.Location = New System.Drawing.Point(25, 50)
        Me.dgvZonas.Name = "dgvZonas"
        Me.dgvZonas.ReadOnly = True
        Me.dgvZonas.RowHeadersVisible = False
        Me.dgvZonas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvZonas.Size = New System.Drawing.Size(596, 20)
        Me.dgvZonas.TabIndex = 31
        Me.dgvZonas.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "Nombre Standard"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 250
        '
        'Column2
        '
        Me.Column2.HeaderText = "Nombre"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 300
        '
        'Column3
        '
        Me.Column3.HeaderText = "id"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'PicZonas
        '
        Me.PicZonas.Image = CType(resources.GetObject("PicZonas.Image"), System.Drawing.Image)
        Me.PicZonas.Location = New System.Drawing.Point(608, 31)
        Me.PicZonas.Name = "PicZonas"
        Me.PicZonas.Size = New System.Drawing.Size(12, 12)
        Me.PicZonas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicZonas.TabIndex = 32
        Me.PicZonas.TabStop = False
        '
        'txtIdZona
        '
        Me.txtIdZona.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdZona.Location = New System.Drawing.Point(477, 6)
        Me.txtIdZona.Name = "txtIdZona"
        Me.txtIdZona.Size = New System.Drawing.Size(125, 21)
        Me.txtIdZona.TabIndex = 33
        Me.txtIdZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtIdZona.Visible = False
        '
        'frmCalendario_UTC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 334)
        Me.Controls.Add(Me.txtIdZona)
        Me.Controls.Add(Me.PicZonas)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvZonas)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCalularORI)
        Me.Controls.Add(Me.btnCalularDES)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.MonthCalendar2)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalendario_UTC"
        Me.Text = "CONVERSOR DE HORAS"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvZonas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicZonas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtZona As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHorORI As System.Windows.Forms.TextBox
    Friend WithEvents txtFecORI As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHorDES As System.Windows.Forms.TextBox
    Friend WithEvents txtFecDES As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCalularDES As System.Windows.Forms.Button
    Friend WithEvents btnCalularORI As System.Windows.Forms.Button
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnCalORI As System.Windows.Forms.Button
    Friend WithEvents btnCalDES As System.Windows.Forms.Button
    Friend WithEvents MonthCalendar2 As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtUtcORI As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtUtcDES As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents dgvZonas As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PicZonas As System.Windows.Forms.PictureBox
    Friend WithEvents txtIdZona As System.Windows.Forms.TextBox

End Class
