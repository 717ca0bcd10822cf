' Designer-generated partial form that declares its labels, text boxes, combo boxes, buttons, grid
' columns and check boxes as WithEvents fields, plus a public Int16 field. The constructor builds
' the controls through InitializeComponent. Dispose releases the component container before
' letting the base Form finish its own cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCalendario_CALEND
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to each control's events, and assigning a new control
    ''' to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIdCal As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPOP As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNombrePar As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOrden As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbArbitros3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbArbitros2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbArbitros1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnMasArbitros As System.Windows.Forms.Button
    Friend WithEvents btnCerrarArbitros As System.Windows.Forms.Button
    Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
    Friend WithEvents btnInicializar As System.Windows.Forms.Button
    Friend WithEvents btnTodosArbitros As System.Windows.Forms.Button
    Friend WithEvents btnTodosEstadios As System.Windows.Forms.Button
    Friend WithEvents btnCambiar As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbFechaNBA As System.Windows.Forms.ComboBox
    Friend WithEvents labelFormato As System.Windows.Forms.Label
    Friend WithEvents chkClasificados As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCodFas As System.Windows.Forms.TextBox
    Friend WithEvents txtJor As System.Windows.Forms.TextBox
    Friend WithEvents btnTV As System.Windows.Forms.Button
    ''' <summary>
    ''' The first of these grid columns shows check boxes and the other three show text.
    ''' </summary>
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnUTC As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtIdCalSDAPI As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Any caller can read and write this field. As an Int16 it holds only -32768 to 32767, so
    ''' assigning a larger value raises an OverflowException.
    ''' </summary>
    Public indDGV As Int16

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so nothing may touch a
    ''' control before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' When disposing is False, managed objects are not released here. The Nothing check
            ' covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
