' Writes calendar changes for the active competition to the database over the shared ODBC
' connection odbcMysql, and validates the calendar form's input before a match is saved. Every
' statement here uses iCompe_ACTIVA, so it must be set before any of these methods runs. The Copa
' Davis methods work as a pair: after a tie's rows in Calendario change,
' Actualizar_Resultados_CopaDavis recounts them and writes the score and state to the matching
' CalendarioDavis row. Database errors are shown in a message box with the SQL text and are not
' passed to the caller. A mouse handler on dgvEquipos starts row drags.
Imports System.Data.Odbc
Partial Public Class frmCalendario_CALEND
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts one referee link for calendar entry idCal at position idOrden, taking the referee id
    ''' from the selected combo item's indice. With nothing selected (SelectedIndex -1), nothing is
    ''' written and no message appears. Values are joined straight into the SQL text. For example,
    ''' active competition 3, idCal 12, idOrden 2 and indice 45 give VALUES (3,12,2,45).
    ''' </summary>
    Public Sub Grabar_Calendario_Arbitros(ByVal controlCombo As ComboBox, ByVal idCal As Integer, ByVal idOrden As Int16)
        'grabar REGISTRO arbitros
        Dim sql As String
        Dim odbcComando As OdbcCommand
        Dim Rc As Integer
        If controlCombo.SelectedIndex >= 0 Then
            sql = "INSERT INTO CalendarioArbitros ("
            sql = sql & "idCompe"
            sql = sql & ",idCal"
            sql = sql & ",idOrden"
            sql = sql & ",idArbitro"
            sql = sql & ") VALUES ("
            sql = sql & Trim(iCompe_ACTIVA)
            sql = sql & "," & Trim(idCal)
            sql = sql & "," & Trim(idOrden)
            ' indice is resolved at run time, so the combo's items must expose that member. The
            ' lookup sits outside the Try, so a failure here is not caught by it.
            sql = sql & "," & Trim(controlCombo.SelectedItem.indice)
            sql = sql & ")"
            Try
                odbcComando = New OdbcCommand(sql, odbcMysql)
                Rc = odbcComando.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' After a Yes/No prompt, sets idEstadio to iEst on every Calendario row of the active
    ''' competition, not just one tie or round. The new value goes in through the ? placeholder.
    ''' ODBC binds parameters by position, so the name given to AddWithValue has no effect on the
    ''' match.
    ''' </summary>
    Public Sub Actualizar_Estadios_Tenis_Eliminatorias(ByVal sEst As String, ByVal iEst As String)
        ' DefaultButton2 makes No the default answer, so pressing Enter cancels the change across
        ' the whole calendar.
        SiNo = MsgBox("¿ DESEA CAMBIAR ESTE ESTADIO EN TODO EL CALENDARIO?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "")
        If SiNo = MsgBoxResult.No Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim sql As String
        sql = "UPDATE  Calendario SET idEstadio=?"
        sql = sql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)

        Dim odbcComando As OdbcCommand
        Dim Rc As Integer

        Try
            odbcComando = New OdbcCommand(sql, odbcMysql)
            odbcComando.Parameters.AddWithValue("@idEstadio", Trim(iEst))
            Rc = odbcComando.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
            ' The wait cursor is restored here because Exit Sub skips the reset that follows the
            ' Try block.
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default
        MsgBox("EL PROCESO HA TERMINADO", MsgBoxStyle.Information, "")
    End Sub

    ''' <summary>
    ''' Changes GSDirecto and/or idTV across the whole calendar of the active competition. A value
    ''' of -1 means that column is left unchanged. The SET list is built only from the other values.
    ''' For example, iGD 1 with idTV -1 gives "UPDATE Calendario SET  GSDirecto = 1 WHERE idCompe =
    ''' …". If both are -1, the user is still asked, but nothing is run and no completion message
    ''' appears.
    ''' </summary>
    Public Sub Actualizar_Directo_Television(ByVal iGD As Int16, ByVal idTV As Int32, ByVal nbTV As String)
        SiNo = MsgBox("¿ DESEA CAMBIAR GS DIRECTO  y/o TV directo GS EN TODO EL CALENDARIO?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "")
        If SiNo = MsgBoxResult.No Then Exit Sub

        'SI EXISTE -> UPDATE CALENDARIO la ETAPA/TORNEO
        Dim sql As String
        sql = ""
        If iGD <> -1 Then sql = sql & " GSDirecto = " & Trim(iGD)
        If idTV <> -1 Then
            ' A comma is added only when GSDirecto is already in the list, so a lone idTV gives a
            ' valid SET clause.
            If sql <> "" Then sql = sql & ","
            sql = sql & " idTV = " & Trim(idTV)
        End If

        ' The wait cursor and the completion message exist only on this branch, since an empty
        ' list means there is nothing to update.
        If sql <> "" Then
            Me.Cursor = Cursors.WaitCursor
            sql = "UPDATE Calendario SET " & sql
            sql = sql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)

            Dim odbcComando As OdbcCommand
            Dim Rc As Integer

            Try
                odbcComando = New OdbcCommand(sql, odbcMysql)
                Rc = odbcComando.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            Me.Cursor = Cursors.Default
            MsgBox("EL PROCESO HA TERMINADO", MsgBoxStyle.Information, "")
        End If
    End Sub

    ''' <summary>
    ''' Sets the stadium on all Calendario rows tied to one Copa Davis tie through idCalDavis. There
    ''' is no confirmation prompt or completion message; only a failure shows a message.
    ''' </summary>
    Public Sub Actualizar_Estadios_Tenis_CopaDavis(ByVal iIdCal As Integer, ByVal iEst As Integer)
        'UPDATE ESTADIOS
        Dim sqlU As String = "UPDATE Calendario SET idEstadio = " & Trim(iEst)
        sqlU = sqlU & " WHERE idCompe    = " & Trim(iCompe_ACTIVA)
        sqlU = sqlU & "   AND idCalDavis = " & Trim(iIdCal)
        Try
            Dim odbcCommand As OdbcCommand = New OdbcCommand(sqlU, odbcMysql)
            Dim Rc As Integer = odbcCommand.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " & Trim(sqlU) & ", Err: " & ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Recounts a Copa Davis tie from its Calendario rows and stores the score and state in
    ''' CalendarioDavis. Points are counted from the side of sPaisLoc. On a row at state 7 whose
    ''' PaisLoc equals sPaisLoc, Clf "L" scores for Local and "V" for Visitante. When the row lists
    ''' the teams the other way round, the letters swap. Example: three rows at state 7, two with
    ''' PaisLoc = sPaisLoc and Clf "L" and one reversed with Clf "L", give Local 2 and Visitante 1.
    ''' </summary>
    Public Sub Actualizar_Resultados_CopaDavis(ByVal iIdCal As Integer, ByVal sPaisLoc As String)
        'ReCALCULAR RESULTADOS COPA DAVIS
        Dim sqlDATA As String
        sqlDATA = "SELECT * FROM Calendario"
        sqlDATA = sqlDATA & " WHERE idCalDavis = " & Trim(iIdCal)
        sqlDATA = sqlDATA & "   AND idCompe = " & Trim(iCompe_ACTIVA)

        Dim Local As Integer = 0
        Dim Visitante As Integer = 0
        Dim TotalPartidos As Integer = 0
        Dim JugadosOAplazados As Integer = 0
        Dim SinJug As Integer = 0

        Dim odbDataAdapter As OdbcDataAdapter
        Dim objDataTable As DataTable
        Dim Rw As Integer
        Dim iRc As Integer

        objDataTable = New DataTable
        Try
            odbDataAdapter = New OdbcDataAdapter(sqlDATA, odbcMysql)
            ' Fill loads every row of the tie at once. A failed read exits before any count is
            ' written, so CalendarioDavis keeps its old values.
            iRc = odbDataAdapter.Fill(objDataTable)
            odbDataAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqlDATA & ". Err: " & ex.ToString)
            Exit Sub
        End Try
        ' TotalPartidos counts every row of the tie, whatever its state.
        For Rw = 0 To objDataTable.Rows.Count - 1
            '* TODOS los Partidos de la eliminatoria
            TotalPartidos = TotalPartidos + 1
            ' A row whose Estado is not 7, 0 or 100 adds only to TotalPartidos. That makes the
            ' total exceed both other counters, so the tie ends up at idEstado 1.
            Select Case objDataTable.Rows(Rw).Item("Estado")
                Case 7
                    'JUGADO
                    JugadosOAplazados = JugadosOAplazados + 1
                    If objDataTable.Rows(Rw).Item("PaisLoc") = sPaisLoc Then
                        ' Clf values other than "L" and "V", such as an empty result, add to
                        ' neither side even though the row counts as played.
                        Select Case objDataTable.Rows(Rw).Item("Clf")
                            Case "L"
                                Local = Local + 1
                            Case "V"
                                Visitante = Visitante + 1
                        End Select
                    Else
                        Select Case objDataTable.Rows(Rw).Item("Clf")
                            Case "V"
                                Local = Local + 1
                            Case "L"
                                Visitante = Visitante + 1
                        End Select

                    End If
                Case 0
                    'pDTE ASIGNAR HORARIO
                    SinJug = SinJug + 1
                Case 100
                    'APLAZADO
                    JugadosOAplazados = JugadosOAplazados + 1
            End Select
        Next Rw
        objDataTable = Nothing

        '***********************************************************
        'UPDATE
        sqlDATA = "SELECT * FROM CalendarioDavis"
        ' idCal here is the tie's own key, matched against idCalDavis in the match rows read
        ' above.
        sqlDATA = sqlDATA & " WHERE idCal = " & Trim(iIdCal)
        sqlDATA = sqlDATA & "   AND idCompe = " & Trim(iCompe_ACTIVA)
        objDataTable = New DataTable
        Try
            odbDataAdapter = New OdbcDataAdapter(sqlDATA, odbcMysql)
            iRc = odbDataAdapter.Fill(objDataTable)
            odbDataAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqlDATA & ". Err: " & ex.ToString)
            Exit Sub
        End Try
        ' The update runs only when the tie's CalendarioDavis row exists. With no such row, the
        ' computed counts are dropped without any message.
        If objDataTable.Rows.Count > 0 Then
            sqlDATA = "UPDATE CalendarioDavis SET "
            sqlDATA = sqlDATA & "ResLoc=" & Trim(Local)
            sqlDATA = sqlDATA & ",ResVis=" & Trim(Visitante)
            ' Played and postponed rows both add to JugadosOAplazados. So idEstado is 7 when every row is
            ' played or postponed, 0 when no row has a schedule, and 1 for a mix. Example: 5 rows,
            ' 3 played and 2 at state 0, gives 5/3/2 and idEstado 1. An empty tie gives 0 = 0 and
            ' therefore 7.
            If TotalPartidos = JugadosOAplazados Then
                sqlDATA = sqlDATA & ",idEstado=7"
            ElseIf TotalPartidos = SinJug Then
                sqlDATA = sqlDATA & ",idEstado=0"
            Else
                sqlDATA = sqlDATA & ",idEstado=1"
            End If
            sqlDATA = sqlDATA & " WHERE idCal = " & Trim(iIdCal)
            sqlDATA = sqlDATA & "   AND idCompe = " & Trim(iCompe_ACTIVA)
            Try
                Dim odbcCommand As OdbcCommand = New OdbcCommand(sqlDATA, odbcMysql)
                Dim Rc As Integer = odbcCommand.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " & Trim(sqlDATA) & ", Err: " & ex.ToString)
                Exit Sub
            End Try
        End If
        objDataTable = Nothing
    End Sub

    ''' <summary>
    ''' Validates the form before a calendar entry is saved. It returns True only when no check
    ''' fails. Each failure shows a message and returns False at once, so later checks are skipped.
    ''' sTipo "A" adds the group check and the repeated-round check. The checks branch on iTipoCompe
    ''' and CodigoDeporte, so these must match the loaded competition.
    ''' </summary>
    Public Function Comprobar_Datos_Entrada(ByVal sTipo As String) As Boolean
        Comprobar_Datos_Entrada = False
        'CONTROL JORNADA LIGAS
        Select Case iTipoCompe
            Case TIPO_LIGA, TIPO_ETAPAS, TIPO_RANKING
                ' A round may come from the combo or be typed in txtJor. The check fails only when
                ' both are empty.
                If cbJornadas.SelectedIndex < 0 Then
                    If Trim(txtJor.Text) = "" Then
                        MsgBox("DEBE INTRIDUCIR JORNADA", MsgBoxStyle.Exclamation, "")
                        Exit Function
                    End If
                End If

            Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                '***************************************
                '**  TENIS 
                If cbFases.SelectedIndex < 0 Then
                    If Trim(txtCodFas.Text) = "" Then
                        MsgBox("DEBE INTRIDUCIR LA FASE", MsgBoxStyle.Exclamation, "")
                        Exit Function
                    End If
                End If
                If cbJornadas.SelectedIndex < 0 Then
                    If Trim(txtJor.Text) = "" Then
                        MsgBox("DEBE INTRIDUCIR JORNADA", MsgBoxStyle.Exclamation, "")
                        Exit Function
                    End If
                End If
                If sTipo = "A" Then
                    'validar grupos
                    If cbGrupos.Enabled Then
                        If cbGrupos.SelectedIndex < 0 Then
                            MsgBox("DEBE INTRIDUCIR EL GRUPO", MsgBoxStyle.Exclamation, "")
                            Exit Function
                        End If
                    End If
                End If

                ' A phase typed in txtCodFas stands in for one chosen in the combo.
                Dim sOrdFase As Object = Trim(txtCodFas.Text)
                ' A phase order of 1 or 2 requires a puesto choice. sOrdFase is an Object, so the
                ' comparison with 1 or 2 happens at run time on either the typed text or the
                ' item's indice.
                If cbFases.SelectedIndex >= 0 Then sOrdFase = cbFases.Items(cbFases.SelectedIndex).indice
                If (sOrdFase = 1 OrElse sOrdFase = 2) AndAlso cbPuesto.SelectedIndex < 0 Then
                    MsgBox("DEBE INDICAR EL PUESTO QUE SE JUEGAN EN ESTA FASE", MsgBoxStyle.Exclamation, "")
                    Exit Function
                End If

        End Select

        'validar Jornadas repetidas en cada Fase
        Select Case iTipoCompe
            Case TIPO_ETAPAS, TIPO_RANKING
                Select Case CodigoDeporte
                    Case DEP_ATL_MAS, DEP_ATL_FEM
                    Case Else
                        ' With sTipo "A", a round that already appears in the grid's COL_CAL_JOR
                        ' column is rejected. The athletics codes in the empty Case skip this
                        ' check.
                        If sTipo = "A" Then
                            Dim ii As Integer
                            For ii = 0 To dgvPartidos.Rows.Count - 1
                                ' Each grid row's round is compared with the indice of the round
                                ' selected in cbJornadas, not with the text in txtJor.
                                If dgvPartidos(COL_CAL_JOR, ii).Value = cbJornadas.Items(cbJornadas.SelectedIndex).indice Then
                                    MsgBox("YA EXISTE LA JORNADA " & Trim(cbJornadas.Items(cbJornadas.SelectedIndex).indice), MsgBoxStyle.Exclamation, "")
                                    Exit Function
                                End If
                            Next
                        End If
                End Select
        End Select

        ' Stage competitions need a name in txtLoc instead of team codes. All other types need
        ' both the home and the away code.
        If iTipoCompe = TIPO_ETAPAS Then
            'Automovilismo
            If Trim(txtLoc.Text) = "" Then
                MsgBox("DEBE INTRODUCIR " & GroupLoc.Text, MsgBoxStyle.Exclamation, "")
                Exit Function
            End If
            Select Case CodigoDeporte
                Case DEP_CIC_MAS, DEP_CIC_FEM
                    ' UCase makes the check ignore case, so "km", "Km" and "KM" all pass. Any name
                    ' containing those letters satisfies it.
                    If InStr(UCase(txtLoc.Text), "KM") = 0 Then
                        MsgBox("DEBE DE INCLUIR LOS KILÓMETROS (km) EN EL NOMBRE DE LA ETAPA (ver formato)", MsgBoxStyle.Exclamation, "")
                        Exit Function
                    End If
                    If cbEstadios.SelectedIndex >= 0 Then
                        Dim iEtapa As Object
                        iEtapa = cbEstadios.Items(cbEstadios.SelectedIndex).indice
                        ' Stadium items with indice 1, 2 or 3 also require "CRONO" in the stage
                        ' name. Other indices, or no stadium chosen, skip this rule.
                        If (iEtapa = 1 OrElse iEtapa = 2 OrElse iEtapa = 3) AndAlso InStr(UCase(txtLoc.Text), "CRONO") = 0 Then
                            MsgBox("DEBE DE INCLUIR   'crono'   EN EL NOMBRE DE LA ETAPA (ver formato)", MsgBoxStyle.Exclamation, "")
                            Exit Function
                        End If
                    End If

            End Select
        Else
            If Trim(txtCodLoc.Text) = "" Then
                MsgBox("DEBE INTRODUCIR EL EQUIPO LOCAL", MsgBoxStyle.Exclamation, "")
                Exit Function
            End If
            If Trim(txtCodVis.Text) = "" Then
                MsgBox("DEBE INTRODUCIR EL EQUIPO VISITANTE", MsgBoxStyle.Exclamation, "")
                Exit Function
            End If

        End If

        'TENIS DOBLES
        If opcTenis2.Checked Then
            ' For doubles, each side needs a second player unless that side's name is BYE or its
            ' code is 0 or less.
            If Trim(txtLocD.Text) = "" AndAlso UCase(txtLoc.Text) <> "BYE" AndAlso CInt(txtCodLoc.Text) > 0 Then
                MsgBox("DEBE INTRODUCIR EL 2º JUGADOR LOCAL", MsgBoxStyle.Exclamation, "")
                Exit Function
            End If
            If Trim(txtVisD.Text) = "" AndAlso UCase(txtVis.Text) <> "BYE" AndAlso CInt(txtCodVis.Text) > 0 Then
                MsgBox("DEBE INTRODUCIR EL 2º JUGADOR VISITANTE", MsgBoxStyle.Exclamation, "")
                Exit Function
            End If
        End If

        '---------------------------------------------------------
        'COPA DÄVIS
        If iTipoCompe = TIPO_COPADAVIS Then
            ' For Copa Davis opened as a child form, a side with a code above 0 must show the
            ' country held in sPaisL_Davis_OK or sPaisV_Davis_OK. A side with code 0 passes
            ' unchecked.
            If iProcedencia = OPC_FORM_CHILD Then
                'EQUIPOS NACIONALES
                'CONTROL PAIS JUGADOR LOCAL
                If CInt(txtCodLoc.Text) > 0 Then
                    If Trim(txtPaisLoc.Text) <> sPaisL_Davis_OK Then
                        MsgBox("EL JUGADOR DEL EQUIPO '" & GroupLoc.Text & "' NO ES DEL MISMO PAIS (" & sPaisL_Davis_OK & ")", MsgBoxStyle.Exclamation, "")
                        Exit Function
                    End If
                End If
                If CInt(txtCodVis.Text) > 0 Then
                    If Trim(txtPaisVis.Text) <> sPaisV_Davis_OK Then
                        MsgBox("EL JUGADOR DEL EQUIPO '" & GroupVis.Text & "' NO ES DEL MISMO PAIS (" & sPaisV_Davis_OK & ")", MsgBoxStyle.Exclamation, "")
                        Exit Function
                    End If
                End If
            End If
        End If

        '---------------------------------------------------------
        If iTipoCompe = TIPO_NBA Then
            ' NBA dates come from the selected cbFechaNBA item's nombre, and the same
            ' Fecha_Correcta arguments are used as for txtFecha. An item must be selected before
            ' this runs.
            If Trim(cbFechaNBA.Items(cbFechaNBA.SelectedIndex).nombre) = "" Then
                MsgBox("DEBE INTRIDUCIR LA FECHA", MsgBoxStyle.Exclamation, "CALENDARIO")
                Exit Function
            Else
                If Not Fecha_Correcta(False, "FECHA", cbFechaNBA.Items(cbFechaNBA.SelectedIndex).nombre, "DMA", 10, "-", True) Then Exit Function
            End If
        Else
            ' For other competition types, the date and time are optional. Only non-empty values
            ' are checked.
            If txtFecha.Text <> "" Then
                If Not Fecha_Correcta(False, "FECHA", txtFecha.Text, "DMA", 10, "-", True) Then Exit Function
            End If
            If txtHora.Text <> "" Then
                If Not Hora_Correcta(txtHora.Text) Then Exit Function
            End If
        End If

        '***************************************
        '**  TENIS 
        If cbFases.Enabled Then
            ' This repeats the phase and puesto rule whenever cbFases is enabled, whatever the
            ' competition type.
            Dim sOrdFase As Object = Trim(txtCodFas.Text)
            If cbFases.SelectedIndex >= 0 Then sOrdFase = cbFases.Items(cbFases.SelectedIndex).indice
            If (sOrdFase = 1 OrElse sOrdFase = 2) AndAlso cbPuesto.SelectedIndex < 0 Then
                MsgBox("DEBE INDICAR EL PUESTO QUE SE JUEGAN EN ESTA FASE", MsgBoxStyle.Exclamation, "")
                Exit Function
            End If
        End If

        ' A stadium is required only when GroupEst is visible. For the sports listed, it is needed
        ' only when both codes are above 0. For any other sport, it is needed when the home code
        ' is above 0. Example: a tennis match with away code 0 passes with no stadium chosen.
        If GroupEst.Visible Then
            If cbEstadios.SelectedIndex < 0 Then
                Select Case CodigoDeporte
                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                        If CInt(txtCodLoc.Text) > 0 And CInt(txtCodVis.Text) > 0 Then
                            MsgBox("DEBE ELEGIR EL " & UCase(GroupEst.Text), MsgBoxStyle.Exclamation, "")
                            Exit Function
                        End If
                    Case Else
                        If CInt(txtCodLoc.Text) > 0 Then
                            MsgBox("DEBE ELEGIR EL " & UCase(GroupEst.Text), MsgBoxStyle.Exclamation, "")
                            Exit Function
                        End If
                End Select
            End If
        End If

        ' This is reached only when no earlier check exited, so False stays the result for every
        ' failure.
        Comprobar_Datos_Entrada = True
    End Function

    Private Sub dgvEquipos_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEquipos.CellContentClick

    End Sub

    ''' <summary>
    ''' Starts a Move drag that carries the index of the row under the pointer. indDGV keeps that
    ''' index, or -1 when the press misses every row, in which case no drag starts. Any exception
    ''' here is ignored without a message.
    ''' </summary>
    Private Sub dgvEquipos_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvEquipos.MouseDown
        Try
            Dim iRowIndex As Integer = dgvEquipos.HitTest(e.X, e.Y).RowIndex
            indDGV = iRowIndex
            If iRowIndex > -1 Then
                dgvEquipos.DoDragDrop(iRowIndex, DragDropEffects.Move)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
