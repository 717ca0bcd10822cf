' Loads match calendar rows over the shared ODBC MySQL connection into DataGridViews and runs
' small queries and updates on the Calendario table. Sacar_Partidos_Calendario builds its SELECT
' from shared module state (iProcedencia, iTipoCompe, CodigoDeporte, iCompe_ACTIVA) plus the
' selected combo items. It then fills one grid row per match and removes already scheduled teams
' from the team grid, updating the shared counters iTotalPartidos and iPartidosReales along the
' way. The smaller routines load a round, check for results, test whether a group exists, rename a
' group and delete a match's referees. Every query error is shown in a MsgBox with the SQL text,
' and the routine then returns early.
Imports System.Data.Odbc

Module Modulos_sql_Calendario

    ''' <summary>
    ''' Each combo's selected item is read late-bound through its indice member, so the items must
    ''' expose it. iTipo is only looked at for league competitions: 1 loads one round, 2 loads every
    ''' round up to the chosen one, and 3 loads the whole league. The header call below must run
    ''' first because the rows added later are addressed by the COL_CAL_* column indexes.
    ''' </summary>
    Public Sub Sacar_Partidos_Calendario(dgvPar As DataGridView, dgvEqu As DataGridView, cbJor As ComboBox, cbFas As ComboBox, cbGru As ComboBox, cbFec As ComboBox, iTipo As Short)
        Dim dt As DataTable
        Dim i As Integer
        Dim k As Integer
        Dim sqltmp As String
        Dim sAux As String
        ' Set to True only for the Davis table opened from the MDI form. Near the end of each row
        ' it picks "Partidos" instead of "Pruebas" for COL_CAL_PRU.
        Dim bSQLJornada As Boolean = False       'Para saber si quiere ir al calendario de JORNADAS
        Dim sTabla As String = ""
        ' The ODBC parameters are positional, so values must be added in exactly the order their
        ' "?" markers are appended to sqltmp.
        Dim lstParametros As New List(Of Object)


        '=================  CARGAR EL CALENDARIO: =================
        '       ***** POR JORNADA o... 

        'Para que no se altere la variable pública es necesario:
        Call Sacar_Partidos_Calendario_Cabeceras(dgvPar)

        Select Case iProcedencia
            Case Is = OPC_FORM_MDI  'El calendario está en Calendario
                '-----------------------------------------
                If iTipoCompe = TIPO_COPADAVIS Then 'Competición DAVIS
                    ' The same SELECT runs against this table. Its columns must match those read
                    ' in the row loop (idCal, CodFase, Grupo, Orden, GSDirecto and so on).
                    sTabla = "CalendarioDavis"
                    bSQLJornada = True
                Else
                    sTabla = "Calendario"
                End If

            Case Is = OPC_FORM_CHILD  'El calendario está en CalendarioSD (Multideporte)
                '---------------------------------------------------------
                sTabla = "Calendario"

        End Select


        ' These are shared counters, reset here and incremented once per returned row. If the
        ' query fails or returns nothing they stay at zero.
        iTotalPartidos = 0
        iPartidosReales = 0


        '+++++++++++++++++++++++++++++++++++++++
        '           Sacar las JORNADAS:
        'SELECT CAL.*, TV.nbTV   FROM `calendario` CAL 
        'LEFT OUTER JOIN Estadios     EST ON EST.idEstadio = CAL.idEstadio 
        'LEFT OUTER JOIN Televisiones TV  ON TV.idTV = CAL.idTV
        '                                AND TV.idClase = 1
        'WHERE idCompe = 669 
        'ORDER BY Jornada, Fecha, Hora, nbLoc
        sqltmp = "SELECT CAL.*"
        ' For the cycling sports the venue name comes from ConceptosDeportes and is aliased
        ' nbEstadio. The row loop therefore reads the same column name for every sport.
        If CodigoDeporte = DEP_CIC_MAS Or CodigoDeporte = DEP_CIC_FEM Then
            sqltmp = sqltmp & ", IFNULL(nbConcepto,'') as nbEstadio "
        Else 'RESTO DE DEPORTES
            sqltmp = sqltmp & ", IFNULL(nbEstadio,'') as nbEstadio "
        End If
        sqltmp = sqltmp & ", IFNULL(nbTV,'') as nbTV"
        sqltmp = sqltmp & " FROM " & sTabla & " as CAL"
        If CodigoDeporte = DEP_CIC_MAS Or CodigoDeporte = DEP_CIC_FEM Then
            ' Only concepts of this sport with idTipo 11 whose idConcepto equals the match's
            ' idEstadio are joined. Being an outer join, a match with no concept still comes back,
            ' with an empty nbEstadio from IFNULL.
            sqltmp = sqltmp & " LEFT OUTER JOIN ConceptosDeportes EST  ON EST.idDeporte = " & Trim(CodigoDeporte)
            sqltmp = sqltmp & "                                       AND EST.idTipo    = 11"
            sqltmp = sqltmp & "                                       AND EST.idConcepto = CAL.idEstadio"
        Else 'RESTO DE DEPORTES
            sqltmp = sqltmp & " LEFT OUTER JOIN Estadios     EST ON EST.idEstadio = CAL.idEstadio"
        End If
        ' The TV class test sits in the ON clause rather than WHERE, so a match whose channel is
        ' of another class is still returned, just with nbTV as an empty string.
        sqltmp = sqltmp & " LEFT OUTER JOIN Televisiones TV  ON TV.idTV = CAL.idTV"
        sqltmp = sqltmp & "                                 AND TV.idClase = " & Trim(TV_CLASE_DIRECTOS)

        ' Every later filter is added with AND after this competition condition.
        sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        Select Case iTipoCompe
            Case Is = TIPO_LIGA
                'Liga
                Select Case iTipo
                    ' In cases 1 and 2, if no round is selected the filter is skipped and every
                    ' round of the competition is loaded. Case 3 never filters.
                    Case Is = 1
                        'Una Jornada concreta
                        If cbJor.SelectedIndex >= 0 Then
                            sqltmp = sqltmp & " AND Jornada = ?"
                            lstParametros.Add(Trim(cbJor.Items(cbJor.SelectedIndex).indice))
                        End If
                    Case Is = 2
                        'Hasta la jornada
                        If cbJor.SelectedIndex >= 0 Then
                            sqltmp = sqltmp & " AND Jornada <= ?"
                            lstParametros.Add(Trim(cbJor.Items(cbJor.SelectedIndex).indice))
                        End If
                    Case Is = 3
                        'Full Liga
                End Select
                sqltmp = sqltmp & " ORDER BY Jornada, Fecha, Hora, nbLoc" 'Principal
            Case TIPO_ETAPAS, TIPO_RANKING
                sqltmp = sqltmp & " ORDER BY Jornada, Fecha, Hora, nbLoc" 'Principal

            Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                'Full Copa
                '       Si la procedencia es de CalendarioSD, además de determinar si son fases de grupos, fase final... 
                '       debemos de comparar que el idCalDavis sea el del ACTIVO,
                '       si hubiera Copa y Davis
                If cbFas.SelectedIndex >= 0 Then
                    sqltmp = sqltmp & " AND CodFase = ?"
                    lstParametros.Add(Trim(cbFas.Items(cbFas.SelectedIndex).indice))
                    If cbJor.SelectedIndex >= 0 Then
                        sqltmp = sqltmp & " AND Jornada = ?"
                        lstParametros.Add(Trim(cbJor.Items(cbJor.SelectedIndex).indice))
                    End If
                    If cbGru.SelectedIndex >= 0 Then
                        ' A numeric group value is matched in two forms. For indice "01", the
                        ' first parameter is "01" and the second is CInt("01") = 1 trimmed to "1",
                        ' giving Grupo = '01' OR Grupo = '1'.
                        If IsNumeric(cbGru.SelectedItem.indice) Then
                            sqltmp = sqltmp & " AND (Grupo = ?"
                            lstParametros.Add(Trim(cbGru.Items(cbGru.SelectedIndex).indice))
                            sqltmp = sqltmp & " OR Grupo = ?)"
                            lstParametros.Add(Trim(CInt(cbGru.Items(cbGru.SelectedIndex).indice)))
                        Else
                            sqltmp = sqltmp & " AND Grupo = ?"
                            lstParametros.Add(Trim(cbGru.Items(cbGru.SelectedIndex).indice))
                        End If
                    End If
                End If

                'Si la procedencia es de CalendariosSD (sqlCalendarioSD):
                Select Case iProcedencia
                    Case OPC_FORM_CHILD  'Multideportes  (Calendarios SD)
                        Select Case iTipoCompe
                            Case TIPO_COPADAVIS  'Competición DAVIS
                                ' This filter is only added for a Davis competition opened from
                                ' the child form. It keeps only rows belonging to the active Davis
                                ' calendar id.
                                sqltmp = sqltmp & " AND idCalDavis = " & Trim(idCal_Davis)
                        End Select
                End Select


                ' CodFase is sorted descending, so higher phase codes come first, and within a
                ' phase the rows follow round and Orden before date and time.
                sqltmp = sqltmp & " ORDER BY CodFase DESC, Jornada, Orden, Fecha, Hora, nbLoc" 'Principal
            Case TIPO_NBA
                '      Primero leoBdd. Jornadas
                '      Segundo Si hay varias Jornadas la misma fecha recorriéndolas
                ' Para sacar los partidos por FECHA y Jornada
                ' Miro si está esa jornada
                'Principal 
                sqltmp = sqltmp & " AND FechaNBA LIKE ?"
                ' A date must be selected in cbFec, because Items(-1) throws here, outside any
                ' Try. The trailing % makes LIKE a prefix match, so every FechaNBA that starts
                ' with the formatted date is returned whatever follows it.
                lstParametros.Add(Formatear_Fechas(cbFec.Items(cbFec.SelectedIndex).indice, "AMD", "A-M-D") & "%")
                sqltmp = sqltmp & " ORDER BY Fecha, Hora, nbLoc" 'Principal
        End Select

        ' The grid is cleared before querying, so it stays empty after a query error or an empty
        ' result.
        dgvPar.Rows.Clear()

        dt = New DataTable
        Try
            Dim da As OdbcDataAdapter = New OdbcDataAdapter(sqltmp, odbcMysql)
            For Each oParametro As Object In lstParametros
                ' ODBC ignores the "?" name and binds by position, following the list order built
                ' above.
                da.SelectCommand.Parameters.AddWithValue("?", oParametro)
            Next
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". " & "Err: " & ex.ToString)

            Exit Sub
        End Try
        ' On an empty result the team grid is left untouched and both counters stay at zero.
        If dt.Rows.Count = 0 Then
            dt = Nothing
            Exit Sub
        End If

        For i = 0 To dt.Rows.Count - 1
            ' iTotalPartidos counts every row, while iPartidosReales counts only rows where both
            ' idLoc and idVis are greater than zero.
            iTotalPartidos += 1

            '************************************************
            ' Si a 0 el idLoc tb es 0. No es un empate
            ' Si a 0 el idLoc NO es 0. Es un empate
            If dt.Rows(i).Item("idLoc") > 0 And dt.Rows(i).Item("idVis") > 0 Then
                iPartidosReales += 1
            End If
            dgvPar.Rows.Add()
            dgvPar.Item(COL_CAL_IDCAL, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idCal")) ' Icono Vacío

            ' The id is kept twice: trimmed in COL_CAL_IDCAL and zero-padded to five digits here,
            ' so 42 becomes "00042".
            dgvPar.Item(COL_CAL_IDCALORI, dgvPar.Rows.Count - 1).Value = String.Format("{0:00000}", dt.Rows(i).Item("idCal"))

            dgvPar.Item(COL_CAL_IDFAS, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("CodFase"))

            dgvPar.Item(COL_CAL_JOR, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Jornada"))

            ' A DBNull Grupo sets neither group column, so COL_CAL_GRU stays empty for that row.
            If IsDBNull(dt.Rows(i).Item("Grupo")) = False Then
                If Trim(dt.Rows(i).Item("Grupo")) <> "" Then
                    dgvPar.Item(COL_CAL_IDGRU, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Grupo"))
                    dgvPar.Item(COL_CAL_GRU, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Grupo"))

                Else
                    ' With an empty Grupo the label is built from the phase letter plus Orden. For
                    ' example, CodFase 2 with Orden 3 gives "S3", CodFase 0 gives an empty label,
                    ' and any unlisted code gives "P" plus Orden.
                    Select Case dt.Rows(i).Item("CodFase")
                        Case Is = 1  'Grupos Campeonato cualquiera ;-)
                            dgvPar.Item(COL_CAL_GRU, dgvPar.Rows.Count - 1).Value = "F" & Trim(dt.Rows(i).Item("Orden"))
                        Case Is = 2  'Semifinal
                            dgvPar.Item(COL_CAL_GRU, dgvPar.Rows.Count - 1).Value = "S" & Trim(dt.Rows(i).Item("Orden"))
                        Case Is = 3  'Cuartos de final
                            dgvPar.Item(COL_CAL_GRU, dgvPar.Rows.Count - 1).Value = "C" & Trim(dt.Rows(i).Item("Orden"))
                        Case Is = 4  'Octavos de final
                            dgvPar.Item(COL_CAL_GRU, dgvPar.Rows.Count - 1).Value = "O" & Trim(dt.Rows(i).Item("Orden"))
                        Case Is = 0  'Final
                            dgvPar.Item(COL_CAL_GRU, dgvPar.Rows.Count - 1).Value = ""
                        Case Else
                            dgvPar.Item(COL_CAL_GRU, dgvPar.Rows.Count - 1).Value = "P" & Trim(dt.Rows(i).Item("Orden"))
                    End Select
                End If
            End If

            dgvPar.Item(COL_CAL_LOC, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbLoc"))
            dgvPar.Item(COL_CAL_VIS, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbVis"))

            ' LOC1/VIS1 keep only the first name. Just below, LOC/VIS get the second name appended
            ' when idLoc2/idVis2 is positive, e.g. "Ana" and "Eva" become "Ana # Eva".
            dgvPar.Item(COL_CAL_LOC1, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbLoc"))
            dgvPar.Item(COL_CAL_VIS1, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbVis"))

            If dt.Rows(i).Item("idLoc2") > 0 Then dgvPar.Item(COL_CAL_LOC, dgvPar.Rows.Count - 1).Value += " # " & Trim(dt.Rows(i).Item("nbLoc2"))
            If dt.Rows(i).Item("idVis2") > 0 Then dgvPar.Item(COL_CAL_VIS, dgvPar.Rows.Count - 1).Value += " # " & Trim(dt.Rows(i).Item("nbVis2"))

            dgvPar.Item(COL_CAL_IDLOC, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idLoc"))
            dgvPar.Item(COL_CAL_IDVIS, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idVis"))

            ' The stored date is converted from the "AMD" layout to "D-M-A" for display. An empty
            ' Fecha leaves the date cell blank, and so does an empty Hora for the time cell.
            If Trim(dt.Rows(i).Item("Fecha")) <> "" Then dgvPar.Item(COL_CAL_FEC, dgvPar.Rows.Count - 1).Value = Formatear_Fechas(dt.Rows(i).Item("Fecha"), "AMD", "D-M-A")
            If Trim(dt.Rows(i).Item("Hora")) <> "" Then dgvPar.Item(COL_CAL_HOR, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Hora"))
            dgvPar.Item(COL_CAL_IDTV, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idTV"))
            ' An idTV of 0 always shows blank, even if the join returned a name.
            If dt.Rows(i).Item("idTV") = 0 Then
                dgvPar.Item(COL_CAL_TV, dgvPar.Rows.Count - 1).Value = ""
            Else
                dgvPar.Item(COL_CAL_TV, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbTV"))
            End If
            dgvPar.Item(COL_CAL_CAM, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbEstadio"))
            dgvPar.Item(COL_CAL_IDCAM, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idEstadio"))

            '--------------------------  ARBITROS     ----------------------------------------------
            Get_Arbitros_Partido(dt.Rows(i).Item("idCal"))
            ' Get_Arbitros_Partido refills the shared Datos_Arbitros array for this idCal. Its
            ' four slots are read straight after the call, before the next row's call overwrites
            ' them.
            dgvPar.Item(COL_CAL_ARB, dgvPar.Rows.Count - 1).Value = Datos_Arbitros(0).nbArbitro
            dgvPar.Item(COL_CAL_ARB1, dgvPar.Rows.Count - 1).Value = Datos_Arbitros(1).nbArbitro
            dgvPar.Item(COL_CAL_ARB2, dgvPar.Rows.Count - 1).Value = Datos_Arbitros(2).nbArbitro
            dgvPar.Item(COL_CAL_ARB3, dgvPar.Rows.Count - 1).Value = Datos_Arbitros(3).nbArbitro

            dgvPar.Item(COL_CAL_IDARB, dgvPar.Rows.Count - 1).Value = Trim(Datos_Arbitros(0).idArbitro)   'CalendarioArbitros.orden = 1
            dgvPar.Item(COL_CAL_IDARB1, dgvPar.Rows.Count - 1).Value = Trim(Datos_Arbitros(1).idArbitro)   'CalendarioArbitros.orden = 2
            dgvPar.Item(COL_CAL_IDARB2, dgvPar.Rows.Count - 1).Value = Trim(Datos_Arbitros(2).idArbitro)   'CalendarioArbitros.orden = 3
            dgvPar.Item(COL_CAL_IDARB3, dgvPar.Rows.Count - 1).Value = Trim(Datos_Arbitros(3).idArbitro)   'CalendarioArbitros.orden = 4
            '-------------------------------------------------------------------------------------------

            Select Case dt.Rows(i).Item("GSDirecto")
                Case Is = 0             'NO retransmito
                    dgvPar.Item(COL_CAL_DTO, dgvPar.Rows.Count - 1).Value = "NO"
                Case Is = 1             'SI retransmito GARBETO
                    dgvPar.Item(COL_CAL_DTO, dgvPar.Rows.Count - 1).Value = "SI GARBETO"
                Case Is = 2             'SI pero otros
                    dgvPar.Item(COL_CAL_DTO, dgvPar.Rows.Count - 1).Value = "si opta"
                Case Is = 3             'SI retransmito GARBETO + Narración
                    dgvPar.Item(COL_CAL_DTO, dgvPar.Rows.Count - 1).Value = "SI GARBETO + Narración"
            End Select
            ' GSDirecto values outside 0 to 3 leave the text cell empty, but the numeric code is
            ' still stored here.
            dgvPar.Item(COL_CAL_IDDTO, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("GSDirecto"))

            ' idEstado is used directly as an index into Array_Estados, so it must fall within
            ' that array's bounds.
            dgvPar.Item(COL_CAL_EST, dgvPar.Rows.Count - 1).Value = Array_Estados(dt.Rows(i).Item("idEstado"))
            dgvPar.Item(COL_CAL_IDEST, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idEstado"))
            ' The score is shown as local-visitor, so ResLoc 2 and ResVis 1 display as "2-1".
            dgvPar.Item(COL_CAL_GOLES, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("ResLoc")) & "-" & Trim(dt.Rows(i).Item("ResVis"))

            dgvPar.Item(COL_CAL_PAISL, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("PaisLoc"))
            dgvPar.Item(COL_CAL_PAISL1, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("PaisLoc"))
            dgvPar.Item(COL_CAL_PAISV, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("PaisVis"))
            dgvPar.Item(COL_CAL_PAISV1, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("PaisVis"))

            ' The country columns follow the same " # " pattern as the names, e.g. "ESP # FRA".
            ' PAISL1/PAISV1 keep only the first country.
            If Trim(dt.Rows(i).Item("PaisLoc2")) <> "" Then dgvPar.Item(COL_CAL_PAISL, dgvPar.Rows.Count - 1).Value += " # " & Trim(dt.Rows(i).Item("PaisLoc2"))
            If Trim(dt.Rows(i).Item("PaisVis2")) <> "" Then dgvPar.Item(COL_CAL_PAISV, dgvPar.Rows.Count - 1).Value += " # " & Trim(dt.Rows(i).Item("PaisVis2"))

            dgvPar.Item(COL_CAL_ENV, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Enviado"))
            dgvPar.Item(COL_CAL_ORD, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Orden"))
            dgvPar.Item(COL_CAL_PTO, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("PuestoFinal"))


            '=============== idCalendario Garbeto Sport Visión Concatenado ===========================================
            If dt.Rows(i).Item("GSDirecto") > 0 Then
                ' The combined match code is built only when GSDirecto is greater than zero.
                ' Otherwise the cell stays empty.
                dgvPar.Item(COL_CAL_IDPOP, dgvPar.Rows.Count - 1).Value = GetCodigoPartido(
                            iCompe_ACTIVA,
                            CodigoDeporte,
                            Trim(dt.Rows(i).Item("CodFase")),
                            Trim(dt.Rows(i).Item("Jornada")),
                            Trim(dt.Rows(i).Item("idLoc")),
                            Trim(dt.Rows(i).Item("idVis")),
                            Trim(dt.Rows(i).Item("IdCal")))   'Ver Módulo

            End If
            dgvPar.Item(COL_CAL_IDCALOP, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("IdCalOpta"))
            dgvPar.Item(COL_CAL_IDCALSDAPI, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("IdCalSDAPI"))

            dgvPar.Item(COL_CAL_NOMPAR, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("NombrePartido"))

            ' This shows "Partidos" only for the Davis table under the MDI form and "Pruebas"
            ' everywhere else.
            If bSQLJornada = True Then
                dgvPar.Item(COL_CAL_PRU, dgvPar.Rows.Count - 1).Value = "Partidos"
            Else
                dgvPar.Item(COL_CAL_PRU, dgvPar.Rows.Count - 1).Value = "Pruebas"
            End If


            '=============================== D A V I S ==========================================
            Select Case CodigoDeporte
                ' Only these sports copy the second player's ids. A DBNull id becomes an empty
                ' string, and the second countries are copied only when not null. For every other
                ' sport the IDLOC2/IDVIS2 cells are never set.
                Case Is = DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX 'Dobles
                    If Not IsDBNull(dt.Rows(i).Item("idLoc2")) Then
                        dgvPar.Item(COL_CAL_IDLOC2, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idLoc2"))
                    Else
                        dgvPar.Item(COL_CAL_IDLOC2, dgvPar.Rows.Count - 1).Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("idVis2")) Then
                        dgvPar.Item(COL_CAL_IDVIS2, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idVis2"))
                    Else
                        dgvPar.Item(COL_CAL_IDVIS2, dgvPar.Rows.Count - 1).Value = ""
                    End If

                    dgvPar.Item(COL_CAL_LOC2, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbLoc2"))
                    dgvPar.Item(COL_CAL_VIS2, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbVis2"))

                    If IsDBNull(dt.Rows(i).Item("PaisLoc2")) = False Then
                        dgvPar.Item(COL_CAL_PAISL2, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("PaisLoc2"))
                    End If
                    If IsDBNull(dt.Rows(i).Item("PaisVis2")) = False Then
                        dgvPar.Item(COL_CAL_PAISV2, dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("PaisVis2"))
                    End If

            End Select

            ' Under the MDI form, the sports in the first two lists jump to the next row with
            ' Continue For. Their teams are therefore never removed from the team grid below.
            Select Case iProcedencia
                Case Is = OPC_FORM_MDI 'STATSports
                    Select CodigoDeporte
                        Case Is = DEP_BAD_MAS, DEP_TENISMESA_MAS, DEP_BAD_FEM, DEP_TENISMESA_FEM, DEP_BAD_MIX, DEP_TENISMESA_MIX  'Dobles 
                            Continue For
                        Case Is = DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_RALLY, DEP_DAKAR
                            '------------------------- Pruebas Internas en Calendario --------------------------
                            sqltmp = "SELECT * FROM CalendarioPruebas"
                            sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                            sqltmp = sqltmp & "   AND idCal = " & Trim(dt.Rows(i).Item("idCal"))
                            Dim dt3 As DataTable = New DataTable
                            Try
                                Dim da3 As OdbcDataAdapter = New OdbcDataAdapter(sqltmp, Modulos_Connection_String_odbc.odbcMysql)
                                da3.Fill(dt3)
                                da3.Dispose()
                            Catch ex As Exception
                                MsgBox(", sqltmp = " & sqltmp & ". " & "Err: " & ex.ToString)

                                ' Leaving here keeps the rows already added and the counters as
                                ' they stand, so the grid ends up partly filled.
                                Exit Sub
                            End Try

                            sAux = ""
                            For k = 0 To dt3.Rows.Count - 1
                                ' The comma is added before every id except the first, so the list
                                ' has no leading or trailing separator.
                                If Trim(sAux) <> "" Then
                                    sAux &= ","
                                End If
                                sAux &= Trim(dt3.Rows(k).Item("idPrueba"))
                            Next
                            dt3 = Nothing
                            dgvPar.Item(COL_CAL_IDCALPRU, dgvPar.Rows.Count - 1).Value = sAux
                            Continue For
                        Case Else
                    End Select
            End Select

            '========================== ELIMINO los equipos Participantes  =========================
            Select Case iProcedencia
                ' Each team already playing in this match is removed from dgvEqu. A row is removed
                ' only when its COL_EQU_COD equals the local or visitor id just written, and each
                ' loop removes at most one row before leaving.
                Case Is = OPC_FORM_MDI  'STATSports
                    Dim iLoc As Short
                    Dim iVis As Short
                    For iLoc = 0 To dgvEqu.RowCount - 1
                        If dgvEqu.Item(COL_EQU_COD, iLoc).Value = dgvPar.Item(COL_CAL_IDLOC, dgvPar.Rows.Count - 1).Value Then
                            dgvEqu.Rows.RemoveAt(iLoc)
                            Exit For
                        End If
                    Next
                    For iVis = 0 To dgvEqu.RowCount - 1
                        If dgvEqu.Item(COL_EQU_COD, iVis).Value = dgvPar.Item(COL_CAL_IDVIS, dgvPar.Rows.Count - 1).Value Then
                            dgvEqu.Rows.RemoveAt(iVis)
                            Exit For
                        End If
                    Next
                    For iLoc = 0 To dgvEqu.RowCount - 1
                        ' The second-player ids are only compared when the cell holds a value. For
                        ' sports outside the doubles list that cell was never set, so these loops
                        ' remove nothing.
                        If dgvPar.Item(COL_CAL_IDLOC2, dgvPar.Rows.Count - 1).Value <> Nothing Then
                            If dgvEqu.Item(COL_EQU_COD, iLoc).Value = dgvPar.Item(COL_CAL_IDLOC2, dgvPar.Rows.Count - 1).Value Then
                                dgvEqu.Rows.RemoveAt(iLoc)
                                Exit For
                            End If
                        End If
                    Next
                    For iVis = 0 To dgvEqu.RowCount - 1
                        If dgvPar.Item(COL_CAL_IDVIS2, dgvPar.Rows.Count - 1).Value <> Nothing Then
                            If dgvEqu.Item(COL_EQU_COD, iVis).Value = dgvPar.Item(COL_CAL_IDVIS2, dgvPar.Rows.Count - 1).Value Then
                                dgvEqu.Rows.RemoveAt(iVis)
                                Exit For
                            End If
                        End If
                    Next

                    'ELIMINORáPIDO
                    Select Case CodigoDeporte
                        ' For doubles sports the team grid can also hold a pair under a composite
                        ' code "id1 # id2". For example, local ids 12 and 34 remove the row whose
                        ' code is "12 # 34".
                        Case Is = DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX  'Dobles
                            Dim j As Short
                            Dim jj As Short
                            For j = 0 To dgvEqu.RowCount - 1
                                If dgvEqu.Item(COL_EQU_COD, j).Value.ToString = dgvPar.Item(COL_CAL_IDLOC, dgvPar.Rows.Count - 1).Value + " # " + dgvPar.Item(COL_CAL_IDLOC2, dgvPar.Rows.Count - 1).Value Then
                                    dgvEqu.Rows.RemoveAt(j)
                                    Exit For
                                End If
                            Next
                            For jj = 0 To dgvEqu.RowCount - 1
                                If dgvEqu.Item(COL_EQU_COD, jj).Value.ToString = dgvPar.Item(COL_CAL_IDVIS, dgvPar.Rows.Count - 1).Value + " # " + dgvPar.Item(COL_CAL_IDVIS2, dgvPar.Rows.Count - 1).Value Then
                                    dgvEqu.Rows.RemoveAt(jj)
                                    Exit For
                                End If
                            Next
                    End Select
            End Select
            '===================================================================================================
        Next
        dt = Nothing
        ' The team grid is repainted once after all removals, not once per row.
        dgvEqu.Refresh()
        If dgvPar.RowCount > 0 Then
            ' Clears the selection that the first cell gets by default after loading.
            dgvPar.Item(0, 0).Selected = False 'Para que me resalte y lo vea CLAROOO
        End If
    End Sub
    '===============================================================================================
    '=================  CARGAR EL CALENDARIO POR JORNADA: =================
    Public Sub Sacar_Partidos_Calendario_Jornada(dgvPar As DataGridView, idCompe As Integer, iJor As Short)
        '=================  CARGAR EL CALENDARIO POR JORNADA: =================
        Dim dt As DataTable
        Dim i As Integer
        Dim sqltmp As String

        ' The grid's columns are addressed by name (Jornada, nbLoc, nbVis, idLoc, idVis, idCal,
        ' CodFase, Grupo), so it must define all of them. It is cleared first, so a failed or
        ' empty query leaves it empty.
        dgvPar.Rows.Clear()

        'SQL
        sqltmp = "SELECT * FROM Calendario"
        sqltmp = sqltmp & " WHERE idCompe = " & Trim(idCompe)
        ' An iJor of zero or less skips the round filter and loads every round of the competition.
        ' Rows are ordered by idCal.
        If iJor > 0 Then sqltmp = sqltmp & " AND Jornada = " & Trim(iJor)
        sqltmp = sqltmp & " ORDER BY idCal"

        dt = New DataTable
        Try
            Dim da As OdbcDataAdapter = New OdbcDataAdapter(sqltmp, odbcMysql)
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". " & "Err: " & ex.ToString)

            Exit Sub
        End Try
        If dt.Rows.Count = 0 Then
            dt = Nothing
            Exit Sub
        End If

        For i = 0 To dt.Rows.Count - 1
            dgvPar.Rows.Add()
            dgvPar.Item("Jornada", dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Jornada"))
            dgvPar.Item("nbLoc", dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbLoc"))
            dgvPar.Item("nbVis", dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbVis"))
            dgvPar.Item("idLoc", dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idLoc"))
            dgvPar.Item("idVis", dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idVis"))
            dgvPar.Item("idCal", dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("idCal"))
            dgvPar.Item("CodFase", dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("CodFase"))
            dgvPar.Item("Grupo", dgvPar.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Grupo"))
        Next
        dt = Nothing
        If dgvPar.RowCount > 0 Then
            dgvPar.Item(0, 0).Selected = False 'Para que me resalte y lo vea CLAROOO
        End If
    End Sub
    '===============================================================================================
    Public Function Comprobar_Calendario_Sin_Resultados(iCom As Integer) As Boolean
        'Obviamente si no hay ninguno devuelve True
        Dim bRes As Boolean = True
        '=================  Comprobar que NO HAY RESULTADOS: =================
        Dim dt As DataTable
        ' Returns True when no match of the competition has an idEstado other than 0. If the query
        ' fails, the jump to Salir skips the check and the initial True is returned.
        Dim sqltmp As String

        'SQL
        sqltmp = "SELECT * FROM Calendario"
        sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCom)
        sqltmp = sqltmp & "   AND idEstado <> 0"

        dt = New DataTable
        Try
            Dim da As OdbcDataAdapter = New OdbcDataAdapter(sqltmp, odbcMysql)
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". " & "Err: " & ex.ToString)
            GoTo Salir
        End Try
        If dt.Rows.Count > 0 Then
            bRes = False
        End If

        dt = Nothing
Salir:
        Return bRes
    End Function
    '===============================================================================================
    Public Function YaExisteGrupoNuevo(idCompe As Integer, sGrupo As String) As Boolean
        'Comprueba si ya existe ese GRUPO que queremos poner
        Dim bRes As Boolean = True
        '=================  CARGAR EL CALENDARIO: =================
        Dim dt As DataTable
        ' COUNT(*) always yields exactly one row, so the result is False only when that count is
        ' 0. On a query error the initial True is returned.
        Dim sqltmp As String

        'SQL
        sqltmp = "SELECT COUNT(*) FROM Calendario"
        sqltmp = sqltmp & " WHERE idCompe = " & Trim(idCompe)
        sqltmp = sqltmp & " AND Grupo = ?"

        dt = New DataTable
        Try
            Dim da As OdbcDataAdapter = New OdbcDataAdapter(sqltmp, odbcMysql)
            ' A Nothing group is sent as an empty string, so it is checked against rows whose
            ' Grupo is ''.
            da.SelectCommand.Parameters.AddWithValue("?", If(sGrupo, ""))
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". " & "Err: " & ex.ToString)
            GoTo Salir
        End Try
        If dt.Rows.Count > 0 Then
            If dt.Rows(0).Item(0) = 0 Then
                bRes = False
            Else
                bRes = True
            End If
        Else
            bRes = False
        End If

        dt = Nothing
Salir:
        Return bRes
    End Function
    '-------------------------------------------------------------------
    Public Sub CambiarNombreGrupo(idCompe As Integer, sGrupoOld As String, sGrupoNew As String)
        ' Renames the group on every match of the competition that currently has sGrupoOld.
        ' Nothing is returned, and a failure is only shown in a MsgBox.
        Dim sqlCmd As String

        sqlCmd = "UPDATE  Calendario SET Grupo=?"
        sqlCmd = sqlCmd & " WHERE idCompe = " & Trim(idCompe)
        sqlCmd = sqlCmd & " AND Grupo = ?"

        Try
            Dim MICONSULTA As OdbcCommand = New OdbcCommand(sqlCmd, odbcMysql)
            ' The new name is added first because its "?" comes before the WHERE clause's "?". A
            ' Nothing name on either side is sent as an empty string.
            MICONSULTA.Parameters.AddWithValue("?", If(sGrupoNew, ""))
            MICONSULTA.Parameters.AddWithValue("?", If(sGrupoOld, ""))
            MICONSULTA.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " & Trim(sqlCmd) & ", Err: " & ex.ToString)

        End Try
    End Sub
    '-------------------------------------------------------------------
    Public Sub BorrarArbitrosDeUnPartido(idCompe As Integer, idCal As Integer)
        ' Deletes every referee row of one match in the given competition. Failures are only
        ' reported through the MsgBox.
        Dim sqlCmd As String

        sqlCmd = "DELETE FROM CalendarioArbitros"
        sqlCmd = sqlCmd & " WHERE idCompe = " & Trim(idCompe)
        sqlCmd = sqlCmd & "   AND idCal   = " & Trim(idCal)

        Try
            Dim MICONSULTA As OdbcCommand = New OdbcCommand(sqlCmd, odbcMysql)
            MICONSULTA.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " & Trim(sqlCmd) & ", Err: " & ex.ToString)

        End Try
    End Sub

End Module
