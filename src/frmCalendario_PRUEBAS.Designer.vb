<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario_PRUEBAS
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvPruebas = New System.Windows.Forms.DataGridView()
        Me.colOrden = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPrueba = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIdUnico = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIdEstado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupPrueba = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFecha = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHora = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbEstado = New System.Windows.Forms.ComboBox()
        Me.btnCambiar = New System.Windows.Forms.Button()
        Me.btnGrabar = New System.Windows.Forms.Button()
        CType(Me.dgvPruebas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPrueba.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvPruebas
        '
        Me.dgvPruebas.AllowUserToAddRows = False
        Me.dgvPruebas.AllowUserToDeleteRows = False
        Me.dgvPruebas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPruebas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOrden, Me.colPrueba, Me.colFecha, Me.colHora, Me.colEstado, Me.colId, Me.colIdUnico, Me.colIdEstado})
        Me.dgvPruebas.Location = New System.Drawing.Point(8, 8)
        Me.dgvPruebas.MultiSelect = False
        Me.dgvPruebas.Name = "dgvPruebas"
        Me.dgvPruebas.ReadOnly = True
        Me.dgvPruebas.RowHeadersVisible = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvPruebas.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPruebas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPruebas.Size = New System.Drawing.Size(760, 380)
        Me.dgvPruebas.TabIndex = 0
        '
        'colOrden
        '
        Me.colOrden.HeaderText = "Orden"
        Me.colOrden.Name = "colOrden"
        Me.colOrden.ReadOnly = True
        Me.colOrden.Width = 50
        '
        'colPrueba
        '
        Me.colPrueba.HeaderText = "Prueba"
        Me.colPrueba.Name = "colPrueba"
        Me.colPrueba.ReadOnly = True
        Me.colPrueba.Width = 220
        '
        'colFecha
        '
        Me.colFecha.HeaderText = "Fecha (dd-mm-aaaa)"
        Me.colFecha.Name = "colFecha"
        Me.colFecha.ReadOnly = True
        Me.colFecha.Width = 90
        '
        'colHora
        '
        Me.colHora.HeaderText = "Hora (HHMM)"
        Me.colHora.Name = "colHora"
        Me.colHora.ReadOnly = True
        Me.colHora.Width = 60
        '
        'colEstado
        '
        Me.colEstado.HeaderText = "Estado"
        Me.colEstado.Name = "colEstado"
        Me.colEstado.ReadOnly = True
        Me.colEstado.Width = 120
        '
        'colId
        '
        Me.colId.HeaderText = "id"
        Me.colId.Name = "colId"
        Me.colId.ReadOnly = True
        Me.colId.Width = 50
        '
        'colIdUnico
        '
        Me.colIdUnico.HeaderText = "idPruebaUnico"
        Me.colIdUnico.Name = "colIdUnico"
        Me.colIdUnico.ReadOnly = True
        Me.colIdUnico.Width = 60
        '
        'colIdEstado
        '
        Me.colIdEstado.HeaderText = "idEstado"
        Me.colIdEstado.Name = "colIdEstado"
        Me.colIdEstado.ReadOnly = True
        Me.colIdEstado.Width = 50
        '
        'GroupPrueba
        '
        Me.GroupPrueba.Controls.Add(Me.Label1)
        Me.GroupPrueba.Controls.Add(Me.txtFecha)
        Me.GroupPrueba.Controls.Add(Me.Label2)
        Me.GroupPrueba.Controls.Add(Me.txtHora)
        Me.GroupPrueba.Controls.Add(Me.Label3)
        Me.GroupPrueba.Controls.Add(Me.cbEstado)
        Me.GroupPrueba.Controls.Add(Me.btnCambiar)
        Me.GroupPrueba.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupPrueba.Location = New System.Drawing.Point(8, 394)
        Me.GroupPrueba.Name = "GroupPrueba"
        Me.GroupPrueba.Size = New System.Drawing.Size(760, 56)
        Me.GroupPrueba.TabIndex = 1
        Me.GroupPrueba.TabStop = False
        Me.GroupPrueba.Text = "Prueba seleccionada"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Fecha"
        '
        'txtFecha
        '
        Me.txtFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFecha.Location = New System.Drawing.Point(62, 21)
        Me.txtFecha.MaxLength = 10
        Me.txtFecha.Name = "txtFecha"
        Me.txtFecha.Size = New System.Drawing.Size(90, 21)
        Me.txtFecha.TabIndex = 1
        Me.txtFecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(170, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Hora"
        '
        'txtHora
        '
        Me.txtHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHora.Location = New System.Drawing.Point(214, 21)
        Me.txtHora.MaxLength = 4
        Me.txtHora.Name = "txtHora"
        Me.txtHora.Size = New System.Drawing.Size(50, 21)
        Me.txtHora.TabIndex = 3
        Me.txtHora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(282, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Estado"
        '
        'cbEstado
        '
        Me.cbEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEstado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEstado.FormattingEnabled = True
        Me.cbEstado.Location = New System.Drawing.Point(340, 20)
        Me.cbEstado.MaxDropDownItems = 50
        Me.cbEstado.Name = "cbEstado"
        Me.cbEstado.Size = New System.Drawing.Size(180, 23)
        Me.cbEstado.TabIndex = 5
        '
        'btnCambiar
        '
        Me.btnCambiar.Location = New System.Drawing.Point(540, 18)
        Me.btnCambiar.Name = "btnCambiar"
        Me.btnCambiar.Size = New System.Drawing.Size(120, 28)
        Me.btnCambiar.TabIndex = 6
        Me.btnCambiar.Text = "Cambiar"
        Me.btnCambiar.UseVisualStyleBackColor = True
        '
        'btnGrabar
        '
        Me.btnGrabar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGrabar.Location = New System.Drawing.Point(583, 458)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(185, 28)
        Me.btnGrabar.TabIndex = 2
        Me.btnGrabar.Text = "Grabar Pruebas"
        Me.btnGrabar.UseVisualStyleBackColor = True
        '
        'frmCalendario_PRUEBAS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 494)
        Me.Controls.Add(Me.dgvPruebas)
        Me.Controls.Add(Me.GroupPrueba)
        Me.Controls.Add(Me.btnGrabar)
        Me.Name = "frmCalendario_PRUEBAS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PRUEBAS DEL PARTIDO"
        CType(Me.dgvPruebas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPrueba.ResumeLayout(False)
        Me.GroupPrueba.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvPruebas As System.Windows.Forms.DataGridView
    Friend WithEvents colOrden As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPrueba As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEstado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIdUnico As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIdEstado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupPrueba As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFecha As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHora As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbEstado As System.Windows.Forms.ComboBox
    Friend WithEvents btnCambiar As System.Windows.Forms.Button
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
End Class
