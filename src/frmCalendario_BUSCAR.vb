''' <summary>
''' A search form for calendar matches. The filters are team, role (home or away), rival, date text
''' and state, and the results fill a nine-column grid. Load builds the grid columns and the role
''' list. Inicializar_Carga_Formulario fills the team, rival and state combos. The search button
''' hands the filters to Buscar_Partidos, which fills dgvCalendario. The cancel button checks that
''' the state change is allowed, then passes the same filters plus the new state to Anular_Partidos.
''' The role entries carry indice 0, 1 and 2, and those numbers are what both calls receive.
''' </summary>
Public Class frmCalendario_BUSCAR

    Private Sub frmCalendario_BUSCAR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 0
        Me.Left = 0
        cbEqu.Items.Clear()
        cbRival.Items.Clear()
        cbTipo.Items.Clear()
        Call Sacar_Partidos_Calendario_Cabeceras(Me.dgvCalendario)

        ' Index 0 is selected at once below, so the role combo always has a selection when the
        ' search and cancel buttons read it by SelectedIndex.
        cbTipo.Items.Add(New addLista("[TODOS]", 0, 0))
        cbTipo.Items.Add(New addLista("Local", 1, 0))
        cbTipo.Items.Add(New addLista("Visitante", 2, 0))
        cbTipo.SelectedIndex = 0


        ' Only level 1000 turns the cancel button on here; any other level leaves its visibility
        ' as it already was.
        If Nivel_Usuario = 1000 Then
            btnAnular.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' For the nine racket-sport codes, the team combo uses the tennis loader; every other sport
    ''' uses the general loader.
    ''' </summary>
    Sub Inicializar_Carga_Formulario()

        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                If iTipoCompe = TIPO_RANKING Then
                    ' With a ranking competition, this returns before the rival and state combos
                    ' are filled, so they stay empty.
                    Exit Sub
                Else
                    Call Cargar_Deportistas_Combo_Tenis(Me.cbEqu)
                End If
            Case Else
                Call Cargar_Deportistas_Combo(Me.cbEqu)
        End Select

        cbRival.Items.Clear()

        ' The rival combo copies each team entry's trimmed nombre and indice, so rival ids match
        ' team ids one to one.
        For i As Int16 = 0 To Me.cbEqu.Items.Count - 1
            cbRival.Items.Add(New addLista(Trim(Me.cbEqu.Items(i).nombre), Me.cbEqu.Items(i).indice, 0))
        Next

        ' Setting index 0 raises cbEqu_SelectedIndexChanged. The rival combo is already filled by
        ' then, so that handler's reset can reach it.
        Me.cbEqu.SelectedIndex = 0
        Me.cbRival.SelectedIndex = 0
        Call Cargar_Estados_Combo(cbEstados)
        Call Cargar_Estados_Combo(cbNewEstados)
    End Sub

    Private Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click

        ' -1 is passed when no state is chosen, and 0 (every team) when no team or rival is.
        Dim xestado As Int16 = -1
        If cbEstados.SelectedIndex >= 0 Then xestado = cbEstados.SelectedItem.indice
        Dim xequ As Integer = 0, xrival As Integer = 0
        If cbEqu.SelectedIndex >= 0 Then xequ = cbEqu.SelectedItem.indice
        If cbRival.SelectedIndex >= 0 Then xrival = cbRival.SelectedItem.indice

        ' For example, team 5 as Local against any rival with no state chosen calls
        ' Buscar_Partidos(5, 1, 0, grid, date text, -1).
        Call Buscar_Partidos(xequ, Me.cbTipo.Items(Me.cbTipo.SelectedIndex).indice, xrival, dgvCalendario, txtFec.Text, xestado)
    End Sub

    Private Sub cbEqu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEqu.SelectedIndexChanged
        ' Choosing the entry with indice 0 resets role and rival to their first entries; the Count
        ' checks let this run before those combos are filled. No team chosen changes nothing.
        If Me.cbEqu.SelectedIndex < 0 Then Exit Sub
        If Me.cbEqu.Items(Me.cbEqu.SelectedIndex).indice = 0 Then
            If Me.cbTipo.Items.Count <> 0 Then Me.cbTipo.SelectedIndex = 0
            If Me.cbRival.Items.Count <> 0 Then Me.cbRival.SelectedIndex = 0
        End If
    End Sub

    Private Sub dgvCalendario_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dgvCalendario.CellToolTipTextNeeded
    End Sub

    ''' <summary>
    ''' Rebuilds the result grid as nine columns named c0 to c8. The COL_CAL_BUS_* constants index
    ''' those positions.
    ''' </summary>
    Sub Sacar_Partidos_Calendario_Cabeceras(ByVal dataGrid As DataGridView)


        Dim i, j As Int16

        ' Columns are removed by the names this method gives them. VB reads the For upper bound
        ' once, so shrinking the collection does not shorten the loop.
        If dataGrid.ColumnCount > 0 Then
            For i = 0 To dataGrid.ColumnCount - 1
                dataGrid.Columns.Remove("c" + Trim(i))
            Next
        End If

        dataGrid.RowHeadersVisible = False
        dataGrid.AllowUserToAddRows = False
        dataGrid.AllowUserToDeleteRows = False
        dataGrid.AllowUserToOrderColumns = False


        For j = 0 To 8

            dataGrid.Columns.Add("c" + Trim(j), "c" + Trim(j))
            dataGrid.Columns(j).Width = 90

        Next

        dataGrid.Columns(COL_CAL_BUS_JOR).HeaderText = "Jornada"
        dataGrid.Columns(COL_CAL_BUS_GRU).HeaderText = "Grupo"
        dataGrid.Columns(COL_CAL_BUS_LOC).HeaderText = "Local"
        dataGrid.Columns(COL_CAL_BUS_VIS).HeaderText = "Visitante"
        dataGrid.Columns(COL_CAL_BUS_FEC).HeaderText = "Fecha"
        dataGrid.Columns(COL_CAL_BUS_RES).HeaderText = "Resultado"
        dataGrid.Columns(COL_CAL_BUS_FAS).HeaderText = "Fase"
        dataGrid.Columns(COL_CAL_BUS_ORD).HeaderText = "Orden"
        dataGrid.Columns(COL_CAL_BUS_EST).HeaderText = "Estado"

        dataGrid.Columns(COL_CAL_BUS_LOC).Width = 200
        dataGrid.Columns(COL_CAL_BUS_VIS).Width = 200

        dataGrid.Columns(COL_CAL_BUS_LOC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dataGrid.Columns(COL_CAL_BUS_VIS).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The Jornada column gets a grouped two-decimal display format, which applies only to
        ' numeric cell values.
        dataGrid.Columns(COL_CAL_BUS_JOR).DefaultCellStyle.Format = "##,##0.00"

    End Sub

    ''' <summary>
    ''' The current state comes from the filter combo, or -1 if none is chosen, and a new state is
    ''' required. Live matches (1) may only move to 8. State 9 may only move to 100. Any other
    ''' current state, -1 included, passes without a check. For example, current 9 with new 8 is
    ''' rejected.
    ''' </summary>
    Private Sub btnAnular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnular.Click
        Dim xestado As Int16 = -1
        Dim xnewestado As Int16 = -1

        If cbNewEstados.SelectedIndex < 0 Then
            MsgBox("DEBE DE ELEGIR EL NUEVO ESTADO", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        If cbEstados.SelectedIndex >= 0 Then xestado = cbEstados.SelectedItem.indice
        xnewestado = cbNewEstados.SelectedItem.indice

        Select Case xestado
            Case 1  'en directo sólo se puedes anular si te mueves a suspedido
                If xnewestado <> 8 Then
                    MsgBox("SÓLO SE PUDEN SUSPENDER PARTIDOS EN DIRECTO", MsgBoxStyle.Exclamation, "")
                    Exit Sub
                End If

            Case 9
                If xnewestado <> 100 Then
                    MsgBox("SÓLO SE PUDEN ANULAR PARTIDOS APLAZADOS", MsgBoxStyle.Exclamation, "")
                    Exit Sub
                End If
        End Select

        ' Unlike the search button, team and rival are read from their selected entries rather
        ' than falling back to 0.
        Call Anular_Partidos(Me.cbEqu.Items(Me.cbEqu.SelectedIndex).indice, Me.cbTipo.Items(Me.cbTipo.SelectedIndex).indice, Me.cbRival.Items(Me.cbRival.SelectedIndex).indice, dgvCalendario, txtFec.Text, xestado, xnewestado)
    End Sub

    Private Sub dgvCalendario_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCalendario.CellContentClick

    End Sub

    Private Sub dgvCalendario_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvCalendario.ColumnHeaderMouseClick
        ' The Static counter keeps its value between clicks. The first click on Jornada sorts
        ' ascending, the next descending, and so on. Clicks on other headers, or on an empty grid,
        ' do nothing here.
        Static orden As Int32 = 1

        If Me.dgvCalendario.Rows.Count > 0 Then


            If e.ColumnIndex = COL_CAL_BUS_JOR Then 'jornada
                If orden = 1 Then
                    Me.dgvCalendario.Sort(New OrdenarColumnaNumerica(System.Windows.Forms.SortOrder.Ascending, e.ColumnIndex))
                    orden = 0
                Else
                    Me.dgvCalendario.Sort(New OrdenarColumnaNumerica(System.Windows.Forms.SortOrder.Descending, e.ColumnIndex))
                    orden = 1
                End If
            End If
        End If
    End Sub

    Private Sub cbNewEstados_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNewEstados.SelectedIndexChanged

    End Sub
End Class
