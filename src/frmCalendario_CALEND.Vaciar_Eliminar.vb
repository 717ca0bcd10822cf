' Handles the calendar form's actions for freeing and deleting matches, and for listing the sides
' that can be placed in them. Each query picks its match table the same way: CalendarioDavis only
' when the form was opened from the MDI parent for a TIPO_COPADAVIS competition, and Calendario
' otherwise. Each query is also filtered by iCompe_ACTIVA. The side list dgvEquipos is filled
' either from state-7 matches of the following phase or from the sides taken off an emptied match,
' and txtBuscar scrolls through that list. After a match is emptied or deleted, the match grid is
' reloaded through Sacar_Partidos_Calendario and the edit fields are cleared with Limpiar_Campos.
Partial Public Class frmCalendario_CALEND
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists in dgvEquipos the sides marked with Clf from the matches of the phase that follows the
    ''' selected one. The first query takes the lowest CodFase above the selected combo item's
    ''' indice, so with phases 1, 2 and 4 and phase 2 selected it picks 4. If no phase is higher,
    ''' the method returns and leaves the grid as it was.
    ''' </summary>
    Public Sub Sacar_Clasificados_Ronda_Anterior_Jugadores()
        Dim sql As String
        Dim CodFase As Integer
        Dim i As Integer

        sql = "SELECT * FROM CompeticionesFases"
        sql += " WHERE CodFase > " & Trim(cbFases.Items(cbFases.SelectedIndex).indice)
        sql += "   AND idCompe = " & Trim(iCompe_ACTIVA)
        sql += " ORDER BY CodFase"

        Dim tbl_tmp2 As New DataTable
        Try
            Dim da5 = New Odbc.OdbcDataAdapter(sql, odbcMysql)
            da5.Fill(tbl_tmp2)
            da5.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sql & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        If tbl_tmp2.Rows.Count > 0 Then
            CodFase = tbl_tmp2.Rows(0).Item("CodFase")
        Else
            tbl_tmp2 = Nothing
            Exit Sub
        End If
        tbl_tmp2 = Nothing

        sql = "SELECT * FROM Calendario"
        ' The table is chosen by the same rule as in the other routines here, so the list reads
        ' from the table that the emptying and deleting code writes to.
        Select Case iProcedencia
            Case OPC_FORM_MDI
                Select Case iTipoCompe
                    Case TIPO_COPADAVIS : sql = "SELECT * FROM CalendarioDavis"
                End Select
        End Select
        sql += " WHERE idCompe   = " & Trim(iCompe_ACTIVA)
        sql += "   AND CodFase = " & Trim(CodFase)
        sql += "   AND idEstado = 7"

        ' The grid is cleared before the second query runs, so if that query fails or finds no
        ' match in state 7 the list is left empty.
        dgvEquipos.Rows.Clear()
        tbl_tmp2 = New DataTable
        Try
            Dim da5 = New Odbc.OdbcDataAdapter(sql, odbcMysql)
            da5.Fill(tbl_tmp2)
            da5.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sql & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        If tbl_tmp2.Rows.Count > 0 Then
            CodFase = tbl_tmp2.Rows(0).Item("CodFase")
        Else
            tbl_tmp2 = Nothing
            Exit Sub
        End If

        For i = 0 To tbl_tmp2.Rows.Count - 1

            ' Clf decides which side of the match goes into the list: L adds the local side and V
            ' adds the visitor. Any other value adds no row.
            If tbl_tmp2.Rows(i).Item("Clf") = "L" Then
                dgvEquipos.Rows.Add()
                dgvEquipos.Item(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("nbLoc"))
                dgvEquipos.Item(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("idLoc"))
                dgvEquipos.Item(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("PaisLoc"))

                Select Case CodigoDeporte
                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                        ' With iDivisionCompe 2 in these sports each side is a pair, so name, code
                        ' and country are rewritten as both values joined by " # ". For example,
                        ' idLoc 12 and idLoc2 15 give "12 # 15".
                        If iDivisionCompe = 2 Then
                            dgvEquipos.Item(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("nbLoc")) & " # " & Trim(tbl_tmp2.Rows(i).Item("nbLoc2"))
                            dgvEquipos.Item(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("idLoc")) & " # " & Trim(tbl_tmp2.Rows(i).Item("idLoc2"))
                            dgvEquipos.Item(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("PaisLoc")) & " # " & Trim(tbl_tmp2.Rows(i).Item("PaisLoc2"))
                        End If
                End Select
            End If
            ' This test runs independently of the L test, but Clf holds a single value, so each
            ' match adds at most one side.
            If tbl_tmp2.Rows(i).Item("Clf") = "V" Then
                dgvEquipos.Rows.Add()
                dgvEquipos.Item(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("nbVis"))
                dgvEquipos.Item(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("idVis"))
                dgvEquipos.Item(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("PaisVis"))

                Select Case CodigoDeporte
                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                        If iDivisionCompe = 2 Then
                            dgvEquipos.Item(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("nbVis")) & " # " & Trim(tbl_tmp2.Rows(i).Item("nbVis2"))
                            dgvEquipos.Item(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("idVis")) & " # " & Trim(tbl_tmp2.Rows(i).Item("idVis2"))
                            dgvEquipos.Item(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp2.Rows(i).Item("PaisVis")) & " # " & Trim(tbl_tmp2.Rows(i).Item("PaisVis2"))
                        End If
                End Select
            End If
        Next

        tbl_tmp2 = Nothing
    End Sub

    Private Sub btnMasArbitros_Click(sender As Object, e As EventArgs) Handles btnMasArbitros.Click

        ' Equal heights mean the referee panel is collapsed, so a click grows it to 180 and shows
        ' cbArbitros1. Otherwise the click returns the panel to GroupEst's height and colour.
        If GroupArb.Height = GroupEst.Height Then
            GroupArb.Height = 180
            GroupArb.BackColor = Color.Gainsboro
            cbArbitros1.Visible = True
        Else
            GroupArb.Height = GroupEst.Height
            GroupArb.BackColor = GroupEst.BackColor
            cbArbitros1.Visible = False
        End If

    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged

        Dim i As Integer
        Dim ln As Integer

        ' Matching is a case-insensitive prefix test on the name column. An empty box gives a
        ' length of 0, so Mid returns an empty string and the first row matches.
        ln = Len(Trim(txtBuscar.Text))

        For i = 0 To dgvEquipos.Rows.Count - 1
            If UCase(Mid(dgvEquipos.Rows(i).Cells(COL_EQU_NOM).Value.ToString, 1, ln)) = UCase(Trim(txtBuscar.Text)) Then
                ' If scrolling to a matching row throws, the error is swallowed and Exit For is
                ' skipped, so the search moves on to the next matching row.
                Try
                    dgvEquipos.FirstDisplayedScrollingRowIndex = i
                    ' Mono only stores that index; moving the current cell is what scrolls the row into view.
                    dgvEquipos.CurrentCell = dgvEquipos.Item(COL_EQU_NOM, i)
                    dgvEquipos.ClearSelection()
                    Exit For
                Catch
                End Try
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Frees a match. The sides it held are added back to dgvEquipos, and the row is rewritten with
    ''' negative placeholder ids and names built from its phase and order, with no stadium, no
    ''' partners and no referees.
    ''' </summary>
    Private Sub btnInicializar_Click(sender As Object, e As EventArgs) Handles btnInicializar.Click

        Dim sql As String
        Dim tbl_tmp As DataTable

        ' Competition types in this list are refused before any query or prompt.
        Select Case iTipoCompe
            Case TIPO_LIGA, TIPO_NBA, TIPO_ETAPAS, TIPO_RANKING, TIPO_QUINIELA
                MsgBox("EN ESTE TIPO DE COMPETICIÓN NO SE PUEDEN 'VACIAR' LOS PARTIDOS", vbExclamation, "")
                Exit Sub
        End Select

        Dim TablaDavis As Boolean = False
        Dim tabla_tmp As String = "Calendario"
        ' For Davis Cup competitions, the MDI form writes CalendarioDavis with plain placeholders.
        ' The child form keeps Calendario but sets TablaDavis so that the longer Davis
        ' placeholders are built instead.
        Select Case iTipoCompe
            Case TIPO_COPADAVIS
                Select Case iProcedencia
                    Case OPC_FORM_MDI
                        tabla_tmp = "CalendarioDavis"
                        TablaDavis = False
                    Case OPC_FORM_CHILD
                        TablaDavis = True
                End Select

        End Select


        ' The letter prefix comes from the selected phase's indice: 1 gives F, 2 gives S, 3 gives
        ' C and 4 gives O. Any other value, or no selection, keeps E.
        Dim CodClf As String = "E"
        If cbFases.SelectedIndex >= 0 Then
            Select Case cbFases.Items(cbFases.SelectedIndex).indice
                Case 1
                    CodClf = "F"
                Case 2
                    CodClf = "S"
                Case 3
                    CodClf = "C"
                Case 4
                    CodClf = "O"
                Case Else
                    CodClf = "E"
            End Select
        End If

        ' The prompt always shows the 01 - 02 pair, but the numbers actually written depend on the
        ' match's Orden.
        SiNo = MsgBox("EL PARTIDO SE QUEDARÁ CON EL FORMATO: " & Chr(13) & Chr(13) & CodClf & "01" & " - " & CodClf & "02" & Chr(13) & Chr(13) & "¿ DESEA VACIAR EL PARTIDO ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If SiNo = MsgBoxResult.No Then Exit Sub

        sql = "SELECT * FROM " & tabla_tmp
        sql += " WHERE idCal  = ?"
        sql += "   AND idCompe = " & Trim(iCompe_ACTIVA)

        tbl_tmp = New DataTable
        Try
            Dim da5 = New Odbc.OdbcDataAdapter(sql, odbcMysql)
            ' ODBC binds ? placeholders by position, so the parameter name is not used and only
            ' the order of parameters matters.
            da5.SelectCommand.Parameters.AddWithValue("@idCal", Trim(txtIdCal.Text))
            da5.Fill(tbl_tmp)
            da5.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sql & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        If tbl_tmp.Rows.Count > 0 Then

            ' Only sides with an id above 0 go back to the list, so a match that already holds
            ' negative placeholders adds nothing.
            If tbl_tmp.Rows(0).Item("idLoc") > 0 Then
                dgvEquipos.Rows.Add()
                dgvEquipos.Item(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("nbLoc"))
                dgvEquipos.Item(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("idLoc"))
                dgvEquipos.Item(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("PaisLoc"))

                Select Case CodigoDeporte
                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                        If tbl_tmp.Rows(0).Item("idLoc2") > 0 Then
                            dgvEquipos.Rows.Add()
                            dgvEquipos.Item(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("nbLoc2"))
                            dgvEquipos.Item(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("idLoc2"))
                            dgvEquipos.Item(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("PaisLoc2"))
                        End If
                End Select
            End If

            ' idCompe is set to its current value, which gives the SET list a first item so every
            ' later clause can begin with a comma.
            sql = "UPDATE " & tabla_tmp & " SET "
            sql += "idCompe=" & Trim(iCompe_ACTIVA)

            sql += ",PaisLoc=''"
            If TablaDavis = False Then
                ' The local placeholder takes the odd slot: id = -(CodFase*1000 + Orden*2 - 1),
                ' and the name is the letter plus Orden*2-1 in two digits. With CodFase 2, Orden 3
                ' and phase indice 2 this writes -2005 and S05. CodFase comes from the row, but
                ' the letter comes from the combo.
                sql += ",idLoc=" & Trim(-((tbl_tmp.Rows(0).Item("CodFase") * 1000) + (tbl_tmp.Rows(0).Item("Orden") * 2) - 1))
                sql += ",nbLoc='" & CodClf & String.Format("{0:00}", (tbl_tmp.Rows(0).Item("Orden") * 2) - 1) & "'"
            Else
                ' On the Davis child form, the same base is multiplied by 10 and Orden is
                ' subtracted, so CodFase 2 and Orden 3 give -2005*10 - 3 = -20053. The name pairs
                ' iOrden_Davis with Orden, so iOrden_Davis 1 gives S01_03.
                Dim CodId As Integer = -((tbl_tmp.Rows(0).Item("CodFase") * 1000) + (tbl_tmp.Rows(0).Item("Orden") * 2) - 1)
                CodId = CodId * 10 - tbl_tmp.Rows(0).Item("Orden")
                sql += ",idLoc=" & Trim(CodId)
                sql += ",nbLoc='" & CodClf & String.Format("{0:00}", (iOrden_Davis * 2) - 1) & "_" & String.Format("{0:00}", tbl_tmp.Rows(0).Item("Orden")) & "'"
            End If

            If tbl_tmp.Rows(0).Item("idVis") > 0 Then
                dgvEquipos.Rows.Add()
                dgvEquipos.Item(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("nbVis"))
                dgvEquipos.Item(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("idVis"))
                dgvEquipos.Item(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("PaisVis"))

                Select Case CodigoDeporte
                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                        If tbl_tmp.Rows(0).Item("idVis2") > 0 Then
                            dgvEquipos.Rows.Add()
                            dgvEquipos.Item(COL_EQU_NOM, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("nbVis2"))
                            dgvEquipos.Item(COL_EQU_COD, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("idVis2"))
                            dgvEquipos.Item(COL_EQU_PAI, dgvEquipos.Rows.Count - 1).Value = Trim(tbl_tmp.Rows(0).Item("PaisVis2"))
                        End If
                End Select
            End If

            sql += ",PaisVis=''"
            If TablaDavis = False Then
                ' The visitor placeholder takes the even slot Orden*2. The same example gives
                ' -2006 and S06, or -20063 and S02_03 on the Davis child form.
                sql += ",idVis=" & Trim(-((tbl_tmp.Rows(0).Item("CodFase") * 1000) + ((tbl_tmp.Rows(0).Item("Orden") * 2))))
                sql += ",nbVis='" & CodClf & String.Format("{0:00}", tbl_tmp.Rows(0).Item("Orden") * 2) & "'"
            Else
                Dim CodId As Integer = -((tbl_tmp.Rows(0).Item("CodFase") * 1000) + ((tbl_tmp.Rows(0).Item("Orden") * 2)))
                CodId = CodId * 10 - tbl_tmp.Rows(0).Item("Orden")
                sql += ",idVis=" & Trim(CodId)
                sql += ",nbVis='" & CodClf & String.Format("{0:00}", iOrden_Davis * 2) & "_" & String.Format("{0:00}", tbl_tmp.Rows(0).Item("Orden")) & "'"
            End If

            sql += ",idEstadio=0"

            ' For pair sports the second member of each side is cleared as well, so no partner
            ' from the old match stays in the row.
            Select Case CodigoDeporte
                Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                    sql += ",nbLoc2=''"
                    sql += ",nbVis2=''"
                    sql += ",idLoc2=0"
                    sql += ",idVis2=0"
                    sql += ",PaisLoc2=''"
                    sql += ",PaisVis2=''"
            End Select

            ' Referees are removed here, before the UPDATE is sent, so they are already gone even
            ' when the update below reports an error.
            BorrarArbitrosDeUnPartido(iCompe_ACTIVA, Trim(txtIdCal.Text))

            sql += " WHERE idCal  = ?"
            sql += "   AND idCompe = " & Trim(iCompe_ACTIVA)

            Try
                ' One positional parameter is bound for the single ? in the WHERE clause; the
                ' other values are already in the SQL text.
                With New Odbc.OdbcCommand(sql, odbcMysql)
                    .Parameters.AddWithValue("@idCal", Trim(txtIdCal.Text))
                    .ExecuteNonQuery()
                End With
            Catch ex As Exception
                MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
                Exit Sub
            End Try

        End If

        tbl_tmp = Nothing

        ' The match grid is reloaded and the fields cleared even when no row matched idCal and
        ' nothing was changed.
        Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)
        Limpiar_Campos()

    End Sub

    Private Sub btnTodosEstadios_Click(sender As Object, e As EventArgs) Handles btnTodosEstadios.Click
        Cargar_Combo_Estadios(888888, cbEstadios)
    End Sub


    Private Sub btnTodosArbitros_Click(sender As Object, e As EventArgs) Handles btnTodosArbitros.Click
        Cargar_Combo_Arbitros(2, cbArbitros, cbArbitros1, cbArbitros2, cbArbitros3)
    End Sub

    Private Sub btnCerrarArbitros_Click(sender As Object, e As EventArgs) Handles btnCerrarArbitros.Click
        ' Collapses the referee panel whatever its current state, to the same look the toggle in
        ' btnMasArbitros_Click returns to.
        GroupArb.Height = GroupEst.Height
        GroupArb.BackColor = GroupEst.BackColor
        cbArbitros1.Visible = False
    End Sub

    ''' <summary>
    ''' Deletes the match from the calendar table, then its CalendarioPruebas rows, then its
    ''' referees. An error in either delete shows the SQL and stops, so a failure in the second
    ''' delete leaves the calendar row already gone.
    ''' </summary>
    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click

        Dim sql As String

        SiNo = MsgBox("¿ DESEA DARLO DE BAJA DEL CALENDARIO ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "")
        If SiNo = MsgBoxResult.No Then Exit Sub

        ' The table is chosen by the same MDI and Davis rule used when listing and emptying
        ' matches.
        sql = "DELETE FROM Calendario"
        Select Case iProcedencia
            Case OPC_FORM_MDI
                Select Case iTipoCompe
                    Case TIPO_COPADAVIS : sql = "DELETE FROM CalendarioDavis"
                End Select
        End Select
        sql += " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sql += "   AND idCal   = ?"
        Try
            With New Odbc.OdbcCommand(sql, odbcMysql)
                .Parameters.AddWithValue("@idCal", Trim(txtIdCal.Text))
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
            Exit Sub
        End Try

        ' CalendarioPruebas is cleared for every competition type, using the same idCompe and
        ' idCal.
        sql = "DELETE FROM CalendarioPruebas"
        sql += " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sql += "   AND idCal   = ?"
        Try
            With New Odbc.OdbcCommand(sql, odbcMysql)
                .Parameters.AddWithValue("@idCal", Trim(txtIdCal.Text))
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
            Exit Sub
        End Try
        BorrarArbitrosDeUnPartido(iCompe_ACTIVA, Trim(txtIdCal.Text))

        ' For these cycling and motor sports, the reminder to renumber the rounds is shown twice,
        ' with a check message in between, and it has no option to skip.
        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                MsgBox("TIENES QUE CAMBIAR EL NÚMERO DE JORNADAS EN LA COMPETICIÓN Y REORDENAR LA NUMERACION DE LAS JORNADAS" & Chr(13) & Chr(13) & "Y HACER LOS CAMBIOS ANTES DE ENVIAR LOS XML (TODOS, INCLUIDO PRF)", vbInformation, "")
                MsgBox("¿ TE HAS FIJADO EN EL MENSAJE ANTERIOR ?" & Chr(13) & Chr(13) & "POR SI ACASO, TE LO VUELVO A ENSEÑAR", vbExclamation, "")
                MsgBox("TIENES QUE CAMBIAR EL NÚMERO DE JORNADAS EN LA COMPETICIÓN Y REORDENAR LA NUMERACION DE LAS JORNADAS" & Chr(13) & Chr(13) & "Y HACER LOS CAMBIOS ANTES DE ENVIAR LOS XML (TODOS, INCLUIDO PRF)", vbInformation, "")
        End Select
        ' The grid is reloaded after the deletes so the removed match no longer appears.
        Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)
        Limpiar_Campos()

    End Sub

End Class
