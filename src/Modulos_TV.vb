''' <summary>
''' Reads TV channels from the Televisiones table over the shared ODBC connection odbcMysql into
''' grids and combo boxes, and writes broadcast schedule rows into TelevisionesProgramacion. Every
''' grid filler first calls Sacar_Televisiones_DataGrid_Cabeceras, which rebuilds the columns so
''' that column 0 holds the description, column 1 the idTV and column 2 the idClase.
''' Sacar_Televisiones_DataGrid_Compuestas takes a comma-separated id list, copies those channels
''' into a selection grid and removes each one from the source grid. Grabar_Programacion_TV either
''' deletes a fixture's live-broadcast rows or expands one composite channel into its member
''' channels and updates or inserts one schedule row per member. Any query error is shown in a
''' message box with the SQL, and the routine stops.
''' </summary>
Friend Module Modulos_TV
    ''' <summary>
    ''' Rows are loaded by idClase, and 0 in idCat or idTipo means no filter on that column. For
    ''' example, idSer=2, idCat=0, idTipo=5 gives "SELECT * FROM Televisiones WHERE idClase = 2 AND
    ''' idTipo = 5 ORDER BY nbTV". The rows are sorted by nbTV, but the grid shows Descripcion.
    ''' </summary>
    Sub Sacar_Televisiones_DataGrid(dataGrid As DataGridView, idTipo As Integer, idSer As Integer, idCat As Integer)

        ' The columns are rebuilt before any rows are added, so the cell indexes 0 to 2 used below
        ' always match the header layout.
        Sacar_Televisiones_DataGrid_Cabeceras(dataGrid)

        dataGrid.Rows.Clear()

        Dim i As Integer
        Dim sqltmp As String

        sqltmp = "SELECT * FROM Televisiones"

        ' The integer ids are concatenated into the SQL text. Only the filters differ between
        ' calls.
        sqltmp = sqltmp & " WHERE idClase = " & Trim(idSer)

        If idCat <> 0 Then
            sqltmp = sqltmp & "   AND idCategoria = " & Trim(idCat)
        End If

        If idTipo <> 0 Then
            sqltmp = sqltmp & " AND idTipo = " & Trim(idTipo)
        End If


        sqltmp = sqltmp & " ORDER BY nbTV"

        Dim tbTelevisiones As New DataTable
        Try

            ' If the query fails, the grid is left empty with fresh headers, because it was
            ' cleared before the query.
            Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            da.Fill(tbTelevisiones)
            da.Dispose()

        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try


        For i = 0 To tbTelevisiones.Rows.Count - 1

            ' Rows.Count - 1 addresses the row just added. This works only because the header
            ' routine turns off AllowUserToAddRows, so there is no blank placeholder row at the
            ' end.
            dataGrid.Rows.Add()
            dataGrid(0, dataGrid.Rows.Count - 1).Value = Trim(tbTelevisiones.Rows(i).Item("Descripcion"))
            dataGrid(1, dataGrid.Rows.Count - 1).Value = Trim(tbTelevisiones.Rows(i).Item("idTV"))
            dataGrid(2, dataGrid.Rows.Count - 1).Value = Trim(tbTelevisiones.Rows(i).Item("idClase"))

        Next

        tbTelevisiones = Nothing

    End Sub
    ''' <summary>
    ''' Uses the same filters as the grid version, but fills a combo. Each item is an addLista built
    ''' from the trimmed nbTV, the idTV and the idClase.
    ''' </summary>
    Sub Sacar_Televisiones_Combo(cbCombo As ComboBox, idTipo As Integer, idSer As Integer, idCat As Integer)

        Dim i As Integer
        Dim sqltmp As String

        sqltmp = "SELECT * FROM Televisiones"

        sqltmp = sqltmp & " WHERE idClase = " & Trim(idSer)

        ' The empty Case 0 branch skips the filter, which behaves the same as the "If idCat <> 0"
        ' test in the grid version.
        Select Case idCat
            Case 0
            Case Else
                sqltmp = sqltmp & "   AND idCategoria = " & Trim(idCat)
        End Select

        Select Case idTipo
            Case 0
            Case Else
                sqltmp = sqltmp & " AND idTipo = " & Trim(idTipo)
        End Select


        sqltmp = sqltmp & " ORDER BY nbTV"

        ' The combo is cleared before the query, so a failed query leaves it empty.
        cbCombo.Items.Clear()

        Dim tbTelevisiones As New DataTable
        Try

            Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            da.Fill(tbTelevisiones)
            da.Dispose()

        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try


        For i = 0 To tbTelevisiones.Rows.Count - 1

            cbCombo.Items.Add(New addLista(Trim(tbTelevisiones.Rows(i).Item("nbTV")), tbTelevisiones.Rows(i).Item("idTV"), tbTelevisiones.Rows(i).Item("idClase")))

        Next

        tbTelevisiones = Nothing

    End Sub
    ''' <summary>
    ''' sTeles is a comma list such as "3,7,,9". Each id is looked up among the TV_CLASE_DIRECTOS
    ''' channels. A found channel is appended to dataGridSel and removed from dataGrid, so the two
    ''' grids never show the same channel. Each missing id raises its own warning.
    ''' </summary>
    Sub Sacar_Televisiones_DataGrid_Compuestas(dataGridSel As DataGridView, dataGrid As DataGridView, sTeles As String)

        Dim i As Integer
        Dim j As Integer
        Dim sqltmp As String
        Dim tbTelevisiones As DataTable
        Dim vTelevisiones() As String
        Dim vTelevision() As String

        vTelevisiones = Split(sTeles, ",")

        Sacar_Televisiones_DataGrid_Cabeceras(dataGridSel)

        dataGridSel.Rows.Clear()

        For i = 0 To UBound(vTelevisiones)

            ' Empty entries, such as the one between ",," or after a trailing comma, are skipped
            ' without a query.
            If vTelevisiones(i) <> "" Then

                sqltmp = "SELECT * FROM Televisiones"
                sqltmp = sqltmp & " WHERE idClase = " & Trim(TV_CLASE_DIRECTOS)
                sqltmp = sqltmp & "   AND idTV = ?"

                tbTelevisiones = New DataTable
                Try

                    Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
                    ' The id goes in as a positional ODBC parameter rather than being concatenated
                    ' into the SQL.
                    da.SelectCommand.Parameters.AddWithValue("?", Trim(vTelevisiones(i)))
                    da.Fill(tbTelevisiones)
                    da.Dispose()

                Catch ex As Exception
                    MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                    ' Exit For stops at the first failed query. Channels already moved stay in
                    ' dataGridSel and stay removed from dataGrid.
                    Exit For
                End Try


                If tbTelevisiones.Rows.Count > 0 Then

                    dataGridSel.Rows.Add()
                    dataGridSel(0, dataGridSel.Rows.Count - 1).Value = Trim(tbTelevisiones.Rows(0).Item("Descripcion"))
                    ' Column 1 receives the id text from the list rather than the database value.
                    ' Only columns 0 and 1 are filled here.
                    dataGridSel(1, dataGridSel.Rows.Count - 1).Value = Trim(vTelevisiones(i))

                    ' Only the first matching row is removed. Exit For is required because the
                    ' loop bound was fixed when the loop started, and RemoveAt shrinks the row
                    ' collection, so continuing could index past its end.
                    For j = 0 To dataGrid.Rows.Count - 1
                        ' Compares the text stored in column 1 by Sacar_Televisiones_DataGrid with
                        ' the idTV value read from the database.
                        If dataGrid(1, j).Value = tbTelevisiones.Rows(0).Item("idTV") Then
                            dataGrid.Rows.RemoveAt(j)
                            Exit For
                        End If
                    Next


                Else
                    MsgBox("NO EXISTE LA TELEVISIÓN CON ID " & Trim(vTelevisiones(i)), MsgBoxStyle.Exclamation, "")
                End If

                tbTelevisiones = Nothing

            End If


        Next

    End Sub

    ''' <summary>
    ''' Rebuilds a grid's columns to a fixed layout of c0 to c10. Existing columns are removed by
    ''' name, so the grid must hold only columns named c0 to c(n-1), which is what this routine
    ''' creates.
    ''' </summary>
    Sub Sacar_Televisiones_DataGrid_Cabeceras(DataGrid As DataGridView)

        Dim i As Int16
        Dim y As Int16

        If DataGrid.ColumnCount > 0 Then
            ' The loop bound is evaluated once. Removing by name instead of by index keeps each
            ' lookup valid while ColumnCount shrinks.
            For i = 0 To DataGrid.ColumnCount - 1
                DataGrid.Columns.Remove("c" & Trim(i))
            Next
        End If

        DataGrid.RowHeadersVisible = False

        ' Turning off the new-row placeholder lets the callers treat Rows.Count - 1 as the last
        ' row they added.
        DataGrid.AllowUserToAddRows = False
        DataGrid.AllowUserToDeleteRows = False
        DataGrid.AllowUserToOrderColumns = False

        DataGrid.ReadOnly = True

        ' Adds eleven columns, from 0 to 10 inclusive. Only columns 0 to 2 receive data in this
        ' module.
        For y = 0 To 10
            DataGrid.Columns.Add("c" & Trim(y), "c" & Trim(y))
        Next y

        DataGrid.Columns(0).HeaderText = "Televisión"
        DataGrid.Columns(1).HeaderText = "ID"
        DataGrid.Columns(2).HeaderText = "idClase"

        ' For example, a grid 300 pixels wide gets a first column of 280, which pushes the other
        ' columns toward or past the right edge.
        DataGrid.Columns(0).Width = DataGrid.Width - 20

    End Sub

    ''' <summary>
    ''' With sTipo "B", the routine deletes the TV_RETRA_DIRECTO rows for wrow's idCal in the active
    ''' competition and category 1. With "A", it writes schedule rows. Any other value does nothing.
    ''' wrow must supply idCal, idTV, Fecha, Hora, idVis, nbLoc, nbVis and Jornada, and CodFase for
    ''' elimination-type competitions.
    ''' </summary>
    Sub Grabar_Programacion_TV(wrow As DataRow, iIdCal As Integer, sTipo As String, bAbrirBD As Boolean)

        Dim i As Int16
        Dim tbTV As DataTable
        Dim tbProm As DataTable
        Dim vIdTVs() As String
        Dim sqltmp As String
        Dim lParametros As List(Of String)

        ' The delete is limited to idTipoProgramacion = TV_RETRA_DIRECTO, so other programme types
        ' for the same fixture are kept.
        If sTipo = "B" Then

            sqltmp = "DELETE FROM TelevisionesProgramacion"
            sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
            sqltmp = sqltmp & "   AND idCategoria = " & Trim(1)
            sqltmp = sqltmp & "   AND idCompe   = " & Trim(iCompe_ACTIVA)
            sqltmp = sqltmp & "   AND idCal     = ?"
            sqltmp = sqltmp & "   AND idTipoProgramacion = " & Trim(TV_RETRA_DIRECTO)

            Try
                Dim Comando As New Odbc.OdbcCommand(sqltmp, odbcMysql)
                Comando.Parameters.AddWithValue("?", Trim(wrow.Item("idCal")))
                Comando.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " & Trim(sqltmp) & ", Err: " & ex.ToString)
                Exit Sub
            End Try

        End If

        ' wrow's idTV must be a TV_CLASE_DIRECTOS channel. Its idsTelevisiones field lists,
        ' separated by commas, the channels that each get a schedule row. If the channel is not
        ' found, nothing is written.
        If sTipo = "A" Then

            sqltmp = "SELECT * FROM Televisiones"
            sqltmp = sqltmp & " WHERE idClase = " & Trim(TV_CLASE_DIRECTOS)
            sqltmp = sqltmp & "   AND idTV        = ?"

            tbTV = New DataTable
            Try

                Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
                da.SelectCommand.Parameters.AddWithValue("?", Trim(wrow.Item("idTV")))
                da.Fill(tbTV)
                da.Dispose()

            Catch ex As Exception
                MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                Exit Sub
            End Try

            If tbTV.Rows.Count = 0 Then
                tbTV = Nothing
                Exit Sub
            End If

            vIdTVs = Split(tbTV.Rows(0).Item("idsTelevisiones"), ",")

            tbTV = Nothing

            For i = 0 To vIdTVs.Length - 1

                If Trim(vIdTVs(i)) <> "" Then

                    ' Each listed id is checked again against TV_CLASE_DIRECTOS. Unknown ids are
                    ' skipped silently, whereas Sacar_Televisiones_DataGrid_Compuestas warns about
                    ' them.
                    sqltmp = "SELECT * FROM Televisiones"
                    sqltmp = sqltmp & " WHERE idClase = " & Trim(TV_CLASE_DIRECTOS)
                    sqltmp = sqltmp & "   AND idTV    = ?"

                    tbTV = New DataTable
                    Try

                        Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
                        da.SelectCommand.Parameters.AddWithValue("?", Trim(vIdTVs(i)))
                        da.Fill(tbTV)
                        da.Dispose()

                    Catch ex As Exception
                        MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                        ' Every Exit For in this loop ends the work on the remaining channels.
                        ' Rows already written for earlier channels stay.
                        Exit For

                    End Try

                    If tbTV.Rows.Count > 0 Then


                        ' This lookup decides between UPDATE and INSERT. Its key omits idCategoria
                        ' and idTipoProgramacion, so any existing row for this fixture and channel
                        ' is overwritten and set to TV_RETRA_DIRECTO.
                        sqltmp = "SELECT * FROM TelevisionesProgramacion"
                        sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                        sqltmp = sqltmp & "   AND idCompe   = " & Trim(iCompe_ACTIVA)
                        sqltmp = sqltmp & "   AND idCal     = ?"
                        sqltmp = sqltmp & "   AND idTV      = ?"

                        tbProm = New DataTable
                        Try

                            Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
                            da.SelectCommand.Parameters.AddWithValue("?", Trim(wrow.Item("idCal")))
                            da.SelectCommand.Parameters.AddWithValue("?", Trim(vIdTVs(i)))
                            da.Fill(tbProm)
                            da.Dispose()

                        Catch ex As Exception
                            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                            Exit For

                        End Try

                        ' ODBC parameters are matched by position, not by name. Each Add call must
                        ' therefore happen in the same order as its "?" is appended to the SQL.
                        lParametros = New List(Of String)

                        If tbProm.Rows.Count > 0 Then

                            ' The update also sets idCal to the same value it is matched on in the
                            ' WHERE clause.
                            sqltmp = "UPDATE TelevisionesProgramacion SET "

                            sqltmp = sqltmp & "idDeporte=" & Trim(CodigoDeporte)
                            sqltmp = sqltmp & ",idCompe=" & Trim(iCompe_ACTIVA)
                            sqltmp = sqltmp & ",nbCompe=?"
                            lParametros.Add(Trim(sDescri_ACTIVA))
                            sqltmp = sqltmp & ",idCal=?"
                            lParametros.Add(Trim(wrow.Item("idCal")))
                            sqltmp = sqltmp & ",Fecha=?"
                            lParametros.Add(Trim(wrow.Item("Fecha")))
                            sqltmp = sqltmp & ",Hora=?"
                            lParametros.Add(Trim(wrow.Item("Hora")))
                            sqltmp = sqltmp & ",idTipoProgramacion=" & TV_RETRA_DIRECTO

                            ' The programme name is the home team alone when idVis is 0 or less.
                            ' Otherwise both teams are joined, so nbLoc "Madrid " and nbVis
                            ' "Betis" give "Madrid - Betis".
                            If wrow.Item("idVis") > 0 Then
                                sqltmp = sqltmp & ",nbProgramacion=?"
                                lParametros.Add(Trim(wrow.Item("nbLoc")) & " - " & Trim(wrow.Item("nbVis")))
                            Else
                                sqltmp = sqltmp & ",nbProgramacion=?"
                                lParametros.Add(Trim(wrow.Item("nbLoc")))
                            End If

                            ' Leagues, stages, rankings and the NBA store Jornada with CodFase 0.
                            ' Eliminations, playoffs and the Davis Cup store both values. Any
                            ' other type has no branch here, so the update leaves Jornada and
                            ' CodFase unchanged.
                            Select Case iTipoCompe
                                Case Is = TIPO_LIGA, TIPO_ETAPAS, TIPO_RANKING
                                    sqltmp = sqltmp & ",Jornada=?"
                                    lParametros.Add(Trim(wrow.Item("Jornada")))
                                    sqltmp = sqltmp & ",CodFase=0"
                                Case Is = TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                                    ' In the update, CodFase's placeholder comes before Jornada's,
                                    ' and the parameters are added in that same order.
                                    sqltmp = sqltmp & ",CodFase=?"
                                    lParametros.Add(Trim(wrow.Item("CodFase")))
                                    sqltmp = sqltmp & ",Jornada=?"
                                    lParametros.Add(Trim(wrow.Item("Jornada")))
                                Case Is = TIPO_NBA
                                    sqltmp = sqltmp & ",Jornada=?"
                                    lParametros.Add(Trim(wrow.Item("Jornada")))
                                    sqltmp = sqltmp & ",CodFase=0"
                            End Select

                            sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                            sqltmp = sqltmp & "   AND idCompe   = " & Trim(iCompe_ACTIVA)
                            sqltmp = sqltmp & "   AND idCal     = ?"
                            ' The WHERE placeholders come after all the SET placeholders, so their
                            ' values must be added last.
                            lParametros.Add(Trim(wrow.Item("idCal")))
                            sqltmp = sqltmp & "   AND idTV      = ?"
                            lParametros.Add(Trim(vIdTVs(i)))


                        Else

                            ' The insert fixes idCategoria at 1, the same value the "B" delete
                            ' filters on.
                            sqltmp = "INSERT INTO  TelevisionesProgramacion ("
                            sqltmp = sqltmp & "idprogramacion"
                            sqltmp = sqltmp & ",idTV"
                            sqltmp = sqltmp & ",idCategoria"
                            sqltmp = sqltmp & ",idDeporte"
                            sqltmp = sqltmp & ",idCompe"
                            sqltmp = sqltmp & ",nbCompe"
                            sqltmp = sqltmp & ",idCal"
                            sqltmp = sqltmp & ",Fecha"
                            sqltmp = sqltmp & ",Hora"
                            sqltmp = sqltmp & ",idTipoProgramacion"
                            sqltmp = sqltmp & ",nbProgramacion"
                            sqltmp = sqltmp & ",Jornada"
                            sqltmp = sqltmp & ",CodFase"
                            sqltmp = sqltmp & ") VALUES ("

                            ' The key value from Sacar_Maximo_id_Tabla is concatenated into the
                            ' SQL rather than passed as a parameter.
                            sqltmp = sqltmp & Trim(Sacar_Maximo_id_Tabla("TelevisionesProgramacion", "idProgramacion", ""))
                            sqltmp = sqltmp & ",?"
                            lParametros.Add(Trim(vIdTVs(i)))
                            sqltmp = sqltmp & "," & Trim(1)
                            sqltmp = sqltmp & "," & Trim(CodigoDeporte)
                            sqltmp = sqltmp & "," & Trim(iCompe_ACTIVA)
                            sqltmp = sqltmp & ",?"
                            lParametros.Add(Trim(sDescri_ACTIVA))
                            sqltmp = sqltmp & ",?"
                            lParametros.Add(Trim(wrow.Item("idCal")))
                            sqltmp = sqltmp & ",?"
                            lParametros.Add(Trim(wrow.Item("Fecha")))
                            sqltmp = sqltmp & ",?"
                            lParametros.Add(Trim(wrow.Item("Hora")))
                            sqltmp = sqltmp & "," & TV_RETRA_DIRECTO
                            If wrow.Item("idVis") > 0 Then
                                sqltmp = sqltmp & ",?"
                                lParametros.Add(Trim(wrow.Item("nbLoc")) & " - " & Trim(wrow.Item("nbVis")))
                            Else
                                sqltmp = sqltmp & ",?"
                                lParametros.Add(Trim(wrow.Item("nbLoc")))
                            End If

                            Select Case iTipoCompe
                                Case Is = TIPO_LIGA, TIPO_ETAPAS, TIPO_RANKING
                                    sqltmp = sqltmp & ",?"
                                    lParametros.Add(Trim(wrow.Item("Jornada")))
                                    sqltmp = sqltmp & "," & 0
                                ' The column list puts Jornada before CodFase, so here Jornada's
                                ' value is added first, the reverse of the update.
                                Case Is = TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                                    sqltmp = sqltmp & ",?"
                                    lParametros.Add(Trim(wrow.Item("Jornada")))
                                    sqltmp = sqltmp & ",?"
                                    lParametros.Add(Trim(wrow.Item("CodFase")))
                                Case Is = TIPO_NBA
                                    sqltmp = sqltmp & ",?"
                                    lParametros.Add(Trim(wrow.Item("Jornada")))
                                    sqltmp = sqltmp & "," & 0
                                ' Unlike the update, the insert handles any other competition type
                                ' by still writing Jornada and CodFase 0.
                                Case Else
                                    sqltmp = sqltmp & ",?"
                                    lParametros.Add(Trim(wrow.Item("Jornada")))
                                    sqltmp = sqltmp & "," & 0
                            End Select

                            sqltmp = sqltmp & ")"

                        End If

                        ' The UPDATE or INSERT built above runs here, with every collected value
                        ' bound as a string.
                        Try
                            Dim Comando As New Odbc.OdbcCommand(sqltmp, odbcMysql)
                            For Each sParametro As String In lParametros
                                Comando.Parameters.AddWithValue("?", sParametro)
                            Next
                            Comando.ExecuteNonQuery()
                        Catch ex As Exception
                            MsgBox("sql = " & Trim(sqltmp) & ", Err: " & ex.ToString)
                            Exit For
                        End Try

                        tbProm = Nothing


                    End If
                End If

                tbTV = Nothing

            Next

        End If

    End Sub

    ''' <summary>
    ''' Sets the date and time on every channel's TV_RETRA_DIRECTO row for the given fixture. The
    ''' ids are concatenated into the SQL, and only the date and time are passed as parameters.
    ''' </summary>
    Sub Modificar_Programacion_TV_Horarios(idDeporte As Integer, idCompe As Integer, iIdCal As Integer, fecha As String, Hora As String)

        Dim sqltmp As String = "UPDATE TelevisionesProgramacion SET Fecha=?, Hora=?"

        sqltmp = sqltmp & " WHERE idDeporte          = " & Trim(idDeporte)
        sqltmp = sqltmp & "   AND idCompe            = " & Trim(idCompe)
        sqltmp = sqltmp & "   AND idCal              = " & Trim(iIdCal)
        sqltmp = sqltmp & "   AND idTipoProgramacion = " & Trim(TV_RETRA_DIRECTO)

        Try
            Dim Comando As New Odbc.OdbcCommand(sqltmp, odbcMysql)
            Comando.Parameters.AddWithValue("?", Trim(fecha))
            Comando.Parameters.AddWithValue("?", Trim(Hora))
            Comando.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " & Trim(sqltmp) & ", Err: " & ex.ToString)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Lists the machines where Servidor &lt;&gt; -1 and Transmisor = 1, sorted by name. Each item
    ''' is an addListaChar built from nbMaquina and DiscoDat.
    ''' </summary>
    Sub Sacar_Maquinas_Transmisor(controlCombo As ComboBox)

        Dim i As Integer
        Dim y As Int16

        Dim sqltmp As String = "SELECT nbMaquina, DiscoDat FROM Maquinas"
        sqltmp = sqltmp & " WHERE Servidor <> -1"
        sqltmp = sqltmp & "   AND Transmisor = 1"
        sqltmp = sqltmp & " ORDER BY nbMaquina"

        controlCombo.Items.Clear()

        Dim wTabla As DataTable
        wTabla = New DataTable
        Try
            Dim da As New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            da.Fill(wTabla)
            da.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For i = 0 To wTabla.Rows.Count - 1
            controlCombo.Items.Add(New addListaChar(wTabla.Rows(i).Item("nbMaquina"), wTabla.Rows(i).Item("DiscoDat")))
        Next
        wTabla = Nothing

        ' Selects the first item whose indice equals Unidad_OnLine, ignoring case. If
        ' Unidad_OnLine is blank or nothing matches, the selection is not changed.
        If Trim(Unidad_OnLine) <> "" Then
            For y = 0 To controlCombo.Items.Count - 1
                If UCase(controlCombo.Items(y).indice) = UCase(Unidad_OnLine) Then
                    controlCombo.SelectedIndex = y
                    Exit For
                End If
            Next
        End If

    End Sub
End Module
