' Loads players, teams or countries into combos and grids for the competition held in
' iCompe_ACTIVA. The source table is chosen from the sport code CodigoDeporte, the competition
' type iTipoCompe and, for TIPO_COPADAVIS, the calling form type iProcedencia. The DEP_TENIS,
' DEP_BAD, DEP_BOX, DEP_JUD and DEP_PADEL codes read Jugadores, where the _MIX codes cover both
' the _MAS and _FEM ids. DEP_MOT, DEP_AUT and DEP_RALLY read ConceptosDeportes or Paises, and
' every other sport reads the teams enrolled in the active competition through EquiposTemporadas.
' The TIPO_COPADAVIS player queries are narrowed to the countries in sPaisL_Davis and sPaisV_Davis
' through positional ODBC parameters, and every routine reports a failed query in a message box
' and returns.
Imports System.Data.Odbc

Module Modulos_sql_Deportistas
    Public Sub Cargar_Deportistas_Combo_Tenis(ByVal controlCombo As System.Windows.Forms.ComboBox)

        Dim dTable As DataTable
        Dim k As Integer
        Dim sqltmp As String
        Dim iTENIS As Short = 10

        controlCombo.Items.Clear()

        controlCombo.Items.Add(New addLista("[TODOS]", 0, 0))

        Select Case iTipoCompe
            Case TIPO_COPADAVIS 'Copa Davis
                sqltmp = "SELECT * FROM CalendarioDavis"
            Case Else
                sqltmp = "SELECT * FROM Calendario"
        End Select
        sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sqltmp = sqltmp & "   AND CodFase = " & Trim(iTENIS)

        dTable = New DataTable()
        Try
            Dim adapter As Odbc.OdbcDataAdapter
            adapter = New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            adapter.Fill(dTable)
            adapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For k = 0 To dTable.Rows.Count - 1
            If dTable.Rows(k).Item("idLoc") > 0 Then
                controlCombo.Items.Add(New addLista(Trim(dTable.Rows(k).Item("nbLoc")), dTable.Rows(k).Item("idLoc"), 0))
            End If
            If dTable.Rows(k).Item("idVis") > 0 Then
                controlCombo.Items.Add(New addLista(Trim(dTable.Rows(k).Item("nbVis")), dTable.Rows(k).Item("idVis"), 0))
            End If
        Next
        dTable = Nothing

    End Sub
    ''' <summary>
    ''' Clears the grid and refills it row by row from a query picked by sport and competition type.
    ''' Every query must return name, id and country as its first three columns, since the loop
    ''' below reads them by position into COL_EQU_NOM, COL_EQU_COD and COL_EQU_PAI.
    ''' </summary>
    Public Sub Cargar_Deportistas_DataGrid(ByVal dataGrid As DataGridView)

        Dim dTable As DataTable
        Dim sqltmp As String
        Dim k As Integer
        Dim bPaisDavis As Boolean = False

        dataGrid.Rows.Clear()

        sqltmp = ""

        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Select Case iTipoCompe
                    Case TIPO_COPADAVIS
                        Select Case iProcedencia
                            ' From OPC_FORM_MDI the TIPO_COPADAVIS entrants are the sport's teams;
                            ' from OPC_FORM_CHILD they are players of the two countries in play.
                            ' Any other iProcedencia leaves sqltmp empty.
                            Case OPC_FORM_MDI
                                sqltmp = "SELECT nbEquipo, idEquipo, Pais FROM Equipos "
                                sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                                sqltmp = sqltmp & " ORDER BY nbEquipo"
                            Case OPC_FORM_CHILD
                                sqltmp = "SELECT nbJugador, idJugador, Pais FROM Jugadores "

                                Select Case CodigoDeporte
                                    ' A _MIX code is matched against both its _MAS and _FEM ids,
                                    ' so players of either are listed.
                                    Case DEP_TENIS_MIX
                                        sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_TENIS_MAS) & "," & Trim(DEP_TENIS_FEM) & ")"
                                    Case DEP_BAD_MIX
                                        sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_BAD_MAS) & "," & Trim(DEP_BAD_FEM) & ")"
                                    Case DEP_PADEL_MIX
                                        sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_PADEL_MAS) & "," & Trim(DEP_PADEL_FEM) & ")"
                                    Case Else
                                        sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                                End Select

                                ' The two ? placeholders are bound below; bPaisDavis tells the
                                ' adapter code to add the values.
                                sqltmp = sqltmp & "   AND Pais IN (?,?)"
                                bPaisDavis = True
                                sqltmp = sqltmp & " ORDER BY nbJugador"
                        End Select
                    Case Else
                        sqltmp = "SELECT nbJugador, idJugador, Pais FROM Jugadores "
                        Select Case CodigoDeporte
                            Case DEP_TENIS_MIX
                                sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_TENIS_MAS) & "," & Trim(DEP_TENIS_FEM) & ")"
                            Case DEP_BAD_MIX
                                sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_BAD_MAS) & "," & Trim(DEP_BAD_FEM) & ")"
                            Case DEP_PADEL_MIX
                                sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_PADEL_MAS) & "," & Trim(DEP_PADEL_FEM) & ")"
                            Case Else
                                sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                        End Select
                        sqltmp = sqltmp & " ORDER BY nbJugador"
                End Select

            Case DEP_AUT
                ' The idTipo values 14, 15 and 16 select the concept lists for DEP_AUT, DEP_MOT
                ' and DEP_RALLY. The third column is the literal 0, so the country cell of these
                ' rows shows "0".
                sqltmp = "SELECT nbConcepto, idConcepto, 0 FROM ConceptosDeportes"
                sqltmp = sqltmp & " WHERE idTipo = 14 ORDER BY nbConcepto"

            Case DEP_MOT
                sqltmp = "SELECT nbConcepto, idConcepto, 0 FROM ConceptosDeportes"
                sqltmp = sqltmp & " WHERE idTipo = 15 ORDER BY nbConcepto"

            Case DEP_RALLY
                sqltmp = "SELECT nbConcepto, idConcepto, 0 FROM ConceptosDeportes"
                sqltmp = sqltmp & " WHERE idTipo = 16 ORDER BY nbConcepto"

            Case Else
                ' Other sports list only the teams enrolled in the active competition through
                ' EquiposTemporadas.
                sqltmp = "SELECT EQU.nbEquipo, EQU.idEquipo, EQU.Pais"
                sqltmp = sqltmp & " FROM EquiposTemporadas TEM"
                sqltmp = sqltmp & " LEFT OUTER JOIN Equipos   EQU  ON TEM.idEquipo = EQU.idEquipo"
                sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                sqltmp = sqltmp & " ORDER BY EQU.nbEquipo"
        End Select

        dTable = New DataTable()
        Try
            Dim adapter As Odbc.OdbcDataAdapter
            adapter = New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            If bPaisDavis Then
                ' ODBC binds ? markers by position, not by name. The local country must therefore
                ' be added before the visitor to match the IN (?,?) order.
                adapter.SelectCommand.Parameters.AddWithValue("@PaisL", Trim(sPaisL_Davis))
                adapter.SelectCommand.Parameters.AddWithValue("@PaisV", Trim(sPaisV_Davis))
            End If
            adapter.Fill(dTable)
            adapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For k = 0 To dTable.Rows.Count - 1
            dataGrid.Rows.Add()
            ' Each new row is the last one, so Rows.Count - 1 addresses the row just added.
            dataGrid.Item(COL_EQU_NOM, dataGrid.Rows.Count - 1).Value = Trim(dTable.Rows(k).Item(0))
            dataGrid.Item(COL_EQU_COD, dataGrid.Rows.Count - 1).Value = Trim(dTable.Rows(k).Item(1))
            dataGrid.Item(COL_EQU_PAI, dataGrid.Rows.Count - 1).Value = Trim(dTable.Rows(k).Item(2))
        Next
        dTable = Nothing

        dataGrid.ClearSelection()

    End Sub
    Public Sub Cargar_Deportistas_Combo(ByVal controlCombo As System.Windows.Forms.ComboBox)

        Dim dTable As DataTable
        Dim sqltmp As String
        Dim k As Integer

        controlCombo.Items.Clear()

        controlCombo.Items.Add(New addLista("[TODOS]", 0, 0))

        Select Case CodigoDeporte
            Case DEP_MOT, DEP_AUT, DEP_RALLY 'Combo Paises
                sqltmp = "SELECT nbPais, 0, Pais FROM Paises"
                sqltmp = sqltmp & " ORDER BY nbPais"
            Case Else
                sqltmp = "SELECT EQU.nbEquipo, EQU.idEquipo, EQU.Pais"
                sqltmp = sqltmp & " FROM EquiposTemporadas TEM"
                sqltmp = sqltmp & " LEFT OUTER JOIN Equipos   EQU  ON TEM.idEquipo = EQU.idEquipo"
                sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                sqltmp = sqltmp & " ORDER BY EQU.nbEquipo"
        End Select

        dTable = New DataTable()

        Try

            Dim adapter As Odbc.OdbcDataAdapter
            adapter = New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
            adapter.Fill(dTable)
            adapter.Dispose()

        Catch ex As Exception

            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub

        End Try

        For k = 0 To dTable.Rows.Count - 1

            controlCombo.Items.Add(New addLista(Trim(dTable.Rows(k).Item(0)), dTable.Rows(k).Item(1), 0))

        Next
        dTable = Nothing

    End Sub
    ''' <summary>
    ''' Uses the same source selection as Cargar_Deportistas_DataGrid, except that DEP_MOT, DEP_AUT
    ''' and DEP_RALLY list countries from Paises. The result is bound as a DataSource instead of
    ''' being copied cell by cell, so the grid columns take the query's column names.
    ''' </summary>
    Public Sub Cargar_Deportistas_DataGrid_DataSet(ByVal dgv As DataGridView)

        Dim dataSet As New DataSet
        Dim sqltmp As String
        Dim bPaisDavis As Boolean = False

        sqltmp = ""

        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Select Case iTipoCompe
                    Case TIPO_COPADAVIS 'Provienen de Equipos

                        Select Case iProcedencia
                            Case OPC_FORM_MDI 'Deportistas son Equipos
                                sqltmp = "SELECT nbEquipo, idEquipo, Pais FROM Equipos "
                                sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                                sqltmp = sqltmp & " ORDER BY nbEquipo"
                            Case OPC_FORM_CHILD 'Deportistas son Jugadores
                                sqltmp = "SELECT nbJugador, idJugador, Pais FROM Jugadores "
                                Select Case CodigoDeporte
                                    Case DEP_TENIS_MIX
                                        sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_TENIS_MAS) & "," & Trim(DEP_TENIS_FEM) & ")"
                                    Case DEP_BAD_MIX
                                        sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_BAD_MAS) & "," & Trim(DEP_BAD_FEM) & ")"
                                    Case DEP_PADEL_MIX
                                        sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_PADEL_MAS) & "," & Trim(DEP_PADEL_FEM) & ")"
                                    Case Else
                                        sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                                End Select
                                sqltmp = sqltmp & "   AND Pais IN (?,?)"
                                bPaisDavis = True
                                sqltmp = sqltmp & " ORDER BY nbJugador"
                        End Select

                    Case Else 'Provienen de Jugadores

                        sqltmp = "SELECT nbJugador, idJugador, Pais FROM Jugadores "
                        Select Case CodigoDeporte
                            Case DEP_TENIS_MIX
                                sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_TENIS_MAS) & "," & Trim(DEP_TENIS_FEM) & ")"
                            Case DEP_BAD_MIX
                                sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_BAD_MAS) & "," & Trim(DEP_BAD_FEM) & ")"
                            Case DEP_PADEL_MIX
                                sqltmp = sqltmp & " WHERE idDeporte IN (" & Trim(DEP_PADEL_MAS) & "," & Trim(DEP_PADEL_FEM) & ")"
                            Case Else
                                sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                        End Select

                        sqltmp = sqltmp & " ORDER BY nbJugador"

                End Select

            Case DEP_MOT, DEP_AUT, DEP_RALLY 'Combo Paises
                sqltmp = "SELECT nbPais, 0, Pais FROM Paises"
                sqltmp = sqltmp & " ORDER BY nbPais"
            Case Else
                sqltmp = "SELECT EQU.nbEquipo, EQU.idEquipo, EQU.Pais"
                sqltmp = sqltmp & " FROM EquiposTemporadas TEM"
                sqltmp = sqltmp & " LEFT OUTER JOIN Equipos   EQU  ON TEM.idEquipo = EQU.idEquipo"
                sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                sqltmp = sqltmp & " ORDER BY EQU.nbEquipo"
        End Select

        ' Reuses the module-level odbcAdapter, replacing any adapter an earlier call left there.
        ' The parameters are added before Fill so the ? markers are bound when the command runs.
        odbcAdapter = New Odbc.OdbcDataAdapter(sqltmp, odbcMysql)
        If bPaisDavis Then
            odbcAdapter.SelectCommand.Parameters.AddWithValue("@PaisL", Trim(sPaisL_Davis))
            odbcAdapter.SelectCommand.Parameters.AddWithValue("@PaisV", Trim(sPaisV_Davis))
        End If
        Try
            odbcAdapter.Fill(dataSet)
            dgv.DataSource = dataSet.Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        ' Column headers are set only after a successful bind, since the early Exit Sub above
        ' skips this call.
        Call Cargar_Deportistas_DataGrid_Cabeceras_DataSet(dgv)

    End Sub
End Module
