Imports System.Data.Odbc
''' <summary>
''' Events (CalendarioPruebas) of one match of a stage competition (iTipoCompe 7). The match comes
''' in iIdCalPru, set by the caller before ShowDialog. Date, time and state of each event can be
''' changed in the grid and written back with btnGrabar.
''' </summary>
Public Class frmCalendario_PRUEBAS

    Private Sub frmCalendario_PRUEBAS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Cargar_Estados_Combo(cbEstado)
        Cargar_Pruebas()

    End Sub

    Rem Cargar las pruebas del partido iIdCalPru de la competición activa
    Public Sub Cargar_Pruebas()

        Dim sqltmp As String
        Dim dt As DataTable
        Dim i As Integer

        dgvPruebas.Rows.Clear()

        sqltmp = "SELECT id, idPruebaUnico, idEstado, nbPrueba, Orden, Fecha, Hora"
        sqltmp = sqltmp & " FROM CalendarioPruebas"
        sqltmp = sqltmp & " WHERE idCompe = ?"
        sqltmp = sqltmp & "   AND idCal   = ?"
        sqltmp = sqltmp & " ORDER BY Orden, idPruebaUnico"

        dt = New DataTable
        Try
            Dim da As New OdbcDataAdapter(sqltmp, odbcMysql)
            ' ODBC binds "?" by position: idCompe first, then idCal.
            da.SelectCommand.Parameters.AddWithValue("@idCompe", iCompe_ACTIVA)
            da.SelectCommand.Parameters.AddWithValue("@idCal", iIdCalPru)
            da.Fill(dt)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For i = 0 To dt.Rows.Count - 1
            dgvPruebas.Rows.Add()
            dgvPruebas.Item(COL_CAL_PRU_ORD, i).Value = Trim(dt.Rows(i).Item("Orden"))
            dgvPruebas.Item(COL_CAL_PRU_PRU, i).Value = Trim(dt.Rows(i).Item("nbPrueba"))
            dgvPruebas.Item(COL_CAL_PRU_FEC, i).Value = Formatear_Fechas(dt.Rows(i).Item("Fecha"), "AMD", "D-M-A")
            dgvPruebas.Item(COL_CAL_PRU_HOR, i).Value = Trim(dt.Rows(i).Item("Hora"))
            dgvPruebas.Item(COL_CAL_PRU_EST, i).Value = Array_Estados(dt.Rows(i).Item("idEstado"))
            dgvPruebas.Item(COL_CAL_PRU_IDPRU, i).Value = Trim(dt.Rows(i).Item("id"))
            dgvPruebas.Item(COL_CAL_PRU_IDUNI, i).Value = Trim(dt.Rows(i).Item("idPruebaUnico"))
            dgvPruebas.Item(COL_CAL_PRU_IDEST, i).Value = Trim(dt.Rows(i).Item("idEstado"))
        Next
        dt = Nothing

    End Sub

    Private Sub dgvPruebas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPruebas.CellClick

        Dim i As Integer

        If e.RowIndex < 0 Then Exit Sub

        txtFecha.Text = dgvPruebas.Item(COL_CAL_PRU_FEC, e.RowIndex).Value
        txtHora.Text = dgvPruebas.Item(COL_CAL_PRU_HOR, e.RowIndex).Value
        cbEstado.SelectedIndex = -1
        For i = 0 To cbEstado.Items.Count - 1
            If cbEstado.Items(i).indice = dgvPruebas.Item(COL_CAL_PRU_IDEST, e.RowIndex).Value Then
                cbEstado.SelectedIndex = i
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the date, time and state of the boxes to the selected row of the grid. Nothing is
    ''' saved until btnGrabar.
    ''' </summary>
    Private Sub btnCambiar_Click(sender As Object, e As EventArgs) Handles btnCambiar.Click

        If dgvPruebas.CurrentRow Is Nothing Then
            MsgBox("DEBE DE ELEGIR UNA PRUEBA", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        If Not Fecha_Correcta(False, "FECHA", txtFecha.Text, "DMA", 10, "-", True) Then Exit Sub
        If Not Hora_Correcta(txtHora.Text) Then Exit Sub
        If cbEstado.SelectedIndex < 0 Then
            MsgBox("DEBE DE ELEGIR UN ESTADO", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        dgvPruebas.Item(COL_CAL_PRU_FEC, dgvPruebas.CurrentRow.Index).Value = Trim(txtFecha.Text)
        dgvPruebas.Item(COL_CAL_PRU_HOR, dgvPruebas.CurrentRow.Index).Value = Trim(txtHora.Text)
        dgvPruebas.Item(COL_CAL_PRU_EST, dgvPruebas.CurrentRow.Index).Value = cbEstado.SelectedItem.nombre
        dgvPruebas.Item(COL_CAL_PRU_IDEST, dgvPruebas.CurrentRow.Index).Value = Trim(cbEstado.SelectedItem.indice)

    End Sub

    ''' <summary>
    ''' Saves Fecha (AAAAMMDD), Hora (HHMM) and idEstado of every row of the grid, then recomputes
    ''' FechaUTC and DesUTC of the match's events.
    ''' </summary>
    Private Sub btnGrabar_Click(sender As Object, e As EventArgs) Handles btnGrabar.Click

        Dim sqltmp As String
        Dim i As Integer

        sqltmp = "UPDATE CalendarioPruebas SET Fecha = ?, Hora = ?, idEstado = ?"
        sqltmp = sqltmp & " WHERE id = ?"

        For i = 0 To dgvPruebas.RowCount - 1
            Try
                Dim cmd As New OdbcCommand(sqltmp, odbcMysql)
                ' ODBC binds "?" by position, so the order must follow the SQL.
                cmd.Parameters.AddWithValue("@Fecha", Formatear_Fechas(dgvPruebas.Item(COL_CAL_PRU_FEC, i).Value, "D-M-A", "AMD"))
                cmd.Parameters.AddWithValue("@Hora", Trim(dgvPruebas.Item(COL_CAL_PRU_HOR, i).Value))
                cmd.Parameters.AddWithValue("@idEstado", Trim(dgvPruebas.Item(COL_CAL_PRU_IDEST, i).Value))
                cmd.Parameters.AddWithValue("@id", Trim(dgvPruebas.Item(COL_CAL_PRU_IDPRU, i).Value))
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " & Trim(sqltmp) & ", Err: " & ex.ToString)
                ' Rows saved before the failure stay saved; there is no transaction.
                Exit Sub
            End Try
        Next

        ' idPrueba is not used by PonerFechaUTC_Pruebas: every event of the match is recomputed,
        ' with the offset (DesUTC) read from the match in Calendario.
        PonerFechaUTC_Pruebas(iIdCalPru, 0, "", True)

        MsgBox("PRUEBAS GRABADAS", vbInformation, "")

    End Sub

End Class
