' Lets the user pick a sport and a competition, lists each phase, group and round of that
' competition's calendar with the earliest date among its matches, and writes edited dates back to
' the matches of each round. Load places the form over frmCalendario, fills the sport combo and
' preselects a sport according to iProcedencia_CAL. Choosing a sport refills both competition
' combos, and choosing a competition reloads the grid. Clicking a row stores iRowFechaJor and
' shows MonthCalendar1, whose chosen date goes into that row. The update button validates, asks
' for confirmation, runs Actualizar_Fechas and then PonerFechaUTC.
Imports System.Data.Odbc
Public Class frmCalendario_FECHAS_JORNADA

    Private Sub frmCalendario_FECHAS_JORNADA_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Top = frmCalendario.Top
        Me.Left = frmCalendario.Left

        Sacar_Partidos_Calendario_Fechas_Jornada_Cabeceras(dgvJor)

        ' bBuscar stays True only during this preselection, so cbDep_SelectedIndexChanged also
        ' preselects the competition now; it is reset below so later sport changes by the user do
        ' not.
        bBuscar = True
        Cargar_Conceptos_Combo(cbDep, 4, "nbConcepto", "", "-1")

        ' The origin group box is shown only when the form is opened for copying.
        Select Case iProcedencia_CAL
            Case PROCEDE_FORM_MDI, PROCEDE_FORM_MODELO
                GroupBox_ORI.Visible = False
            Case PROCEDE_FORM_COPIAR
                GroupBox_ORI.Visible = True
        End Select

        Dim iData As Int16

        ' Matches each item's indice against CodigoDeporte (MDI or copy) or against the sport
        ' chosen in frmCal_MODELO; with no match nothing is selected. Setting SelectedIndex raises
        ' cbDep_SelectedIndexChanged before the loop exits.
        For iData = 0 To (cbDep.Items.Count - 1)

            Select Case iProcedencia_CAL
                Case PROCEDE_FORM_MDI, PROCEDE_FORM_COPIAR
                    If (cbDep.Items(iData).indice = CodigoDeporte) Then
                        cbDep.SelectedIndex = iData
                        Exit For
                    End If
                Case PROCEDE_FORM_MODELO
                    If (cbDep.Items(iData).indice = frmCal_MODELO.cbDep.SelectedItem.indice) Then
                        cbDep.SelectedIndex = iData
                        Exit For
                    End If
            End Select

        Next

        bBuscar = False

    End Sub

    Private Sub cbDep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDep.SelectedIndexChanged

        If cbDep.SelectedIndex < 0 Then Exit Sub

        ' Both competition combos get the same unfinished club competitions of the chosen sport.
        Cargar_Competiciones_Combo(cbCom, CInt(cbDep.SelectedItem.indice), ESTADO_COMPE_NO_FINALIZADO, TIPO_CLUBS, False, "Temporada", False)
        Cargar_Competiciones_Combo(cbCom_FEC, CInt(cbDep.SelectedItem.indice), ESTADO_COMPE_NO_FINALIZADO, TIPO_CLUBS, False, "Temporada", False)
        ' Only cbCom is preselected; cbCom_FEC is left for the user.
        If bBuscar Then
            Dim iData As Int16

            For iData = 0 To (cbCom.Items.Count - 1)

                Select Case iProcedencia_CAL
                    Case PROCEDE_FORM_MDI, PROCEDE_FORM_COPIAR
                        If (cbCom.Items(iData).indice = iCompe_ACTIVA) Then
                            cbCom.SelectedIndex = iData
                            Exit For
                        End If
                    Case PROCEDE_FORM_MODELO
                        If (cbCom.Items(iData).indice = frmCal_MODELO.cbCom.SelectedItem.indice) Then
                            cbCom.SelectedIndex = iData
                            Exit For
                        End If
                End Select

            Next

        End If
    End Sub

    Private Sub cbCom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCom.SelectedIndexChanged

        If cbCom.SelectedIndex < 0 Then Exit Sub
        ' Chequear_Datos_Entrada reads txt_idCompe when the form comes from MDI or MODELO.
        txt_idCompe.Text = Trim(cbCom.SelectedItem.indice)

        Cargar_Jornadas_Calendario(CInt(cbCom.SelectedItem.indice))

    End Sub

    Rem Cargar las jornadas de la competición indicada
    Public Sub Cargar_Jornadas_Calendario(ByVal iCom As Integer)

        ' Rows are cleared first, so if the query fails the grid stays empty.
        dgvJor.Rows.Clear()

        Dim sql As String
        ' One row per phase, group and round, dated by the earliest match in state 0 or 9; a round
        ' with matches on two days shows the earlier day. Phases are listed in descending order.
        sql = "SELECT codFase, Jornada, Grupo, MIN(Fecha) as Fecha"
        sql = sql & " FROM Calendario"
        sql = sql & " WHERE idCompe = " & Trim(iCom)
        sql = sql & "   AND idEstado IN (0, 9)"
        sql = sql & " GROUP BY codFase, Jornada, Grupo"
        sql = sql & " ORDER BY codFase DESC, Grupo, Jornada"

        Dim tblJor As New DataTable
        Try
            Dim adpJor As New OdbcDataAdapter(sql, odbcMysql)
            adpJor.Fill(tblJor)
            adpJor.Dispose()

        Catch ex As Exception
            MsgBox(", sqltmp = " & sql & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        Dim i As Integer

        For i = 0 To tblJor.Rows.Count - 1
            dgvJor.Rows.Add()
            dgvJor.Item("codFase", dgvJor.RowCount - 1).Value = Trim(tblJor.Rows(i).Item("CodFase"))
            dgvJor.Item("Grupo", dgvJor.RowCount - 1).Value = Trim(tblJor.Rows(i).Item("Grupo"))
            dgvJor.Item("Jornada", dgvJor.RowCount - 1).Value = Trim(tblJor.Rows(i).Item("Jornada"))
            ' A null or empty date leaves the cell blank; other dates are converted from AMD to
            ' D-M-A for display.
            If Trim(tblJor.Rows(i).Item("Fecha")) <> "" Then
                dgvJor.Item("Fecha", dgvJor.RowCount - 1).Value = Formatear_Fechas(tblJor.Rows(i).Item("Fecha"), "AMD", "D-M-A")
            End If
        Next

        tblJor = Nothing

    End Sub

    Private Sub btnActualizar_Click(sender As Object, e As EventArgs) Handles btnActualizar.Click

        If Chequear_Datos_Entrada() = False Then Exit Sub

        ' Answering No leaves the calendar unchanged.
        If MsgBox("VAS A CAMBIAR LA FECHA DE TODOS LOS PARTIDOS, DE TODAS LAS JORNDAS, QUE APARECEN EN PANTALLA, CON LA FECHA QUE TIENE CADA JORNADA A SU DERECHA.  ¿Quieres hacer dicho cambio?", MsgBoxStyle.YesNo, "Atención, lee detenidamente lo que vas a hacer") = MsgBoxResult.Yes Then
            Actualizar_Fechas()
            ' Runs after Actualizar_Fechas so it sees the dates just written.
            PonerFechaUTC(CInt(cbCom.SelectedItem.indice), -99)
            MsgBox("CALENDARIO ACTUALIZADO", vbInformation, "")
        End If

    End Sub

    Public Sub Actualizar_Fechas()

        Dim sql As String
        Dim sFecha As String
        Dim i As Int16
        ' Rows with a blank date are skipped. Each other row sets one date on every match of that
        ' round in state 0 or 9, so matches on two different days all move to the single date
        ' shown.
        For i = 0 To (dgvJor.RowCount - 1)
            If Trim(dgvJor.Item("Fecha", i).Value) <> "" Then
                sFecha = Formatear_Fechas(dgvJor.Item("Fecha", i).Value, "D-M-A", "AMD")
                sql = "UPDATE Calendario SET Fecha = ?"
                sql = sql & " WHERE idCompe = ?"
                sql = sql & "   AND idEstado IN(0,9)"
                sql = sql & "   AND Jornada = ?"
                sql = sql & "   AND codFase = ?"
                ' Without a group in the row, matches of every group in that phase and round are
                ' updated.
                If Trim(dgvJor.Item("Grupo", i).Value) <> "" Then
                    sql = sql & "   AND Grupo = ?"
                End If

                Try
                    Dim comd As New OdbcCommand(sql, odbcMysql)
                    ' ODBC binds "?" by position, so parameters must be added in placeholder
                    ' order; their names are not used.
                    comd.Parameters.AddWithValue("@Fecha", sFecha)
                    comd.Parameters.AddWithValue("@idCompe", Trim(cbCom.SelectedItem.indice))
                    comd.Parameters.AddWithValue("@Jornada", Trim(dgvJor.Item("Jornada", i).Value))
                    comd.Parameters.AddWithValue("@codFase", Trim(dgvJor.Item("codFase", i).Value))
                    If Trim(dgvJor.Item("Grupo", i).Value) <> "" Then
                        comd.Parameters.AddWithValue("@Grupo", Trim(dgvJor.Item("Grupo", i).Value))
                    End If
                    comd.ExecuteNonQuery()
                    comd = Nothing
                Catch ex As Exception
                    MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
                    ' The first failure stops the loop; rows already updated stay changed.
                    Exit Sub
                End Try

            End If
        Next

    End Sub

    Public Function Chequear_Datos_Entrada() As Boolean

        ' Starts True; a missing competition returns False at once, while a bad date sets False
        ' but lets the loop go on so every bad date gets marked.
        Chequear_Datos_Entrada = True

        Select Case iProcedencia_CAL
            Case PROCEDE_FORM_MDI, PROCEDE_FORM_MODELO
                If Trim(txt_idCompe.Text) = "" Then
                    MsgBox("DEBE INDICAR LA COMPETICIÓN DE LA CUAL QUIERE   CAMBIAR LAS FECHAS", vbExclamation, "")
                    Chequear_Datos_Entrada = False
                    Exit Function
                End If

            Case PROCEDE_FORM_COPIAR
                If Trim(txt_idCompe_FEC.Text) = "" Then
                    MsgBox("DEBE INDICAR LA COMPETICIÓN DE LA CUAL QUIERE COPIA LAS FECHAS", vbExclamation, "")
                    Chequear_Datos_Entrada = False
                    Exit Function
                End If
        End Select

        Dim iData As Int16

        For iData = 0 To dgvJor.RowCount - 1
            ' Colours are reset on each check so a corrected date loses its red marking.
            dgvJor.Item("Fecha", iData).Style.BackColor = Color.White
            dgvJor.Item("Fecha", iData).Style.ForeColor = Color.Black
            If Not Trim(dgvJor.Item("Fecha", iData).Value) = "" Then
                ' Only non-blank dates are checked, in day-month-year form with "-" separators and
                ' length 10.
                If Not Fecha_Correcta(False, "FECHA", dgvJor.Item("Fecha", iData).Value, "DMA", 10, "-", False) Then
                    Chequear_Datos_Entrada = False
                    dgvJor.Item("Fecha", iData).Style.BackColor = Color.Red
                    dgvJor.Item("Fecha", iData).Style.ForeColor = Color.White
                End If
            End If
        Next iData

        If Not Chequear_Datos_Entrada Then
            MsgBox("LAS FECHAS MARCADAS EN ROJO SON INCORRECTAS", vbExclamation, "")
        End If

    End Function

    Private Sub dgvJor_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvJor.CellClick

        ' A header click chooses no row.
        If e.RowIndex < 0 Then Exit Sub

        ' The stored row is where MonthCalendar1_DateSelected will write the chosen date.
        iRowFechaJor = dgvJor.CurrentCell.RowIndex

        ' Both branches make the calendar visible.
        If MonthCalendar1.Visible = False Then
            MonthCalendar1.Visible = True
        Else
            MonthCalendar1.Visible = True
        End If
    End Sub

    Private Sub dgvJor_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvJor.CellContentClick

    End Sub

    Private Sub MonthCalendar1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' A negative iRowFechaJor means no round row has been chosen.
        If iRowFechaJor < 0 Then
            MsgBox("DEBE DE ELEGIR UNA JORNADA", vbExclamation, Nothing)
            Exit Sub
        End If
        ' The calendar's date is converted to D-M-A, the same form Chequear_Datos_Entrada and
        ' Actualizar_Fechas expect.
        dgvJor.Item("Fecha", iRowFechaJor).Value = Formatear_Fechas(MonthCalendar1.SelectionStart, "D/M/A", "D-M-A")

        MonthCalendar1.Visible = False
    End Sub

    Private Sub cbCom_FEC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCom_FEC.SelectedIndexChanged
        If cbCom_FEC.SelectedIndex < 0 Then Exit Sub
        ' When copying, txt_idCompe_FEC is the field Chequear_Datos_Entrada checks, and the grid
        ' is reloaded with this competition's rounds, replacing those loaded from cbCom.
        txt_idCompe_FEC.Text = Trim(cbCom_FEC.SelectedItem.indice)
        Cargar_Jornadas_Calendario(CInt(cbCom_FEC.SelectedItem.indice))


    End Sub

End Class
