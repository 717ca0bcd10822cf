Imports System.Data.Odbc
Imports System.Runtime.CompilerServices

Module Modulos_Funciones_MIRARIX

    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer

    Public Function Leer_Nombre_Maquina() As String
        Return Environment.MachineName
    End Function

    Public Function Leer_Nombre_Usuario() As String
        Return Environment.UserName
    End Function

    ''' <summary>
    ''' Opens the connection with the string that Sacar_String_ConexionOdbc gives for these
    ''' arguments and returns it. An empty string leaves it closed and returns Nothing.
    ''' </summary>
    <Extension()>
    Public Function OpenDatabaseOdbc(ByVal cn As OdbcConnection, ByVal sUnidadDisco As String, ByVal sDirectorioBD As String, ByVal sNombreBD As String,
                                     ByVal iTipoConexion As Int16, ByVal TipoAcceso As String, ByVal bIs64BitProcess As Boolean) As OdbcConnection
        cn.ConnectionString = Sacar_String_ConexionOdbc(sUnidadDisco, sDirectorioBD, sNombreBD, iTipoConexion, TipoAcceso, bIs64BitProcess)
        If cn.ConnectionString = "" Then Return Nothing
        cn.Open()
        Return cn
    End Function

    ''' <summary>
    ''' Fills the combo with the concepts of type idTipo (nbConcepto shown, idConcepto as indice).
    ''' sWhere is appended as raw SQL after the type; sSeleccion selects that idConcepto, "-1" none.
    ''' </summary>
    Public Sub Cargar_Conceptos_Combo(controlCombo As ComboBox, ByVal idTipo As Integer, ByVal sOrden As String, ByVal sWhere As String, ByVal sSeleccion As String)
        Cargar_Combo_Conceptos(controlCombo, "SELECT * FROM Conceptos WHERE idTipo = " & Trim(idTipo), sOrden, sWhere, sSeleccion)
    End Sub

    ''' <summary>
    ''' Same as Cargar_Conceptos_Combo over ConceptosDeportes, for the sports listed in sDeportes ("0,9").
    ''' </summary>
    Public Sub Cargar_Conceptos_Deportes_Combo(controlCombo As ComboBox, ByVal idTipo As Integer, ByVal sDeportes As String, ByVal sOrden As String, ByVal sWhere As String, ByVal sSeleccion As String)
        Cargar_Combo_Conceptos(controlCombo, "SELECT * FROM ConceptosDeportes WHERE idTipo = " & Trim(idTipo) & " AND idDeporte IN (" & sDeportes & ")", sOrden, sWhere, sSeleccion)
    End Sub

    Private Sub Cargar_Combo_Conceptos(controlCombo As ComboBox, ByVal sqltmp As String, ByVal sOrden As String, ByVal sWhere As String, ByVal sSeleccion As String)
        Dim otbl As New DataTable

        If Trim(sWhere) <> "" Then sqltmp = sqltmp & " " & sWhere
        If Trim(sOrden) <> "" Then sqltmp = sqltmp & " ORDER BY " & sOrden

        controlCombo.Items.Clear()
        Try
            Dim odbAdapter As New OdbcDataAdapter(sqltmp, odbcMysql)
            odbAdapter.Fill(otbl)
            odbAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For i As Integer = 0 To otbl.Rows.Count - 1
            controlCombo.Items.Add(New addLista(Trim(otbl.Rows(i).Item("nbConcepto")), otbl.Rows(i).Item("idConcepto"), 0))
            If Trim(otbl.Rows(i).Item("idConcepto")) = Trim(sSeleccion) Then controlCombo.SelectedIndex = i
        Next
    End Sub

End Module

''' <summary>A combo or list item: nombre is shown, indice and indice2 are the values behind it.</summary>
Public Class addLista
    Public nombre As String
    Public indice As Integer
    Public indice2 As Object

    Public Sub New(ByVal sNombre As String, ByVal iIndice As Integer, ByVal oIndice2 As Object)
        nombre = sNombre : indice = iIndice : indice2 = oIndice2
    End Sub

    Public Overrides Function ToString() As String
        Return nombre
    End Function
End Class

Public Class addListaChar
    Public nombre As String
    Public indice As String

    Public Sub New(ByVal sNombre As String, ByVal sIndice As String)
        nombre = sNombre : indice = sIndice
    End Sub

    Public Overrides Function ToString() As String
        Return nombre
    End Function
End Class

Public Class addListaIntChar
    Public nombre As String
    Public indice As Integer
    Public indice2 As String

    Public Sub New(ByVal sNombre As String, ByVal iIndice As Integer, ByVal sIndice2 As String)
        nombre = sNombre : indice = iIndice : indice2 = sIndice2
    End Sub

    Public Overrides Function ToString() As String
        Return nombre
    End Function
End Class

''' <summary>A CheckBox hosted in a ToolStrip.</summary>
Public Class ToolStripCheckBox
    Inherits ToolStripControlHost

    Public Event CheckedChanged As EventHandler

    Public Sub New()
        MyBase.New(New CheckBox)
        AddHandler CType(Control, CheckBox).CheckedChanged, Sub(s, e) RaiseEvent CheckedChanged(Me, e)
    End Sub

    Public Property Checked As Boolean
        Get
            Return CType(Control, CheckBox).Checked
        End Get
        Set(value As Boolean)
            CType(Control, CheckBox).Checked = value
        End Set
    End Property

    ' Mono's host disposes its control from the finalizer too, after the display is gone.
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then MyBase.Dispose(disposing)
    End Sub
End Class

''' <summary>Orders DataGridView rows by the value of one column read as a number.</summary>
Public Class OrdenarColumnaNumerica
    Implements IComparer

    Private ReadOnly iOrden As Integer
    Private ReadOnly iColumna As Integer

    Public Sub New(ByVal orden As SortOrder, ByVal columna As Integer)
        iOrden = If(orden = SortOrder.Descending, -1, 1)
        iColumna = columna
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Return iOrden * Val(CType(x, DataGridViewRow).Cells(iColumna).Value & "").CompareTo(Val(CType(y, DataGridViewRow).Cells(iColumna).Value & ""))
    End Function
End Class
