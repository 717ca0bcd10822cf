' Shows the selected calendar match in the edit fields and fills the team list for the next phase.
' A click on a dgvPartidos row copies that row's cells into the text boxes and combos and sets
' which buttons are enabled. A click in the COL_CAL_PRU column while iProcedencia is OPC_FORM_MDI
' opens either frmCalendario_PRUEBAS or a nested copy of this form for a Davis-cup tie, passing
' values through shared variables such as iIdCalPru and the *_Davis fields. Changing cbGrupos
' reloads the group's teams and matches and clears the fields.
' Sacar_Clasificados_Ronda_Anterior_Equipos finds the phase after the one chosen in cbFases and
' fills dgvEquipos from that phase's calendar rows or, for a league phase, from the latest
' standings.
Partial Public Class frmCalendario_CALEND
    Inherits Form

    ''' <summary>
    ''' Row and column come from CurrentCell, not from e, so the rest of the handler works on
    ''' whatever cell the grid has made current after the click.
    ''' </summary>
    Private Sub dgvPartidos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPartidos.CellClick
        Dim f%
        Dim c%

        f = dgvPartidos.CurrentCell.RowIndex
        c = dgvPartidos.CurrentCell.ColumnIndex

        ' iRowPartido keeps the selected row for other methods of the form; Limpiar_Campos then
        ' empties the fields so nothing from the previous match is left behind.
        iRowPartido = f
        Limpiar_Campos()

        ' opcTenis1 is the default, and opcTenis2 replaces it only when one of the two tests below
        ' passes.
        opcTenis1.Checked = True

        ' When iDivisionCompe is 2, the choice depends only on the sport code in the list.
        ' Otherwise it depends on the row having a second local id above zero.
        If iDivisionCompe = 2 Then
            Select Case CodigoDeporte
                Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                    opcTenis2.Checked = True
            End Select
        Else
            If CInt(dgvPartidos(COL_CAL_IDLOC2, f).Value) > 0 Then
                opcTenis2.Checked = True
            End If
        End If

        txtLoc.Text = Trim(dgvPartidos(COL_CAL_LOC1, f).Value)
        txtLocD.Text = Trim(dgvPartidos(COL_CAL_LOC2, f).Value)
        txtPaisLoc.Text = Trim(dgvPartidos(COL_CAL_PAISL1, f).Value)
        txtPaisLocD.Text = Trim(dgvPartidos(COL_CAL_PAISL2, f).Value)

        txtCodLoc.Text = Trim(dgvPartidos(COL_CAL_IDLOC, f).Value)
        txtCodLocD.Text = Trim(dgvPartidos(COL_CAL_IDLOC2, f).Value)

        txtVis.Text = Trim(dgvPartidos(COL_CAL_VIS1, f).Value)
        txtVisD.Text = Trim(dgvPartidos(COL_CAL_VIS2, f).Value)
        txtPaisVis.Text = Trim(dgvPartidos(COL_CAL_PAISV1, f).Value)
        txtPaisVisD.Text = Trim(dgvPartidos(COL_CAL_PAISV2, f).Value)

        txtCodVis.Text = Trim(dgvPartidos(COL_CAL_IDVIS, f).Value)
        txtCodVisD.Text = Trim(dgvPartidos(COL_CAL_IDVIS2, f).Value)

        txtFecha.Text = Trim(dgvPartidos(COL_CAL_FEC, f).Value)
        txtHora.Text = Trim(dgvPartidos(COL_CAL_HOR, f).Value)
        txtPOP.Text = Trim(dgvPartidos(COL_CAL_IDPOP, f).Value)

        txtIdCal.Text = Trim(dgvPartidos(COL_CAL_IDCAL, f).Value)
        txtIdCalOP.Text = Trim(dgvPartidos(COL_CAL_IDCALOP, f).Value)
        txtIdCalSDAPI.Text = Trim(dgvPartidos(COL_CAL_IDCALSDAPI, f).Value)
        txtOrden.Text = Trim(dgvPartidos(COL_CAL_ORD, f).Value)
        txtNombrePar.Text = Trim(dgvPartidos(COL_CAL_NOMPAR, f).Value)
        txtCodFas.Text = Trim(dgvPartidos(COL_CAL_IDFAS, f).Value)

        txtJor.Text = Trim(dgvPartidos(COL_CAL_JOR, f).Value)

        Dim i As Short

        ' Each combo is matched by comparing each item's indice with the trimmed cell text,
        ' stopping at the first match; SelectedIndex stays -1 when nothing matches.
        cbEstadios.SelectedIndex = -1
        For i = 0 To cbEstadios.Items.Count - 1
            If cbEstadios.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDCAM, f).Value) Then
                cbEstadios.SelectedIndex = i
                Exit For
            End If
        Next
        ' If the stadium id is not in the loaded list and is not "0", the combo is reloaded with
        ' Cargar_Combo_Estadios(888888, ...) and searched once more; a "0" id leaves the combo
        ' empty.
        If (cbEstadios.SelectedIndex) = -1 AndAlso dgvPartidos(COL_CAL_IDCAM, f).Value <> "0" Then
            Cargar_Combo_Estadios(888888, cbEstadios)
            For i = 0 To cbEstadios.Items.Count - 1
                If cbEstadios.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDCAM, f).Value) Then
                    cbEstadios.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        cbArbitros.SelectedIndex = -1
        For i = 0 To cbArbitros.Items.Count - 1
            If cbArbitros.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDARB, f).Value) Then
                cbArbitros.SelectedIndex = i
                Exit For
            End If
        Next
        ' The reload is triggered by a non-blank referee name in COL_CAL_ARB, while the search
        ' still matches on the id in COL_CAL_IDARB. Cargar_Combo_Arbitros refills all four referee
        ' combos.
        If (cbArbitros.SelectedIndex) = -1 AndAlso Trim(dgvPartidos(COL_CAL_ARB, f).Value) <> "" Then
            Cargar_Combo_Arbitros(2, cbArbitros, cbArbitros1, cbArbitros2, cbArbitros3)
            For i = 0 To cbArbitros.Items.Count - 1
                If cbArbitros.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDARB, f).Value) Then
                    cbArbitros.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        ' The three further referee combos, cbDirecto, cbTV and cbPuesto get a single search with
        ' no reload, so an id that is not loaded leaves them unselected.
        cbArbitros1.SelectedIndex = -1
        For i = 0 To cbArbitros1.Items.Count - 1
            If cbArbitros1.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDARB1, f).Value) Then
                cbArbitros1.SelectedIndex = i
                Exit For
            End If
        Next
        cbArbitros2.SelectedIndex = -1
        For i = 0 To cbArbitros2.Items.Count - 1
            If cbArbitros2.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDARB2, f).Value) Then
                cbArbitros2.SelectedIndex = i
                Exit For
            End If
        Next
        cbArbitros3.SelectedIndex = -1
        For i = 0 To cbArbitros3.Items.Count - 1
            If cbArbitros3.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDARB3, f).Value) Then
                cbArbitros3.SelectedIndex = i
                Exit For
            End If
        Next

        cbDirecto.SelectedIndex = -1
        For i = 0 To cbDirecto.Items.Count - 1
            If cbDirecto.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDDTO, f).Value) Then
                cbDirecto.SelectedIndex = i
                Exit For
            End If
        Next

        cbTV.SelectedIndex = -1
        For i = 0 To cbTV.Items.Count - 1
            If cbTV.Items(i).indice = Trim(dgvPartidos(COL_CAL_IDTV, f).Value) Then
                cbTV.SelectedIndex = i
                Exit For
            End If
        Next

        cbPuesto.SelectedIndex = -1
        For i = 0 To cbPuesto.Items.Count - 1
            If cbPuesto.Items(i).indice = Trim(dgvPartidos(COL_CAL_PTO, f).Value) Then
                cbPuesto.SelectedIndex = i
                Exit For
            End If
        Next

        ' Once a match is loaded it can be modified; accepting is switched off until another
        ' action turns it on again.
        GroupPartido.Enabled = True
        btnModificar.Enabled = True
        btnAceptar.Enabled = False

        Select Case iTipoCompe
            Case TIPO_ETAPAS
                cbJornadas.SelectedIndex = -1
                For i = 0 To cbJornadas.Items.Count - 1
                    If cbJornadas.Items(i).indice = Trim(dgvPartidos(COL_CAL_JOR, f).Value) Then
                        cbJornadas.SelectedIndex = i
                        Exit For
                    End If
                Next
        End Select

        ' btnInicializar is on for every competition type except TIPO_ETAPAS, which instead
        ' reselects the row's jornada in cbJornadas, the same item the previous Select picked.
        Select Case iTipoCompe
            Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                btnInicializar.Enabled = True
            Case TIPO_ETAPAS
                btnInicializar.Enabled = False
                cbJornadas.SelectedIndex = -1
                For i = 0 To cbJornadas.Items.Count - 1
                    If cbJornadas.Items(i).indice = Trim(dgvPartidos(COL_CAL_JOR, f).Value) Then
                        cbJornadas.SelectedIndex = i
                        Exit For
                    End If
                Next
            Case Else
                btnInicializar.Enabled = True
        End Select

        ' The extra dialogs open only for a click in the COL_CAL_PRU column, and only from the
        ' top-level form (iProcedencia = OPC_FORM_MDI).
        Select Case c
            Case COL_CAL_PRU
                Select Case iProcedencia
                    Case OPC_FORM_MDI

                        Select Case iTipoCompe
                            Case TIPO_ETAPAS
                                Dim fpru As New frmCalendario_PRUEBAS
                                ' iIdCalPru must be set before ShowDialog so the trials form can
                                ' read the selected calendar id.
                                iIdCalPru = txtIdCal.Text
                                fpru.ShowDialog()
                                fpru.Dispose()

                            Case TIPO_COPADAVIS
                                ' Two checks: no stadium selected, or a selected item whose indice
                                ' is 0. Either one leaves the handler early, so GrupoEqu,
                                ' btnEliminar and btnTV are not enabled.
                                If cbEstadios.SelectedIndex < 0 Then
                                    MsgBox("DEBE DE ELEGIR UN ESTADIO", MsgBoxStyle.Exclamation, "")
                                    Exit Sub
                                End If

                                If cbEstadios.Items(cbEstadios.SelectedIndex).indice = 0 Then
                                    MsgBox("DEBE DE ELEGIR UN ESTADIO", MsgBoxStyle.Exclamation, "")
                                    Exit Sub
                                End If

                                ' The Davis values are copied into shared variables for the nested
                                ' form to read. The CInt calls need numeric text in the code, id
                                ' and order boxes.
                                iFase_Davis = cbFases.Items(cbFases.SelectedIndex).indice
                                sGrupo_Davis = Trim(dgvPartidos(COL_CAL_GRU, f).Value)
                                sPaisL_Davis = txtPaisLoc.Text
                                sPaisV_Davis = txtPaisVis.Text
                                sEquipoL_Davis = txtLoc.Text
                                sEquipoV_Davis = txtVis.Text
                                iCodigoL_Davis = CInt(txtCodLoc.Text)
                                iCodigoV_Davis = CInt(txtCodVis.Text)
                                idCal_Davis = CInt(txtIdCal.Text)
                                iOrden_Davis = CInt(txtOrden.Text)
                                sPais_Estadio_Davis = cbEstadios.Items(cbEstadios.SelectedIndex).indice2

                                Dim f2 As New frmCalendario_CALEND
                                ' While the nested form is open, iProcedencia is OPC_FORM_CHILD,
                                ' so a COL_CAL_PRU click inside it skips this block and opens no
                                ' further dialog. It is set back to OPC_FORM_MDI after the dialog
                                ' closes.
                                iProcedencia = OPC_FORM_CHILD
                                f2.ShowDialog()
                                f2.Dispose()
                                iProcedencia = OPC_FORM_MDI
                        End Select
                End Select
        End Select

        GrupoEqu.Enabled = True
        ' Only user level 99 can delete a match.
        If Nivel_Usuario = 99 Then
            btnEliminar.Enabled = True
        End If

        btnTV.Enabled = True

    End Sub

    Private Sub dgvPartidos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPartidos.CellContentClick

    End Sub

    Private Sub cbGrupos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbGrupos.SelectedIndexChanged
        ' Teams are reloaded first, then the calendar for the chosen group, jornada, phase and
        ' date combos; the fields are cleared last so no values from the old group stay on screen.
        Sacar_Equipos_Jugadores()
        Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)
        Limpiar_Campos()
    End Sub

    ''' <summary>
    ''' Replaces dgvEquipos with the teams of the phase after the one selected in cbFases. The
    ''' phase's TFases value decides the source: calendar rows for knockout and playoff phases,
    ''' standings for league phases.
    ''' </summary>
    Sub Sacar_Clasificados_Ronda_Anterior_Equipos()
        Dim dttmp As DataTable
        Dim sqltmp As String
        Dim i%
        Dim jornada%
        Dim fase%
        Dim grupos As Short
        Dim clasifica As Short
        Dim vics As Short
        Dim tfase As Integer
        Dim faseActual As String

        faseActual = Trim(cbFases.Items(cbFases.SelectedIndex).indice)

        ' Because the query keeps CodFase > current and sorts ascending, row 0 is the nearest
        ' later phase. For example, with phases 1, 2 and 3 and phase 1 selected, it returns 2 and
        ' 3, and 2 is used.
        sqltmp = "SELECT * FROM CompeticionesFases"
        sqltmp = sqltmp & " WHERE CodFase > ?"
        sqltmp = sqltmp & "   AND idCompe = ?"
        sqltmp = sqltmp & " ORDER BY CodFase"

        dttmp = New DataTable
        Try
            Dim dat As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            ' ODBC binds "?" placeholders by position, so the AddWithValue calls must stay in the
            ' same order as the placeholders; the "@" names are not used for matching.
            dat.SelectCommand.Parameters.AddWithValue("@CodFase", faseActual)
            dat.SelectCommand.Parameters.AddWithValue("@idCompe", iCompe_ACTIVA)
            dat.Fill(dttmp)
            dat.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqltmp + ". Err: " & ex.ToString)
            Exit Sub
        End Try
        ' With no later phase the method leaves without touching dgvEquipos. Any query error shows
        ' the SQL and the exception and also leaves the method.
        If dttmp.Rows.Count > 0 Then
            fase = dttmp.Rows(0).Item("CodFase")
            grupos = dttmp.Rows(0).Item("NGrupos")
            clasifica = dttmp.Rows(0).Item("NClasificados")
            vics = dttmp.Rows(0).Item("NVictorias")
            tfase = dttmp.Rows(0).Item("TFases")

        Else
            dttmp = Nothing
            Exit Sub
        End If
        dttmp = Nothing
        ' The grid is cleared only after the next phase is known, and it stays empty if a later
        ' query fails or returns nothing.
        dgvEquipos.Rows.Clear()

        Select Case tfase
            Case TIPO_FASE_ELIMINATORIAS_1P To TIPO_FASE_ELIMINATORIAS_2P, TIPO_FASE_PLAYOFF

                sqltmp = "SELECT * FROM Calendario "
                sqltmp = sqltmp & " WHERE idCompe = ?"
                sqltmp = sqltmp & "   AND CodFase = ?"
                ' Only calendar rows whose Clf is L or V are read; that flag chooses which side of
                ' the row supplies the team.
                sqltmp = sqltmp & "   AND Clf IN ('L','V')"
                sqltmp = sqltmp & "   ORDER BY CodFase"

                dttmp = New DataTable

                Try
                    Dim dat As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
                    dat.SelectCommand.Parameters.AddWithValue("@idCompe", iCompe_ACTIVA)
                    dat.SelectCommand.Parameters.AddWithValue("@CodFase", fase)
                    dat.Fill(dttmp)
                    dat.Dispose()
                Catch ex As Exception
                    MsgBox(", sqltmp = " + sqltmp + ". Err: " & ex.ToString)
                    Exit Sub
                End Try

                ' jornada holds the CodFase of the first row. Since the query already filters on
                ' CodFase = fase, every returned row passes the test below.
                If dttmp.Rows.Count > 0 Then
                    jornada = dttmp.Rows(0).Item("CodFase")
                End If
                For i = 0 To dttmp.Rows.Count - 1
                    If jornada = dttmp.Rows(i).Item("CodFase") Then
                        dgvEquipos.Rows.Add()
                        ' A row with Clf "L" adds its local team (nbLoc, idLoc, PaisLoc) and a row
                        ' with "V" adds its visiting team, so each row adds exactly one grid line.
                        Select Case dttmp.Rows(i).Item("Clf")
                            Case "L"
                                dgvEquipos(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("nbLoc"))
                                dgvEquipos(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("idLoc"))
                                dgvEquipos(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("PaisLoc"))
                            Case "V"
                                dgvEquipos(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("nbVis"))
                                dgvEquipos(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("idVis"))
                                dgvEquipos(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("PaisVis"))
                        End Select
                    End If
                Next i
                dttmp = Nothing
                Exit Sub

            ' TIPO_FASE_LIGA has an empty case, so it is the only phase type that falls through to
            ' the standings queries below; every other type has already left the method.
            Case TIPO_FASE_LIGA
            Case 4, 5
                Exit Sub
            Case Else
                Exit Sub
        End Select

        sqltmp = "SELECT * FROM Clasificacion"
        sqltmp = sqltmp & " WHERE idCompe = ?"
        sqltmp = sqltmp & "   AND CodFase = ?"
        ' Sorting by Jornada DESC puts the latest recorded jornada of the phase in row 0.
        sqltmp = sqltmp & " ORDER BY CodFase DESC, Jornada DESC"

        dttmp = New DataTable

        Try
            Dim dat As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            dat.SelectCommand.Parameters.AddWithValue("@idCompe", iCompe_ACTIVA)
            dat.SelectCommand.Parameters.AddWithValue("@CodFase", fase)
            dat.Fill(dttmp)
            dat.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqltmp + ". Err: " & ex.ToString)
            Exit Sub
        End Try

        If dttmp.Rows.Count > 0 Then
            fase = dttmp.Rows(0).Item("CodFase")
            jornada = dttmp.Rows(0).Item("Jornada")
        Else
            dttmp = Nothing
            Exit Sub
        End If
        dttmp = Nothing

        sqltmp = "SELECT CLF.idEquipo"
        sqltmp = sqltmp & ", nbEquipo"
        sqltmp = sqltmp & ", Pais"
        sqltmp = sqltmp & " FROM Clasificacion CLF"
        sqltmp = sqltmp & " LEFT OUTER JOIN Equipos   EQU  ON EQU.idEquipo = CLF.idEquipo"
        sqltmp = sqltmp & " WHERE idCompe = ?"
        sqltmp = sqltmp & "   AND CodFase = ?"
        sqltmp = sqltmp & "   AND Jornada = ?"
        ' Only places up to NClasificados are kept. For example, with NClasificados = 2 and latest
        ' jornada 10, the teams in places 1 and 2 of jornada 10 are added.
        sqltmp = sqltmp & "   AND Puesto <= ?"

        dttmp = New DataTable

        Try
            Dim dat As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            dat.SelectCommand.Parameters.AddWithValue("@idCompe", iCompe_ACTIVA)
            dat.SelectCommand.Parameters.AddWithValue("@CodFase", fase)
            dat.SelectCommand.Parameters.AddWithValue("@Jornada", jornada)
            dat.SelectCommand.Parameters.AddWithValue("@Puesto", CInt(clasifica))
            dat.Fill(dttmp)
            dat.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqltmp + ". Err: " & ex.ToString)
            Exit Sub
        End Try


        ' One grid row is added for each qualified team, with name and country taken from the
        ' joined Equipos row.
        For i = 0 To dttmp.Rows.Count - 1
            dgvEquipos.Rows.Add()
            dgvEquipos(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("nbEquipo"))
            dgvEquipos(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("idEquipo"))
            dgvEquipos(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(dttmp.Rows(i)("Pais"))
        Next

    End Sub

End Class
