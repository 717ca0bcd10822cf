Imports System.Data.Odbc
''' <summary>
''' Works on the matches shown in frmCal_CALEND.dgvPartidos. iTipoCambio, set by the caller before
''' ShowDialog, selects the mode: 21 changes dates and times, 22 creates the return leg in another
''' jornada and 24 moves the matches to another jornada.
''' </summary>
Public Class frmCalendario_FECHAS

    ''' <summary>
    ''' Fills dgvFechas from the calendar's match grid, then sets which columns show and which can
    ''' be edited. btnAceptar and the three routines read only dgvFechas afterwards, never
    ''' dgvPartidos.
    ''' </summary>
    Private Sub frmCalendario_FECHAS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim j As Integer

        ' Opens the dialog at the same top-left corner as frmCalendario, so it sits over the
        ' calendar.
        Me.Top = frmCalendario.Top
        Me.Left = frmCalendario.Left

        ' There is no Case Else, so any other value of iTipoCambio keeps the title set in the
        ' designer.
        Select Case iTipoCambio
            Case TIPO_CAMBIO_FECHAS
                Me.Text = "CAMBIAR FECHAS Y HORAS"
            Case TIPO_CAMBIO_VUELTA
                Me.Text = "CREAR JORNADA DE VUELTA"
            Case TIPO_CAMBIO_JORNADA
                Me.Text = "CAMBIAR JORNADA"
        End Select

        ' The jornada is asked for in 22 and 24, the date only in 22.
        lblJornada.Visible = (iTipoCambio <> TIPO_CAMBIO_FECHAS)
        txtJornada.Visible = (iTipoCambio <> TIPO_CAMBIO_FECHAS)
        lblFecha.Visible = (iTipoCambio = TIPO_CAMBIO_VUELTA)
        txtFecha.Visible = (iTipoCambio = TIPO_CAMBIO_VUELTA)

        ' Same columns as the calendar grid, so the COL_CAL_ constants apply. The old date and time
        ' are kept to find the rows the user changes.
        Call Sacar_Partidos_Calendario_Cabeceras(dgvFechas)
        ' Row i of dgvFechas copies row i of dgvPartidos, column by column, for every index from 0
        ' up to and including COL_CAL_NUM_COLUMNAS. Hidden columns such as COL_CAL_IDCAL,
        ' COL_CAL_IDFAS and COL_CAL_IDGRU come along and later supply the database keys.
        For i = 0 To frmCal_CALEND.dgvPartidos.RowCount - 1
            dgvFechas.Rows.Add()
            For j = 0 To COL_CAL_NUM_COLUMNAS
                dgvFechas.Item(j, i).Value = frmCal_CALEND.dgvPartidos.Item(j, i).Value
            Next
            ' The old values are copied after the row is filled, so an untouched row compares
            ' equal in Cambiar_Fechas and is not written.
            dgvFechas.Item(COL_CAL_FEC_OLD, i).Value = dgvFechas.Item(COL_CAL_FEC, i).Value
            dgvFechas.Item(COL_CAL_HOR_OLD, i).Value = dgvFechas.Item(COL_CAL_HOR, i).Value
        Next

        ' Every column is made read-only, and all but the six listed are hidden. Hidden columns
        ' keep their values and are still read by the save routines.
        For j = 0 To dgvFechas.ColumnCount - 1
            Select Case j
                Case COL_CAL_JOR, COL_CAL_GRU, COL_CAL_LOC, COL_CAL_VIS, COL_CAL_FEC, COL_CAL_HOR
                Case Else
                    dgvFechas.Columns(j).Visible = False
            End Select
            dgvFechas.Columns(j).ReadOnly = True
        Next
        ' Only 21 edits the grid: date dd-mm-aaaa and time HHMM.
        If iTipoCambio = TIPO_CAMBIO_FECHAS Then
            dgvFechas.Columns(COL_CAL_FEC).ReadOnly = False
            dgvFechas.Columns(COL_CAL_HOR).ReadOnly = False
        End If

    End Sub

    ''' <summary>
    ''' Checks the inputs for the mode, builds the audit stamp and runs the mode's routine. Only
    ''' when that routine returns True does it show the message, refresh the calendar and close. On
    ''' failure the dialog stays open so the user can correct and retry.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim Usr_Alta_Modif As String

        If iTipoCambio <> TIPO_CAMBIO_FECHAS Then
            ' The jornada must be numeric because it is later converted with CInt. In mode 21 the
            ' box is hidden and this check is skipped.
            If Not IsNumeric(txtJornada.Text) Then
                MsgBox("DEBE INDICAR LA JORNADA", MsgBoxStyle.Exclamation, "")
                Exit Sub
            End If
        End If
        If iTipoCambio = TIPO_CAMBIO_VUELTA Then
            ' The grid dates in Cambiar_Fechas are checked with the same arguments, so both kinds
            ' of input follow one format.
            If Not Fecha_Correcta(False, "FECHA", txtFecha.Text, "DMA", 10, "-", True) Then Exit Sub
        End If

        ' Audit stamp: sFechaHoy, then the hour and minute as two digits each, then the user id
        ' and the machine, joined by hyphens. At 9:05 the middle part is "0905". It is written to
        ' usrModif, or to usrAlta for new rows.
        Usr_Alta_Modif = sFechaHoy & "-" & String.Format("{0:00}", My.Computer.Clock.LocalTime.Hour) & String.Format("{0:00}", My.Computer.Clock.LocalTime.Minute) & "-" & Trim(Nid_Usuario) & "-" & Trim(Maquina)

        ' Each routine returns False after it has shown its own message. Exit Sub then skips the
        ' success message and Close.
        Select Case iTipoCambio
            Case TIPO_CAMBIO_FECHAS
                If Not Cambiar_Fechas(Usr_Alta_Modif) Then Exit Sub
            Case TIPO_CAMBIO_VUELTA
                ' The date is converted from D-M-A to AMD here because Crear_Jornada_Vuelta writes
                ' sFecha straight into Fecha.
                If Not Crear_Jornada_Vuelta(CInt(txtJornada.Text), Formatear_Fechas(txtFecha.Text, "D-M-A", "AMD"), Usr_Alta_Modif) Then Exit Sub
            Case TIPO_CAMBIO_JORNADA
                If Not Cambiar_Jornada(CInt(txtJornada.Text), Usr_Alta_Modif) Then Exit Sub
        End Select

        MsgBox("PROCESO TERMINADO", MsgBoxStyle.Information, "")

        ' 21 is reloaded by its caller. After 22 and 24 the calendar shows the new jornada.
        If iTipoCambio <> TIPO_CAMBIO_FECHAS Then Call Mostrar_Jornada(CInt(txtJornada.Text))

        Me.Close()

    End Sub

    ''' <summary>
    ''' 21: rows whose date or time differs from the old one are marked and checked first; only
    ''' then is each marked match updated and its UTC recalculated.
    ''' </summary>
    Private Function Cambiar_Fechas(Usr_Alta_Modif As String) As Boolean
        Dim i As Integer
        Dim sqltmp As String

        ' Starts as False, so every Exit Function below reports failure to btnAceptar.
        Cambiar_Fechas = False
        ' Commits a cell that is still in edit mode; otherwise the last value typed would not yet
        ' be in Value when the rows are compared.
        dgvFechas.EndEdit()

        ' First pass: every changed row is validated before any is written, so one bad entry
        ' leaves the database untouched and puts the cursor on the bad cell. Marks from an earlier
        ' failed attempt are cleared here too.
        For i = 0 To dgvFechas.RowCount - 1
            dgvFechas.Item(COL_CAL_MARCA, i).Value = ""
            ' Appending "" turns an empty cell (Nothing) into "" before Trim. Changing a time from
            ' blank to "2030" makes the strings differ, so the row is checked and marked.
            If Trim(dgvFechas.Item(COL_CAL_FEC, i).Value & "") <> Trim(dgvFechas.Item(COL_CAL_FEC_OLD, i).Value & "") _
                Or Trim(dgvFechas.Item(COL_CAL_HOR, i).Value & "") <> Trim(dgvFechas.Item(COL_CAL_HOR_OLD, i).Value & "") Then
                If Not Fecha_Correcta(False, "FECHA", Trim(dgvFechas.Item(COL_CAL_FEC, i).Value & ""), "DMA", 10, "-", True) Then
                    dgvFechas.CurrentCell = dgvFechas.Item(COL_CAL_FEC, i)
                    Exit Function
                End If
                ' A blank time is allowed, as in a match with no time yet.
                If Trim(dgvFechas.Item(COL_CAL_HOR, i).Value & "") <> "" Then
                    If Not Hora_Correcta(Trim(dgvFechas.Item(COL_CAL_HOR, i).Value & "")) Then
                        dgvFechas.CurrentCell = dgvFechas.Item(COL_CAL_HOR, i)
                        Exit Function
                    End If
                End If
                dgvFechas.Item(COL_CAL_MARCA, i).Value = "X"
            End If
        Next

        ' Second pass writes only the marked rows. A database error stops the loop, and rows
        ' already updated stay updated.
        For i = 0 To dgvFechas.RowCount - 1
            If dgvFechas.Item(COL_CAL_MARCA, i).Value = "X" Then
                sqltmp = "UPDATE Calendario SET Fecha = ?, Hora = ?, usrModif = ?"
                sqltmp = sqltmp & " WHERE idCompe = ? AND idCal = ?"
                Try
                    Dim cmd As New OdbcCommand(sqltmp, odbcMysql)
                    ' ODBC binds the "?" marks by position, so the order must follow the SQL.
                    cmd.Parameters.AddWithValue("?", Formatear_Fechas(Trim(dgvFechas.Item(COL_CAL_FEC, i).Value & ""), "D-M-A", "AMD"))
                    cmd.Parameters.AddWithValue("?", Trim(dgvFechas.Item(COL_CAL_HOR, i).Value & ""))
                    cmd.Parameters.AddWithValue("?", Usr_Alta_Modif)
                    cmd.Parameters.AddWithValue("?", iCompe_ACTIVA)
                    cmd.Parameters.AddWithValue("?", CInt(dgvFechas.Item(COL_CAL_IDCAL, i).Value))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                    Exit Function
                End Try
                ' Runs after each successful UPDATE, so the UTC value of that match follows its
                ' new date and time.
                Call PonerFechaUTC(iCompe_ACTIVA, CInt(dgvFechas.Item(COL_CAL_IDCAL, i).Value))
            End If
        Next

        Cambiar_Fechas = True

    End Function

    ''' <summary>
    ''' 22: each match is inserted again with a new idCal, home and away swapped, in iJornada on
    ''' sFecha (AAAAMMDD). It writes the columns a new match gets in Grabar_Calendario, so results,
    ''' referees, TV and stadium start empty and the state is 0.
    ''' </summary>
    Private Function Crear_Jornada_Vuelta(iJornada As Integer, sFecha As String, Usr_Alta_Modif As String) As Boolean
        Dim i As Integer
        Dim sqltmp As String
        Dim dt As DataTable
        Dim idCalNuevo As Integer

        Crear_Jornada_Vuelta = False

        ' Refused when the jornada already has matches of the same phase and group.
        bExisteVuelta = False
        For i = 0 To dgvFechas.RowCount - 1
            sqltmp = "SELECT COUNT(*) FROM Calendario"
            sqltmp = sqltmp & " WHERE idCompe = ? AND Jornada = ? AND CodFase = ? AND Grupo = ?"
            dt = New DataTable
            Try
                Dim da As New OdbcDataAdapter(sqltmp, odbcMysql)
                da.SelectCommand.Parameters.AddWithValue("?", iCompe_ACTIVA)
                da.SelectCommand.Parameters.AddWithValue("?", iJornada)
                da.SelectCommand.Parameters.AddWithValue("?", Trim(dgvFechas.Item(COL_CAL_IDFAS, i).Value & ""))
                da.SelectCommand.Parameters.AddWithValue("?", Trim(dgvFechas.Item(COL_CAL_IDGRU, i).Value & ""))
                da.Fill(dt)
                da.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                Exit Function
            End Try
            ' COUNT(*) always returns exactly one row, so Rows(0) exists.
            If dt.Rows(0).Item(0) > 0 Then bExisteVuelta = True
            dt = Nothing
        Next
        If bExisteVuelta Then
            MsgBox("LA JORNADA " & Trim(iJornada) & " YA TIENE PARTIDOS. NO SE CREA LA VUELTA", MsgBoxStyle.Exclamation, "")
            Exit Function
        End If

        ' Each match is read again from Calendario by idCal, so columns the grid does not carry,
        ' such as idCalDavis or the second names, come from the database. A match no longer found
        ' is skipped.
        For i = 0 To dgvFechas.RowCount - 1
            sqltmp = "SELECT * FROM Calendario WHERE idCompe = ? AND idCal = ?"
            dt = New DataTable
            Try
                Dim da As New OdbcDataAdapter(sqltmp, odbcMysql)
                da.SelectCommand.Parameters.AddWithValue("?", iCompe_ACTIVA)
                da.SelectCommand.Parameters.AddWithValue("?", CInt(dgvFechas.Item(COL_CAL_IDCAL, i).Value))
                da.Fill(dt)
                da.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                Exit Function
            End Try
            If dt.Rows.Count = 0 Then Continue For

            ' The new id is fetched inside the loop, right before each match's INSERT.
            idCalNuevo = Sacar_Maximo_id_Tabla_Calendario("Calendario", "idCal", iCompe_ACTIVA)

            sqltmp = "INSERT INTO Calendario (idCal, idCompe, idCalOpta, Jornada, Grupo, CodFase, FechaNBA, usrAlta, idCalDavis"
            sqltmp = sqltmp & ", nbLoc, nbVis, idLoc, idVis, PaisLoc, PaisVis, nbLoc2, nbVis2, PaisLoc2, PaisVis2, idLoc2, idVis2, idEquipoLoc, idEquipoVis"
            sqltmp = sqltmp & ", idEstadio, Fecha, Hora, idTV, GSDirecto, PuestoFinal, NombrePartido, idCalSDAPI, idEstado, Orden)"
            ' Fixed literals fill idCalOpta (-1) and FechaNBA (''). The last line sets idEstadio,
            ' idTV and GSDirecto to 0, NombrePartido and idCalSDAPI to '', and idEstado to 0. The
            ' 25 "?" marks are filled in order below.
            sqltmp = sqltmp & " VALUES (?, ?, -1, ?, ?, ?, '', ?, ?"
            sqltmp = sqltmp & ", ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?"
            sqltmp = sqltmp & ", 0, ?, ?, 0, 0, ?, '', '', 0, ?)"
            Try
                Dim cmd As New OdbcCommand(sqltmp, odbcMysql)
                ' Parameters are added in the column order of the INSERT. In each swapped pair the
                ' home column receives the away value and the reverse.
                With dt.Rows(0)
                    cmd.Parameters.AddWithValue("?", idCalNuevo)
                    cmd.Parameters.AddWithValue("?", iCompe_ACTIVA)
                    cmd.Parameters.AddWithValue("?", iJornada)
                    cmd.Parameters.AddWithValue("?", .Item("Grupo"))
                    cmd.Parameters.AddWithValue("?", .Item("CodFase"))
                    cmd.Parameters.AddWithValue("?", Usr_Alta_Modif)
                    cmd.Parameters.AddWithValue("?", .Item("idCalDavis"))
                    ' Home and away swapped.
                    cmd.Parameters.AddWithValue("?", .Item("nbVis"))
                    cmd.Parameters.AddWithValue("?", .Item("nbLoc"))
                    cmd.Parameters.AddWithValue("?", .Item("idVis"))
                    cmd.Parameters.AddWithValue("?", .Item("idLoc"))
                    cmd.Parameters.AddWithValue("?", .Item("PaisVis"))
                    cmd.Parameters.AddWithValue("?", .Item("PaisLoc"))
                    cmd.Parameters.AddWithValue("?", .Item("nbVis2"))
                    cmd.Parameters.AddWithValue("?", .Item("nbLoc2"))
                    cmd.Parameters.AddWithValue("?", .Item("PaisVis2"))
                    cmd.Parameters.AddWithValue("?", .Item("PaisLoc2"))
                    cmd.Parameters.AddWithValue("?", .Item("idVis2"))
                    cmd.Parameters.AddWithValue("?", .Item("idLoc2"))
                    cmd.Parameters.AddWithValue("?", .Item("idEquipoVis"))
                    cmd.Parameters.AddWithValue("?", .Item("idEquipoLoc"))
                    cmd.Parameters.AddWithValue("?", sFecha)
                    cmd.Parameters.AddWithValue("?", .Item("Hora"))
                    cmd.Parameters.AddWithValue("?", .Item("PuestoFinal"))
                    cmd.Parameters.AddWithValue("?", .Item("Orden"))
                End With
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                Exit Function
            End Try
            dt = Nothing

            ' Computes the UTC date of the new match. An error in a later match stops the loop,
            ' but matches already inserted remain.
            Call PonerFechaUTC(iCompe_ACTIVA, idCalNuevo)
        Next

        Crear_Jornada_Vuelta = True

    End Function

    ''' <summary>
    ''' 24: every shown match moves to iJornada.
    ''' </summary>
    Private Function Cambiar_Jornada(iJornada As Integer, Usr_Alta_Modif As String) As Boolean
        Dim i As Integer
        Dim sqltmp As String

        Cambiar_Jornada = False

        ' One UPDATE per grid row, keyed by idCal. Unlike mode 22, the target jornada is not
        ' checked for existing matches. A failure stops the loop, and rows already moved keep
        ' their new jornada.
        For i = 0 To dgvFechas.RowCount - 1
            sqltmp = "UPDATE Calendario SET Jornada = ?, usrModif = ?"
            sqltmp = sqltmp & " WHERE idCompe = ? AND idCal = ?"
            Try
                Dim cmd As New OdbcCommand(sqltmp, odbcMysql)
                cmd.Parameters.AddWithValue("?", iJornada)
                cmd.Parameters.AddWithValue("?", Usr_Alta_Modif)
                cmd.Parameters.AddWithValue("?", iCompe_ACTIVA)
                cmd.Parameters.AddWithValue("?", CInt(dgvFechas.Item(COL_CAL_IDCAL, i).Value))
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                Exit Function
            End Try
        Next

        Cambiar_Jornada = True

    End Function

    ''' <summary>
    ''' Selecting the jornada in cbJornadas makes its SelectedIndexChanged load it (teams and
    ''' matches). If it is not in the list, is already selected, or the competition is a stage
    ''' competition (TIPO_ETAPAS, whose handler loads nothing), the grid is reloaded directly.
    ''' </summary>
    Private Sub Mostrar_Jornada(iJornada As Integer)
        Dim i As Integer
        Dim iIndice As Integer = -1

        ' The loop has no Exit For, so iIndice ends at the last item whose indice equals iJornada,
        ' or stays -1 when none does.
        For i = 0 To frmCal_CALEND.cbJornadas.Items.Count - 1
            If frmCal_CALEND.cbJornadas.Items(i).indice = iJornada Then iIndice = i
        Next

        ' Only a change of SelectedIndex raises SelectedIndexChanged. If jornada 5 is item 4 and
        ' item 2 is selected, it selects 4 and the handler reloads. If item 4 is already selected,
        ' nothing would fire, so the else branch reloads instead.
        If iIndice >= 0 And iIndice <> frmCal_CALEND.cbJornadas.SelectedIndex And iTipoCompe <> TIPO_ETAPAS Then
            frmCal_CALEND.cbJornadas.SelectedIndex = iIndice
        Else
            Call Sacar_Partidos_Calendario(frmCal_CALEND.dgvPartidos, frmCal_CALEND.dgvEquipos, frmCal_CALEND.cbJornadas, frmCal_CALEND.cbFases, frmCal_CALEND.cbGrupos, frmCal_CALEND.cbFechaNBA, 1)
        End If

    End Sub

End Class
