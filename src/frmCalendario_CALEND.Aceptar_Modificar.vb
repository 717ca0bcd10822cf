' Sets up the calendar form and handles adding or modifying a calendar entry, with each step
' branching on the sport code in CodigoDeporte. Inicializar_Carga_Formulario empties the combos
' and match grid, then reloads rounds, phases, groups, participants, venues and referees depending
' on the sport, and preloads existing matches for some sports. The Aceptar handler validates in
' mode "A", saves and clears the fields. The Modificar handler validates in mode "M", compares the
' chosen venue, live or TV option with the match row at iRowPartido, saves, and passes any
' difference on to a follow-up update.
Partial Public Class frmCalendario_CALEND
    Inherits System.Windows.Forms.Form

    Public Sub Inicializar_Carga_Formulario()

        iTipoFase = -1

        ' The doubles group is disabled on every load. For racket and combat sports the division
        ' option matching iDivisionCompe (1 or 2) is checked, and any other value leaves both
        ' options as they were.
        GroupDobles.Enabled = False
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Select Case iDivisionCompe
                    Case 1
                        opcTenis1.Checked = True
                    Case 2
                        opcTenis2.Checked = True

                End Select
        End Select

        ' Selections and items are cleared before reloading so the combos and grid do not keep
        ' entries from a previous load.
        cbJornadas.SelectedIndex = -1
        cbFases.SelectedIndex = -1
        cbGrupos.SelectedIndex = -1

        cbJornadas.Items.Clear()
        cbFases.Items.Clear()
        cbGrupos.Items.Clear()
        cbFechaNBA.Items.Clear()
        dgvPartidos.Rows.Clear()

        Cargar_Combos_Jornadas_Fases_Grupos(cbJornadas, cbFases, cbGrupos, cbFechaNBA)


        ' Cycling and Dakar are the only codes that skip loading the participant grid.
        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_CIC_FEM, DEP_DAKAR

            Case Else
                Cargar_Deportistas_DataGrid(dgvEquipos)
        End Select

        If GroupEst.Visible Then
            Select Case CodigoDeporte
                Case DEP_MOT, DEP_AUT, DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                    ' The first argument to Cargar_Combo_Estadios is 888888 for motor and
                    ' racket/combat sports, 999999 for national-team competitions and 0 otherwise.
                    ' Cycling fills the same combo from concepts instead.
                    Cargar_Combo_Estadios(888888, cbEstadios)
                Case DEP_CIC_MAS, DEP_CIC_FEM
                    Cargar_Conceptos_Deportes_Combo(cbEstadios, 11, "0," & Trim(CodigoDeporte), "idConcepto", "", "-1")
                Case Else
                    If iTipoEquipos = TIPO_SELECCIONES Then
                        Cargar_Combo_Estadios(999999, cbEstadios)
                    Else
                        Cargar_Combo_Estadios(0, cbEstadios)
                    End If

            End Select
        End If

        ' Referee combos are filled only when their group is visible and the sport is not a racket
        ' or combat code.
        If GroupArb.Visible Then
            Select Case CodigoDeporte
                Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Case Else
                    Cargar_Combo_Arbitros(1, cbArbitros, cbArbitros1, cbArbitros2, cbArbitros3)
            End Select

        End If

        ' Existing matches are preloaded for racing sports, and for racket/combat sports only when
        ' the competition type is ranking.
        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Select Case iTipoCompe
                    Case TIPO_RANKING
                        Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)
                End Select

        End Select

        Select Case CodigoDeporte
            Case DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_BAD_MIX, DEP_PADEL_MIX
                GrupoEqu.Enabled = True
            Case DEP_TENIS_MAS, DEP_TENIS_FEM, DEP_TENIS_MIX
                GrupoEqu.Enabled = False
            Case Else
                GrupoEqu.Enabled = True
        End Select

    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click

        If Comprobar_Datos_Entrada("A") = False Then
            Exit Sub
        End If
        Grabar_Calendario("A")

        Limpiar_Campos

    End Sub

    ''' <summary>
    ''' Saves every time validation passes. bCamb only controls the extra update after saving.
    ''' </summary>
    Private Sub btnModificar_Click(sender As Object, e As EventArgs) Handles btnModificar.Click

        Dim iEst As Integer
        Dim sEst As String = ""
        Dim iTv As Integer
        Dim sTv As String = ""
        Dim bCamb As Boolean = False
        Dim iDir As Short

        If Comprobar_Datos_Entrada("M") = False Then Exit Sub

        ' Values are compared as trimmed strings. For example, a grid cell "5" against indice 5
        ' gives "5" = "5", so no change is flagged. Davis Cup never sets bCamb.
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Select Case iTipoCompe
                    Case TIPO_COPADAVIS

                    Case Else
                        If cbEstadios.SelectedIndex >= 0 Then
                            sEst = Trim(cbEstadios.Items(cbEstadios.SelectedIndex).nombre)
                            iEst = Trim(cbEstadios.Items(cbEstadios.SelectedIndex).indice)
                            If Trim(dgvPartidos.Item(COL_CAL_IDCAM, iRowPartido).Value) <> Trim(iEst) Then bCamb = True

                        End If
                End Select
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM
                ' -1 marks no live or TV selection. If nothing is selected, no comparison is made
                ' and no change is flagged.
                iDir = -1
                If cbDirecto.SelectedIndex >= 0 Then
                    iDir = Trim(cbDirecto.Items(cbDirecto.SelectedIndex).indice)
                    If Trim(dgvPartidos.Item(COL_CAL_IDDTO, iRowPartido).Value) <> Trim(iDir) Then bCamb = True

                End If

                sTv = ""
                iTv = -1
                If cbTV.SelectedIndex >= 0 Then
                    sTv = Trim(cbTV.Items(cbTV.SelectedIndex).nombre)
                    iTv = Trim(cbTV.Items(cbTV.SelectedIndex).indice)
                    If Trim(dgvPartidos.Item(COL_CAL_IDTV, iRowPartido).Value) <> Trim(iTv) Then bCamb = True
                End If
        End Select
        Grabar_Calendario("M")

        ' Racket and combat sports pass on the venue, while cycling and motor sports pass on the
        ' live and TV values. Rally and Dakar never reach this point with bCamb set.
        If bCamb Then
            Select Case CodigoDeporte
                Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                    Call Actualizar_Estadios_Tenis_Eliminatorias(sEst, iEst)
                Case DEP_CIC_MAS, DEP_MOT, DEP_AUT
                    Call Actualizar_Directo_Television(iDir, iTv, sTv)
                Case DEP_CIC_FEM

                    Call Actualizar_Directo_Television(iDir, iTv, sTv)
            End Select
        End If

        Limpiar_Campos()

    End Sub

End Class
