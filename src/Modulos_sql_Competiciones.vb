' Reads competitions from the Competiciones table, joined to Conceptos rows of idTipo 4 for the
' sport name, and loads them into Windows Forms controls, or looks up one competition's
' idCompeUnico. Each routine builds its SQL text by concatenating optional filters onto a fixed
' "WHERE idCompe > 0" base. It runs that text through an OdbcDataAdapter on the shared odbcMysql
' connection. On a query error each routine shows a message and returns without touching the
' control further.
Imports System.Data.Odbc

Module Modulos_sql_Competiciones
    ''' <summary>
    ''' Binds a read-only grid to the filtered competition list. A negative iEstado or an iDep of 0
    ''' or less skips that filter. For example, iEstado 1 and iDep 3 give "WHERE idCompe &gt; 0 AND
    ''' idEstado = 1 AND COM.idDeporte = 3 ORDER BY nbCompe".
    ''' </summary>
    Public Sub Cargar_Competiciones_DataGrid(ByVal dgv As DataGridView, ByVal iDep As Short, ByVal iEstado As Short, ByVal sWhere As String)
        Dim dataSet As New DataSet
        Dim sqltmp As String

        sqltmp = "SELECT IFNULL(DEP.abrConcepto,'') as nbDeporte"
        sqltmp += ", idCompe"
        sqltmp += ", nbCompe"
        sqltmp += ", nbCompeOficial"
        sqltmp += ", Temporada"
        sqltmp += ", idTipoCompe"
        sqltmp += ", idTipoEquipo"
        sqltmp += ", Division"
        sqltmp += ", Pais"
        sqltmp += ", chkNacional"
        sqltmp += ", opcResultados"
        sqltmp += ", opcClasificacion"
        sqltmp += ", opcCarrusel"
        sqltmp += ", PuntosGanar"
        sqltmp += ", PuntosEmpatar"
        sqltmp += ", PuntosPerder"
        sqltmp += ", NTitulares"
        sqltmp += ", NReservas"
        sqltmp += ", Cambios"
        sqltmp += ", Njornadas"
        sqltmp += ", opcAgencia"
        sqltmp += ", PaginaWeb"
        sqltmp += ", idEstado"
        sqltmp += ", COM.idDeporte"
        sqltmp += ", chkOndenOctavos"
        sqltmp += ", chkPF5"
        sqltmp += ", idTipoClasificacion"
        sqltmp += ", idTipoPrevia"
        sqltmp += ", idCompeUnico"
        sqltmp += ", idTipoFicha"
        sqltmp += ", idCategoriaAgenda"
        sqltmp += ", FechaInicio"
        sqltmp += ", FechaFin"
        sqltmp += ", InfoAdicional"
        sqltmp += ", idCompeOpta"
        sqltmp += ", idSeasonOpta"
        sqltmp += ", idDirectosOpta"
        sqltmp += ", bdPruebas"
        sqltmp += ", JornadaInicio"
        sqltmp += ", idTipoEstadio"
        sqltmp += ", NVersionCal"
        sqltmp += ", usrAlta"
        sqltmp += ", usrModif"
        sqltmp += ", usrCrea"
        sqltmp += " FROM Competiciones COM"
        sqltmp += " LEFT OUTER JOIN Conceptos DEP ON DEP.idConcepto = COM.idDeporte"
        sqltmp += "                              AND DEP.idTipo     = 4"
        sqltmp += " WHERE idCompe > 0"
        If iEstado >= 0 Then
            sqltmp += " AND idEstado = " & Trim(iEstado)
        End If
        If iDep > 0 Then
            sqltmp += " AND COM.idDeporte = " & Trim(iDep)
        End If
        ' sWhere is appended verbatim after the other conditions and before ORDER BY, so it must
        ' carry its own leading space and connector, such as " AND ...".
        If sWhere <> "" Then
            sqltmp += sWhere
        End If
        sqltmp = sqltmp & " ORDER BY nbCompe"

        ' Reuses the module-level odbcAdapter, replacing whatever adapter a previous call left
        ' there.
        odbcAdapter = New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
        Try
            odbcAdapter.Fill(dataSet)
            dgv.DataSource = dataSet.Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Returning here matters: the column settings below index columns by name and would
            ' fail without a bound result.
            Exit Sub
        End Try

        dgv.RowHeadersVisible = False
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.AllowUserToOrderColumns = False
        dgv.ReadOnly = True

        dgv.Columns("nbDeporte").Width = 50
        dgv.Columns("idCompe").Width = 50
        dgv.Columns("nbCompe").Width = 265
        dgv.Columns("nbDeporte").Visible = True
        ' With one sport selected every row shows the same sport, so its column is hidden.
        If iDep > 0 Then
            dgv.Columns("nbDeporte").Visible = False
        End If

        dgv.Columns("idCompe").DefaultCellStyle.BackColor = Color.SkyBlue
        dgv.Columns("idCompe").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgv.ClearSelection()
    End Sub
    ''' <summary>
    ''' Fills the combo with addLista items built from text, idCompe and the value of the column
    ''' named in sIndice2. An iDep above 0 filters by sport, and -1 in iEstado or iTipoEqu skips
    ''' that filter. bTodas prepends "[TODAS]" with id -99, and bTemporada prefixes the zero-padded
    ''' id and appends the season.
    ''' </summary>
    Public Sub Cargar_Competiciones_Combo(ByVal controlCombo As System.Windows.Forms.ComboBox, _
                                  ByVal iDep As Integer, _
                                  ByVal iEstado As Short, _
                                  ByVal iTipoEqu As Short, _
                                  ByVal bTodas As Boolean,
                                  ByVal sIndice2 As String,
                                  ByVal bTemporada As Boolean)

        ' Holds the previous row's idDeporte; starting at 0 makes the first row count as a new
        ' sport.
        Dim iCodDep As Short = 0

        controlCombo.Items.Clear()

        Dim sNombre As String
        Dim data As DataTable
        Dim k As Integer
        Dim sqltmp As String

        sqltmp = " SELECT idDeporte"
        sqltmp += ", nbCompe"
        sqltmp += ", idCompe"
        sqltmp += ", IFNULL(DEP.nbConcepto,'') as nbDeporte"
        ' sIndice2 is a column name inserted into the SELECT and read back by that same name when
        ' each item is built.
        sqltmp += ", " & sIndice2
        sqltmp += ", Temporada"
        sqltmp += " FROM Competiciones COM "
        sqltmp += " LEFT OUTER JOIN Conceptos DEP ON DEP.idConcepto = COM.idDeporte"
        sqltmp += "                                  AND DEP.idTipo = 4"
        sqltmp += " WHERE idCompe > 0"
        If iDep > 0 Then
            sqltmp += " AND idDeporte = " & Trim(iDep)
        End If
        If iEstado <> -1 Then
            sqltmp += " AND idEstado = " & Trim(iEstado)
        End If
        If iTipoEqu <> -1 Then
            sqltmp += " AND idTipoEquipo = " & Trim(iTipoEqu)
        End If
        sqltmp += " ORDER BY idDeporte, nbCompe"

        controlCombo.Items.Clear()

        controlCombo.Text = ""

        If bTodas Then
            controlCombo.Items.Add(New addLista("[TODAS]", -99, 0))
        End If

        data = New DataTable()

        Try

            Dim adapter As Odbc.OdbcDataAdapter
            adapter = New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            adapter.Fill(data)
            adapter.Dispose()

        Catch ex As Exception

            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub

        End Try

        For k = 0 To data.Rows.Count - 1

            ' Rows arrive sorted by idDeporte, so a change here marks the first competition of a
            ' new sport. Only a negative iDep adds a separator item, whose id is the negated
            ' idDeporte (sport 7 gives -7), which keeps it apart from positive competition ids. An
            ' iDep of 0 neither filters nor separates.
            If iCodDep <> data.Rows(k).Item("idDeporte") Then
                If iDep < 0 Then
                    controlCombo.Items.Add(New addLista("----------- " & Trim(data.Rows(k).Item("nbDeporte")) & " -------------", -1 * data.Rows(k).Item("idDeporte"), 0))
                End If
            End If

            sNombre = Trim(data.Rows(k).Item("nbCompe"))
            If bTemporada Then
                ' For example, idCompe 42 named "Liga" becomes "00042 - Liga (" followed by the
                ' trimmed Temporada and ")".
                sNombre = String.Format("{0:00000}", data.Rows(k).Item("idCompe")) & " - " & sNombre & " (" & Trim(data.Rows(k).Item("Temporada")) & ")"
            End If

            controlCombo.Items.Add(New addLista(sNombre, data.Rows(k).Item("idCompe"), data.Rows(k).Item(sIndice2)))

            iCodDep = data.Rows(k).Item("idDeporte")

        Next

        data = Nothing

        If bTodas Then
            controlCombo.SelectedIndex = 0
        End If
        ' A single entry is preselected; with bTodas and no rows, that entry is "[TODAS]" itself.
        If controlCombo.Items.Count = 1 Then
            controlCombo.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Returns the idCompeUnico linked to idCompe in CompeticionesUID_Detalle. It takes the first
    ''' row when several match and returns -1 when none matches or the query fails.
    ''' </summary>
    Public Function GetIdCompeUnico(ByVal idCompe As Integer) As Integer

        Dim iCompeUnico As Integer = -1
        Dim data As DataTable
        Dim sqltmp As String

        sqltmp = "SELECT idCompeUnico FROM CompeticionesUID_Detalle WHERE idCompe = " & Trim(idCompe)

        data = New DataTable()

        Try

            Dim adapter As Odbc.OdbcDataAdapter
            adapter = New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            adapter.Fill(data)
            adapter.Dispose()

        Catch ex As Exception

            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Return iCompeUnico

        End Try

        If data.Rows.Count > 0 Then
            iCompeUnico = data.Rows(0).Item("idCompeUnico")
        End If

        data = Nothing

        Return iCompeUnico

    End Function
End Module
