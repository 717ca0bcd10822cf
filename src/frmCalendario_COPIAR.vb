''' <summary>
''' Copies matchday data from one source competition to one or more checked destination
''' competitions. Depending on iTipoCambio, set before the dialog opens, it either copies each
''' matchday's date or duplicates the whole calendar and, optionally, the trial templates. Load
''' fills the source combo from the main window's competition grid. Picking a source loads its
''' matches into dgvPartidos and lists every other competition as a destination. Accept checks the
''' choices and runs the copy routines, which point the shared sCompe_ACTIVA, sDescri_ACTIVA and
''' iCompe_ACTIVA at each destination in turn and put the saved values back after the loop.
''' </summary>
Public Class frmCalendario_COPIAR
    Private Sub frmCalendario_COPIAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Opens over the main calendar window so the two line up.
        Me.Top = frmCalendario.Top
        Me.Left = frmCalendario.Left
        Dim sCompeID As String
        Dim bBuscar_SiNo As Boolean

        ' Only the window title and the button caption change here; btnAceptar_Click reads
        ' iTipoCambio again to pick the routine that runs.
        Select Case iTipoCambio
            Case TIPO_CAMBIO_FECHAS

                Me.Text = "COPIAR LAS FECHAS DE CADA JORNADA DE UNA COMPETCIÓN A OTRA"
                Me.btnAceptar.Text = "Actualizar fechas"

            Case TIPO_CAMBIO_DUPLICAR
                Me.Text = "COPIAR CALENDARIO COMPLETO DE UNA COMPETCIÓN A OTRA"
                Me.btnAceptar.Text = "Copiar Calendario"

        End Select

        'Configurar DGV
        Sacar_Partidos_Calendario_Cabeceras(dgvPartidos)

        'Competiciones;
        Dim i As Int16

        ' Builds the source combo from the rows already loaded in the main window's competition
        ' grid, so it only offers what that grid shows.
        For i = 0 To frmCalendario.dgvCompe.RowCount - 1
            bBuscar_SiNo = True
            ' For the sport codes DEP_MOT, DEP_AUT, DEP_RALLY and DEP_DAKAR every competition is
            ' offered; for any other sport only rows whose idTipoCompe equals TIPO_LIGA are added.
            Select Case CodigoDeporte
                Case DEP_MOT, DEP_AUT, DEP_RALLY, DEP_DAKAR
                Case Else
                    If frmCalendario.dgvCompe.Item("idTipoCompe", i).Value <> TIPO_LIGA Then
                        bBuscar_SiNo = False
                    End If
            End Select
            If bBuscar_SiNo Then
                ' The label pads the id to five digits, so idCompe 42 named "Liga" appears as
                ' "00042 - Liga (season)", with the season trimmed.
                sCompeID = String.Format("{0:00000}", frmCalendario.dgvCompe.Item("idCompe", i).Value) & " - " & frmCalendario.dgvCompe.Item("nbCompe", i).Value & " (" & Trim(frmCalendario.dgvCompe.Item("Temporada", i).Value) & ")"
                ' The item keeps idCompe as indice and idCompeUnico as indice2; the rest of the
                ' form reads them under those names.
                cbCompe.Items.Add(New addLista(sCompeID, CInt(frmCalendario.dgvCompe.Item("idCompe", i).Value), CInt(frmCalendario.dgvCompe.Item("idCompeUnico", i).Value)))
            End If
        Next

        'Seleccionar el indice del combo compe;
        If cbCompe.Items.Count = 1 Then cbCompe.SelectedIndex = 0

        ' The template checkbox is only made visible for user levels 99 and 1000; other levels
        ' leave it as the designer set it.
        Select Case Nivel_Usuario
            Case 99, 1000
                chkPlantilla.Visible = True
        End Select

    End Sub

    Private Sub cbCompe_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCompe.SelectedIndexChanged

        ' The source becomes the active competition while the dialog is open. Its caller makes the
        ' competition chosen in the main window active again when it closes.
        sCompe_ACTIVA = String.Format("{0:00000}", cbCompe.Items(cbCompe.SelectedIndex).indice)
        ' Sacar_Partidos_Calendario below runs after these globals are set, so it loads the
        ' matches of the competition just picked.
        iCompe_ACTIVA = cbCompe.Items(cbCompe.SelectedIndex).indice
        ' Fills dgvPartidos with the source's matches, using the lists on frmCal_CALEND as its
        ' other inputs.
        Sacar_Partidos_Calendario(dgvPartidos, frmCal_CALEND.dgvEquipos, frmCal_CALEND.cbJornadas, frmCal_CALEND.cbFases, frmCal_CALEND.cbGrupos, frmCal_CALEND.cbFechaNBA, 1)
        dgvPartidos.Columns(COL_CAL_PRU).Visible = False
        dgvPartidos.Columns(COL_CAL_LOC).Width = 270
        Dim j, i As Int16
        Dim sCompeID As String
        ' Hides columns 6 to 70 by index, so the grid must have at least 71 columns after the load
        ' or this loop throws.
        For j = 6 To 70
            dgvPartidos.Columns(j).Visible = False
        Next

        ' The destination list is rebuilt on every source change, so any ticks made before
        ' switching source are lost.
        lstCompe.Items.Clear()
        For i = 0 To frmCalendario.dgvCompe.RowCount - 1
            ' Every competition in the main grid except the chosen source becomes a possible
            ' destination, with no filter by type or sport.
            If frmCalendario.dgvCompe.Item("idCompe", i).Value <> cbCompe.Items(cbCompe.SelectedIndex).indice Then
                sCompeID = String.Format("{0:00000}", frmCalendario.dgvCompe.Item("idCompe", i).Value) & " - " & frmCalendario.dgvCompe.Item("nbCompe", i).Value & " (" & Trim(frmCalendario.dgvCompe.Item("Temporada", i).Value) & ")"
                lstCompe.Items.Add(New addLista(sCompeID, CInt(frmCalendario.dgvCompe.Item("idCompe", i).Value), CInt(frmCalendario.dgvCompe.Item("idCompeUnico", i).Value)))
            End If
        Next
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim bSiNo As Boolean = True

        ' Both checks run before any database work, so an incomplete choice changes nothing.
        If cbCompe.SelectedIndex < 0 Then
            MsgBox("DEBE ELEGIR LA COMPETICIÓN ORIGEN", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        If lstCompe.CheckedItems.Count = 0 Then
            MsgBox("DEBE ELEGIR AL MENOS UNA COMPETICIÓN DESTINO", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Select Case iTipoCambio
            Case TIPO_CAMBIO_FECHAS
                'otras fechas nuevo
                Actualizar_Fechas()
            Case TIPO_CAMBIO_DUPLICAR
                ' Case bSiNo matches True, so the templates are copied only when chkPlantilla is
                ' ticked, and always before the calendar.
                Select Case chkPlantilla.Checked
                    Case bSiNo
                        Copiar_Plantillas_Prueba()
                End Select
                Copiar_Calendario()

        End Select

        Me.Cursor = Cursors.Default
        MsgBox("PROCESO TERMINADO", MsgBoxStyle.Information, "")
    End Sub

    ''' <summary>
    ''' For each ticked destination, deletes its rows in CalendarioPruebasPlantilla and inserts a
    ''' copy of the source's rows in Orden order, with idCompeUnico switched to the destination's
    ''' value.
    ''' </summary>
    Public Sub Copiar_Plantillas_Prueba()
        Dim SQL As String = ""
        Dim DT As DataTable
        Dim i As Int32
        Dim j As Int16
        Dim lValores As List(Of Object)

        For j = 0 To lstCompe.Items.Count - 1
            If lstCompe.GetItemChecked(j) Then
                ' The delete runs before the source is read, so a destination sharing the source's
                ' idCompeUnico would wipe the source rows; such destinations are skipped.
                If lstCompe.Items(j).indice2 <> cbCompe.SelectedItem.indice2 Then
                    SQL = "DELETE FROM CalendarioPruebasPlantilla"
                    SQL = SQL & " WHERE idCompeUnico = ?"
                    Try
                        Dim CMD2 As New Odbc.OdbcCommand(SQL, odbcMysql)
                        CMD2.Parameters.AddWithValue("idCompeUnico", lstCompe.Items(j).indice2)
                        CMD2.ExecuteNonQuery()
                    Catch myerror As Exception
                        MsgBox("sql = " & Trim(SQL) & ", Err: " & myerror.ToString)
                        ' A failed delete or read stops the remaining destinations, but
                        ' btnAceptar_Click still goes on to Copiar_Calendario.
                        Exit For
                    End Try

                    SQL = "SELECT * FROM CalendarioPruebasPlantilla"
                    SQL = SQL & " WHERE idCompeUnico = ?"
                    SQL = SQL & " ORDER BY Orden"
                    DT = New DataTable
                    Try
                        Dim adp As New Odbc.OdbcDataAdapter(SQL, odbcMysql)
                        adp.SelectCommand.Parameters.AddWithValue("idCompeUnico", cbCompe.SelectedItem.indice2)
                        adp.Fill(DT)
                        adp.Dispose()
                    Catch myerror As Exception
                        MsgBox(", sqltmp = " & SQL & ". Err: " & myerror.ToString)
                        Exit For
                    End Try

                    ' The column list comes from the DataTable, so every source column except
                    ' idCompeUnico is copied as read, with one ? per value.
                    For i = 0 To DT.Rows.Count - 1
                        SQL = "INSERT INTO CalendarioPruebasPlantilla ("
                        SQL = SQL & "idCompeUnico"
                        For k As Int16 = 0 To DT.Columns.Count - 1
                            If DT.Columns(k).ColumnName <> "idCompeUnico" Then SQL = SQL & "," & DT.Columns(k).ColumnName
                        Next
                        SQL = SQL & ") VALUES ("
                        SQL = SQL & "?"
                        lValores = New List(Of Object)
                        lValores.Add(lstCompe.Items(j).indice2)
                        For k As Int16 = 0 To DT.Columns.Count - 1
                            If DT.Columns(k).ColumnName <> "idCompeUnico" Then
                                SQL = SQL & ",?"
                                lValores.Add(DT.Rows(i).Item(DT.Columns(k).ColumnName))
                            End If
                        Next

                        SQL = SQL & ")"
                        Try
                            Dim CMD2 As New Odbc.OdbcCommand(SQL, odbcMysql)
                            For Each oValor As Object In lValores
                                ' ODBC binds parameters by position, so the names p0, p1 and so on
                                ' only have to be unique; lValores must stay in the same order as
                                ' the ? markers.
                                CMD2.Parameters.AddWithValue("p" & CMD2.Parameters.Count, oValor)
                            Next
                            CMD2.ExecuteNonQuery()
                        Catch myerror As Exception
                            MsgBox("sql = " & Trim(SQL) & ", Err: " & myerror.ToString)
                            ' An insert failure leaves the sub at once, leaving the current
                            ' destination partly copied and the later destinations untouched.
                            Exit Sub
                        End Try
                    Next
                    DT = Nothing

                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' For each ticked destination, asks before replacing an existing calendar, then inserts the
    ''' source's Calendario rows under the destination's idCompe and writes its trials through
    ''' Grabar_Calendario_Pruebas_Auto.
    ''' </summary>
    Public Sub Copiar_Calendario()

        Dim bSiNo As Boolean
        Dim DT2, DT As DataTable
        Dim i As Int32
        Dim j As Int16
        Dim SQL As String
        Dim lValores As List(Of Object)

        ' The active-competition globals are saved here and restored at the end; the Exit Sub
        ' paths below return before that restore.
        Dim IDcompe As String = sCompe_ACTIVA
        Dim descri As String = sDescri_ACTIVA
        Dim icompe As Int32 = iCompe_ACTIVA
        ' Sets the shared iRowCompe and iTipoCompe from the source's row in the main grid;
        ' iRowCompe stays -1 if the source is not found there.
        iRowCompe = -1
        For i = 0 To frmCalendario.dgvCompe.RowCount - 1
            If frmCalendario.dgvCompe.Item("idCompe", i).Value = cbCompe.SelectedItem.indice Then
                iRowCompe = i
                iTipoCompe = frmCalendario.dgvCompe.Item("idTipoCompe", i).Value
                Exit For
            End If
        Next

        'buscar calendario ORIGEN
        SQL = "SELECT * FROM Calendario "
        ' The source calendar is read once, ordered by Jornada, and reused for every destination.
        SQL = SQL & " WHERE idCompe = ?"
        SQL = SQL & " ORDER BY Jornada"
        DT = New DataTable
        Try
            Dim adp As New Odbc.OdbcDataAdapter(SQL, odbcMysql)
            adp.SelectCommand.Parameters.AddWithValue("idCompe", cbCompe.SelectedItem.indice)
            adp.Fill(DT)
            adp.Dispose()
        Catch myerror As Exception
            MsgBox(", sqltmp = " & SQL & ". Err: " & myerror.ToString)
            Exit Sub
        End Try

        'Competiciones;
        For j = 0 To Me.lstCompe.Items.Count - 1
            If lstCompe.GetItemChecked(j) Then

                ' The globals point at the destination while it is processed; the confirmation
                ' messages below show its padded id and name.
                sCompe_ACTIVA = String.Format("{0:00000}", lstCompe.Items(j).indice)
                sDescri_ACTIVA = lstCompe.Items(j).nombre
                iCompe_ACTIVA = lstCompe.Items(j).indice

                bSiNo = True
                ' A count above zero means the destination already has a calendar; an empty result
                ' or a null count leaves bSiNo True and copies without asking.
                SQL = "SELECT COUNT(idCal) FROM Calendario"
                SQL = SQL & " WHERE idCompe = ?"
                DT2 = New DataTable
                Try
                    Dim adp As New Odbc.OdbcDataAdapter(SQL, odbcMysql)
                    adp.SelectCommand.Parameters.AddWithValue("idCompe", lstCompe.Items(j).indice)
                    adp.Fill(DT2)
                    adp.Dispose()
                Catch myerror As Exception
                    MsgBox(", sqltmp = " & SQL & ". Err: " & myerror.ToString)
                    Exit Sub
                End Try
                If DT2.Rows.Count > 0 Then
                    If Not IsDBNull(DT2.Rows(0).Item(0)) Then
                        If DT2.Rows(0).Item(0) > 0 Then
                            ' DefaultButton2 makes No the default. No skips this destination, and
                            ' any other answer deletes both its Calendario and Calendariopruebas
                            ' rows before the copy.
                            SiNo = MsgBox(sCompe_ACTIVA & " - " & sDescri_ACTIVA & Chr(13) & Chr(13) & "YA TIENE CALENDARIO. " & "¿ DESEAS BORRARLO?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "")
                            Select Case SiNo
                                Case MsgBoxResult.No
                                    bSiNo = False
                                    MsgBox("NO SE GRABA EL CALENDARIO DE LA COMPETICIÓN:" & sCompe_ACTIVA & " - " & sDescri_ACTIVA, MsgBoxStyle.Critical, "")
                                Case Else
                                    bSiNo = True
                                    SQL = "DELETE FROM Calendario" & _
                                          "        WHERE idCompe = ?"
                                    Try
                                        Dim CMD2 As New Odbc.OdbcCommand(SQL, odbcMysql)
                                        CMD2.Parameters.AddWithValue("idCompe", lstCompe.Items(j).indice)
                                        CMD2.ExecuteNonQuery()
                                    Catch myerror As Exception
                                        MsgBox("sql = " & Trim(SQL) & ", Err: " & myerror.ToString)
                                        Exit Sub
                                    End Try

                                    SQL = "DELETE FROM Calendariopruebas" & _
                                          " WHERE idCompe = ?"
                                    Try
                                        Dim CMD2 As New Odbc.OdbcCommand(SQL, odbcMysql)
                                        CMD2.Parameters.AddWithValue("idCompe", lstCompe.Items(j).indice)
                                        CMD2.ExecuteNonQuery()
                                    Catch myerror As Exception
                                        MsgBox("sql = " & Trim(SQL) & ", Err: " & myerror.ToString)
                                        Exit Sub
                                    End Try

                            End Select
                        End If
                    End If
                End If
                DT2 = Nothing

                ' bSiNo is reset for each destination, so a refusal only affects that destination.
                If bSiNo Then
                    For i = 0 To DT.Rows.Count - 1

                        SQL = "INSERT INTO Calendario ("
                        SQL = SQL & "idCompe"
                        For k As Int16 = 0 To DT.Columns.Count - 1
                            ' idCal and idCompe are left out of the copied column list; idCompe is
                            ' written first with the destination's value, and idCal is not
                            ' inserted at all.
                            If DT.Columns(k).ColumnName <> "idCompe" And DT.Columns(k).ColumnName <> "idCal" Then SQL = SQL & "," & DT.Columns(k).ColumnName
                        Next
                        SQL = SQL & ") VALUES ("
                        SQL = SQL & "?"
                        lValores = New List(Of Object)
                        lValores.Add(lstCompe.Items(j).indice)
                        For k As Int16 = 0 To DT.Columns.Count - 1

                            If DT.Columns(k).ColumnName <> "idCompe" And DT.Columns(k).ColumnName <> "idCal" Then
                                Select Case DT.Columns(k).ColumnName
                                    Case "Fecha"
                                        If chkTodas.Checked Then
                                            ' With chkTodas checked, Fecha and Hora are written as
                                            ' empty literals and idEstado as 0. Because no value is
                                            ' added to lValores, the ? markers and the values stay
                                            ' aligned.
                                            SQL = SQL & ",''"
                                        Else
                                            SQL = SQL & ",?"
                                            lValores.Add(DT.Rows(i).Item(DT.Columns(k).ColumnName))
                                        End If
                                    Case "Hora"
                                        If chkTodas.Checked Then
                                            SQL = SQL & ",''"
                                        Else
                                            SQL = SQL & ",?"
                                            lValores.Add(DT.Rows(i).Item(DT.Columns(k).ColumnName))
                                        End If

                                    Case "idEstado"
                                        If chkTodas.Checked Then
                                            SQL = SQL & ",0"
                                        Else
                                            SQL = SQL & ",?"
                                            lValores.Add(DT.Rows(i).Item(DT.Columns(k).ColumnName))
                                        End If
                                    Case Else
                                        SQL = SQL & ",?"
                                        lValores.Add(DT.Rows(i).Item(DT.Columns(k).ColumnName))
                                End Select
                            End If

                        Next
                        SQL = SQL & ")"
                        Try
                            Dim CMD2 As New Odbc.OdbcCommand(SQL, odbcMysql)
                            For Each oValor As Object In lValores
                                CMD2.Parameters.AddWithValue("p" & CMD2.Parameters.Count, oValor)
                            Next
                            CMD2.ExecuteNonQuery()
                        Catch myerror As Exception
                            MsgBox("sql = " & Trim(SQL) & ", Err: " & myerror.ToString)
                            Exit Sub
                        End Try
                        ' Without chkTodas the trials are written from each source row, with its
                        ' original date, under the destination id.
                        If chkTodas.Checked = False Then
                            Grabar_Calendario_Pruebas_Auto(DT.Rows(i), lstCompe.Items(j).indice)

                        End If

                    Next
                End If
            End If
            ' With chkTodas checked, the inserted rows carry blank dates. Trials are then built
            ' from the rows read back from each destination that was chosen and written.
            If chkTodas.Checked And lstCompe.GetItemChecked(j) And bSiNo Then
                ' Reads back every row now stored for the destination, in no set order, and passes
                ' each one to the trial writer.
                SQL = "SELECT * FROM Calendario"
                SQL = SQL & " WHERE idCompe = ?"

                DT2 = New DataTable
                Try
                    Dim adp As New Odbc.OdbcDataAdapter(SQL, odbcMysql)
                    adp.SelectCommand.Parameters.AddWithValue("idCompe", lstCompe.Items(j).indice)
                    adp.Fill(DT2)
                    adp.Dispose()
                Catch myerror As Exception
                    MsgBox(", sqltmp = " & SQL & ". Err: " & myerror.ToString)
                    Exit Sub
                End Try
                For i = 0 To DT2.Rows.Count - 1
                    Grabar_Calendario_Pruebas_Auto(DT2.Rows(i), lstCompe.Items(j).indice)
                Next
                DT2 = Nothing
            End If
        Next
        ' The saved values are only put back when the loop runs to the end.
        DT = Nothing
        sCompe_ACTIVA = IDcompe
        sDescri_ACTIVA = descri
        iCompe_ACTIVA = icompe
    End Sub

    ''' <summary>
    ''' For each ticked destination, reads the source's latest Fecha per Jornada and writes it to
    ''' every destination row with the same Jornada. The destination's match rows and their other
    ''' columns stay as they are.
    ''' </summary>
    Public Sub Actualizar_Fechas()

        Dim i As Int32
        Dim j As Int16
        Dim DT As DataTable
        Dim SQL As String
        Dim IDcompe As String = sCompe_ACTIVA
        Dim descri As String = sDescri_ACTIVA
        Dim icompe As Int32 = iCompe_ACTIVA
        Me.Cursor = Cursors.WaitCursor

        For j = 0 To Me.lstCompe.Items.Count - 1
            If lstCompe.GetItemChecked(j) Then
                sCompe_ACTIVA = String.Format("{0:00000}", lstCompe.Items(j).indice)
                sDescri_ACTIVA = lstCompe.Items(j).nombre
                iCompe_ACTIVA = lstCompe.Items(j).indice

                'buscar calendario ORIGEN
                SQL = "SELECT Jornada, MAX(Fecha) AS Fecha FROM Calendario "
                SQL = SQL & " WHERE idCompe = ?"
                SQL = SQL & " GROUP BY Jornada"
                SQL = SQL & " ORDER BY Jornada"
                DT = New DataTable
                Try
                    Dim adp As New Odbc.OdbcDataAdapter(SQL, odbcMysql)
                    ' The query uses the source id from the combo, not the destination, so it
                    ' returns the same rows on every pass of the loop.
                    adp.SelectCommand.Parameters.AddWithValue("idCompe", cbCompe.SelectedItem.indice)
                    adp.Fill(DT)
                    adp.Dispose()
                Catch myerror As Exception
                    MsgBox(", sqltmp = " & SQL & ". Err: " & myerror.ToString)
                    Exit Sub
                End Try
                ' Matchdays found only in the destination keep their dates, and source matchdays
                ' missing from the destination update nothing.
                For i = 0 To DT.Rows.Count - 1
                    SQL = "UPDATE Calendario SET Fecha=?"

                    SQL = SQL & " WHERE idCompe = ?"
                    SQL = SQL & "   AND Jornada = ?"

                    Try
                        Dim CMD2 As New Odbc.OdbcCommand(SQL, odbcMysql)
                        ' Parameters are added in the order of the ? markers: date, destination
                        ' id, matchday.
                        CMD2.Parameters.AddWithValue("Fecha", Trim(DT.Rows(i).Item("Fecha")))
                        CMD2.Parameters.AddWithValue("idCompe", lstCompe.Items(j).indice)
                        CMD2.Parameters.AddWithValue("Jornada", DT.Rows(i).Item("Jornada"))
                        CMD2.ExecuteNonQuery()
                    Catch myerror As Exception
                        MsgBox("sql = " & Trim(SQL) & ", Err: " & myerror.ToString)
                        Exit Sub
                    End Try
                Next
                DT = Nothing
            End If
        Next

        Me.Cursor = Cursors.Default
        MsgBox("PROCESO TERMINADO", MsgBoxStyle.Information, "")
        ' As in Copiar_Calendario, the globals are only restored when the loop finishes without an
        ' Exit Sub.
        sCompe_ACTIVA = IDcompe
        sDescri_ACTIVA = descri
        iCompe_ACTIVA = icompe
    End Sub

    ''' <summary>
    ''' Replaces the source combo's contents: ticked lists finished competitions and unticked lists
    ''' unfinished ones, both through Cargar_Competiciones_Combo. The same box also decides whether
    ''' Copiar_Calendario blanks dates and states.
    ''' </summary>
    Private Sub chkTodas_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodas.CheckedChanged
        If chkTodas.Checked Then
            Cargar_Competiciones_Combo(cbCompe, CodigoDeporte, ESTADO_COMPE_SI_FINALIZADO, -1, False, "idCompeUnico", True)
        Else
            Cargar_Competiciones_Combo(cbCompe, CodigoDeporte, ESTADO_COMPE_NO_FINALIZADO, -1, False, "idCompeUnico", True)
        End If
    End Sub
    ''' <summary>
    ''' Nothing reacts when the box changes; its state is only read when btnAceptar_Click runs.
    ''' </summary>
    Private Sub chkPlantilla_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlantilla.CheckedChanged


    End Sub

End Class
