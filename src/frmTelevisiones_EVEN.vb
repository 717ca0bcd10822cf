''' <summary>
''' A dialog that lists, adds and deletes the TV broadcast rows in TelevisionesProgramacion for one
''' fixture, whose date, hour and team texts it reads from frmCal_CALEND. On load it fills the two
''' combos and calls Sacar_Programacion_Eventos, which builds the filtered query and passes it to
''' Leer_Programacion. Leer_Programacion rebuilds the grid columns and then fills dgvProg. Adding
''' validates the entry, writes it through Grabar_Datos_Entrada and appends a grid row only if
''' txtIdProgra received an id. Clicking a row loads its values and key into the controls and
''' switches the form to delete mode; Cancelar and a finished delete switch it back. The grid layout
''' is shared by index: columns 1–6 are shown, and key values sit in columns 20–26 and 30.
''' </summary>
Public Class frmTelevisiones_EVEN
    Private Sub frmTelevisiones_EVEN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the dialog over frmCalendario with integer division. For example, Left 100,
        ' Width 800 and Me.Width 400 give 100 + 400 \ 2 = 300.
        Me.Left = frmCalendario.Left + (frmCalendario.Width - Me.Width) \ 2
        Me.Top = frmCalendario.Top + (frmCalendario.Height - Me.Height) \ 2

        ' These defaults are the fixture's own date and hour. Chequear_Campos_Entrada later
        ' compares the entry against the same frmCal_CALEND fields to enforce the rule for each
        ' retransmission type.
        txtFec.Text = frmCal_CALEND.txtFecha.Text
        txtHor.Text = frmCal_CALEND.txtHora.Text

        ' The calendar sits directly under the date group box. btnCal shows and hides it.
        MonthCalendar1.Left = GroupBoxFEC.Left
        MonthCalendar1.Top = GroupBoxFEC.Top + GroupBoxFEC.Height

        '---------
        'RETRANSMISON COMBO
        '---------
        cbRetra.Items.Clear()
        ' Each item carries a display nombre and an indice. Leer_Programacion and the row click
        ' match indice against the stored idTipoProgramacion, and the validation picks its date
        ' rule from it.
        cbRetra.Items.Add(New addLista("Directo", TV_RETRA_DIRECTO, 0))
        cbRetra.Items.Add(New addLista("Diferido", TV_RETRA_DIFERIDO, 0))
        cbRetra.Items.Add(New addLista("Redifusión", TV_RETRA_REDIFUSION, 0))

        ' The title shows the txtLoc text in upper case, followed by the txtVis text after a dash
        ' when that is not blank.
        Me.Text = "Programación TV telmefen. Evento:  " & UCase(frmCal_CALEND.txtLoc.Text)
        If Trim(frmCal_CALEND.txtVis.Text) <> "" Then Me.Text = Me.Text & "   -   " & UCase(frmCal_CALEND.txtVis.Text)

        Sacar_Televisiones_Combo(cbTV, TV_TIPO_SIMPLE, TV_CLASE_DIRECTOS, 0)

        '-----------------
        'SACAR PROGRAMACIÓN DEL EVENTO
        '------------------
        Sacar_Programacion_Eventos()
    End Sub
    Sub Sacar_Programacion_Eventos()
        '-----------------------
        'SACAR LA PROGRAMACION TV DE LA COMPETICION ACTIVA
        '------------------------
        Dim sq As String = ""
        ' The filters come from shared values: the sport, the active competition and idCalTV, so
        ' only this fixture's rows are returned. Rows are sorted newest date first, then by hour
        ' and TV name.
        sq = "SELECT PROG.*"
        sq += ", IFNULL(TV.nbTV,'')       as nbTV"
        sq += "  FROM TelevisionesProgramacion PROG"
        sq += " LEFT OUTER JOIN Televisiones TV  ON PROG.idTV = TV.idTV"
        ' The class condition sits in the ON clause, not in WHERE. A programme whose TV is missing
        ' or of another class is therefore kept, with an empty nbTV from IFNULL, instead of being
        ' dropped.
        sq += "                                 AND TV.idClase = " & Trim(TV_CLASE_DIRECTOS)
        sq += " WHERE idProgramacion > 0"
        sq += " AND idDeporte = " & Trim(CodigoDeporte)
        sq += " AND idCompe = " & Trim(iCompe_ACTIVA)
        sq += " AND idCal = " & Trim(idCalTV)
        sq += " ORDER BY Fecha DESC, Hora, nbTV"
        Leer_Programacion(sq)
    End Sub
    ''' <summary>
    ''' The columns are rebuilt before the query runs. If the query fails, the message is shown and
    ''' the grid is left with its fresh columns and no rows.
    ''' </summary>
    Sub Leer_Programacion(sqlSelect As String)
        Call Sacar_programacion_Cabeceras(dgvProg)

        Dim sqltmp As String
        Dim Tabla1 As DataTable
        Dim NumReg As Integer
        Dim k As Short

        sqltmp = sqlSelect
        Tabla1 = New DataTable
        Try
            Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            da.Fill(Tabla1)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For NumReg = 0 To Tabla1.Rows.Count - 1
            dgvProg.Rows.Add()
            dgvProg(0, dgvProg.Rows.Count - 1).Value = True
            ' Fecha is read as yyyymmdd text. Characters 7–8 (day), 5–6 (month) and 1–4 (year) are
            ' rearranged into dd-mm-yyyy, the same layout txtFec uses.
            dgvProg(1, dgvProg.Rows.Count - 1).Value = Mid(Tabla1.Rows(NumReg).Item("Fecha"), 7, 2) & "-" & Mid(Tabla1.Rows(NumReg).Item("Fecha"), 5, 2) & "-" & Mid(Tabla1.Rows(NumReg).Item("Fecha"), 1, 4)
            dgvProg(2, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("Hora"))

            'TIPO PROGRAMACION
            For k = 0 To cbRetra.Items.Count - 1
                ' This is a linear scan over the retransmission items. If no indice matches,
                ' column 3 stays empty for that row.
                If Tabla1.Rows(NumReg).Item("idTipoProgramacion") = cbRetra.Items(k).indice Then
                    dgvProg(3, dgvProg.Rows.Count - 1).Value = Trim(cbRetra.Items(k).nombre)
                End If
            Next


            dgvProg(4, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("nbTV"))
            dgvProg(5, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("nbProgramacion"))

            ' Columns 20–26 and 30 hold the row's keys and raw values. The row click reads 20 and
            ' 26 back to set the combos, and 30 to get the id used by delete.
            dgvProg(20, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("idTV"))
            dgvProg(21, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("idDeporte"))
            dgvProg(22, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("idCompe"))
            dgvProg(23, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("idCal"))

            ' nbCompe is the only field checked for DBNull. When it is null, columns 6 and 24 are
            ' left empty.
            If IsDBNull(Tabla1.Rows(NumReg).Item("nbCompe")) = False Then
                dgvProg(6, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("nbCompe"))
                dgvProg(24, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("nbCompe"))
            End If
            dgvProg(25, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("nbProgramacion"))
            dgvProg(26, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("idTipoProgramacion"))

            dgvProg(30, dgvProg.Rows.Count - 1).Value = Trim(Tabla1.Rows(NumReg).Item("idProgramacion"))
        Next
        Tabla1 = Nothing

        ' The first cell's selection is cleared only when rows exist, since Item(0, 0) would fail
        ' on an empty grid.
        If dgvProg.RowCount > 0 Then
            dgvProg.Item(0, 0).Selected = False
        End If
    End Sub
    ''' <summary>
    ''' Removes the previous columns, then adds 51 fresh ones (indexes 0 to 50, since the array
    ''' bound is inclusive). Column 0 is a hidden checkbox and the rest are text columns of width
    ''' 70. Only columns 1–7 get headers.
    ''' </summary>
    Sub Sacar_programacion_Cabeceras(ByVal dataGrid As DataGridView)
        Dim iColumnas As Integer = 50
        Dim ccc(iColumnas) As DataGridViewColumn
        Dim i As Short

        ' The For bound is evaluated once, and columns are removed by name rather than by
        ' position. Removing by name is reliable here because this method itself names every
        ' column "c" plus its index.
        If dataGrid.ColumnCount > 0 Then
            For i = 0 To dataGrid.ColumnCount - 1
                dataGrid.Columns.Remove("c" & Trim(i))
            Next
        End If

        dataGrid.RowHeadersVisible = False      'SIN LA PRIMERA COLUMNA
        dataGrid.AllowUserToAddRows = False     'SIN LA ULTIMA LINEA EN BLANCO
        dataGrid.AllowUserToDeleteRows = False
        dataGrid.AllowUserToOrderColumns = False
        For i = 0 To iColumnas
            If i = 0 Then
                ccc(i) = New DataGridViewCheckBoxColumn
            Else
                ccc(i) = New DataGridViewTextBoxColumn
            End If
            ccc(i).Name = "c" & Trim(i)
            ccc(i).Width = 70
        Next i
        dataGrid.Columns.AddRange(ccc)

        dataGrid.Columns(1).HeaderText = "Fecha"
        dataGrid.Columns(2).HeaderText = "Hora"
        dataGrid.Columns(3).HeaderText = "Tipo"
        dataGrid.Columns(4).HeaderText = "Televisión"
        dataGrid.Columns(5).HeaderText = "Evento"
        dataGrid.Columns(6).HeaderText = "Competición"
        dataGrid.Columns(7).HeaderText = "Deporte"

        dataGrid.Columns(0).Visible = False

        dataGrid.Columns(4).Width = 200
        dataGrid.Columns(5).Width = 200
        dataGrid.Columns(6).Width = 200
    End Sub

    Private Sub btnCal_Click(sender As Object, e As EventArgs) Handles btnCal.Click
        ' Acts as a toggle: a visible calendar is hidden, and a hidden one is shown on top of the
        ' other controls.
        If MonthCalendar1.Visible = True Then
            MonthCalendar1.Visible = False
            Exit Sub
        End If
        MonthCalendar1.Visible = True
        MonthCalendar1.BringToFront()
    End Sub

    Private Sub MonthCalendar1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ' The day, month and year are cut from the text form of SelectionStart at positions 1–2,
        ' 4–5 and 7–10. This expects a day-month-year display format with two-digit day and month.
        txtFec.Text = Mid(MonthCalendar1.SelectionStart, 1, 2) & "-" & Mid(MonthCalendar1.SelectionStart, 4, 2) & "-" & Mid(MonthCalendar1.SelectionStart, 7, 4)
        MonthCalendar1.Visible = False
    End Sub

    ''' <summary>
    ''' The event name is the txtLoc text, or "txtLoc - txtVis" when txtVis is not blank. The same
    ''' string is stored as nbProgramacion and shown in columns 5 and 25.
    ''' </summary>
    Private Sub btnAñadir_Click(sender As Object, e As EventArgs) Handles btnAñadir.Click
        Dim Evento As String = Trim(frmCal_CALEND.txtLoc.Text)
        If Trim(frmCal_CALEND.txtVis.Text) <> "" Then Evento = Trim(frmCal_CALEND.txtLoc.Text) & " - " & Trim(frmCal_CALEND.txtVis.Text)

        If Chequear_Campos_Entrada("A") = False Then Exit Sub

        ' An idProg of 0 sends Grabar_Datos_Entrada to its insert branch, because the update
        ' branch runs only when idProg > 0.
        Grabar_Datos_Entrada("A", 0, Evento)
        If Trim(txtIdProgra.Text) = "" Then Exit Sub

        ' The new row follows the layout Leer_Programacion writes. Column 30 takes the id just
        ' inserted, so the row can be clicked and deleted without a reload.
        dgvProg.Rows.Add()
        dgvProg(0, dgvProg.Rows.Count - 1).Value = True
        dgvProg(1, dgvProg.Rows.Count - 1).Value = txtFec.Text
        dgvProg(2, dgvProg.Rows.Count - 1).Value = txtHor.Text
        dgvProg(3, dgvProg.Rows.Count - 1).Value = Trim(cbRetra.SelectedItem.nombre)
        dgvProg(4, dgvProg.Rows.Count - 1).Value = Trim(cbTV.SelectedItem.nombre)
        dgvProg(5, dgvProg.Rows.Count - 1).Value = Evento
        dgvProg(6, dgvProg.Rows.Count - 1).Value = Trim(sDescri_ACTIVA)

        dgvProg(20, dgvProg.Rows.Count - 1).Value = Trim(cbTV.SelectedItem.indice)
        dgvProg(21, dgvProg.Rows.Count - 1).Value = Trim(CodigoDeporte)
        dgvProg(22, dgvProg.Rows.Count - 1).Value = Trim(iCompe_ACTIVA)
        dgvProg(23, dgvProg.Rows.Count - 1).Value = Trim(idCalTV)
        dgvProg(24, dgvProg.Rows.Count - 1).Value = Trim(sDescri_ACTIVA)
        dgvProg(25, dgvProg.Rows.Count - 1).Value = Evento
        dgvProg(26, dgvProg.Rows.Count - 1).Value = Trim(cbRetra.SelectedItem.indice)

        dgvProg(30, dgvProg.Rows.Count - 1).Value = Trim(txtIdProgra.Text)
    End Sub
    ''' <summary>
    ''' Checks run in order: TV, type, date present, date valid, hour present, hour valid, then the
    ''' date rule for the type. The first failure shows its message and returns False.
    ''' </summary>
    Function Chequear_Campos_Entrada(sTipo As String) As Boolean
        Chequear_Campos_Entrada = False

        If cbTV.SelectedIndex < 0 Then
            MsgBox("DEBE INTRODUCIR UNA TELEVISIÓN", MsgBoxStyle.Exclamation, "")
            Exit Function
        End If
        If cbRetra.SelectedIndex < 0 Then
            MsgBox("DEBE INTRODUCIR EL TIPO DE PROGRAMACIÓN", MsgBoxStyle.Exclamation, "")
            Exit Function
        End If
        If Trim(txtFec.Text) = "" Then
            MsgBox("DEBE INTRODUCIR LA FECHA DEL EVENTO", MsgBoxStyle.Exclamation, "")
            Exit Function
        End If
        If Fecha_Correcta(False, "FECHA DEL EVENTO", txtFec.Text, "DMA", 10, "-", True) = False Then Exit Function
        If Trim(txtHor.Text) = "" Then
            MsgBox("DEBE INTRODUCIR LA HORA DEL EVENTO", MsgBoxStyle.Exclamation, "")
            Exit Function
        End If
        If Hora_Correcta(txtHor.Text) = False Then Exit Function

        ' Directo needs both the date and the hour to equal the fixture's. Diferido and Redifusión
        ' need at least one to differ. For a fixture at 20:00, an entry on the same date at 22:00
        ' fails for Directo and passes for Diferido. The comparison is on text, so any difference
        ' in formatting also counts as a difference.
        Select Case cbRetra.SelectedItem.indice
            Case TV_RETRA_DIRECTO
                If txtFec.Text <> frmCal_CALEND.txtFecha.Text Or txtHor.Text <> frmCal_CALEND.txtHora.Text Then
                    MsgBox("LA FECHA Y LA HORA DEBEN SER LAS MISMAS QUE LAS DEL CALENDARIO", MsgBoxStyle.Critical, "")
                    Exit Function
                End If
            Case TV_RETRA_DIFERIDO, TV_RETRA_REDIFUSION
                If txtFec.Text = frmCal_CALEND.txtFecha.Text And txtHor.Text = frmCal_CALEND.txtHora.Text Then
                    MsgBox("LA FECHA Y/O LA HORA DEBEN SER DISTINTAS QUE LAS DEL CALENDARIO", MsgBoxStyle.Critical, "")
                    Exit Function
                End If
            Case Else
        End Select

        Chequear_Campos_Entrada = True
    End Function
    ''' <summary>
    ''' With idProg &gt; 0, the row is first read to confirm it exists and only then updated; if it
    ''' is missing, nothing is written. With idProg 0 and sTipo "A", a new row is inserted. Text
    ''' values go through ODBC "?" placeholders, which bind by position, so the AddWithValue calls
    ''' must follow the order of the "?" marks. The parameter names do not matter.
    ''' </summary>
    Sub Grabar_Datos_Entrada(sTipo As String, idProg As Integer, sEvento As String)
        Dim sqltmp As String
        Dim Tabla As DataTable
        Dim idNew As Integer

        If idProg > 0 Then
            sqltmp = "SELECT * FROM TelevisionesProgramacion WHERE idProgramacion= " & Trim(idProg)
            Tabla = New DataTable
            Try
                Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
                da.Fill(Tabla)
                da.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                Exit Sub
            End Try

            '-----------------
            ' UPDATE
            '-----------------
            If Tabla.Rows.Count > 0 Then
                sqltmp = "UPDATE TelevisionesProgramacion SET "
                sqltmp = sqltmp & "idTV=" & Trim(cbTV.SelectedItem.indice)
                sqltmp = sqltmp & ",idDeporte=" & Trim(CodigoDeporte)
                sqltmp = sqltmp & ",idCompe=" & Trim(iCompe_ACTIVA)
                ' The placeholders here appear in the order nbCompe, nbProgramacion, CodFase,
                ' Jornada, Fecha, Hora. The parameters added below follow that same order.
                sqltmp = sqltmp & ",nbCompe=?"
                sqltmp = sqltmp & ",idCal=" & Trim(idCalTV)
                sqltmp = sqltmp & ",nbProgramacion=?"

                sqltmp = sqltmp & ",CodFase=?"
                sqltmp = sqltmp & ",Jornada=?"
                sqltmp = sqltmp & ",Fecha=?"
                sqltmp = sqltmp & ",Hora=?"
                sqltmp = sqltmp & ",idTipoProgramacion=" & Trim(cbRetra.SelectedItem.indice)
                sqltmp = sqltmp & " WHERE idProgramacion= " & Trim(idProg)

                Try
                    Dim dc As New Odbc.OdbcCommand(sqltmp, odbcMysql)
                    dc.Parameters.AddWithValue("@nbCompe", Trim(sDescri_ACTIVA))
                    dc.Parameters.AddWithValue("@nbProgramacion", sEvento)
                    dc.Parameters.AddWithValue("@CodFase", Trim(frmCal_CALEND.txtCodFas.Text))
                    dc.Parameters.AddWithValue("@Jornada", Trim(frmCal_CALEND.txtJor.Text))
                    ' Reverses the display format. Characters 7–10 (year), 4–5 (month) and 1–2
                    ' (day) of dd-mm-yyyy become yyyymmdd, the form Leer_Programacion decodes.
                    dc.Parameters.AddWithValue("@Fecha", Mid(txtFec.Text, 7, 4) & Mid(txtFec.Text, 4, 2) & Mid(txtFec.Text, 1, 2))
                    dc.Parameters.AddWithValue("@Hora", Trim(txtHor.Text))
                    dc.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " & Trim(sqltmp) & ", Err: " & ex.ToString)
                    Exit Sub
                End Try
            End If
        Else
            Select Case sTipo
                Case "A"
                    '-----------------
                    ' INSERT
                    '-----------------
                    sqltmp = "INSERT INTO  TelevisionesProgramacion  ("
                    sqltmp = sqltmp & "idProgramacion"
                    sqltmp = sqltmp & ",idCategoria"
                    sqltmp = sqltmp & ",idTV"
                    sqltmp = sqltmp & ",idDeporte"
                    sqltmp = sqltmp & ",idCompe"
                    sqltmp = sqltmp & ",nbCompe"
                    sqltmp = sqltmp & ",idCal"
                    sqltmp = sqltmp & ",nbProgramacion"
                    sqltmp = sqltmp & ",CodFase"
                    sqltmp = sqltmp & ",Jornada"
                    sqltmp = sqltmp & ",Fecha"
                    sqltmp = sqltmp & ",Hora"
                    sqltmp = sqltmp & ",idTipoProgramacion"
                    sqltmp = sqltmp & ") VALUES ("
                    ' The new key comes from Sacar_Maximo_id_Tabla. It is put in txtIdProgra
                    ' before the insert runs, so btnAñadir_Click can read it afterwards.
                    idNew = Sacar_Maximo_id_Tabla("TelevisionesProgramacion", "idProgramacion", "")
                    sqltmp = sqltmp & "" & Trim(idNew)
                    txtIdProgra.Text = Trim(idNew)

                    ' idCategoria is written as the constant 2 on every insert from this form.
                    sqltmp = sqltmp & "," & Trim(2)
                    sqltmp = sqltmp & "," & Trim(cbTV.SelectedItem.indice)
                    sqltmp = sqltmp & "," & Trim(CodigoDeporte)
                    sqltmp = sqltmp & "," & Trim(iCompe_ACTIVA)
                    ' The six "?" marks in the VALUES list line up with the six parameters added
                    ' below, in the same order as in the update.
                    sqltmp = sqltmp & ",?"
                    sqltmp = sqltmp & "," & Trim(idCalTV)
                    sqltmp = sqltmp & ",?"

                    sqltmp = sqltmp & ",?"
                    sqltmp = sqltmp & ",?"
                    sqltmp = sqltmp & ",?"
                    sqltmp = sqltmp & ",?"
                    sqltmp = sqltmp & "," & Trim(cbRetra.SelectedItem.indice)
                    sqltmp = sqltmp & ")"
                    Try
                        Dim dc As New Odbc.OdbcCommand(sqltmp, odbcMysql)
                        dc.Parameters.AddWithValue("@nbCompe", Trim(sDescri_ACTIVA))
                        dc.Parameters.AddWithValue("@nbProgramacion", sEvento)
                        dc.Parameters.AddWithValue("@CodFase", Trim(frmCal_CALEND.txtCodFas.Text))
                        dc.Parameters.AddWithValue("@Jornada", Trim(frmCal_CALEND.txtJor.Text))
                        dc.Parameters.AddWithValue("@Fecha", Mid(txtFec.Text, 7, 4) & Mid(txtFec.Text, 4, 2) & Mid(txtFec.Text, 1, 2))
                        dc.Parameters.AddWithValue("@Hora", Trim(txtHor.Text))
                        dc.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("sql = " & Trim(sqltmp) & ", Err: " & ex.ToString)
                        ' No id is left for the caller, which then adds no grid row.
                        txtIdProgra.Text = ""
                        Exit Sub
                    End Try

                Case "M"
            End Select

        End If

        Tabla = Nothing
    End Sub

    Private Sub dgvProg_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProg.CellClick
        ' The clicked row index is kept in iRowProgTV. The combos are set by matching their indice
        ' against the row's hidden key columns. A header click loads nothing.
        If e.RowIndex < 0 Then Exit Sub
        iRowProgTV = dgvProg.CurrentCell.RowIndex
        For i As Short = 0 To cbTV.Items.Count - 1
            ' Values are compared through late binding. If no combo item matches, the combo keeps
            ' its previous selection.
            If cbTV.Items(i).indice = dgvProg(20, iRowProgTV).Value Then
                cbTV.SelectedIndex = i
                Exit For
            End If
        Next
        For i As Short = 0 To cbRetra.Items.Count - 1
            If cbRetra.Items(i).indice = dgvProg(26, iRowProgTV).Value Then
                cbRetra.SelectedIndex = i
                Exit For
            End If
        Next
        ' The date and hour are copied as displayed, already in dd-mm-yyyy form. Column 30 gives
        ' txtIdProgra the key that Eliminar deletes.
        txtFec.Text = dgvProg(1, iRowProgTV).Value
        txtHor.Text = dgvProg(2, iRowProgTV).Value
        txtIdProgra.Text = dgvProg(30, iRowProgTV).Value

        ' While a row is loaded, only deletion is offered. Cancelar or a completed delete enables
        ' Añadir again.
        btnAñadir.Enabled = False
        btnEliminar.Enabled = True
    End Sub

    Private Sub dgvProg_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProg.CellContentClick

    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        Dim sqltmp As String

        ' SiNo is a shared variable. Answering No leaves both the database and the grid untouched.
        SiNo = MsgBox("SE VA A ELIMIAR EL EVENTO DE LA PROGRAMACIÓN DE TV" & Chr(13) & Chr(13) & "¿ ESTÁS SEGURO ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "")
        If SiNo = vbNo Then Exit Sub

        '-----------------
        ' DELETE
        '-----------------
        sqltmp = "DELETE FROM TelevisionesProgramacion"
        sqltmp = sqltmp & " WHERE idProgramacion = ?"
        Try
            Dim dc As New Odbc.OdbcCommand(sqltmp, odbcMysql)
            ' The key comes from txtIdProgra, which the last row click set. It is bound through
            ' the single "?" placeholder.
            dc.Parameters.AddWithValue("@idProgramacion", Trim(txtIdProgra.Text))
            dc.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " & Trim(sqltmp) & ", Err: " & ex.ToString)
            Exit Sub
        End Try

        ' The deleted row leaves the grid, and the window goes back to adding.
        dgvProg.Rows.RemoveAt(iRowProgTV)
        ' Reuses the Cancelar handler to reset the fields, combos and buttons after the row is
        ' gone.
        btnCancelar_Click(sender, e)
        MsgBox("EVENTO ELIMINADO", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "")
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' The window goes back to how it opens for adding: the fixture's date and hour, no row
        ' loaded, Añadir enabled again.
        txtFec.Text = frmCal_CALEND.txtFecha.Text
        txtHor.Text = frmCal_CALEND.txtHora.Text
        txtIdProgra.Text = ""
        cbTV.SelectedIndex = -1
        cbRetra.SelectedIndex = -1
        btnAñadir.Enabled = True
        btnEliminar.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows FrmTransmisor, then two frmTelevisiones_FECHAS dialogs. FormatoPro is set before each
    ''' one, and the shared FechaIni and FechaFin are read into the request text afterwards.
    ''' </summary>
    Private Sub btnXml_Click(sender As Object, e As EventArgs) Handles btnXml.Click
        Dim i As Short
        Dim msg As String = ""
        Dim sTextoEnviar As String

        Dim frmTransmisor As New FrmTransmisor
        frmTransmisor.ShowDialog()

        FormatoPro = FORMATO_FECHA_INI
        Dim frmFechas1 As New frmTelevisiones_FECHAS
        frmFechas1.ShowDialog()
        FormatoPro = FORMATO_FECHA_FIN
        Dim frmFechas2 As New frmTelevisiones_FECHAS
        frmFechas2.ShowDialog()

        ' The wait cursor is put back to the default at the end of this handler.
        Me.Cursor = Cursors.WaitCursor

        ' The request text is made of key=value pairs joined by "&": COM, then FECHAINI and
        ' FECHAFIN.
        sTextoEnviar = "COM=9999"
        sTextoEnviar = sTextoEnviar & "&" & "FECHAINI=" & FechaIni & "&" & "FECHAFIN=" & FechaFin


        ' A result of 0 shows the folder built from Unidad_OnLine and DirectorioOnline; any other
        ' value shows msg as an error.
        If i = 0 Then
            MsgBox("FICHEROS GENERADOS EN:" & Chr(13) & Chr(13) & Unidad_OnLine & DirectorioOnline)
        Else
            MsgBox("ERROR. " & msg, MsgBoxStyle.Critical, "")
        End If

        Me.Cursor = Cursors.Default
    End Sub
End Class
