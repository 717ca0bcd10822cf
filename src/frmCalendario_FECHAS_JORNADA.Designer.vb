<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario_FECHAS_JORNADA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalendario_FECHAS_JORNADA))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnActualizar = New System.Windows.Forms.Button()
        Me.GroupBox_DES = New System.Windows.Forms.GroupBox()
        Me.txt_idCompe = New System.Windows.Forms.TextBox()
        Me.cbCom = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbDep = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvJor = New System.Windows.Forms.DataGridView()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.txt_idCompe_FEC = New System.Windows.Forms.TextBox()
        Me.cbCom_FEC = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox_ORI = New System.Windows.Forms.GroupBox()
        Me.GroupBox_DES.SuspendLayout()
        CType(Me.dgvJor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ORI.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnActualizar
        '
        Me.btnActualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActualizar.Image = CType(resources.GetObject("btnActualizar.Image"), System.Drawing.Image)
        Me.btnActualizar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnActualizar.Location = New System.Drawing.Point(715, 691)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(185, 28)
        Me.btnActualizar.TabIndex = 17
        Me.btnActualizar.Text = "Actualizar Calendario"
        Me.btnActualizar.UseVisualStyleBackColor = True
        '
        'GroupBox_DES
        '
        Me.GroupBox_DES.Controls.Add(Me.txt_idCompe)
        Me.GroupBox_DES.Controls.Add(Me.cbCom)
        Me.GroupBox_DES.Controls.Add(Me.Label2)
        Me.GroupBox_DES.Controls.Add(Me.cbDep)
        Me.GroupBox_DES.Controls.Add(Me.Label1)
        Me.GroupBox_DES.Enabled = False
        Me.GroupBox_DES.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_DES.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox_DES.Name = "GroupBox_DES"
        Me.GroupBox_DES.Size = New System.Drawing.Size(899, 53)
        Me.GroupBox_DES.TabIndex = 15
        Me.GroupBox_DES.TabStop = False
        Me.GroupBox_DES.Text = "Competición en la que quiere cambiar las fechas"
        '
        'txt_idCompe
        '
        Me.txt_idCompe.Location = New System.Drawing.Point(684, 24)
        Me.txt_idCompe.Name = "txt_idCompe"
        Me.txt_idCompe.Size = New System.Drawing.Size(65, 21)
        Me.txt_idCompe.TabIndex = 6
        Me.txt_idCompe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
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
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(14, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Deporte"
        '
        'dgvJor
        '
        Me.dgvJor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvJor.Location = New System.Drawing.Point(7, 117)
        Me.dgvJor.Name = "dgvJor"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvJor.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvJor.Size = New System.Drawing.Size(897, 563)
        Me.dgvJor.TabIndex = 16
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.MonthCalendar1.Location = New System.Drawing.Point(669, 163)
        Me.MonthCalendar1.MaxSelectionCount = 1
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 23
        Me.MonthCalendar1.TitleBackColor = System.Drawing.Color.Silver
        Me.MonthCalendar1.TitleForeColor = System.Drawing.Color.Black
        Me.MonthCalendar1.TodayDate = New Date(2010, 11, 18, 0, 0, 0, 0)
        Me.MonthCalendar1.Visible = False
        '
        'txt_idCompe_FEC
        '
        Me.txt_idCompe_FEC.Location = New System.Drawing.Point(681, 21)
        Me.txt_idCompe_FEC.Name = "txt_idCompe_FEC"
        Me.txt_idCompe_FEC.Size = New System.Drawing.Size(65, 21)
        Me.txt_idCompe_FEC.TabIndex = 9
        Me.txt_idCompe_FEC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cbCom_FEC
        '
        Me.cbCom_FEC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCom_FEC.FormattingEnabled = True
        Me.cbCom_FEC.Location = New System.Drawing.Point(400, 19)
        Me.cbCom_FEC.Name = "cbCom_FEC"
        Me.cbCom_FEC.Size = New System.Drawing.Size(275, 23)
        Me.cbCom_FEC.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(151, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(243, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Competición que contiene las fechas"
        '
        'GroupBox_ORI
        '
        Me.GroupBox_ORI.Controls.Add(Me.txt_idCompe_FEC)
        Me.GroupBox_ORI.Controls.Add(Me.cbCom_FEC)
        Me.GroupBox_ORI.Controls.Add(Me.Label3)
        Me.GroupBox_ORI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_ORI.Location = New System.Drawing.Point(11, 64)
        Me.GroupBox_ORI.Name = "GroupBox_ORI"
        Me.GroupBox_ORI.Size = New System.Drawing.Size(895, 47)
        Me.GroupBox_ORI.TabIndex = 24
        Me.GroupBox_ORI.TabStop = False
        Me.GroupBox_ORI.Text = "Competición que contiene las fechas"
        '
        'frmCalendario_FECHAS_JORNADA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 726)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.btnActualizar)
        Me.Controls.Add(Me.GroupBox_DES)
        Me.Controls.Add(Me.dgvJor)
        Me.Controls.Add(Me.GroupBox_ORI)
        Me.Name = "frmCalendario_FECHAS_JORNADA"
        Me.Text = "CAMBIO DE FECHAS DE JORNADAS COMPLETAS"
        Me.GroupBox_DES.ResumeLayout(False)
        Me.GroupBox_DES.PerformLayout()
        CType(Me.dgvJor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ORI.ResumeLayout(False)
        Me.GroupBox_ORI.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnActualizar As System.Windows.Forms.Button
    Friend WithEvents GroupBox_DES As System.Windows.Forms.GroupBox
    Friend WithEvents txt_idCompe As System.Windows.Forms.TextBox
    Friend WithEvents cbCom As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbDep As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvJor As System.Windows.Forms.DataGridView
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents txt_idCompe_FEC As System.Windows.Forms.TextBox
    Friend WithEvents cbCom_FEC As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_ORI As System.Windows.Forms.GroupBox
End Class
