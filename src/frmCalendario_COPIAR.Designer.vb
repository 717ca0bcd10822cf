<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario_COPIAR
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkTodas = New System.Windows.Forms.CheckBox()
        Me.cbCompe = New System.Windows.Forms.ComboBox()
        Me.GroupCal = New System.Windows.Forms.GroupBox()
        Me.dgvPartidos = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkPlantilla = New System.Windows.Forms.CheckBox()
        Me.lstCompe = New System.Windows.Forms.CheckedListBox()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupCal.SuspendLayout()
        CType(Me.dgvPartidos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkTodas)
        Me.GroupBox1.Controls.Add(Me.cbCompe)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(847, 71)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Competición Origen"
        '
        'chkTodas
        '
        Me.chkTodas.AutoSize = True
        Me.chkTodas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTodas.Location = New System.Drawing.Point(6, 33)
        Me.chkTodas.Name = "chkTodas"
        Me.chkTodas.Size = New System.Drawing.Size(15, 14)
        Me.chkTodas.TabIndex = 2
        Me.chkTodas.UseVisualStyleBackColor = True
        '
        'cbCompe
        '
        Me.cbCompe.FormattingEnabled = True
        Me.cbCompe.Location = New System.Drawing.Point(31, 31)
        Me.cbCompe.Name = "cbCompe"
        Me.cbCompe.Size = New System.Drawing.Size(336, 23)
        Me.cbCompe.TabIndex = 0
        '
        'GroupCal
        '
        Me.GroupCal.Controls.Add(Me.dgvPartidos)
        Me.GroupCal.Location = New System.Drawing.Point(14, 107)
        Me.GroupCal.Name = "GroupCal"
        Me.GroupCal.Size = New System.Drawing.Size(436, 533)
        Me.GroupCal.TabIndex = 10
        Me.GroupCal.TabStop = False
        '
        'dgvPartidos
        '
        Me.dgvPartidos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPartidos.Location = New System.Drawing.Point(7, 16)
        Me.dgvPartidos.Name = "dgvPartidos"
        Me.dgvPartidos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvPartidos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPartidos.Size = New System.Drawing.Size(418, 511)
        Me.dgvPartidos.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkPlantilla)
        Me.GroupBox2.Controls.Add(Me.lstCompe)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(487, 107)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(394, 247)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Competiciones destino"
        '
        'chkPlantilla
        '
        Me.chkPlantilla.AutoSize = True
        Me.chkPlantilla.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlantilla.Location = New System.Drawing.Point(212, 222)
        Me.chkPlantilla.Name = "chkPlantilla"
        Me.chkPlantilla.Size = New System.Drawing.Size(180, 19)
        Me.chkPlantilla.TabIndex = 1
        Me.chkPlantilla.Text = "Copiar plantilla pruebas"
        Me.chkPlantilla.UseVisualStyleBackColor = True
        Me.chkPlantilla.Visible = False
        '
        'lstCompe
        '
        Me.lstCompe.FormattingEnabled = True
        Me.lstCompe.Location = New System.Drawing.Point(13, 27)
        Me.lstCompe.Name = "lstCompe"
        Me.lstCompe.Size = New System.Drawing.Size(354, 180)
        Me.lstCompe.TabIndex = 0
        '
        'btnAceptar
        '
        Me.btnAceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.Location = New System.Drawing.Point(628, 374)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(235, 41)
        Me.btnAceptar.TabIndex = 12
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'frmCalendario_COPIAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 726)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupCal)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalendario_COPIAR"
        Me.ShowInTaskbar = False
        Me.Text = "frmCalendario_COPIAR"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupCal.ResumeLayout(False)
        CType(Me.dgvPartidos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbCompe As System.Windows.Forms.ComboBox
    Friend WithEvents GroupCal As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPartidos As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstCompe As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents chkPlantilla As System.Windows.Forms.CheckBox
    Friend WithEvents chkTodas As System.Windows.Forms.CheckBox
End Class
