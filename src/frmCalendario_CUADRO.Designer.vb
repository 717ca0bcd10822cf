<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario_CUADRO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendario_CUADRO))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.PicCuadro = New System.Windows.Forms.PictureBox()
        Me.PictureBox08 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox32 = New System.Windows.Forms.PictureBox()
        Me.PictureBox64 = New System.Windows.Forms.PictureBox()
        Me.GrupoJug = New System.Windows.Forms.GroupBox()
        Me.btnCerrarGrupo = New System.Windows.Forms.Button()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.dgvEquipos = New System.Windows.Forms.DataGridView()
        Me.btnAbrirGrupo = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.PicCuadro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox64, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrupoJug.SuspendLayout()
        CType(Me.dgvEquipos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(884, 0)
        Me.VScrollBar1.Maximum = 33
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(18, 690)
        Me.VScrollBar1.TabIndex = 0
        '
        'PicCuadro
        '
        Me.PicCuadro.BackColor = System.Drawing.Color.White
        Me.PicCuadro.Location = New System.Drawing.Point(4, 0)
        Me.PicCuadro.Name = "PicCuadro"
        Me.PicCuadro.Size = New System.Drawing.Size(876, 690)
        Me.PicCuadro.TabIndex = 1
        Me.PicCuadro.TabStop = False
        '
        'PictureBox08
        '
        Me.PictureBox08.Image = CType(resources.GetObject("PictureBox08.Image"), System.Drawing.Image)
        Me.PictureBox08.Location = New System.Drawing.Point(791, 55)
        Me.PictureBox08.Name = "PictureBox08"
        Me.PictureBox08.Size = New System.Drawing.Size(65, 34)
        Me.PictureBox08.TabIndex = 3
        Me.PictureBox08.TabStop = False
        Me.PictureBox08.Visible = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(792, 111)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(65, 34)
        Me.PictureBox16.TabIndex = 4
        Me.PictureBox16.TabStop = False
        Me.PictureBox16.Visible = False
        '
        'PictureBox32
        '
        Me.PictureBox32.Image = CType(resources.GetObject("PictureBox32.Image"), System.Drawing.Image)
        Me.PictureBox32.Location = New System.Drawing.Point(791, 173)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(65, 34)
        Me.PictureBox32.TabIndex = 5
        Me.PictureBox32.TabStop = False
        Me.PictureBox32.Visible = False
        '
        'PictureBox64
        '
        Me.PictureBox64.Image = CType(resources.GetObject("PictureBox64.Image"), System.Drawing.Image)
        Me.PictureBox64.Location = New System.Drawing.Point(791, 232)
        Me.PictureBox64.Name = "PictureBox64"
        Me.PictureBox64.Size = New System.Drawing.Size(65, 34)
        Me.PictureBox64.TabIndex = 6
        Me.PictureBox64.TabStop = False
        Me.PictureBox64.Visible = False
        '
        'GrupoJug
        '
        Me.GrupoJug.Controls.Add(Me.btnCerrarGrupo)
        Me.GrupoJug.Controls.Add(Me.txtBuscar)
        Me.GrupoJug.Controls.Add(Me.dgvEquipos)
        Me.GrupoJug.Location = New System.Drawing.Point(4, 0)
        Me.GrupoJug.Name = "GrupoJug"
        Me.GrupoJug.Size = New System.Drawing.Size(319, 690)
        Me.GrupoJug.TabIndex = 7
        Me.GrupoJug.TabStop = False
        '
        'btnCerrarGrupo
        '
        Me.btnCerrarGrupo.Image = CType(resources.GetObject("btnCerrarGrupo.Image"), System.Drawing.Image)
        Me.btnCerrarGrupo.Location = New System.Drawing.Point(273, 8)
        Me.btnCerrarGrupo.Name = "btnCerrarGrupo"
        Me.btnCerrarGrupo.Size = New System.Drawing.Size(43, 18)
        Me.btnCerrarGrupo.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.btnCerrarGrupo, "Ocultar lista de Tenistas")
        Me.btnCerrarGrupo.UseVisualStyleBackColor = True
        '
        'txtBuscar
        '
        Me.txtBuscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscar.Location = New System.Drawing.Point(8, 27)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(297, 21)
        Me.txtBuscar.TabIndex = 37
        '
        'dgvEquipos
        '
        Me.dgvEquipos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEquipos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column1, Me.Column2, Me.Column3})
        Me.dgvEquipos.Location = New System.Drawing.Point(6, 54)
        Me.dgvEquipos.Name = "dgvEquipos"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvEquipos.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvEquipos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvEquipos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEquipos.Size = New System.Drawing.Size(299, 616)
        Me.dgvEquipos.TabIndex = 0
        '
        'btnAbrirGrupo
        '
        Me.btnAbrirGrupo.Image = CType(resources.GetObject("btnAbrirGrupo.Image"), System.Drawing.Image)
        Me.btnAbrirGrupo.Location = New System.Drawing.Point(827, 8)
        Me.btnAbrirGrupo.Name = "btnAbrirGrupo"
        Me.btnAbrirGrupo.Size = New System.Drawing.Size(43, 18)
        Me.btnAbrirGrupo.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.btnAbrirGrupo, "Mostrar lista de Tenistas")
        Me.btnAbrirGrupo.UseVisualStyleBackColor = True
        Me.btnAbrirGrupo.Visible = False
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
        'frmCalendario_CUADRO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(910, 694)
        Me.Controls.Add(Me.btnAbrirGrupo)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.GrupoJug)
        Me.Controls.Add(Me.PictureBox64)
        Me.Controls.Add(Me.PictureBox32)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.PictureBox08)
        Me.Controls.Add(Me.PicCuadro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCalendario_CUADRO"
        Me.Text = "frmCalendario_CUADRO"
        CType(Me.PicCuadro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox64, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrupoJug.ResumeLayout(False)
        Me.GrupoJug.PerformLayout()
        CType(Me.dgvEquipos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents VScrollBar1 As VScrollBar
    Friend WithEvents PicCuadro As PictureBox
    Friend WithEvents PictureBox08 As PictureBox
    Friend WithEvents PictureBox16 As PictureBox
    Friend WithEvents PictureBox32 As PictureBox
    Friend WithEvents PictureBox64 As PictureBox
    Friend WithEvents GrupoJug As GroupBox
    Friend WithEvents txtBuscar As TextBox
    Friend WithEvents dgvEquipos As DataGridView
    Friend WithEvents btnCerrarGrupo As Button
    Friend WithEvents btnAbrirGrupo As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Column4 As DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
End Class
