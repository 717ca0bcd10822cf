' Sets up a calendar form: on load the window moves to the top-left corner, Load_Formulario
' configures grids, captions and button visibility, and then the TV, live-broadcast and position
' combo boxes are filled. Load_Formulario reads shared variables (iProcedencia, CodigoDeporte,
' Nivel_Usuario and the Davis team, phase and group values) and writes iTipoFase and the two _OK
' country variables. When iProcedencia equals OPC_FORM_CHILD it copies the parent form's position
' and height, loads the team grid and the round, phase, group and date combos, and preselects
' phase and group. Otherwise it empties those combos and the match grid.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.Odbc

Partial Public Class frmCalendario_CALEND
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load_Formulario runs after Top and Left are set to 0, so in child mode its copy of
    ''' frmCalendario's position overrides them.
    ''' </summary>
    Private Sub frmCalendario_CALEND_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 0
        Me.Left = 0

        Load_Formulario()

        Dim iFila As Integer
        Dim tbTV As DataTable
        Dim sSQL As String

        ' RELLENO DE TELEVISIONES
        sSQL = "SELECT * FROM Televisiones"
        sSQL += " WHERE idClase     = " & Trim(CStr(TV_CLASE_DIRECTOS))
        sSQL += "   AND idCategoria = " & Trim(CStr(TV_CATEG_GECASPORT))
        sSQL += " ORDER BY nbTV"

        cbTV.Items.Clear()

        tbTV = New DataTable
        ' If the TV query fails, the error is shown and the handler exits, leaving cbTV empty and
        ' cbDirecto and cbPuesto unfilled.
        Try
            Dim da As New OdbcDataAdapter(sSQL, odbcMysql)
            da.Fill(tbTV)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sSQL & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For iFila = 0 To tbTV.Rows.Count - 1
            ' Each row becomes an item whose text is the trimmed nbTV and whose value is IdTV,
            ' kept in the query's nbTV order.
            cbTV.Items.Add(New addLista(Trim(tbTV.Rows(iFila).Item("nbTV")), CInt(tbTV.Rows(iFila).Item("IdTV")), 0))
        Next

        tbTV = Nothing

        ' RELLENO DE DIRECTOS
        cbDirecto.Items.Clear()
        ' Item values are the GS_DIRECTO_ constants, so code reading the selection gets a constant
        ' rather than a list position.
        cbDirecto.Items.Add(New addLista("NO", GS_DIRECTO_NO, 0))
        cbDirecto.Items.Add(New addLista("SI GECA", GS_DIRECTO_SI_GARBETO, 0))
        cbDirecto.Items.Add(New addLista("SI GECA + Narración", GS_DIRECTO_SI_NARRA, 0))
        cbDirecto.Items.Add(New addLista("SI OPTA", GS_DIRECTO_SI_OPTA, 0))

        ' RELLENO DE PUESTOS
        cbPuesto.Items.Clear()
        ' iFila takes the odd values 1, 3, …, 23, giving twelve items from "1º - 2º puesto" to
        ' "23º - 24º puesto", each valued by its odd first position.
        For iFila = 1 To 23 Step 2
            cbPuesto.Items.Add(New addLista(Trim(CStr(iFila)) & "º - " & Trim(CStr(iFila + 1)) & "º puesto", iFila, 0))
        Next
    End Sub

    Public Sub Load_Formulario()
        Call Cargar_Deportistas_DataGrid_Cabeceras(dgvEquipos)
        Call Sacar_Partidos_Calendario_Cabeceras(dgvPartidos)

        iTipoFase = -1

        GroupLoc.Text = "Local"
        GroupVis.Text = "Visitante"

        GroupEst.Text = "Estadio"

        ' The label sits 5 pixels below the top of txtLocD and stays hidden unless the cycling
        ' case below shows it.
        labelFormato.Top = txtLocD.Top + 5

        labelFormato.Visible = False

        ' ENTRADA EN CALENDARIO DE DAVIS
        If iProcedencia = OPC_FORM_CHILD Then
            Me.Text = "CALENDARIO " & UCase(sEquipoL_Davis) & "  -  " & UCase(sEquipoV_Davis)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
            Me.MaximizeBox = False
            Me.MinimizeBox = False

            Me.Top = frmCalendario.Top
            Me.Left = frmCalendario.Left
            Me.Height = frmCalendario.Height

            Call Cargar_Deportistas_DataGrid(dgvEquipos)

            ' CARGO LOS COMBOS DE JORNADAS, FASES, GRUPOS Y FECHAS
            cbJornadas.Items.Clear()
            cbFases.Items.Clear()
            cbGrupos.Items.Clear()
            cbFechaNBA.Items.Clear()
            Call Cargar_Combos_Jornadas_Fases_Grupos(cbJornadas, cbFases, cbGrupos, cbFechaNBA)

            Dim i As Int16
            ' The first phase item whose indice equals iFase_Davis is selected; with no match, no
            ' phase is selected.
            cbFases.SelectedIndex = -1
            For i = 0 To cbFases.Items.Count - 1
                If cbFases.Items(i).indice = iFase_Davis Then
                    cbFases.SelectedIndex = i
                    Exit For
                End If
            Next

            Dim j As Int16
            For j = 0 To cbGrupos.Items.Count - 1
                ' Groups are matched by their nombre text against sGrupo_Davis, not by a numeric
                ' index.
                If cbGrupos.Items(j).nombre = sGrupo_Davis Then
                    cbGrupos.SelectedIndex = j
                    Exit For
                End If
            Next

            GroupDobles.Visible = True
            GroupDobles.Enabled = True
            GroupLoc.Text = sEquipoL_Davis
            GroupVis.Text = sEquipoV_Davis

            sPaisL_Davis_OK = sPaisL_Davis
            sPaisV_Davis_OK = sPaisV_Davis
        End If

        ' SI ES UN TENIS O PADDLE
        Select Case CodigoDeporte
            ' Only these first three cases hide buttons; every other sport shows btnCambiar and
            ' btnTodosEstadios, and btnLoc and btnLocD keep their current visibility.
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM
                btnLocD.Visible = False
                btnCambiar.Visible = False
                btnTodosEstadios.Visible = False

            Case DEP_RALLY
                btnLocD.Visible = False
                btnCambiar.Visible = False

            Case DEP_DAKAR
                btnLoc.Visible = False
                btnLocD.Visible = False
                btnCambiar.Visible = False
                btnTodosEstadios.Visible = False

            Case Else
                btnCambiar.Visible = True
                btnTodosEstadios.Visible = True

        End Select

        ' All three groups are made visible first so that only the sport cases below hide them.
        GroupEst.Visible = True
        GroupArb.Visible = True
        GroupVis.Visible = True

        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_CIC_FEM
                GroupLoc.Text = "Etapa"
                GroupEst.Text = "Tipo etapa"

                GroupArb.Visible = False
                GroupVis.Visible = False
                labelFormato.Visible = True

            Case DEP_MOT, DEP_AUT
                GroupLoc.Text = "G.Premio"
                GroupEst.Text = "Circuito"
                GroupArb.Visible = False
                GroupVis.Visible = False

            Case DEP_RALLY ' RALLYES MOTOR
                GroupLoc.Text = "Rally"
                GroupEst.Text = "Recorrido"
                GroupArb.Visible = False
                GroupVis.Visible = False

            Case DEP_DAKAR
                GroupLoc.Text = "Etapa"

                GroupEst.Visible = False
                GroupArb.Visible = False
                GroupVis.Visible = False

            Case DEP_TENIS_MAS, DEP_TENIS_FEM, DEP_TENIS_MIX
                GroupArb.Visible = False

            ' These sports, like any code not listed, keep the default captions Local, Visitante
            ' and Estadio and all groups visible.
            Case DEP_BAD_MAS
            Case DEP_BOX_MAS
            Case DEP_JUD_MAS
            Case DEP_PADEL_MAS
            Case DEP_BAD_FEM
            Case DEP_BOX_FEM
            Case DEP_JUD_FEM
            Case DEP_PADEL_FEM ' PÁDEL FEMENINO LOCALIDAD
            Case DEP_BAD_MIX
            Case DEP_PADEL_MIX

        End Select


        ' The referee group takes the stadium group's height and colour whether or not it is
        ' visible.
        GroupArb.Height = GroupEst.Height

        cbArbitros1.Visible = False
        GroupArb.BackColor = GroupEst.BackColor

        ' Only user levels 99 and 1000 can edit txtOrden; other levels keep the designer's
        ' settings.
        If (Nivel_Usuario = 99) OrElse (Nivel_Usuario = 1000) Then
            txtOrden.Enabled = True
            txtOrden.ReadOnly = False
        End If

        ' Outside child mode, selections are cleared before the items, and the match grid is
        ' emptied, so the form opens with no round, phase or group chosen.
        If iProcedencia <> OPC_FORM_CHILD Then
            cbJornadas.SelectedIndex = -1
            cbFases.SelectedIndex = -1
            cbGrupos.SelectedIndex = -1
            cbJornadas.Items.Clear()
            cbFases.Items.Clear()
            cbGrupos.Items.Clear()
            cbFechaNBA.Items.Clear()

            dgvPartidos.Rows.Clear()
        End If

    End Sub

End Class
