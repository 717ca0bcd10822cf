' The form fills the home and away team fields of a calendar match, plus a second partner on each
' side for doubles, from the teams grid row at index indDGV. That row is taken either from the
' four team buttons or from a drop onto the matching text box. Choosing a phase reloads the
' matchday, phase and group combos and the team and match grids, and Limpiar_Campos then resets
' the entry fields. Shared state includes iTipoCompe, iTipoFase, CodigoDeporte and iTipoEquipos.
' When a phase has exactly one matchday, the phase handler selects it, and the matchday handler
' then loads the matches.
Partial Public Class frmCalendario_CALEND
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' iNro picks the target side: 1 is home, 2 is away, 11 is the home partner and 22 is the away
    ''' partner. The data always comes from dgvEquipos row indDGV, never from drag data, so indDGV
    ''' must point at the wanted row before the call.
    ''' </summary>
    Sub Colocar_Datos_Equipos(ByVal iNro As Short)
        ' Cells 1, 2 and 3 hold the name, code and country, and a doubles pair is stored as two
        ' entries joined by " # ". All three cells must split into the same number of parts, or
        ' the Codigos and Paises lookups fail. An empty cell value makes ToString throw here.
        Dim Nombres() As String = Split(dgvEquipos.Rows(indDGV).Cells(COL_EQU_NOM).Value.ToString, " # ") 'nombre_equipos
        Dim Codigos() As String = Split(dgvEquipos.Rows(indDGV).Cells(COL_EQU_COD).Value.ToString, " # ") 'codigo_equipos
        Dim Paises() As String = Split(dgvEquipos.Rows(indDGV).Cells(COL_EQU_PAI).Value.ToString, " # ") 'pais_equipos

        ' For 1 and 2, part 0 goes to the main fields. A second part fills the partner fields only
        ' when the cell splits into exactly two parts. A single part leaves any existing partner
        ' values untouched.
        Select Case iNro
            Case 1
                txtLoc.Text = Nombres(0)
                txtCodLoc.Text = Codigos(0)
                txtPaisLoc.Text = Paises(0)
                If Nombres.Length = 2 Then
                    txtLocD.Text = Nombres(1)
                    txtCodLocD.Text = Codigos(1)
                    txtPaisLocD.Text = Paises(1)
                End If
            Case 2
                txtVis.Text = Nombres(0)
                txtCodVis.Text = Codigos(0)
                txtPaisVis.Text = Paises(0)
                If Nombres.Length = 2 Then
                    txtVisD.Text = Nombres(1)
                    txtCodVisD.Text = Codigos(1)
                    txtPaisVisD.Text = Paises(1)
                End If
        End Select


        ' For 11 and 22, one entry goes only to the partner fields, while a pair fills both slots
        ' of that side. For example, "A # B" sent to 11 sets txtLoc to A and txtLocD to B. A cell
        ' that splits into three or more parts changes nothing here.
        Select Case iNro
            Case 11
                Select Case Nombres.Length
                    Case 1
                        txtLocD.Text = Nombres(0)
                        txtCodLocD.Text = Codigos(0)
                        txtPaisLocD.Text = Paises(0)
                    Case 2
                        txtLoc.Text = Nombres(0)
                        txtCodLoc.Text = Codigos(0)
                        txtPaisLoc.Text = Paises(0)

                        txtLocD.Text = Nombres(1)
                        txtCodLocD.Text = Codigos(1)
                        txtPaisLocD.Text = Paises(1)
                End Select


            Case 22
                Select Case Nombres.Length
                    Case 1
                        txtVisD.Text = Nombres(0)
                        txtCodVisD.Text = Codigos(0)
                        txtPaisVisD.Text = Paises(0)
                    Case 2
                        txtVis.Text = Nombres(0)
                        txtCodVis.Text = Codigos(0)
                        txtPaisVis.Text = Paises(0)

                        txtVisD.Text = Nombres(1)
                        txtCodVisD.Text = Codigos(1)
                        txtPaisVisD.Text = Paises(1)
                End Select

        End Select

        'Si hay partido aplazado tengo que vovler a cargar los estadios de ese equipo
        Select Case iNro
            Case 1

                ' Stadiums are reloaded only when a home team is set (iNro 1) and the stadium
                ' group is visible. National-team competitions keep their current list.
                If GroupEst.Visible = True Then
                    If iTipoEquipos = TIPO_SELECCIONES Then Exit Sub

                    Dim teIden As Object
                    ' cbFases items are read late-bound through Object, so indice2 must exist on
                    ' every item in the combo, or this throws at run time.
                    If cbFases.Enabled = True Then
                        If cbFases.SelectedIndex >= 0 Then
                            teIden = cbFases.Items(cbFases.SelectedIndex).indice2
                            ' This exits when the selected phase type equals
                            ' TIPO_FASE_ELIMINATORIAS_1P and is not one of the other three listed
                            ' types.
                            If Not (teIden = TIPO_FASE_ELIMINATORIAS_2P OrElse teIden = TIPO_FASE_LIGA OrElse teIden = TIPO_FASE_PLAYOFF) AndAlso teIden = TIPO_FASE_ELIMINATORIAS_1P Then Exit Sub
                        End If
                    End If


                    ' The listed individual and motor sports never reload stadiums from the home
                    ' code.
                    Select Case CodigoDeporte
                        Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_CIC_FEM, DEP_RALLY, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_DAKAR, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                            Exit Sub
                    End Select
                    ' This uses the home code written just above, so the stadium combo follows the
                    ' team that was just placed.
                    Cargar_Combo_Estadios(txtCodLoc.Text, cbEstadios)
                End If

        End Select

    End Sub
    Private Sub opcTenis1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opcTenis1.CheckedChanged
        ' Checked hides every partner control for singles, and unchecked shows them again. Partner
        ' text is kept in both cases, so hidden values survive a toggle.
        If opcTenis1.Checked = True Then
            btnLocD.Visible = False
            btnVisD.Visible = False
            txtLocD.Visible = False
            txtCodLocD.Visible = False
            txtPaisLocD.Visible = False
            txtVisD.Visible = False
            txtCodVisD.Visible = False
            txtPaisVisD.Visible = False
        Else
            btnLocD.Visible = True
            btnVisD.Visible = True
            txtLocD.Visible = True
            txtCodLocD.Visible = True
            txtPaisLocD.Visible = True
            txtVisD.Visible = True
            txtCodVisD.Visible = True
            txtPaisVisD.Visible = True

        End If
    End Sub

    Private Sub opcTenis2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opcTenis2.CheckedChanged

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Limpiar_Campos()
    End Sub

    ''' <summary>
    ''' Resets every match entry field and leaves the form ready to add a new match. The NBA
    ''' competition type keeps txtFecha, so consecutive entries can share a date. Setting combos to
    ''' -1 raises their SelectedIndexChanged handlers, which must tolerate a negative index.
    ''' </summary>
    Sub Limpiar_Campos()
        txtLoc.Text = ""
        txtCodLoc.Text = ""
        txtPaisLoc.Text = ""

        txtLocD.Text = ""
        txtCodLocD.Text = ""
        txtPaisLocD.Text = ""

        txtVis.Text = ""
        txtCodVis.Text = ""
        txtPaisVis.Text = ""

        txtVisD.Text = ""
        txtCodVisD.Text = ""
        txtPaisVisD.Text = ""

        txtJor.Text = ""
        txtCodFas.Text = ""
        If iTipoCompe <> TIPO_NBA Then
            txtFecha.Text = ""
        End If

        txtHora.Text = ""
        txtPOP.Text = ""
        txtIdCal.Text = ""
        txtIdCalOP.Text = ""
        txtIdCalSDAPI.Text = ""
        txtOrden.Text = ""
        txtNombrePar.Text = ""

        cbEstadios.SelectedIndex = -1
        cbArbitros.SelectedIndex = -1
        cbArbitros1.SelectedIndex = -1
        cbArbitros2.SelectedIndex = -1
        cbArbitros3.SelectedIndex = -1

        cbTV.SelectedIndex = -1
        cbDirecto.SelectedIndex = -1
        cbPuesto.SelectedIndex = -1

        ' Editing buttons stay disabled until a match is picked again, and btnTV is disabled at
        ' the end for the same reason.
        btnEliminar.Enabled = False
        btnModificar.Enabled = False
        btnInicializar.Enabled = False
        ' Both branches enable btnAceptar and GrupoEqu, so every sport ends in the same state.
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                btnAceptar.Enabled = True
                GrupoEqu.Enabled = True
            Case Else
                btnAceptar.Enabled = True
                GrupoEqu.Enabled = True
        End Select

        ' btnInicializar is already disabled above. The only added effect is that stage
        ' competitions also clear the matchday selection.
        Select Case iTipoCompe
            Case TIPO_ETAPAS
                btnInicializar.Enabled = False
                cbJornadas.SelectedIndex = -1
            Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
            Case Else
                btnInicializar.Enabled = False
        End Select

        btnTV.Enabled = False
    End Sub
    ''--------------------------FASES--------------------------------------
    Private Sub cbFases_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFases.SelectedIndexChanged

        ' This ignores the deselection caused when SelectedIndex is set to -1.
        If cbFases.SelectedIndex < 0 Then Exit Sub

        ' These are cleared before the reload, so no stale matchday or group is used. The
        ' cbJornadas handler sees -1 and returns without loading.
        cbJornadas.SelectedIndex = -1
        cbGrupos.SelectedIndex = -1

        ' The helper refills the combos and returns the phase type. iTipoFase keeps that type for
        ' later checks.
        iTipoFase = Modulos_Calendario.Cargar_Combos_Jornadas_Fases_Grupos(cbJornadas, cbFases, cbGrupos, cbFechaNBA)
        cbPuesto.Enabled = False
        Dim tIden As Object
        ' Both indice 1 and indice 2 enable cbPuesto, and every other value leaves it disabled
        ' from the line above.
        tIden = cbFases.Items(cbFases.SelectedIndex).indice
        'Permito que puedan hacer clasificaciones pendientes
        If tIden = 1 Then
            cbPuesto.Enabled = True
        ElseIf tIden = 2 Then
            cbPuesto.Enabled = True
        End If

        ' Teams are loaded once per phase here. The matchday handler reloads them only when more
        ' than one matchday exists.
        Sacar_Equipos_Jugadores()
        ' With a single matchday, selecting index 0 raises cbJornadas_SelectedIndexChanged, which
        ' loads that matchday's matches and clears the fields. Refresh repaints the new combo
        ' contents first. Otherwise the matches are loaded directly for the current combo
        ' selections.
        If cbJornadas.Items.Count = 1 Then
            Me.Refresh()
            cbJornadas.SelectedIndex = 0
        Else
            Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)
        End If

        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Select Case iTipoCompe
                    Case TIPO_COPADAVIS 'Los partidos de los play off no tienen jornadas
                        ' This uses late-bound access on SelectedItem. Davis Cup phases with
                        ' indice below 10 hide btnCambiar, which is never shown again in this
                        ' code.
                        If cbFases.SelectedItem.indice < 10 Then
                            btnCambiar.Visible = False
                        End If
                End Select
        End Select
        ' This runs after the loads so the entry fields start empty for the new phase. With a
        ' single matchday it also runs a second time from the matchday handler.
        Limpiar_Campos()
        Select Case iTipoCompe
            Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                Select Case iTipoFase
                    Case TIPO_FASE_ELIMINATORIAS_2P
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Each of the four buttons maps to one iNro code, and any exception from a malformed row
    ''' reaches the caller.
    ''' </summary>
    Private Sub btnLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoc.Click
        Colocar_Datos_Equipos(1)

    End Sub


    Private Sub btnVis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVis.Click
        Colocar_Datos_Equipos(2)

    End Sub

    Private Sub btnLocD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocD.Click
        Colocar_Datos_Equipos(11)
    End Sub

    Private Sub btnVisD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisD.Click

        Colocar_Datos_Equipos(22)
    End Sub


    ''' <summary>
    ''' A drop ignores e.Data and reads the grid row at indDGV. Errors such as mismatched split
    ''' counts are shown in a message box instead of propagating out of the drag event.
    ''' </summary>
    Private Sub txtLoc_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtLoc.DragDrop
        Try
            Colocar_Datos_Equipos(1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Any drag over the box is accepted as Move, whatever the payload, so the drop handler relies
    ''' on indDGV alone.
    ''' </summary>
    Private Sub txtLoc_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtLoc.DragOver
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub txtLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLoc.TextChanged

    End Sub

    Private Sub txtVis_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtVis.DragDrop
        Try
            Colocar_Datos_Equipos(2)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub



    Private Sub txtVis_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtVis.DragOver
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub txtVis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVis.TextChanged

    End Sub

    Private Sub txtLocD_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtLocD.DragDrop
        Try
            Colocar_Datos_Equipos(11)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtLocD_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtLocD.DragOver
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub txtLocD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocD.TextChanged

    End Sub

    Private Sub txtVisD_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtVisD.DragDrop
        Try
            Colocar_Datos_Equipos(22)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtVisD_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtVisD.DragOver
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub txtVisD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVisD.TextChanged

    End Sub

    ''' <summary>
    ''' Stage competitions (TIPO_ETAPAS) load nothing when the matchday changes. This early exit also
    ''' keeps Limpiar_Campos from re-entering when it clears the matchday.
    ''' </summary>
    Private Sub cbJornadas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbJornadas.SelectedIndexChanged
        Select Case iTipoCompe
            Case TIPO_ETAPAS
                Exit Sub
        End Select
        If cbJornadas.SelectedIndex < 0 Then Exit Sub
        ' Per-matchday team reloading is skipped with a single matchday, because the phase handler
        ' has already loaded the teams.
        If cbJornadas.Items.Count > 1 Then Sacar_Equipos_Jugadores()
        ' This loads the matches of the chosen matchday. Limpiar_Campos then clears the entry
        ' fields so no team from the previous matchday stays filled in.
        Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)
        Limpiar_Campos()

    End Sub


End Class
