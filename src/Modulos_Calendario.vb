' Reads and writes calendar data over the shared ODBC connection odbcMysql and lays out the
' DataGridView and ComboBox controls that show it. Sub-events of a calendar entry are built from
' CalendarioPruebasPlantilla rows, whose Orden and SumarDias give their order and day offset, and
' Sacar_Hora_Prueba supplies their Hora; Modificar_Calendario_Pruebas later moves their Fecha.
' Match search and bulk state change build the same team, rival, date and state filter, and
' iTipoCompe picks the table. Most routines read globals such as iCompe_ACTIVA,
' iCompeUnico_ACTIVA, CodigoDeporte and iTipoCompe, so those must be set before a call. Query
' errors are shown in a MsgBox and the routine stops, and writes already made stay in place.
Imports System.Data.Odbc

Module Modulos_Calendario

    ''' <summary>
    ''' For each template row of iCompeUnico_ACTIVA, looks up the CalendarioPruebas row with the
    ''' same idPruebaUnico for wRow's idCal and updates it, or inserts one if none exists, so a
    ''' second run refreshes rows rather than duplicating them. wRow must supply idCal, Jornada and
    ''' Fecha. iCompe goes into the INSERT and to Sacar_Hora_Prueba, while the lookup and the UPDATE
    ''' filter on iCompe_ACTIVA. Each row is written on its own, so a failure part-way leaves the
    ''' earlier rows saved.
    ''' </summary>
    Public Sub Grabar_Calendario_Pruebas_Auto(wRow As DataRow, iCompe As Integer)
        Dim dt As DataTable
        Dim dt1 As DataTable
        Dim i As Integer
        Dim sSql As String
        Dim sFec As String
        Dim iid As Integer

        ' Template rows come in Orden, then idPruebaUnico order, which is also the order of the
        ' writes. Rows with idPruebaUnico 0 are left out.
        sSql = "SELECT * FROM CalendarioPruebasPlantilla"
        sSql = sSql + " WHERE idCompeUnico = " + Trim(iCompeUnico_ACTIVA)
        sSql = sSql + "   AND idPruebaUnico <> 0"
        sSql = sSql + " ORDER BY Orden, idPruebaUnico"

        dt = New DataTable
        Try
            Dim da As New OdbcDataAdapter(sSql, odbcMysql)
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
            Exit Sub
        End Try
        For i = 0 To dt.Rows.Count - 1
            ' An existing sub-event is identified by idCompe, idCal and idPruebaUnico together.
            ' Any row found makes this an UPDATE instead of an INSERT.
            sSql = "SELECT * FROM CalendarioPruebas"
            sSql = sSql + " WHERE idCompe       = " + Trim(iCompe_ACTIVA)
            sSql = sSql + "   AND idCal         = " + Trim(wRow.Item("idCal"))
            sSql = sSql + "   AND idPruebaUnico = " + Trim(dt.Rows(i).Item("idPruebaUnico"))

            dt1 = New DataTable
            Try
                Dim da As New OdbcDataAdapter(sSql, odbcMysql)
                da.Fill(dt1)
                da.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
                Exit Sub
            End Try

            If dt1.Rows.Count > 0 Then
                sSql = "UPDATE CalendarioPruebas  SET "
                iid = dt1.Rows(0).Item("idPrueba")
                ' Names go in as ODBC placeholders, while numbers and the formatted date are
                ' written straight into the SQL text.
                sSql = sSql + "nbPrueba=?"
                sSql = sSql + ",abrPrueba=?"
                sSql = sSql + ",Jornada=" & Trim(wRow.Item("Jornada"))
                sSql = sSql + ",Orden=" & Trim(dt.Rows(i).Item("Orden"))
                ' Fecha is read as eight characters: year at 1-4, month at 5-6, day at 7-8.
                ' SumarDias is added to the day and DateSerial carries any overflow, e.g. day 30
                ' plus 3 in a 30-day month gives day 3 of the next month. An empty Fecha leaves
                ' the stored Fecha untouched on update.
                If Trim(wRow.Item("Fecha")) <> "" Then
                    sFec = Trim(DateSerial(CShort(Mid(wRow.Item("Fecha"), 1, 4)), CShort(Mid(wRow.Item("Fecha"), 5, 2)), CShort(Mid(wRow.Item("Fecha"), 7, 2)) + dt.Rows(i).Item("SumarDias")))
                    ' Trim turns the Date into its short-date string, which goes to
                    ' Formatear_Fechas with the "D/M/A" and "AMD" layout codes.
                    sSql = sSql + ",Fecha='" & Trim(Formatear_Fechas(sFec, "D/M/A", "AMD")) & "'"
                End If
                ' Only sub-events whose idPruebaUnico has an absolute value above 100 get a Hora.
                ' It is copied from the anchor sub-event of the same Jornada through
                ' Sacar_Hora_Prueba, so -105 and 105 qualify and 21 does not.
                If (Math.Abs(dt.Rows(i).Item("idPruebaUnico"))) > 100 Then
                    sSql = sSql + ",Hora='" & Trim(Sacar_Hora_Prueba(iCompe, wRow.Item("Jornada"), iDivisionCompe)) & "'"
                End If

                sSql = sSql + " WHERE idCompe       = " + Trim(iCompe_ACTIVA)
                sSql = sSql + "   AND idCal         = " + Trim(wRow.Item("idCal"))
                sSql = sSql + "   AND idPruebaUnico = " + Trim(dt.Rows(i).Item("idPruebaUnico"))
            Else 'INSERT
                sSql = "INSERT INTO CalendarioPruebas ("
                ' The INSERT takes its idPrueba from Sacar_Maximo_id_Tabla_Calendario, and
                ' idEstado always starts at 0.
                iid = Sacar_Maximo_id_Tabla_Calendario("CalendarioPruebas", "idPrueba", iCompe)
                sSql = sSql + "idCompe"
                sSql = sSql + ",idCal"
                sSql = sSql + ",idEstado"
                sSql = sSql + ",idPruebaUnico"
                sSql = sSql + ",idPrueba"
                sSql = sSql + ",nbPrueba"
                sSql = sSql + ",abrPrueba"
                sSql = sSql + ",Jornada"
                sSql = sSql + ",Orden"
                sSql = sSql + ",Fecha"
                sSql = sSql + ",Hora"
                sSql = sSql + ") VALUES ("
                sSql = sSql + Trim(iCompe)
                sSql = sSql + "," + Trim(wRow.Item("idcal"))
                sSql = sSql + ",0"
                sSql = sSql + "," + Trim(dt.Rows(i).Item("idPruebaUnico"))
                sSql = sSql + "," + Trim(iid)
                sSql = sSql + ",?"
                sSql = sSql + ",?"
                sSql = sSql + "," + Trim(wRow.Item("Jornada"))
                sSql = sSql + "," + Trim(dt.Rows(i).Item("Orden"))
                ' On insert, an empty Fecha or a non-qualifying idPruebaUnico is written as an
                ' empty string. This keeps the VALUES list at eleven entries, matching the eleven
                ' columns named above.
                If Trim(wRow.Item("Fecha")) <> "" Then
                    sFec = Trim(DateSerial(CShort(Mid(wRow.Item("Fecha"), 1, 4)), CShort(Mid(wRow.Item("Fecha"), 5, 2)), CShort(Mid(wRow.Item("Fecha"), 7, 2)) + dt.Rows(i).Item("SumarDias")))
                    sSql = sSql + ",'" + Trim(Formatear_Fechas(sFec, "D/M/A", "AMD")) & "'"
                Else
                    sSql = sSql + ",''"
                End If
                If (Math.Abs(dt.Rows(i).Item("idPruebaUnico"))) > 100 Then
                    sSql = sSql + ",'" + Trim(Sacar_Hora_Prueba(iCompe, wRow.Item("Jornada"), iDivisionCompe)) + "'"
                Else
                    sSql = sSql + ",''"
                End If
                sSql = sSql + ")"
            End If
            dt1 = Nothing
            Try
                ' OdbcCommand ignores parameter names and binds by order, so @nbPrueba fills the
                ' first '?' and @abrPrueba the second. Both the UPDATE and the INSERT therefore
                ' place nbPrueba's placeholder first.
                Dim cmd As New OdbcCommand(sSql, odbcMysql)
                cmd.Parameters.AddWithValue("@nbPrueba", Trim(dt.Rows(i).Item("nbPrueba")))
                cmd.Parameters.AddWithValue("@abrPrueba", Trim(dt.Rows(i).Item("abrPrueba")))
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " + Trim(sSql) + ", Err: " + ex.ToString())
                Exit Sub
            End Try
        Next i
        dt = Nothing

    End Sub

    ''' <summary>
    ''' Moves the Fecha of existing sub-events of one calendar entry, using a rule chosen by
    ''' CodigoDeporte. Sports not listed fall through with no change. wRow must hold idCal and
    ''' Fecha, and also idCompe for the first group.
    ''' </summary>
    Public Sub Modificar_Calendario_Pruebas(wRow As DataRow)
        Dim sFec As String
        Dim i As Integer
        Dim dt As DataTable
        Dim sSql As String

        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                ' For DEP_CIC_MAS, DEP_CIC_FEM, DEP_RALLY and DEP_DAKAR, every sub-event of the
                ' entry with idPruebaUnico not 0 gets wRow's Fecha unchanged, bound as one
                ' parameter. This filter uses wRow's idCompe, not iCompe_ACTIVA.
                sSql = "UPDATE CalendarioPruebas"
                sSql = sSql + " SET Fecha  = ?"

                sSql = sSql + " WHERE idCompe = " & Trim(wRow.Item("idCompe"))
                sSql = sSql + "   AND idCal   = " & Trim(wRow.Item("idCal"))
                sSql = sSql + "   AND idPruebaUnico <> 0"
                Try
                    Dim cmd As New OdbcCommand(sSql, odbcMysql)
                    cmd.Parameters.AddWithValue("@Fecha", Trim(wRow.Item("Fecha")))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " + Trim(sSql) + ", Err: " + ex.ToString())
                End Try
            Case DEP_MOT, DEP_AUT
                ' For DEP_MOT and DEP_AUT, each template row's SumarDias is applied again to
                ' wRow's Fecha, so every sub-event keeps its day offset from the entry's new date.
                ' A template row with no matching CalendarioPruebas row updates nothing.
                sSql = "SELECT * FROM CalendarioPruebasPlantilla"
                sSql = sSql + " WHERE idCompeUnico = " + Trim(iCompeUnico_ACTIVA)
                sSql = sSql + " ORDER BY Orden"

                dt = New DataTable
                Try
                    Dim da As New OdbcDataAdapter(sSql, odbcMysql)
                    da.Fill(dt)
                    da.Dispose()
                Catch ex As Exception
                    MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
                    Exit Sub
                End Try
                For i = 0 To dt.Rows.Count - 1
                    sSql = "UPDATE CalendarioPruebas SET "
                    ' Fecha must hold eight digits in year-month-day order. Unlike
                    ' Grabar_Calendario_Pruebas_Auto there is no empty check here, and this line
                    ' sits outside the Try.
                    sFec = Trim(DateSerial(CShort(Mid(wRow.Item("Fecha"), 1, 4)), CShort(Mid(wRow.Item("Fecha"), 5, 2)), CShort(Mid(wRow.Item("Fecha"), 7, 2)) + dt.Rows(i).Item("SumarDias")))
                    sSql = sSql + "Fecha='" & Trim(Formatear_Fechas(sFec, "D/M/A", "AMD")) & "'"
                    sSql = sSql + " WHERE idCompe       = " + Trim(iCompe_ACTIVA)
                    sSql = sSql + "   AND idCal         = " + Trim(wRow.Item("idCal"))
                    sSql = sSql + "   AND idPruebaUnico = " + Trim(dt.Rows(i).Item("idPruebaUnico"))
                    Try
                        Dim cmd As New OdbcCommand(sSql, odbcMysql)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("sql = " + Trim(sSql) + ", Err: " + ex.ToString())
                        Exit Sub
                    End Try
                Next i
                dt = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' Returns the Hora of the anchor sub-event for idCompe iCom and Jornada iJor. That is the row
    ''' with ABS(idPruebaUnico) 21 when iDiv is 10, and the row with ABS 1 otherwise. When several
    ''' rows match, the first one returned is used. With no match, or when the query fails, the
    ''' result stays the empty string set first.
    ''' </summary>
    Public Function Sacar_Hora_Prueba(iCom As Integer, iJor As Short, iDiv As Short) As String
        Dim sSql As String
        Dim dt As DataTable

        Sacar_Hora_Prueba = ""

        sSql = "SELECT * FROM CalendarioPruebas"
        sSql = sSql + " WHERE idCompe       = " + Trim(iCom)
        sSql = sSql + "   AND Jornada       = " + Trim(iJor)
        Select Case iDiv
            Case 10
                sSql = sSql + "   AND ABS(idPruebaUnico) = 21" 'Primera prueba + Reto
            Case Else
                sSql = sSql + "   AND ABS(idPruebaUnico) = 1" 'Primera prueba
        End Select
        dt = New DataTable
        Try
            Dim da As New OdbcDataAdapter(sSql, odbcMysql)
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
            Exit Function
        End Try
        If dt.Rows.Count > 0 Then
            Sacar_Hora_Prueba = dt.Rows(0).Item("Hora")
        End If
        dt = Nothing

    End Function

    ''' <summary>
    ''' Refills dgvCalendario with the matches selected by Preparar_Sentencia_sql for the same
    ''' filters, one grid row per match, then adapts the Fase and Grupo columns to the result. An
    ''' empty result only shows a message. sFec is a day-month-year string with dashes, or empty for
    ''' no date filter.
    ''' </summary>
    Public Sub Buscar_Partidos(iEqu As Integer, iTipo As Integer, iRival As Integer, dgvCalendario As DataGridView, sFec As String, iEstado As Short)
        Dim dt As DataTable, dt1 As DataTable
        Dim i As Integer
        Dim j As Integer
        Dim sSql As String

        sSql = Preparar_Sentencia_sql(iEqu, iTipo, iRival, sFec, iEstado)

        dgvCalendario.Rows.Clear()
        dt = New DataTable
        Try
            Dim da As New OdbcDataAdapter(sSql, odbcMysql)
            ' The Fecha placeholder exists only when Preparar_Sentencia_sql saw a non-empty sFec.
            ' The same Trim(sFec) <> "" test here keeps the parameter count equal to the
            ' placeholder count.
            If Trim(sFec) <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@Fecha", Formatear_Fechas(sFec, "D-M-A", "AMD"))
            End If
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
            Exit Sub
        End Try
        For i = 0 To dt.Rows.Count - 1
            ' Rows.Add appends at the end, so Rows.Count - 1 addresses the row just added in every
            ' cell write below.
            dgvCalendario.Rows.Add()
            dgvCalendario.Item(COL_CAL_BUS_LOC, dgvCalendario.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbLoc"))
            dgvCalendario.Item(COL_CAL_BUS_VIS, dgvCalendario.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("nbVis"))

            ' A result is shown only for idEstado 7, here and in the child rows below.
            If (dt.Rows(i).Item("idEstado") = 7) Then
                dgvCalendario.Item(COL_CAL_BUS_RES, dgvCalendario.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("ResLoc")) + "-" + Trim(dt.Rows(i).Item("ResVis"))
            End If
            ' Fecha is shown only when it is neither DBNull nor blank, converted from the AMD
            ' layout to D-M-A by Formatear_Fechas.
            If Not IsDBNull(dt.Rows(i).Item("Fecha")) Then
                If Trim(dt.Rows(i).Item("Fecha")) <> "" Then
                    dgvCalendario.Item(COL_CAL_BUS_FEC, dgvCalendario.Rows.Count - 1).Value = Formatear_Fechas(dt.Rows(i).Item("Fecha"), "AMD", "D-M-A")
                End If
            End If
            ' Group and phase cells are filled only for CodFase above 0. Array_Titulos_Fases is
            ' indexed directly by CodFase, so every such code must be a valid index into it.
            If (dt.Rows(i).Item("CodFase") > 0) Then
                dgvCalendario.Item(COL_CAL_BUS_GRU, dgvCalendario.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Grupo"))
                dgvCalendario.Item(COL_CAL_BUS_FAS, dgvCalendario.Rows.Count - 1).Value = Trim(Array_Titulos_Fases(dt.Rows(i).Item("CodFase")))
            End If
            dgvCalendario.Item(COL_CAL_BUS_JOR, dgvCalendario.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Jornada"))
            If Not IsDBNull(dt.Rows(i).Item("Orden")) Then
                dgvCalendario.Item(COL_CAL_BUS_ORD, dgvCalendario.Rows.Count - 1).Value = Trim(dt.Rows(i).Item("Orden"))
            End If
            ' Array_Estados is indexed directly by idEstado, so every stored state must be a valid
            ' index into it.
            dgvCalendario.Item(COL_CAL_BUS_EST, dgvCalendario.Rows.Count - 1).Value = Array_Estados(dt.Rows(i).Item("idEstado"))

            ' For TIPO_COPADAVIS the main query reads CalendarioDavis. Each of its rows is tinted
            ' LemonChiffon and followed by the Calendario rows whose idCalDavis equals its IdCal.
            ' Those child rows get only teams, result and date.
            Select Case iTipoCompe
                Case TIPO_COPADAVIS
                    dgvCalendario.Rows(dgvCalendario.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LemonChiffon
                    sSql = "SELECT * FROM Calendario"
                    sSql = sSql + " WHERE idCompe = " + Trim(iCompe_ACTIVA)
                    sSql = sSql + "   AND idCalDavis = " + Trim(dt.Rows(i).Item("IdCal"))
                    dt1 = New DataTable
                    Try
                        Dim da As New OdbcDataAdapter(sSql, odbcMysql)
                        da.Fill(dt1)
                        da.Dispose()
                    Catch ex As Exception
                        MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
                        Exit Sub
                    End Try
                    For j = 0 To dt1.Rows.Count - 1
                        dgvCalendario.Rows.Add()
                        dgvCalendario.Item(COL_CAL_BUS_LOC, dgvCalendario.Rows.Count - 1).Value = Trim(dt1.Rows(j).Item("nbLoc"))
                        dgvCalendario.Item(COL_CAL_BUS_VIS, dgvCalendario.Rows.Count - 1).Value = Trim(dt1.Rows(j).Item("nbVis"))
                        If (dt1.Rows(j).Item("idEstado") = 7) Then
                            dgvCalendario.Item(COL_CAL_BUS_RES, dgvCalendario.Rows.Count - 1).Value = Trim(dt1.Rows(j).Item("ResLoc")) + "-" + Trim(dt1.Rows(j).Item("ResVis"))
                        End If
                        If Not IsDBNull(dt1.Rows(j).Item("Fecha")) Then
                            If Trim(dt1.Rows(j).Item("Fecha")) <> "" Then
                                dgvCalendario.Item(COL_CAL_BUS_FEC, dgvCalendario.Rows.Count - 1).Value = Formatear_Fechas(dt1.Rows(j).Item("Fecha"), "AMD", "D-M-A")
                            End If
                        End If

                    Next j
                    dt1 = Nothing
            End Select
        Next i
        dt = Nothing

        If dgvCalendario.Rows.Count > 0 Then
            ' The column layout follows only the first grid row. A non-empty phase there shows
            ' Fase and Grupo and sets Local and Visitante to 200; otherwise Fase and Grupo are
            ' hidden and both widen to 290. A cell left unset for CodFase 0 compares equal to an
            ' empty string in this test.
            If dgvCalendario.Item(COL_CAL_BUS_FAS, 0).Value <> "" Then
                dgvCalendario.Columns(COL_CAL_BUS_FAS).Visible = True
                dgvCalendario.Columns(COL_CAL_BUS_GRU).Visible = True
                dgvCalendario.Columns(COL_CAL_BUS_LOC).Width = 200
                dgvCalendario.Columns(COL_CAL_BUS_VIS).Width = 200
            Else
                dgvCalendario.Columns(COL_CAL_BUS_FAS).Visible = False
                dgvCalendario.Columns(COL_CAL_BUS_GRU).Visible = False
                dgvCalendario.Columns(COL_CAL_BUS_LOC).Width = 290
                dgvCalendario.Columns(COL_CAL_BUS_VIS).Width = 290
            End If
            ' Unselects the top-left cell so no match shows as highlighted after the refill.
            dgvCalendario.Item(0, 0).Selected = False
        Else
            MsgBox("NO SE HA ENCONTRADO NINGÚN PARTIDO CON LOS CRITERIOS DE BÚSQUEDA SELECCIONADOS", MsgBoxStyle.Information, "")
        End If

    End Sub

    ''' <summary>
    ''' Sets idEstado to iEstadoNew on every row that Preparar_Sentencia_sql would select for the
    ''' same filters, in a single UPDATE. The WHERE text is built by the same steps as there and has
    ''' to stay in step with it. With iEqu 0, an empty sFec and iEstado -1, every row of
    ''' iCompe_ACTIVA is changed. The closing message appears only when the UPDATE ran without
    ''' error.
    ''' </summary>
    Public Sub Anular_Partidos(iEqu As Integer, iTipo As Integer, iRival As Integer, dgvCalendario As DataGridView, sFec As String, iEstado As Short, iEstadoNew As Short)
        Dim sSql As String

        sSql = "UPDATE Calendario"

        Select Case iTipoCompe
            Case TIPO_COPADAVIS
                sSql = "UPDATE CalendarioDavis"
        End Select
        sSql = sSql + " SET idEstado=" + Trim(iEstadoNew)
        sSql = sSql + " WHERE idCompe = " + Trim(iCompe_ACTIVA)
        ' iEqu 0 turns off all team filtering. iTipo 0 matches the team on either side, 1 only as
        ' idLoc and 2 only as idVis; any other iTipo adds no team filter. iRival 0 means any
        ' opponent.
        If (iEqu <> 0) Then
            Select Case iTipo
                Case 0
                    Select Case iRival
                        Case 0
                            sSql = sSql + " AND   (idLoc     = " + Trim(iEqu)
                            sSql = sSql + "    OR  idVis = " + Trim(iEqu)
                            sSql = sSql + ")"
                        Case Else
                            ' With a rival and iTipo 0, both pairings match. For example, iEqu 5
                            ' and iRival 9 give (idLoc = 5 AND idVis = 9) OR (idLoc = 9 AND idVis
                            ' = 5).
                            sSql = sSql + " AND   ((idLoc     = " + Trim(iEqu)
                            sSql = sSql + "   AND   idVis = " + Trim(iRival)
                            sSql = sSql + ")"
                            'Partidos entre los dos
                            sSql = sSql + "    OR (idLoc     = " + Trim(iRival)
                            sSql = sSql + "   AND  idVis = " + Trim(iEqu)
                            sSql = sSql + "))"
                    End Select
                Case 1
                    Select Case iRival
                        Case 0
                            sSql = sSql + " AND idLoc = " + Trim(iEqu)
                        Case Else
                            sSql = sSql + " AND idLoc = " + Trim(iEqu)
                            sSql = sSql + " AND idVis = " + Trim(iRival)
                    End Select
                Case 2
                    Select Case iRival
                        Case 0
                            sSql = sSql + " AND idVis = " + Trim(iEqu)
                        Case Else
                            sSql = sSql + " AND idVis = " + Trim(iEqu)
                            sSql = sSql + " AND idLoc = " + Trim(iRival)
                    End Select
            End Select
        End If
        ' The date is bound to this placeholder after Formatear_Fechas turns the D-M-A input into
        ' the AMD layout. The same condition guards both steps, so placeholder and parameter
        ' always pair up.
        If Trim(sFec) <> "" Then
            sSql = sSql + "   AND Fecha     = ?"
        End If
        ' iEstado -1 means any current state. Any other value limits the change to rows in that
        ' state, e.g. iEstado 0 with iEstadoNew 7 moves only rows now at 0.
        If iEstado <> -1 Then
            sSql = sSql + "     AND idEstado = " + Trim(iEstado)
        End If

        Try
            Dim cmd As New OdbcCommand(sSql, odbcMysql)
            If Trim(sFec) <> "" Then
                cmd.Parameters.AddWithValue("@Fecha", Formatear_Fechas(sFec, "D-M-A", "AMD"))
            End If
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " + Trim(sSql) + ", Err: " + ex.ToString())
            Exit Sub
        End Try

        MsgBox("FIN DEL PROCESO")


    End Sub

    ''' <summary>
    ''' Builds the SELECT for Buscar_Partidos without running it. The table is Calendario, or
    ''' CalendarioDavis for TIPO_COPADAVIS, limited to iCompe_ACTIVA and then narrowed by team,
    ''' rival, date and state as in Anular_Partidos. When sFec is non-empty the text holds one
    ''' placeholder that the caller must bind.
    ''' </summary>
    Public Function Preparar_Sentencia_sql(iEqu As Integer, iTipo As Integer, iRival As Integer, sFec As String, iEstado As Short) As String
        Dim sSql As String

        sSql = "SELECT * FROM Calendario"

        Select Case iTipoCompe
            Case TIPO_COPADAVIS
                sSql = "SELECT * FROM CalendarioDavis"
        End Select

        sSql = sSql + " WHERE idCompe = " + Trim(iCompe_ACTIVA)
        ' For example, iEqu 5 with iTipo 1 and iRival 0 adds only idLoc = 5. With iRival 9 it adds
        ' idLoc = 5 AND idVis = 9, and iTipo 2 swaps the two columns.
        If (iEqu <> 0) Then
            Select Case iTipo
                Case 0
                    Select Case iRival
                        Case 0
                            sSql = sSql + " AND   (idLoc     = " + Trim(iEqu)
                            sSql = sSql + "    OR  idVis = " + Trim(iEqu)
                            sSql = sSql + ")"
                        Case Else
                            sSql = sSql + " AND   ((idLoc     = " + Trim(iEqu)
                            sSql = sSql + "   AND   idVis = " + Trim(iRival)
                            sSql = sSql + ")"
                            'Partidos entre los dos
                            sSql = sSql + "    OR (idLoc     = " + Trim(iRival)
                            sSql = sSql + "   AND  idVis = " + Trim(iEqu)
                            sSql = sSql + "))"
                    End Select
                Case 1
                    Select Case iRival
                        Case 0
                            sSql = sSql + " AND idLoc = " + Trim(iEqu)
                        Case Else
                            sSql = sSql + " AND idLoc = " + Trim(iEqu)
                            sSql = sSql + " AND idVis = " + Trim(iRival)
                    End Select
                Case 2
                    Select Case iRival
                        Case 0
                            sSql = sSql + " AND idVis = " + Trim(iEqu)
                        Case Else
                            sSql = sSql + " AND idVis = " + Trim(iEqu)
                            sSql = sSql + " AND idLoc = " + Trim(iRival)
                    End Select
            End Select
        End If
        If Trim(sFec) <> "" Then
            sSql = sSql + "   AND Fecha     = ?"
        End If
        If iEstado <> -1 Then
            sSql = sSql + "     AND idEstado = " + Trim(iEstado)
        End If
        ' Rows come out with the highest CodFase first, then by Grupo, Jornada, Fecha and nbLoc.
        sSql = sSql + " ORDER BY CodFase DESC, Grupo, Jornada, Fecha, nbLoc"
        Preparar_Sentencia_sql = sSql

    End Function

    ''' <summary>
    ''' Builds a text code from iCom and the numeric values of sFas, sJor, sCodLoc, sCodVis and
    ''' sIdCal, with the layout chosen by iDep. Blank strings count as 0, and non-numeric text makes
    ''' CInt throw.
    ''' </summary>
    Public Function GetCodigoPartido(iCom As Long, iDep As Integer, sFas As String, sJor As String, sCodLoc As String, sCodVis As String, sIdCal As String) As String
        Dim sCodPartido As String
        Dim sCP As String
        Dim codequ1 As Integer
        Dim codequ2 As Integer
        Dim idCal As Integer
        Dim iJor As Integer
        Dim iFase As Integer

        If Trim(sJor) = "" Then
            iJor = 0
        Else
            iJor = CInt(sJor)
        End If
        If Trim(sFas) = "" Then
            iFase = 0
        Else
            iFase = CInt(sFas)
        End If

        If Trim(sCodLoc) = "" Then
            codequ1 = 0
        Else
            codequ1 = CInt(sCodLoc)
        End If
        If Trim(sCodVis) = "" Then
            codequ2 = 0
        Else
            codequ2 = CInt(sCodVis)
        End If
        If Trim(sIdCal) = "" Then
            idCal = 0
        Else
            idCal = CInt(sIdCal)
        End If

        sCodPartido = ""

        ' A negative team code on either side gives an empty result for every iDep, even for
        ' layouts that never print the team codes.
        If codequ1 >= 0 AndAlso codequ2 >= 0 Then
            Select Case iDep
                Case DEP_FUT_MAS, DEP_FUT_FEM 'Futbol
                    sCP = "POP_"
                    ' For example, iCom 123, phase 2, jornada 5 and teams 17 and 4 give
                    ' POP_00123_02_05_00017_00004. The padded formats only set a minimum width, so
                    ' 123456 prints with all six digits.
                    sCP = sCP + String.Format("{0:00000}", iCom) + "_" + String.Format("{0:00}", iFase) + "_" + String.Format("{0:00}", iJor) + "_" + String.Format("{0:00000}", codequ1) + "_" + String.Format("{0:00000}", codequ2)
                Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM
                    sCP = "POB_"
                    ' Only iCom and the jornada are used, e.g. POB_00123_05, so all entries of one
                    ' jornada share the same code.
                    sCP = sCP + String.Format("{0:00000}", iCom) + "_" + String.Format("{0:00}", iJor)
                Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                    sCP = "POB_"
                    ' idCal takes the place of the two team codes, e.g. POB_00123_02_05_00042 for
                    ' idCal 42.
                    sCP = sCP + String.Format("{0:00000}", iCom) + "_" + String.Format("{0:00}", iFase) + "_" + String.Format("{0:00}", iJor) + "_" + String.Format("{0:00000}", idCal)
                Case Else
                    ' Any other iDep uses the same pieces as the DEP_FUT layout, but with the POB_
                    ' prefix.
                    sCP = "POB_"
                    sCP = sCP + String.Format("{0:00000}", iCom) + "_" + String.Format("{0:00}", iFase) + "_" + String.Format("{0:00}", iJor) + "_" + String.Format("{0:00000}", codequ1) + "_" + String.Format("{0:00000}", codequ2)
            End Select
            sCodPartido = sCP
        End If

        GetCodigoPartido = sCodPartido

    End Function

    ''' <summary>
    ''' Prepares a grid whose columns already exist for display only. It clears the rows, hides row
    ''' headers and blocks user adds, deletes, column reordering and edits. Every column is centred
    ''' except COL_EQU_NOM, and COL_EQU_CHK is narrowed to 40 and hidden.
    ''' </summary>
    Public Sub Cargar_Deportistas_DataGrid_Cabeceras(dataGrid As DataGridView)
        'Cabeceras

        dataGrid.Rows.Clear()

        dataGrid.RowHeadersVisible = False
        dataGrid.AllowUserToAddRows = False
        dataGrid.AllowUserToDeleteRows = False
        dataGrid.AllowUserToOrderColumns = False
        dataGrid.ReadOnly = True

        Dim i As Short
        ' On a grid with no columns the upper bound is -1, so the loop does nothing.
        For i = 0 To CShort((dataGrid.ColumnCount - 1))
            dataGrid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next i
        dataGrid.Columns(COL_EQU_NOM).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dataGrid.Columns(COL_EQU_CHK).Width = 40
        dataGrid.Columns(COL_EQU_CHK).Visible = False

        Select Case Nivel_Usuario
            Case 99, 1000
                For i = 6 To 10
                Next i
        End Select

    End Sub

    ''' <summary>
    ''' Does the same display setup as Cargar_Deportistas_DataGrid_Cabeceras, with three
    ''' differences: rows are kept, column 1 is left-aligned by index instead of COL_EQU_NOM, and no
    ''' checkbox column is touched. Skipping Rows.Clear matters on a grid with a DataSource set,
    ''' where Rows.Clear throws.
    ''' </summary>
    Public Sub Cargar_Deportistas_DataGrid_Cabeceras_DataSet(dataGrid As DataGridView)

        'Cabeceras

        dataGrid.RowHeadersVisible = False
        dataGrid.AllowUserToAddRows = False
        dataGrid.AllowUserToDeleteRows = False
        dataGrid.AllowUserToOrderColumns = False
        dataGrid.ReadOnly = True

        Dim i As Short
        For i = 0 To CShort((dataGrid.ColumnCount - 1))
            dataGrid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next i
        dataGrid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Select Case Nivel_Usuario
            Case 99, 1000
                For i = 6 To 10
                Next i
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the full calendar grid. It removes the columns an earlier call created and adds
    ''' COL_CAL_NUM_COLUMNAS + 1 columns named c0, c1 and so on. It then sets headers and widths,
    ''' and shows or hides columns by CodigoDeporte, Nivel_Usuario, iProcedencia and iTipoCompe.
    ''' Cells are then addressed by the COL_CAL_* indexes.
    ''' </summary>
    Public Sub Sacar_Partidos_Calendario_Cabeceras(dataGrid As DataGridView)
        'Cabeceras Datagrid con los partidos del Calendario y con todas las columnas para poder cargar los datos.

        Dim ColumnaBoton(COL_CAL_NUM_COLUMNAS) As DataGridViewColumn
        Dim i As Short, j As Short

        If dataGrid.ColumnCount > 0 Then
            'Borramos las columnas existentes
            For j = 0 To CShort(dataGrid.ColumnCount - 1)
                dataGrid.Columns.Remove("c" & Trim(j))
            Next j
        End If
        dataGrid.RowHeadersVisible = False
        dataGrid.AllowUserToAddRows = False
        dataGrid.AllowUserToDeleteRows = False
        dataGrid.AllowUserToOrderColumns = False

        ' The array was declared with upper bound COL_CAL_NUM_COLUMNAS, so it holds
        ' COL_CAL_NUM_COLUMNAS + 1 slots, and every slot is filled here. Only COL_CAL_PRU becomes
        ' a DataGridViewButtonColumn; all the others are text columns.
        For i = 0 To COL_CAL_NUM_COLUMNAS
            If i = COL_CAL_PRU Then
                ColumnaBoton(i) = New DataGridViewButtonColumn
            Else
                ColumnaBoton(i) = New DataGridViewTextBoxColumn
            End If
            ColumnaBoton(i).Name = "c" & Trim(i)
            ColumnaBoton(i).Width = 100
        Next i
        dataGrid.Columns.AddRange(ColumnaBoton)

        ' Headers are set by COL_CAL_* index, so each of those constants must lie between 0 and
        ' COL_CAL_NUM_COLUMNAS.
        dataGrid.Columns(COL_CAL_JOR).HeaderText = "Jor."
        dataGrid.Columns(COL_CAL_GRU).HeaderText = "Gru."
        dataGrid.Columns(COL_CAL_LOC).HeaderText = "Local"
        dataGrid.Columns(COL_CAL_VIS).HeaderText = "Visitante"
        dataGrid.Columns(COL_CAL_FEC).HeaderText = "Fecha"
        dataGrid.Columns(COL_CAL_HOR).HeaderText = "Hora"
        dataGrid.Columns(COL_CAL_TV).HeaderText = "TV"
        dataGrid.Columns(COL_CAL_CAM).HeaderText = "Estadio"
        dataGrid.Columns(COL_CAL_ARB).HeaderText = "Árbitro"
        dataGrid.Columns(COL_CAL_PRU).HeaderText = "Calendario"
        dataGrid.Columns(COL_CAL_EST).HeaderText = "Estado"
        dataGrid.Columns(COL_CAL_IDEST).HeaderText = "id Estado"
        dataGrid.Columns(COL_CAL_GOLES).HeaderText = "Resultado"
        dataGrid.Columns(COL_CAL_ARB1).HeaderText = "Árbitro1"
        dataGrid.Columns(COL_CAL_ARB2).HeaderText = "Árbitro2"
        dataGrid.Columns(COL_CAL_ARB3).HeaderText = "Árbitro3"
        dataGrid.Columns(COL_CAL_IDCAL).HeaderText = "id CAL"
        dataGrid.Columns(COL_CAL_IDLOC).HeaderText = "id Loc"
        dataGrid.Columns(COL_CAL_IDVIS).HeaderText = "id Vis"
        dataGrid.Columns(COL_CAL_IDLOC2).HeaderText = "id Loc2"
        dataGrid.Columns(COL_CAL_IDVIS2).HeaderText = "id Vis2"
        dataGrid.Columns(COL_CAL_IDTV).HeaderText = "id TV"
        dataGrid.Columns(COL_CAL_IDCAM).HeaderText = "id Estadio"
        dataGrid.Columns(COL_CAL_IDARB).HeaderText = "id Árbitro"
        dataGrid.Columns(COL_CAL_IDARB1).HeaderText = "id Árb1"
        dataGrid.Columns(COL_CAL_IDARB2).HeaderText = "id Árb2"
        dataGrid.Columns(COL_CAL_IDARB3).HeaderText = "id Árb3"
        dataGrid.Columns(COL_CAL_PAISL).HeaderText = "Pais Loc"
        dataGrid.Columns(COL_CAL_PAISV).HeaderText = "Pais Vis"
        dataGrid.Columns(COL_CAL_PAISL2).HeaderText = "Pais Loc2"
        dataGrid.Columns(COL_CAL_PAISV2).HeaderText = "Pais Vis2"
        dataGrid.Columns(COL_CAL_DTO).HeaderText = "Directo"
        dataGrid.Columns(COL_CAL_PTO).HeaderText = "Puesto"
        dataGrid.Columns(COL_CAL_ENV).HeaderText = "Enviado"
        dataGrid.Columns(COL_CAL_ORD).HeaderText = "Orden"
        dataGrid.Columns(COL_CAL_IDGRU).HeaderText = "Grupo"
        dataGrid.Columns(COL_CAL_IDFAS).HeaderText = "Fase"
        dataGrid.Columns(COL_CAL_IDPOP).HeaderText = "xml Directo"
        dataGrid.Columns(COL_CAL_IDDTO).HeaderText = "id Directo"
        dataGrid.Columns(COL_CAL_IDCALOP).HeaderText = "idCal Opta"
        dataGrid.Columns(COL_CAL_IDCALORI).HeaderText = "idCal original"
        dataGrid.Columns(COL_CAL_IDCALSDAPI).HeaderText = "idCal SDAPI"

        dataGrid.Columns(COL_CAL_JOR).Width = 30
        dataGrid.Columns(COL_CAL_GRU).Width = 30
        dataGrid.Columns(COL_CAL_FEC).Width = 70
        dataGrid.Columns(COL_CAL_HOR).Width = 40
        dataGrid.Columns(COL_CAL_EST).Width = 70
        dataGrid.Columns(COL_CAL_DTO).Width = 70

        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                dataGrid.Columns(COL_CAL_LOC).Width = 300
        End Select

        ' Referee columns are hidden for the DEP_TENIS, DEP_BAD, DEP_BOX, DEP_JUD and DEP_PADEL
        ' codes listed, and left as they are for every other code.
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                dataGrid.Columns(COL_CAL_ARB).Visible = False
                dataGrid.Columns(COL_CAL_ARB1).Visible = False
                dataGrid.Columns(COL_CAL_ARB2).Visible = False
                dataGrid.Columns(COL_CAL_ARB3).Visible = False
            Case Else
        End Select

        ' COL_CAL_PRU is always shown for DEP_MOT, DEP_AUT and DEP_RALLY. For DEP_CIC_MAS,
        ' DEP_CIC_FEM and DEP_DAKAR it is shown only when Nivel_Usuario is 99 or 1000. For any
        ' other code it is shown only when iProcedencia is OPC_FORM_MDI and iTipoCompe is
        ' TIPO_COPADAVIS. Visitante is hidden for the first two groups.
        Select Case CodigoDeporte
            Case DEP_MOT, DEP_AUT, DEP_RALLY
                dataGrid.Columns(COL_CAL_PRU).Visible = True
                dataGrid.Columns(COL_CAL_VIS).Visible = False
            Case DEP_CIC_MAS, DEP_CIC_FEM, DEP_DAKAR
                dataGrid.Columns(COL_CAL_PRU).Visible = False
                Select Case Nivel_Usuario
                    Case 99, 1000
                        dataGrid.Columns(COL_CAL_PRU).Visible = True
                End Select
                dataGrid.Columns(COL_CAL_VIS).Visible = False
            Case Else
                dataGrid.Columns(COL_CAL_PRU).Visible = False
                Select Case iProcedencia
                    Case OPC_FORM_MDI 'Administrador clubes
                        Select Case iTipoCompe
                            Case TIPO_COPADAVIS
                                ' Para los golfistas introducir la Puntuacion final si lo han enviado 
                                '   o lo están dando por finalizado para no sacarlo
                                ' Para los clubs meter a SI si lo han enviado para que no puedan modificar,
                                '   pero si se puede borrar una prueba individual, meter a NO
                                dataGrid.Columns(COL_CAL_PRU).Visible = True
                        End Select
                End Select
        End Select

        ' Jornada, Grupo, Local and Visitante take the header background. Freezing COL_CAL_VIS
        ' also freezes every column displayed to its left, so these stay in view while scrolling
        ' sideways.
        dataGrid.Columns(COL_CAL_JOR).DefaultCellStyle.BackColor = dataGrid.ColumnHeadersDefaultCellStyle.BackColor
        dataGrid.Columns(COL_CAL_GRU).DefaultCellStyle.BackColor = dataGrid.ColumnHeadersDefaultCellStyle.BackColor
        dataGrid.Columns(COL_CAL_LOC).DefaultCellStyle.BackColor = dataGrid.ColumnHeadersDefaultCellStyle.BackColor
        dataGrid.Columns(COL_CAL_VIS).DefaultCellStyle.BackColor = dataGrid.ColumnHeadersDefaultCellStyle.BackColor

        dataGrid.Columns(COL_CAL_VIS).Frozen = True

    End Sub

    ''' <summary>
    ''' Rebuilds a read-only grid of 71 unsortable text columns, c0 to c70. Some are then renamed,
    ''' e.g. column 1 to nbLoc and 13 to idCal, so they can be addressed by those names, while the
    ''' rest keep their cN names. Only columns 1 to 3 are widened to 200.
    ''' </summary>
    Public Sub Sacar_Partidos_Calendario_Jornada_Cabeceras(dataGrid As DataGridView)
        'Cabeceras Datagrid con los partidos del Calendario y los datos de los equipos 
        'Local y Visitante sin más información

        Dim ColumnaBoton(70) As DataGridViewColumn
        Dim i As Short, j As Short

        If dataGrid.ColumnCount > 0 Then
            'Borramos las columnas existentes
            For j = CShort((dataGrid.ColumnCount - 1)) To 0 Step -1
                Try
                    dataGrid.Columns.Remove(dataGrid.Columns(j).Name)
                Catch ex As Exception

                End Try
            Next j
        End If
        dataGrid.RowHeadersVisible = False
        dataGrid.AllowUserToAddRows = False
        dataGrid.AllowUserToDeleteRows = False
        dataGrid.AllowUserToOrderColumns = False
        dataGrid.ReadOnly = True

        ' ColumnaBoton was declared with upper bound 70, so 71 columns are created.
        For i = 0 To 70
            ColumnaBoton(i) = New DataGridViewTextBoxColumn
            ColumnaBoton(i).Name = "c" & Trim(i)
            ColumnaBoton(i).Width = 100
            ColumnaBoton(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i
        dataGrid.Columns.AddRange(ColumnaBoton)

        dataGrid.Columns(0).Name = "Jornada"
        dataGrid.Columns(1).Name = "nbLoc"
        dataGrid.Columns(2).Name = "nbVis"
        dataGrid.Columns(3).Name = "nbEstadio"
        dataGrid.Columns(4).Name = "PaisLoc"
        dataGrid.Columns(5).Name = "PaisVis"
        dataGrid.Columns(6).Name = "CodFase"
        dataGrid.Columns(7).Name = "Grupo"
        dataGrid.Columns(11).Name = "idLoc"
        dataGrid.Columns(12).Name = "idVis"
        dataGrid.Columns(13).Name = "idCal"
        dataGrid.Columns(14).Name = "idEstadio"
        dataGrid.Columns(21).Name = "idEqvLoc"
        dataGrid.Columns(22).Name = "idEqvVis"

        dataGrid.Columns(0).HeaderText = "Jornada"
        dataGrid.Columns(1).HeaderText = "Local"
        dataGrid.Columns(2).HeaderText = "Visitante"
        dataGrid.Columns(6).HeaderText = "CodFase"
        dataGrid.Columns(7).HeaderText = "Grupo"
        dataGrid.Columns(13).HeaderText = "id CAL"
        dataGrid.Columns(11).HeaderText = "id Loc"
        dataGrid.Columns(12).HeaderText = "id Vis"
        dataGrid.Columns(21).HeaderText = "eq Loc"
        dataGrid.Columns(22).HeaderText = "eq Vis"

        dataGrid.Columns(0).Width = 100
        dataGrid.Columns(1).Width = 200
        dataGrid.Columns(2).Width = 200
        dataGrid.Columns(3).Width = 200


    End Sub

    ''' <summary>
    ''' Adds four columns: codFase, Grupo, Jornada and Fecha. The grid is editable, but the first
    ''' three are read-only, so only Fecha can be typed into, and its header asks for dd-mm-aaaa. No
    ''' columns are removed first, so calling this on a grid that already has columns adds four
    ''' more.
    ''' </summary>
    Public Sub Sacar_Partidos_Calendario_Fechas_Jornada_Cabeceras(dataGrid As DataGridView)
        'Cabeceras Datagrid con los partidos del Calendario y los datos de los equipos 
        'Local y Visitante sin más información

        Dim ColumnaBoton(3) As DataGridViewColumn
        Dim i As Short

        dataGrid.RowHeadersVisible = False
        dataGrid.AllowUserToAddRows = False
        dataGrid.AllowUserToDeleteRows = False
        dataGrid.AllowUserToOrderColumns = False
        dataGrid.ReadOnly = False

        For i = 0 To 3
            ColumnaBoton(i) = New DataGridViewTextBoxColumn
            ColumnaBoton(i).Name = "c" & Trim(i)
            ColumnaBoton(i).Width = 100
        Next i
        dataGrid.Columns.AddRange(ColumnaBoton)

        dataGrid.Columns(0).Name = "codFase"
        dataGrid.Columns(1).Name = "Grupo"
        dataGrid.Columns(2).Name = "Jornada"
        dataGrid.Columns(3).Name = "Fecha"

        dataGrid.Columns(0).HeaderText = "codFase"
        dataGrid.Columns(1).HeaderText = "Grupo"
        dataGrid.Columns(2).HeaderText = "Jornada"
        dataGrid.Columns(3).HeaderText = "Fecha (dd-mm-aaaa)"

        dataGrid.Columns(0).Width = 200
        dataGrid.Columns(1).Width = 100
        dataGrid.Columns(2).Width = 100
        dataGrid.Columns(3).Width = 200

        dataGrid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGrid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGrid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGrid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dataGrid.Columns(0).ReadOnly = True
        dataGrid.Columns(1).ReadOnly = True
        dataGrid.Columns(2).ReadOnly = True


    End Sub

    ''' <summary>
    ''' Fills the jornada, phase, group and date combos for the current iTipoCompe and enables only
    ''' the ones that apply. With no phase selected it just lists the phases; a later call with a
    ''' phase selected fills that phase's jornadas and groups. Returns that phase's TFases, -1 when
    ''' no phase row was read, or 0 if a query fails, because the function exits before its result
    ''' is set.
    ''' </summary>
    Public Function Cargar_Combos_Jornadas_Fases_Grupos(cbJor As ComboBox, cbFas As ComboBox, cbGru As ComboBox, cbFec As ComboBox) As Short

        Dim tLetras(110) As String
        Dim tNumeros(110) As String
        Dim g As Short
        Dim Inicio As Integer
        Dim i As Integer
        Dim sSql As String
        Dim dt As DataTable
        Dim j As Integer
        Dim iFase As Integer, iGrupo As Integer
        Dim oGrupo As Object

        iFase = -1

        g = 0

        Select Case iTipoCompe
            Case TIPO_LIGA, TIPO_ETAPAS, TIPO_RANKING
                cbJor.Enabled = True
                cbFas.Enabled = False
                cbGru.Enabled = False
                cbFec.Enabled = False
                Select Case CodigoDeporte
                    ' For DEP_CIC_MAS, DEP_CIC_FEM and DEP_DAKAR the jornada list starts at 0,
                    ' otherwise at 1, and it runs up to iJornadasCompe.
                    Case DEP_CIC_MAS, DEP_CIC_FEM, DEP_DAKAR
                        'Voleibol, Baloncesto y Tenis de mesa
                        Inicio = 0
                    Case Else
                        Inicio = 1
                End Select
                cbJor.Items.Clear()
                For j = Inicio To iJornadasCompe
                    cbJor.Items.Add(New addLista(Trim(j), j, 0))
                Next j
            Case TIPO_NBA
                cbJor.Enabled = False
                cbFas.Enabled = False
                cbGru.Enabled = False
                cbFec.Enabled = True
                Dim dIni As String
                Dim dFin As String
                Dim scanDate As String
                ' The date range comes from the FechaInicio and FechaFin cells of row iRowCompe in
                ' frmCalendario.dgvCompe, each an eight-character year-month-day string. The first
                ' item shows that string as day-month-year with dashes.
                dIni = Trim(frmCalendario.dgvCompe.Item("FechaInicio", iRowCompe).Value)
                dFin = Trim(frmCalendario.dgvCompe.Item("FechaFin", iRowCompe).Value)
                scanDate = dIni

                cbFec.Items.Add(New addListaChar(Mid(scanDate, 7, 2) + "-" + Mid(scanDate, 5, 2) + "-" + Mid(scanDate, 1, 4), scanDate))
                While scanDate <> dFin 'Hasta la última Fecha
                    ' DateSerial adds one day, rolling over month and year. The Mid offsets then
                    ' read the Date's string form as day at 1-2, month at 4-5 and year at 7-10, a
                    ' dd/mm/yyyy layout, and turn scanDate back into year-month-day. The loop
                    ' stops only when scanDate equals dFin exactly, so dFin must be a
                    ' year-month-day string on or after dIni.
                    scanDate = Trim(DateSerial(CType(Mid(scanDate, 1, 4), Short), CType(Mid(scanDate, 5, 2), Short), CType(Mid(scanDate, 7, 2), Short) + 1))
                    cbFec.Items.Add(New addListaChar(Mid(scanDate, 1, 2) + "-" + Mid(scanDate, 4, 2) + "-" + Mid(scanDate, 7, 4), (Mid(scanDate, 7, 4) + Mid(scanDate, 4, 2) + Mid(scanDate, 1, 2))))
                    scanDate = (Mid(scanDate, 7, 4) + Mid(scanDate, 4, 2) + Mid(scanDate, 1, 2))
                End While
            Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                cbJor.Enabled = True
                cbFas.Enabled = True
                cbGru.Enabled = False
                cbFec.Enabled = False
                ' With no phase selected, the phases of iCompe_ACTIVA are listed with the highest
                ' CodFase first and titles from Array_Titulos_Fases, and iFase stays -1.
                If cbFas.SelectedIndex < 0 Then
                    ' Jornadas
                    cbFas.Items.Clear()
                    sSql = "SELECT * FROM  CompeticionesFases"
                    sSql = sSql + " WHERE idCompe = " + Trim(iCompe_ACTIVA)
                    sSql = sSql + " ORDER BY CodFase DESC"
                    dt = New DataTable
                    Try
                        Dim da1 As New OdbcDataAdapter(sSql, odbcMysql)
                        da1.Fill(dt)
                        da1.Dispose()
                    Catch ex As Exception
                        MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
                        Exit Function
                    End Try
                    For i = 0 To dt.Rows.Count - 1
                        cbFas.Items.Add(New addLista(Trim(Array_Titulos_Fases(dt.Rows(i).Item("CodFase"))), dt.Rows(i).Item("CodFase"), dt.Rows(i).Item("TFases")))
                    Next i
                    dt = Nothing
                Else
                    sSql = "SELECT * FROM CompeticionesFases"
                    sSql = sSql + " WHERE idCompe = " + Trim(iCompe_ACTIVA)
                    sSql = sSql + "   AND CodFase = " + Trim(cbFas.Items(cbFas.SelectedIndex).indice)
                    dt = New DataTable
                    Try
                        Dim da1 As New OdbcDataAdapter(sSql, odbcMysql)
                        da1.Fill(dt)
                        da1.Dispose()
                    Catch ex As Exception
                        MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
                        Exit Function
                    End Try
                    If dt.Rows.Count > 0 Then
                        ' i is not changed in this branch and keeps its initial 0, so dt.Rows(i)
                        ' is the first row read for the selected CodFase.
                        iFase = dt.Rows(i).Item("TFases")
                        ' Jornadas
                        cbJor.Items.Clear()
                        cbJor.SelectedIndex = -1
                        ' Jornadas 1 to NJornadas replace the list, and the selection is reset.
                        For j = 1 To CShort(dt.Rows(i).Item("NJornadas"))
                            cbJor.Items.Add(New addLista(Trim(j), j, 0))
                        Next j
                        ' Grupos
                        If dt.Rows(i).Item("NGrupos") > 0 Then
                            cbGru.Enabled = True
                            ' The group list is rebuilt only when no group is selected, so a call
                            ' with a group already selected keeps the current list.
                            If cbGru.SelectedIndex < 0 Then
                                cbGru.Items.Clear()
                                iGrupo = 0
                                ' For TGrupos 1 to 3, tLetras gets, for each T_LETRAS index 1 to
                                ' 11, the letter alone and then the letter followed by 1 to 9.
                                ' That is ten entries each, 110 in all, filling tLetras(1 to 110).
                                ' For example, tLetras(11) is T_LETRAS(2) alone and tLetras(12) is
                                ' T_LETRAS(2) followed by 1.
                                Select Case dt.Rows(i).Item("TGrupos")
                                    Case 1, 2, 3
                                        For j = 1 To 11
                                            iGrupo = iGrupo + 1
                                            tLetras(iGrupo) = Variables_Globales.T_LETRAS(j)
                                            For g = 1 To 9
                                                iGrupo = iGrupo + 1
                                                tLetras(iGrupo) = Variables_Globales.T_LETRAS(j) + Trim(g)
                                            Next g
                                        Next j
                                    ' For TGrupos 4, tNumeros gets, for each number 1 to 9, the
                                    ' number alone and then the number followed by T_LETRAS 1 to
                                    ' 11. That is twelve entries each, 108 in all; tNumeros(13) is
                                    ' "2" and tNumeros(14) is "2" plus T_LETRAS(1).
                                    Case 4
                                        'Numeros
                                        For j = 1 To 9
                                            iGrupo = iGrupo + 1
                                            tNumeros(iGrupo) = j
                                            For g = 1 To 11
                                                iGrupo = iGrupo + 1
                                                tNumeros(iGrupo) = Trim(j) + Variables_Globales.T_LETRAS(g)
                                            Next g
                                        Next j
                                End Select
                                ' The groups listed are positions GrupoInicio to GrupoInicio +
                                ' NGrupos - 1, e.g. GrupoInicio 12 and NGrupos 3 give 12, 13 and
                                ' 14. TGrupos 1 shows T_LETRAS at that position, 2 the number
                                ' padded to two digits, 3 the tLetras entry and 4 the tNumeros
                                ' entry, each with the same text as value.
                                For oGrupo = CShort(dt.Rows(i).Item("GrupoInicio")) To CShort(dt.Rows(i).Item("GrupoInicio")) + dt.Rows(i).Item("NGrupos") - 1
                                    Select Case dt.Rows(i).Item("TGrupos")
                                        Case 1
                                            cbGru.Items.Add(New addListaChar(Trim(Variables_Globales.T_LETRAS(oGrupo)), Trim(Variables_Globales.T_LETRAS(oGrupo))))
                                        Case 2
                                            cbGru.Items.Add(New addListaChar(String.Format("{0:00}", oGrupo), String.Format("{0:00}", oGrupo)))
                                        Case 3
                                            cbGru.Items.Add(New addListaChar(Trim(tLetras(oGrupo)), Trim(tLetras(oGrupo))))
                                        Case 4
                                            cbGru.Items.Add(New addListaChar(Trim(tNumeros(oGrupo)), Trim(tNumeros(oGrupo))))
                                    End Select
                                Next oGrupo
                            End If
                        End If
                    End If
                    dt = Nothing
                End If
        End Select

        Cargar_Combos_Jornadas_Fases_Grupos = iFase

    End Function

    ''' <summary>
    ''' sFecha is an eight-character year-month-day string and sHora a four-character hour and
    ''' minute, read as UTC. The result is the Jornada of the first Calendario row whose FechaNBA
    ''' starts with the resulting date, and sFechaUSA is passed back ByRef. With no such row, iJor 0
    ''' gives MAX(Jornada) + 1 and a non-zero iJor gives 0. A failed query also gives 0.
    ''' </summary>
    Public Function Sacar_Jornada_NBA_USA(sFecha As String, sHora As String, iJor As Short, ByRef sFechaUSA As String) As Short
        ' Saco la Jornada que corresponde a la fecha de la prueba según la fecha de USA, por si es necesario pasar a otro Día de Jornada anterior a ver la prueba
        Dim aaaa As Short
        Dim mm As Short
        Dim dd As Short
        Dim hh As Short
        Dim iMi As Short
        Dim iSs As Short
        Dim iJornada As Short

        Sacar_Jornada_NBA_USA = 0

        ' The Windows zone id covers daylight saving. Mono on Linux knows the zone only by its
        ' IANA id, so that one is tried when the Windows id is missing.
        Dim TimeZone As TimeZoneInfo
        Try
            TimeZone = TimeZoneInfo.FindSystemTimeZoneById("Eastern Standard Time")
        Catch ex As TimeZoneNotFoundException
            TimeZone = TimeZoneInfo.FindSystemTimeZoneById("America/New_York")
        End Try
        Dim DateAndTime As DateTime
        Dim Offset As TimeSpan

        iJornada = 0

        aaaa = CShort(Mid(sFecha, 1, 4))
        mm = CShort(Mid(sFecha, 5, 2))
        dd = CShort(Mid(sFecha, 7, 2))
        ' An empty sHora counts as midnight.
        If Trim(sHora) <> "" Then
            hh = CShort(Mid(sHora, 1, 2))
            iMi = CShort(Mid(sHora, 3, 2))
        Else
            hh = 0
            iMi = 0
        End If
        iSs = 0
        ' For a non-zero iJor the time is shifted from UTC to Eastern. The new DateTime has Kind
        ' Unspecified, which ConvertTimeFromUtc treats as UTC. For example, 02:30 UTC becomes
        ' 21:30 or 22:30 the day before, so the date used for the lookup can be a day earlier than
        ' sFecha.
        If iJor <> 0 Then
            DateAndTime = TimeZoneInfo.ConvertTimeFromUtc(New DateTime(aaaa, mm, dd, hh, iMi, iSs), TimeZone)

            ' Offset is the one in force at the converted time, so it follows daylight saving.
            ' TimeSpan.ToString gives text such as -05:00:00, so sFechaUSA ends like
            ' T21:30:00-05:00:00.
            Offset = TimeZone.GetUtcOffset(DateAndTime)
            sFechaUSA = String.Format("{0:0000}", DateAndTime.Year) + "-" + String.Format("{0:00}", DateAndTime.Month) + "-" + String.Format("{0:00}", DateAndTime.Day)
            sFechaUSA = sFechaUSA + "T" + String.Format("{0:00}", DateAndTime.Hour) + ":" + String.Format("{0:00}", DateAndTime.Minute) + ":00"
            sFechaUSA = sFechaUSA + Offset.ToString()
        Else
            ' With iJor 0 no time shift happens, and sFechaUSA is just the date from
            ' Formatear_Fechas in the A-M-D layout.
            sFechaUSA = Formatear_Fechas(sFecha, "AMD", "A-M-D")
        End If

        Dim sSql As String, dt As DataTable

        sSql = "SELECT * FROM Calendario"
        sSql = sSql + " WHERE idCompe = " + Trim(iCompe_ACTIVA)
        ' Only the first ten characters of sFechaUSA, its date part, are matched as a prefix of
        ' FechaNBA.
        sSql = sSql + "   AND FechaNBA LIKE '" + Mid(sFechaUSA, 1, 10) + "%'"

        dt = New DataTable
        Try
            Dim da As New OdbcDataAdapter(sSql, odbcMysql)
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
            Exit Function
        End Try
        If dt.Rows.Count > 0 Then
            iJornada = dt.Rows(0).Item("Jornada")
            dt = Nothing
        Else
            dt = Nothing
            ' A new Jornada number is made only when iJor is 0. It is MAX(Jornada) + 1, or 1 when
            ' the competition has no rows and MAX returns NULL.
            If iJor = 0 Then
                sSql = "SELECT MAX(Jornada) FROM Calendario"
                sSql = sSql + " WHERE idCompe = " + Trim(iCompe_ACTIVA)
                dt = New DataTable
                Try
                    Dim da As New OdbcDataAdapter(sSql, odbcMysql)
                    da.Fill(dt)
                    da.Dispose()
                Catch ex As Exception
                    MsgBox(", sqltmp = " + sSql + ". Err: " + ex.ToString())
                    Exit Function
                End Try
                If dt.Rows.Count > 0 Then
                    If IsDBNull(dt.Rows(0).Item(0)) Then
                        iJornada = 1
                    Else
                        iJornada = dt.Rows(0).Item(0) + 1
                    End If
                Else
                    iJornada = 1
                End If
                dt = Nothing
            End If
        End If

        Sacar_Jornada_NBA_USA = iJornada

    End Function

End Module
