' Event handlers for a calendar form: they swap the home and visitor entries of a match, reload
' the match and team grids when a date is chosen, open the TV and UTC dialogs, and fill the team
' or player grid according to competition type and sport. The grids dgvPartidos and dgvEquipos are
' filled by shared routines such as Sacar_Partidos_Calendario and Cargar_Deportistas_DataGrid. The
' selected match id is written to idCalTV just before the TV dialog opens. Sacar_Equipos_Jugadores
' enables GrupoEqu while loading and then restores its earlier state. Several handlers are empty.
Partial Public Class frmCalendario_CALEND
    Inherits System.Windows.Forms.Form

    Private Sub btnCambiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCambiar.Click

        Dim sAuxLoc, sAuxCodLoc, sAuxPaisLoc, sAuxLocD, sAuxCodLocD, sAuxPaisLocD As String

        ' A selected stadium only raises a warning; the swap still goes ahead.
        If cbEstadios.SelectedIndex >= 0 Then
            MsgBox("COMPROBAR SI SE TIENE QUE CAMBIAR EL ESTADO", MsgBoxStyle.Exclamation)
        End If

        ' A status of 7 in column 51 of the current row marks the match as finished, and the swap
        ' is refused. With no current row there is no stored match to check.
        If dgvPartidos.CurrentCell IsNot Nothing AndAlso dgvPartidos.Item(COL_CAL_IDEST, dgvPartidos.CurrentCell.RowIndex).Value = 7 Then
            MsgBox("ESTE PARTIDO ESTÁ FINALIZADO, NO SE PUEDE CAMBIAR", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The six home values are saved first, because the next block overwrites them with the
        ' visitor values. Without these copies the visitor side would get the visitor values back.
        sAuxLoc = txtLoc.Text
        sAuxCodLoc = txtCodLoc.Text
        sAuxPaisLoc = txtPaisLoc.Text
        sAuxLocD = txtLocD.Text
        sAuxCodLocD = txtCodLocD.Text
        sAuxPaisLocD = txtPaisLocD.Text

        txtLoc.Text = txtVis.Text
        txtCodLoc.Text = txtCodVis.Text
        txtPaisLoc.Text = txtPaisVis.Text
        txtLocD.Text = txtVisD.Text
        txtCodLocD.Text = txtCodVisD.Text
        txtPaisLocD.Text = txtPaisVisD.Text

        txtVis.Text = sAuxLoc
        txtCodVis.Text = sAuxCodLoc
        txtPaisVis.Text = sAuxPaisLoc
        txtVisD.Text = sAuxLocD
        txtCodVisD.Text = sAuxCodLocD
        txtPaisVisD.Text = sAuxPaisLocD

    End Sub

    Private Sub cbFechaNBA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFechaNBA.SelectedIndexChanged

        ' When the selection is cleared the index is -1 and nothing is reloaded. The team grid is
        ' filled before the matches, and Sacar_Partidos_Calendario also receives dgvEquipos.
        If cbFechaNBA.SelectedIndex >= 0 Then

            Cargar_Deportistas_DataGrid(dgvEquipos)

            Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)

            ' The item is read late-bound, so it must expose a nombre member.
            txtFecha.Text = cbFechaNBA.Items(cbFechaNBA.SelectedIndex).nombre

            Limpiar_Campos()

        End If

    End Sub

    Private Sub cbTV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTV.SelectedIndexChanged


    End Sub

    Private Sub cbDirecto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDirecto.SelectedIndexChanged


    End Sub

    Public Sub Sacar_Equipos_Jugadores()

        Dim bEstado As Boolean

        ' GrupoEqu is enabled for the duration of the load and put back to this saved state at the
        ' end.
        bEstado = Me.GrupoEqu.Enabled

        If bEstado = False Then
            Me.GrupoEqu.Enabled = True
        End If

        Select Case iTipoCompe

            Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS 'OLIMPICOS, MUNDIALES
                ' Previous-round qualifiers can only be used when a phase past index 0 is
                ' selected. Otherwise the full list is loaded.
                If Me.cbFases.SelectedIndex > 0 Then
                    Select Case CodigoDeporte
                        Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                            ' For these individual and pairs sports the grid is reloaded only when
                            ' iProcedencia is OPC_FORM_MDI. From any other origin the grid is left
                            ' as it is.
                            If iProcedencia = OPC_FORM_MDI Then
                                If Me.chkClasificados.Checked = True Then
                                    Sacar_Clasificados_Ronda_Anterior_Jugadores()
                                Else
                                    Cargar_Deportistas_DataGrid(dgvEquipos)
                                End If
                            End If
                        Case Else
                            If Me.chkClasificados.Checked = True Then
                                Sacar_Clasificados_Ronda_Anterior_Equipos()
                            Else
                                Cargar_Deportistas_DataGrid(dgvEquipos)
                            End If
                    End Select
                Else
                    Cargar_Deportistas_DataGrid(dgvEquipos)
                End If

            Case Else
                Cargar_Deportistas_DataGrid(dgvEquipos)

        End Select

        If bEstado = False Then
            Me.GrupoEqu.Enabled = False
        End If

    End Sub

    Private Sub btnTV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTV.Click

        ' The checks run in order: match id, then date, then time. The first empty field gives the
        ' message and stops.
        If Trim(txtIdCal.Text) = "" Then
            MsgBox("DEBE ELEGIR ALGÚN PARTIDO", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Trim(txtFecha.Text) = "" Then
            MsgBox("DEBE INTRODUCIR LA FECHA DEL PARTIDO", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Trim(txtHora.Text) = "" Then
            MsgBox("DEBE INTRODUCIR LA HORA DEL PARTIDO", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' CLng raises an error if the id text is not numeric.
        idCalTV = CLng(Trim(txtIdCal.Text))

        Dim oTelevision As New frmTelevisiones_EVEN

        oTelevision.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        oTelevision.Dispose()

    End Sub

    Private Sub btnUTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUTC.Click
        Dim oCalendarioUTC As New frmCalendario_UTC

        oCalendarioUTC.ShowDialog()
        oCalendarioUTC.Dispose()

    End Sub

    Private Sub chkClasificados_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClasificados.CheckedChanged

    End Sub

    Private Sub dgvEquipos_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvEquipos.Scroll

    End Sub

    Private Sub cbEstadios_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEstadios.SelectedIndexChanged
        ' Only for DEP_MOT, DEP_AUT and DEP_RALLY is the home country filled from the stadium
        ' item's late-bound indice2. Other sports ignore the choice.
        If cbEstadios.SelectedIndex > -1 Then
            Select Case CodigoDeporte
                Case DEP_MOT, DEP_AUT, DEP_RALLY
                    txtPaisLoc.Text = cbEstadios.SelectedItem.indice2
            End Select
        End If
    End Sub


End Class
