''' <summary>
''' Builds the calendar of one competition from the calendar of another, used as a model, by
''' swapping the model's teams for this competition's teams slot by slot. Picking cbCom loads the
''' target's round-1 matches into dgvJor and its teams into dgvEqu. Subir and Bajar reorder those
''' matches, and with an odd team count cbDescansa appends a round-1 match pairing the resting team
''' with a "?" team of id -1. Picking cbComMod numbers both team lists by their order in round 1,
''' loads the whole model calendar into dgvJorMod and rewrites its teams through those numbers.
''' btnActualizar then writes dgvJorMod into Calendario under the target competition, with
''' iRowModelo, bBuscar and the resting team's id and name shared between handlers.
''' </summary>
Public Class frmCalendario_MODELOS

    ''' <summary>
    ''' Preselection runs as a chain: setting cbDep.SelectedIndex fires cbDep_SelectedIndexChanged,
    ''' which, while bBuscar is True, selects iCompe_ACTIVA in cbCom and so loads its round 1
    ''' through cbCom_SelectedIndexChanged.
    ''' </summary>
    Private Sub frmCalendario_MODELOS_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Opens at the same screen position as frmCalendario.
        Me.Top = frmCalendario.Top : Me.Left = frmCalendario.Left

        ' Pasar las coordenadas de la rejilla dgvJor a las coordenadas de dgvJorMod
        dgvJor.Top = dgvJorMod.Top : dgvJor.Left = dgvJorMod.Left : dgvJor.Width = dgvJorMod.Width

        ' Cargar cabeceras de partidos
        Sacar_Partidos_Calendario_Jornada_Cabeceras(dgvJor)
        ' dgvJor_Aux gets the same columns as dgvJor, because Subir and Bajar copy cells between
        ' the two by column index.
        Sacar_Partidos_Calendario_Jornada_Cabeceras(dgvJor_Aux)
        ' dgvJorMod shares the layout too, since it takes dgvJor's place on screen once a model is
        ' chosen.
        Sacar_Partidos_Calendario_Jornada_Cabeceras(dgvJorMod)

        ' Carga Deportes y Competiciones
        bBuscar = True
        ' bBuscar stays True until the search below ends, so only this first selection forces the
        ' active competition into cbCom.
        Cargar_Conceptos_Combo(Me.cbDep, 4, "nbConcepto", "", "-1") ' DEPORTES
        Cargar_Conceptos_Combo(Me.cbDepMod, 4, "nbConcepto", "", "-1") ' DEPORTES

        ' Busca deporte y competición de la compe activa
        For iInd As Short = 0 To Me.cbDep.Items.Count - 1
            ' Both combos are filled from the same list, so an index found in cbDep is valid for
            ' cbDepMod as well. If no item's indice equals CodigoDeporte, neither combo gets a
            ' selection and cbCom stays empty.
            If Me.cbDep.Items(iInd).indice = CodigoDeporte Then
                Me.cbDep.SelectedIndex = iInd
                Me.cbDepMod.SelectedIndex = iInd
                Exit For
            End If
        Next
        ' Cleared so that later sport changes made by the user load competitions without forcing
        ' the active one.
        bBuscar = False
        ' -1 means no round-1 match is picked for Subir or Bajar.
        iRowModelo = -1

    End Sub

    Private Sub cbDep_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbDep.SelectedIndexChanged
        If cbDep.SelectedIndex < 0 Then Exit Sub
        ' cbCom is the competition the calendar is written to; its list is filtered by
        ' ESTADO_COMPE_NO_FINALIZADO.
        Cargar_Competiciones_Combo(Me.cbCom, cbDep.SelectedItem.indice, ESTADO_COMPE_NO_FINALIZADO, TIPO_CLUBS, False, "Temporada", False)

        ' Busca Competición de la compe activa
        If Not bBuscar Then Exit Sub
        ' Runs only during Load; selecting an item here fires cbCom_SelectedIndexChanged.
        For iInd As Short = 0 To Me.cbCom.Items.Count - 1
            If Me.cbCom.Items(iInd).indice = iCompe_ACTIVA Then
                Me.cbCom.SelectedIndex = iInd
                Exit For
            End If
        Next

    End Sub

    Private Sub cbDepMod_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbDepMod.SelectedIndexChanged
        If cbDepMod.SelectedIndex < 0 Then Exit Sub
        ' Unlike cbCom, passes -1 in place of ESTADO_COMPE_NO_FINALIZADO, so the model list is not
        ' filtered the same way.
        Cargar_Competiciones_Combo(Me.cbComMod, cbDepMod.SelectedItem.indice, -1, TIPO_CLUBS, False, "Temporada", False)
    End Sub

    ''' <summary>
    ''' Entry point for a new target: it resets the model side and reloads round 1 and the teams of
    ''' the chosen competition.
    ''' </summary>
    Private Sub cbCom_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbCom.SelectedIndexChanged
        ' Cargar Competición Modificar
        If Me.cbCom.SelectedIndex < 0 Then Exit Sub
        Me.txt_idCompe.Text = Trim(Me.cbCom.SelectedItem.indice)

        ' Mostrar dgvJor y ocultar dgvJorMod
        dgvJor.Visible = True : dgvJorMod.Visible = False
        ' Clearing cbComMod fires its handler, which returns at once on index -1. The model must
        ' then be picked again, so equivalences are rebuilt for the new target.
        Me.cbComMod.Text = "" : Me.cbComMod.SelectedIndex = -1
        ' Reordering round 1 is allowed again until a model is picked.
        btnSubir.Enabled = True : btnBajar.Enabled = True
        iRowModelo = -1

        ' Buscar Jornadas > 1
        If Comprobar_Mas_de_Una_Jornada(Me.cbCom.SelectedItem.indice) Then
            ' Only a target whose stored calendar has no round above 1 is accepted. Nothing of
            ' the previous target stays to be mapped or saved into this one.
            MsgBox("ESTÁ COMPETICIÓN TIENE MÁS DE UNA JORNADA", MsgBoxStyle.Exclamation, "")
            dgvJor.Rows.Clear() : dgvEqu.Rows.Clear() : dgvJorMod.Rows.Clear()
            cbComMod.Enabled = False
            Exit Sub
        End If
        cbComMod.Enabled = True

        ' Cargar Jornada
        Sacar_Partidos_Calendario_Jornada(dgvJor, Me.cbCom.SelectedItem.indice, 1)
        ' Cargar Equipos TEMPORADA
        Me.txtNroEqu.Text = Sacar_Equipos_Temporada(Me.dgvEqu, Me.cbCom.SelectedItem.indice)
        ' txtNroEqu holds the text returned by Sacar_Equipos_Temporada, which is "0" also when its
        ' query failed.
        If Me.txtNroEqu.Text = "0" Then MsgBox("COMPETICIÓN SIN EQUIPOS", MsgBoxStyle.Exclamation, "")

        ' Si nroEquipos en nbImpar DESCANSA
        idEquipo_Descansa = -1 : nbEquipo_Descansa = ""
        ' The rest state is reset before the parity test so a previous target's resting team never
        ' carries over. Example: 5 teams give 5 Mod 2 = 1 and the rest option is enabled; 6 teams
        ' give 0, so it stays off and idEquipo_Descansa remains -1.
        cbDescansa.Enabled = False
        If CShort(Me.txtNroEqu.Text) Mod 2 <> 0 Then
            cbDescansa.Enabled = True
            Añadir_Equipo_Descansa()
        End If
    End Sub

    ''' <summary>
    ''' Marks as resting the first team of dgvEqu that plays no round-1 match in dgvJor, as local or
    ''' visitor, and fills cbDescansa with its two placement options. Only one team is marked. If
    ''' every team plays in round 1, idEquipo_Descansa stays -1 and both options show an empty name.
    ''' </summary>
    Sub Añadir_Equipo_Descansa()
        Dim bEqu As Boolean
        For iRowEqu = 0 To Me.dgvEqu.RowCount - 1
            bEqu = False
            For iRowJor As Short = 0 To Me.dgvJor.RowCount - 1
                If CShort(Me.dgvJor.Item("Jornada", iRowJor).Value) <> 1 Then Continue For
                If Me.dgvJor.Item("idLoc", iRowJor).Value = Me.dgvEqu.Item("idEquipo", iRowEqu).Value Then bEqu = True
                If Me.dgvJor.Item("idVis", iRowJor).Value = Me.dgvEqu.Item("idEquipo", iRowEqu).Value Then bEqu = True
            Next
            If Not bEqu Then
                ' Descansa "1" flags the team in the grid; Sacar_Equipos_Temporada set every row
                ' to "0" beforehand.
                Me.dgvEqu.Item("Descansa", iRowEqu).Value = "1"
                nbEquipo_Descansa = Me.dgvEqu.Item("nbEquipo", iRowEqu).Value
                idEquipo_Descansa = Me.dgvEqu.Item("idEquipo", iRowEqu).Value
                Exit For
            End If
        Next

        ' Rellenar lista desplegable
        Me.cbDescansa.Items.Clear()
        ' The second argument, 1 for local and 2 for visitor, is the indice that
        ' cbDescansa_SelectedIndexChanged switches on.
        Me.cbDescansa.Items.Add(New addLista("Añadir  " + UCase(nbEquipo_Descansa) + "  como 'Descansa' en local", 1, idEquipo_Descansa))
        Me.cbDescansa.Items.Add(New addLista("Añadir  " + UCase(nbEquipo_Descansa) + "  como 'Descansa' en visitante", 2, idEquipo_Descansa))
    End Sub

    ''' <summary>
    ''' Maps the model calendar onto the target's teams, and the steps must run in this order. First
    ''' the target's equivalences are built from dgvJor, then the model is loaded and its team ids
    ''' become equivalence numbers. Only then are those numbers turned into target team ids, in
    ''' place.
    ''' </summary>
    Private Sub cbComMod_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbComMod.SelectedIndexChanged
        ' Cargar Competición Modificar
        If Me.cbComMod.SelectedIndex < 0 Then Exit Sub

        ' With an odd target, the resting match must already be in dgvJor, because its position
        ' decides the numbers the resting team and the "?" team receive.
        If Me.cbDescansa.Enabled Then
            If Me.cbDescansa.SelectedIndex < 0 Then
                MsgBox("TIENES QUE INCLUIR EL PARTIDO DEL EQUIPO QUE DESCANSA", MsgBoxStyle.Exclamation, "") : Exit Sub
            End If
        End If

        Me.txt_idCompeMod.Text = Trim(Me.cbComMod.SelectedItem.indice)
        ' Both boxes hold the trimmed indice as text, so equal competition ids compare equal here.
        If Me.txt_idCompe.Text = Me.txt_idCompeMod.Text Then
            MsgBox("NO SE PUEDE GREAR EL CALENDARIO DE LA MISMA COMPETICIÓN", MsgBoxStyle.Exclamation, "")
            ' Clearing the selection fires this handler again, which returns on index -1.
            Me.cbComMod.SelectedIndex = -1 : Me.cbComMod.Text = ""
            Exit Sub
        End If

        ' Desactivamos Subir y Bajar
        btnSubir.Enabled = False : btnBajar.Enabled = False

        ' Ocultar dgvJor y mostrar dgvJorMod
        dgvJor.Visible = False : dgvJorMod.Visible = True

        ' Asignar Equivalencias de los equipos de la competición a crear
        Asignar_Equivalencias_Equipos(dgvJor, dgvEqu)

        ' Leer Partidos del modelo seleccionado
        Sacar_Partidos_Calendario_Jornada(dgvJorMod, Me.cbComMod.SelectedItem.indice, -1)
        ' Leer los equipos del modelo seleecionado
        Me.txtNroEquMod.Text = Sacar_Equipos_Temporada(Me.dgvEquMod, Me.cbComMod.SelectedItem.indice, "Mod")
        ' Asignar Equivalencias
        Asignar_Equivalencias_Equipos(dgvJorMod, dgvEquMod, "Mod")
        ' En dgvJorMod,  idEquipo se convierte en idEquivalencia
        Convertir_idEquipo_en_idEquivalencia(dgvJorMod, dgvEquMod, "Mod")
        ' En dgvJorMod,  idEquivalencia se convierte en idEquipo
        Convertir_idEquivalencia_en_idEquipo(dgvJorMod, dgvEqu)

        ' Indicar Numero de Partidos
        Me.txt_NroPar.Text = Trim(dgvJorMod.RowCount)

    End Sub

    ''' <summary>
    ''' Returns True when the competition already has any Calendario row with Jornada above 1. If
    ''' the query fails, it shows the SQL and the error and returns False, so the target is then
    ''' accepted.
    ''' </summary>
    Function Comprobar_Mas_de_Una_Jornada(iCom As Integer) As Boolean
        Comprobar_Mas_de_Una_Jornada = False

        Dim sqlstr As String = "SELECT * FROM Calendario"
        ' iCom is an Integer, so the concatenated text is digits only.
        sqlstr = sqlstr + " WHERE idCompe = " + Trim(iCom)
        sqlstr = sqlstr + "   AND Jornada > 1"

        Dim dtbs As DataTable = New DataTable
        Try
            Dim sqlDat As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter(sqlstr, odbcMysql)
            sqlDat.Fill(dtbs)
            sqlDat.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqlstr + ". Err: " + ex.ToString)
            Exit Function
        End Try

        If dtbs.Rows.Count > 0 Then Comprobar_Mas_de_Una_Jornada = True

        dtbs = Nothing
    End Function

    ''' <summary>
    ''' Fills dgv with the teams linked to competition iCom in EquiposTemporadas and returns their
    ''' count as text. sSufijo picks the column set: "" for dgvEqu and "Mod" for dgvEquMod, whose
    ''' columns carry that suffix. The grid is cleared first, so a failed query leaves it empty and
    ''' returns "0".
    ''' </summary>
    Function Sacar_Equipos_Temporada(dgv As DataGridView, iCom As Integer, Optional sSufijo As String = "") As String
        Sacar_Equipos_Temporada = "0"

        dgv.Rows.Clear()

        Dim sqlstr As String = "SELECT EQU.idEquipo, EQU.nbEquipo, EQU.idEstadio, EQU.Pais, nbEstadio"
        sqlstr = sqlstr + " FROM EquiposTemporadas TEM"
        ' The LEFT joins keep a linked team that has no Equipos or Estadios row; its name, stadium
        ' and country then come back as DBNull.
        sqlstr = sqlstr + " LEFT OUTER JOIN Equipos  EQU ON EQU.idEquipo = TEM.idEquipo"
        sqlstr = sqlstr + " LEFT OUTER JOIN Estadios EST ON EST.idEstadio = EQU.idEstadio"
        sqlstr = sqlstr + " WHERE idCompe = " + Trim(iCom)
        Dim dtbs As DataTable = New DataTable
        Try
            Dim sqlDat As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter(sqlstr, odbcMysql)
            sqlDat.Fill(dtbs)
            sqlDat.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqlstr + ". Err: " + ex.ToString)
            Exit Function
        End Try

        For iRow = 0 To dtbs.Rows.Count - 1
            dgv.Rows.Add()
            dgv.Item("idEquipo" + sSufijo, dgv.RowCount - 1).Value = dtbs.Rows(iRow).Item("idEquipo")
            dgv.Item("nbEquipo" + sSufijo, dgv.RowCount - 1).Value = dtbs.Rows(iRow).Item("nbEquipo")
            ' 0 means unnumbered, and Asignar_Equivalencias_Equipos relies on that starting value.
            dgv.Item("idEquivalencia" + sSufijo, dgv.RowCount - 1).Value = 0
            dgv.Item("idEstadio" + sSufijo, dgv.RowCount - 1).Value = dtbs.Rows(iRow).Item("idEstadio")
            dgv.Item("nbEstadio" + sSufijo, dgv.RowCount - 1).Value = dtbs.Rows(iRow).Item("nbEstadio")
            dgv.Item("Pais" + sSufijo, dgv.RowCount - 1).Value = dtbs.Rows(iRow).Item("Pais")
            dgv.Item("Descansa" + sSufijo, dgv.RowCount - 1).Value = "0"
        Next
        dtbs = Nothing
        Sacar_Equipos_Temporada = Trim(dgv.RowCount)
    End Function

    ''' <summary>
    ''' Numbers the teams of dgvEqu 1, 2, 3 and so on, in the order they appear in the round-1 rows
    ''' of dgvMod, local before visitor in each match. It then gives the next number to the first
    ''' team still at 0. Example: round-1 rows A-B and C-D, with team E absent, give A=1, B=2, C=3,
    ''' D=4 and E=5. Running it on target and model makes equal numbers mark the same slot in both
    ''' calendars.
    ''' </summary>
    Sub Asignar_Equivalencias_Equipos(dgvMod As DataGridView, dgvEqu As DataGridView, Optional sSufijo As String = "")
        Dim iEquiv As Short = 0
        ' 1ª Jornada del modelo
        For iRowMod As Short = 0 To dgvMod.RowCount - 1
            ' Row order decides the numbers, which is why Subir and Bajar move matches in dgvJor
            ' before a model is picked.
            If CShort(dgvMod.Item("Jornada", iRowMod).Value) = 1 Then
                ' Rotaciones LOCAL
                For iRowEqu = 0 To dgvEqu.RowCount - 1
                    If dgvMod.Item("idLoc", iRowMod).Value = dgvEqu.Item("idEquipo" + sSufijo, iRowEqu).Value Then
                        ' A team that matches no row keeps 0. A team found in two round-1 rows
                        ' takes the later number, and iEquiv advances both times.
                        iEquiv = iEquiv + 1
                        dgvEqu.Item("idEquivalencia" + sSufijo, iRowEqu).Value = iEquiv
                        Exit For
                    End If
                Next
                ' Rotaciones VISITANTE
                For iRowEqu = 0 To dgvEqu.RowCount - 1
                    If dgvMod.Item("idVis", iRowMod).Value = dgvEqu.Item("idEquipo" + sSufijo, iRowEqu).Value Then
                        iEquiv = iEquiv + 1
                        dgvEqu.Item("idEquivalencia" + sSufijo, iRowEqu).Value = iEquiv
                        Exit For
                    End If
                Next
            End If
        Next

        ' No asignado
        For iRowEqu = 0 To dgvEqu.RowCount - 1
            ' Only the first team still at 0 is numbered, because Exit For stops the loop. With a
            ' single team absent from round 1, that is the absent team.
            If dgvEqu.Item("idEquivalencia" + sSufijo, iRowEqu).Value = 0 Then
                iEquiv = iEquiv + 1
                dgvEqu.Item("idEquivalencia" + sSufijo, iRowEqu).Value = iEquiv
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes into idEqvLoc and idEqvVis of each match the equivalence number of its local and
    ''' visitor team from dgvEqu. A match whose team is not in dgvEqu gets nothing written in that
    ''' column.
    ''' </summary>
    Sub Convertir_idEquipo_en_idEquivalencia(dgvJor As DataGridView, dgvEqu As DataGridView, Optional sSufijo As String = "")
        For iRowEqu = 0 To dgvEqu.RowCount - 1
            For iRowJor As Short = 0 To dgvJor.RowCount - 1
                If dgvJor.Item("idLoc", iRowJor).Value = dgvEqu.Item("idEquipo" + sSufijo, iRowEqu).Value Then
                    dgvJor.Item("idEqvLoc", iRowJor).Value = dgvEqu.Item("idEquivalencia" + sSufijo, iRowEqu).Value
                End If

                If dgvJor.Item("idVis", iRowJor).Value = dgvEqu.Item("idEquipo" + sSufijo, iRowEqu).Value Then
                    dgvJor.Item("idEqvVis", iRowJor).Value = dgvEqu.Item("idEquivalencia" + sSufijo, iRowEqu).Value
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Rewrites each match of dgvMod in place with the dgvEquV team whose equivalence number equals
    ''' its idEqvLoc or idEqvVis. It copies id, name and country, plus the stadium for the local
    ''' side. Matching on the idEqv columns, which this loop never changes, keeps a row from being
    ''' mapped twice after its idLoc or idVis is overwritten. Example: with model P=2 and T=5 and
    ''' target B=2 and E=5, the model match P-T becomes B-E at B's stadium.
    ''' </summary>
    Sub Convertir_idEquivalencia_en_idEquipo(dgvMod As DataGridView, dgvEquV As DataGridView, Optional sSufijo As String = "")
        For iRowEqu = 0 To dgvEquV.RowCount - 1
            For iRowJor As Short = 0 To dgvMod.RowCount - 1
                If dgvMod.Item("idEqvLoc", iRowJor).Value = dgvEquV.Item("idEquivalencia" + sSufijo, iRowEqu).Value Then
                    dgvMod.Item("idLoc", iRowJor).Value = dgvEquV.Item("idEquipo" + sSufijo, iRowEqu).Value
                    dgvMod.Item("nbLoc", iRowJor).Value = dgvEquV.Item("nbEquipo" + sSufijo, iRowEqu).Value
                    dgvMod.Item("nbEstadio", iRowJor).Value = dgvEquV.Item("nbEstadio" + sSufijo, iRowEqu).Value
                    dgvMod.Item("idEstadio", iRowJor).Value = dgvEquV.Item("idEstadio" + sSufijo, iRowEqu).Value
                    dgvMod.Item("PaisLoc", iRowJor).Value = dgvEquV.Item("Pais" + sSufijo, iRowEqu).Value
                End If

                If dgvMod.Item("idEqvVis", iRowJor).Value = dgvEquV.Item("idEquivalencia" + sSufijo, iRowEqu).Value Then
                    dgvMod.Item("idVis", iRowJor).Value = dgvEquV.Item("idEquipo" + sSufijo, iRowEqu).Value
                    dgvMod.Item("nbVis", iRowJor).Value = dgvEquV.Item("nbEquipo" + sSufijo, iRowEqu).Value
                    dgvMod.Item("PaisVis", iRowJor).Value = dgvEquV.Item("Pais" + sSufijo, iRowEqu).Value
                End If
            Next
        Next
        ' Repaints the form so the rewritten grid shows before control returns.
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Writes each match of dgvJorMod into Calendario under the competition of cbCom, keyed by
    ''' idCompe and the model row's idCal. A row already present with that key is updated, otherwise
    ''' it is inserted, so saving again overwrites the same rows instead of adding duplicates. Each
    ''' match is looked up and then written with its own commands.
    ''' </summary>
    Private Sub btnActualizar_Click(sender As System.Object, e As System.EventArgs) Handles btnActualizar.Click
        Dim dtbs As DataTable
        Dim sqlstr As String

        ' Crear UsrAlta
        Dim usrAlta As String = sFechaHoy + "-" + String.Format("{0:00}", My.Computer.Clock.LocalTime.Hour) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Minute) + "-" + "MODELOS" + "-" +
                                 Trim(Nid_Usuario) + "-" + Trim(Maquina)

        ' Grabar el calendario en MySQL
        Me.Cursor = Cursors.WaitCursor
        ' usrAlta above is built as sFechaHoy, then hour and minute as two digits each, then
        ' MODELOS, user id and machine; at 9:05 the middle part is "0905". The same value goes on
        ' every row of this save.
        txtACT.Text = "Paso 1 de 3. Grabando Calendario MySQL" : Me.Refresh()

        For iRow As Short = 0 To dgvJorMod.RowCount - 1
            ' Skips matches with a team id of 0 or less, such as slots mapped to the "?" team of
            ' id -1, so the resting match is never stored.
            If CInt(dgvJorMod.Item("idLoc", iRow).Value) > 0 And CInt(dgvJorMod.Item("idVis", iRow).Value) > 0 Then
                ' BUSCAR SI EXISTE EL REGISTRO CALENDARIO
                Dim sIdCompe As String = Trim(Me.cbCom.SelectedItem.indice)
                ' The model row's idCal is reused as the key inside the target competition.
                Dim sIdCal As String = Trim(dgvJorMod.Item("idCal", iRow).Value)
                sqlstr = "SELECT * FROM Calendario"
                sqlstr = sqlstr + " WHERE idCompe = ?"
                sqlstr = sqlstr + "   AND idCal   = ?"

                dtbs = New DataTable
                Try
                    Dim sqlDat As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter(sqlstr, odbcMysql)
                    ' The ODBC provider binds "?" markers by position, so parameter order, not the
                    ' names p0 and p1, must follow the markers.
                    sqlDat.SelectCommand.Parameters.AddWithValue("p0", sIdCompe)
                    sqlDat.SelectCommand.Parameters.AddWithValue("p1", sIdCal)
                    sqlDat.Fill(dtbs)
                    sqlDat.Dispose()
                Catch ex As Exception
                    MsgBox(", sqltmp = " + sqlstr + ". Err: " + ex.ToString)
                    Exit Sub
                End Try

                ' Si existe el registro de Compe y Partido hacemos un UPDATE
                ' Si no lo encuentra lo grabamos
                Dim lParam As New List(Of Object)
                If dtbs.Rows.Count > 0 Then
                    sqlstr = "UPDATE Calendario SET "

                    Dim idCal As Integer = dtbs.Rows(0).Item("idCal")

                    ' lParam receives values in the same order as the "?" markers are appended, as
                    ' the positional binding requires.
                    sqlstr = sqlstr + "Jornada=?" : lParam.Add(Trim(dgvJorMod.Item("Jornada", iRow).Value))

                    sqlstr = sqlstr + ",idLoc=?" : lParam.Add(Trim(dgvJorMod.Item("idLoc", iRow).Value))
                    sqlstr = sqlstr + ",nbLoc=?" : lParam.Add(Trim(dgvJorMod.Item("nbLoc", iRow).Value))

                    sqlstr = sqlstr + ",idVis=?" : lParam.Add(Trim(dgvJorMod.Item("idVis", iRow).Value))
                    sqlstr = sqlstr + ",nbVis=?" : lParam.Add(Trim(dgvJorMod.Item("nbVis", iRow).Value))

                    sqlstr = sqlstr + ",CodFase=?" : lParam.Add(Trim(dgvJorMod.Item("CodFase", iRow).Value))
                    sqlstr = sqlstr + ",Grupo=?" : lParam.Add(Trim(dgvJorMod.Item("Grupo", iRow).Value))
                    ' A non-numeric stadium, such as a DBNull from the LEFT join, is written as a
                    ' literal 0 with no parameter added, which keeps the markers and lParam
                    ' aligned.
                    If IsNumeric(dgvJorMod.Item("idEstadio", iRow).Value) Then
                        sqlstr = sqlstr + ",idEstadio=?" : lParam.Add(Trim(dgvJorMod.Item("idEstadio", iRow).Value))
                    Else
                        sqlstr = sqlstr + ",idEstadio=0"
                    End If
                    sqlstr = sqlstr + ",PaisLoc=?" : lParam.Add(Trim(dgvJorMod.Item("PaisLoc", iRow).Value))
                    sqlstr = sqlstr + ",PaisVis=?" : lParam.Add(Trim(dgvJorMod.Item("PaisVis", iRow).Value))

                    sqlstr = sqlstr + ",usrAlta=?" : lParam.Add(usrAlta)

                    sqlstr = sqlstr + " WHERE idCompe = ?" : lParam.Add(sIdCompe)
                    sqlstr = sqlstr + "   AND idCal   = ?" : lParam.Add(sIdCal)

                Else
                    ' The values follow the column list one by one, with idCompe taken from the
                    ' target competition and idCal from the model row.
                    sqlstr = "INSERT INTO Calendario  ("
                    sqlstr = sqlstr + "idCompe"
                    sqlstr = sqlstr + ",idCal"
                    sqlstr = sqlstr + ",Jornada"

                    sqlstr = sqlstr + ",idLoc"
                    sqlstr = sqlstr + ",nbLoc"
                    sqlstr = sqlstr + ",idVis"
                    sqlstr = sqlstr + ",nbVis"

                    sqlstr = sqlstr + ",CodFase"
                    sqlstr = sqlstr + ",Grupo"
                    sqlstr = sqlstr + ",idEstadio"
                    sqlstr = sqlstr + ",PaisLoc"
                    sqlstr = sqlstr + ",PaisVis"

                    sqlstr = sqlstr + ",usrAlta"
                    sqlstr = sqlstr + ") VALUES ("
                    sqlstr = sqlstr + "?" : lParam.Add(sIdCompe)
                    sqlstr = sqlstr + ",?" : lParam.Add(sIdCal)
                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("Jornada", iRow).Value))

                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("idLoc", iRow).Value))
                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("nbLoc", iRow).Value))
                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("idVis", iRow).Value))
                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("nbVis", iRow).Value))

                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("CodFase", iRow).Value))
                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("Grupo", iRow).Value))
                    If IsNumeric(dgvJorMod.Item("idEstadio", iRow).Value) Then
                        sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("idEstadio", iRow).Value))
                    Else
                        sqlstr = sqlstr + ",0"
                    End If
                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("PaisLoc", iRow).Value))
                    sqlstr = sqlstr + ",?" : lParam.Add(Trim(dgvJorMod.Item("PaisVis", iRow).Value))
                    sqlstr = sqlstr + ",?" : lParam.Add(usrAlta)
                    sqlstr = sqlstr + ")"
                End If

                dtbs = Nothing

                Dim CnSqlC As Odbc.OdbcCommand
                Try
                    CnSqlC = New Odbc.OdbcCommand(sqlstr, odbcMysql)
                    For iPar = 0 To lParam.Count - 1
                        ' These names are ignored by the positional binding; only lParam order has
                        ' to equal marker order.
                        CnSqlC.Parameters.AddWithValue("p" & iPar, lParam(iPar))
                    Next
                    CnSqlC.ExecuteNonQuery()
                Catch ex As Exception
                    ' The loop stops at the failing row; rows before it were already sent by their
                    ' own commands.
                    MsgBox("sql = " + Trim(sqlstr) + ", Err: " + ex.ToString)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Next

        Me.Cursor = Cursors.Default
        MsgBox("CALENDARIO CREADO")

        ' Preguntar si quiere asignar las fechas a las jornadas
        SiNo = MsgBox("DESEA MODIFICAR LAS FECHAS DE LAS JORNADAS.", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        ' Answering No ends here, with the calendar saved and round dates unchanged.
        If SiNo = vbNo Then Exit Sub

        ' Indicar desde dónde ejecuta la forma 
        iProcedencia_CAL = PROCEDE_FORM_MODELO
        ' iProcedencia_CAL, set just above, tells the dates form which form opened it.
        frmCal_JORNADA = New frmCalendario_FECHAS_JORNADA
        frmCal_JORNADA.ShowDialog()
        ' Disposed here: under Mono, finalizing a dialog whose owner is also garbage crashes the program.
        frmCal_JORNADA.Dispose()
        frmCal_JORNADA = Nothing

    End Sub

    Private Sub dgvJorMod_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvJorMod.CellContentClick
    End Sub

    Private Sub dgvJorMod_CellFormatting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvJorMod.CellFormatting
        ' Shades rows of even rounds so consecutive rounds can be told apart; the color is set on
        ' the whole row, not just the formatted cell.
        If dgvJorMod.Item("Jornada", e.RowIndex).Value Mod 2 = 0 Then
            Me.dgvJorMod.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.WhiteSmoke
        End If
    End Sub

    Private Sub dgvJor_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvJor.CellClick
        ' Remembers the clicked row for Subir and Bajar. A header click gives -1, which both
        ' handlers treat as no selection.
        iRowModelo = e.RowIndex
    End Sub

    Private Sub dgvJor_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvJor.CellContentClick
    End Sub

    ''' <summary>
    ''' Swaps the selected round-1 match with the one above it, changing its place in the numbering
    ''' done by Asignar_Equivalencias_Equipos. The swap goes through the two rows of dgvJor_Aux: row
    ''' 0 holds the selected match and row 1 the one above, then each is written back to the other's
    ''' position. idCal is left out, so each grid position keeps its own key. Example: with row 3
    ''' selected, rows 2 and 3 trade contents, and the selection and iRowModelo move to 2.
    ''' </summary>
    Private Sub btnSubir_Click(sender As System.Object, e As System.EventArgs) Handles btnSubir.Click
        If iRowModelo < 0 Then
            MsgBox("DEBE SELECCIONAR UN PARTIDO", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        ' iRowModelo can stay set after the grid selection is cleared, so a selected row is also
        ' required.
        If dgvJor.SelectedRows.Count = 0 Then
            MsgBox("DEBE SELECCIONAR UN PARTIDO", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        If iRowModelo = 0 Then
            MsgBox("ESTE PARTIDO NO SE PUEDE SUBIR ", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        ' Traspasar fila al row 0
        dgvJor_Aux.Rows.Clear()
        dgvJor_Aux.Rows.Add()
        dgvJor_Aux.Rows.Add()
        ' The loop counts dgvJor's columns but reads names from dgvJor_Aux; both got the same
        ' headers in Load, so the indexes line up.
        For iCol As Short = 0 To dgvJor.ColumnCount - 1
            If UCase(dgvJor_Aux.Columns(iCol).Name) <> "IDCAL" Then
                dgvJor_Aux.Item(iCol, 0).Value = dgvJor.Item(iCol, iRowModelo).Value
                dgvJor_Aux.Item(iCol, 1).Value = dgvJor.Item(iCol, iRowModelo - 1).Value
            End If
        Next

        For iCol As Short = 0 To dgvJor.ColumnCount - 1
            If UCase(dgvJor_Aux.Columns(iCol).Name) <> "IDCAL" Then
                dgvJor.Item(iCol, iRowModelo - 1).Value = dgvJor_Aux.Item(iCol, 0).Value
                dgvJor.Item(iCol, iRowModelo).Value = dgvJor_Aux.Item(iCol, 1).Value
            End If
        Next
        dgvJor.ClearSelection()
        dgvJor.Rows(iRowModelo - 1).Selected = True

        iRowModelo = iRowModelo - 1
    End Sub

    ''' <summary>
    ''' Mirrors btnSubir: it swaps the selected match with the one below, using aux row 0 for the
    ''' lower match and row 1 for the selected one, then moves the selection down. The last row
    ''' cannot move.
    ''' </summary>
    Private Sub btnBajar_Click(sender As System.Object, e As System.EventArgs) Handles btnBajar.Click
        If iRowModelo < 0 Then
            MsgBox("DEBE SELECCIONAR UN PARTIDO", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        If dgvJor.SelectedRows.Count = 0 Then
            MsgBox("DEBE SELECCIONAR UN PARTIDO", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        If iRowModelo = dgvJor.RowCount - 1 Then
            MsgBox("ESTE PARTIDO NO SE PUEDE BAJAR ", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        ' Traspasar fila al row 1
        dgvJor_Aux.Rows.Clear()
        dgvJor_Aux.Rows.Add()
        dgvJor_Aux.Rows.Add()
        For iCol As Short = 0 To dgvJor.ColumnCount - 1
            If UCase(dgvJor_Aux.Columns(iCol).Name) <> "IDCAL" Then
                dgvJor_Aux.Item(iCol, 0).Value = dgvJor.Item(iCol, iRowModelo + 1).Value
                dgvJor_Aux.Item(iCol, 1).Value = dgvJor.Item(iCol, iRowModelo).Value
            End If
        Next

        For iCol As Short = 0 To dgvJor.ColumnCount - 1
            If UCase(dgvJor_Aux.Columns(iCol).Name) <> "IDCAL" Then
                dgvJor.Item(iCol, iRowModelo).Value = dgvJor_Aux.Item(iCol, 0).Value
                dgvJor.Item(iCol, iRowModelo + 1).Value = dgvJor_Aux.Item(iCol, 1).Value
            End If
        Next
        dgvJor.ClearSelection()
        dgvJor.Rows(iRowModelo + 1).Selected = True

        iRowModelo = iRowModelo + 1
    End Sub

    ''' <summary>
    ''' Places the resting team's round-1 match as local (indice 1) or visitor (indice 2) against a
    ''' "?" team of id -1. It also adds that "?" team to dgvEqu, so Asignar_Equivalencias_Equipos
    ''' numbers it like any other team.
    ''' </summary>
    Private Sub cbDescansa_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbDescansa.SelectedIndexChanged
        If cbDescansa.SelectedIndex < 0 Then Exit Sub
        ' A new choice replaces the rest match and the "?" team of the previous one.
        For iRow As Integer = dgvJor.RowCount - 1 To 0 Step -1
            If dgvJor.Item("idLoc", iRow).Value = -1 Or dgvJor.Item("idVis", iRow).Value = -1 Then dgvJor.Rows.RemoveAt(iRow)
        Next
        For iRow As Integer = dgvEqu.RowCount - 1 To 0 Step -1
            If dgvEqu.Item("idEquipo", iRow).Value = -1 Then dgvEqu.Rows.RemoveAt(iRow)
        Next
        ' The match is appended last, so it takes the last numbers when equivalences are built
        ' unless Subir moves it up. Example: A-B, C-D and E resting as local give A=1, B=2, C=3,
        ' D=4, E=5 and ?=6.
        dgvJor.Rows.Add()
        dgvJor.Item("Jornada", dgvJor.Rows.Count - 1).Value = 1
        Select Case cbDescansa.SelectedItem.indice
            Case 1
                dgvJor.Item("nbLoc", dgvJor.Rows.Count - 1).Value = nbEquipo_Descansa
                dgvJor.Item("idLoc", dgvJor.Rows.Count - 1).Value = idEquipo_Descansa
                dgvJor.Item("nbVis", dgvJor.Rows.Count - 1).Value = "?"
                dgvJor.Item("idVis", dgvJor.Rows.Count - 1).Value = -1
            Case 2
                dgvJor.Item("nbLoc", dgvJor.Rows.Count - 1).Value = "?"
                dgvJor.Item("idLoc", dgvJor.Rows.Count - 1).Value = -1
                dgvJor.Item("nbVis", dgvJor.Rows.Count - 1).Value = nbEquipo_Descansa
                dgvJor.Item("idVis", dgvJor.Rows.Count - 1).Value = idEquipo_Descansa
        End Select

        ' Añadir el equipo que descansa al datagrid de la temporada
        dgvEqu.Rows.Add()
        dgvEqu.Item("idEquipo", dgvEqu.RowCount - 1).Value = -1
        dgvEqu.Item("nbEquipo", dgvEqu.RowCount - 1).Value = "?"
        ' 0 leaves the "?" team unnumbered until its place in dgvJor is read.
        dgvEqu.Item("idEquivalencia", dgvEqu.RowCount - 1).Value = 0
        dgvEqu.Item("idEstadio", dgvEqu.RowCount - 1).Value = -1
        dgvEqu.Item("nbEstadio", dgvEqu.RowCount - 1).Value = "?"
        dgvEqu.Item("Pais", dgvEqu.RowCount - 1).Value = "?"
        dgvEqu.Item("Descansa", dgvEqu.RowCount - 1).Value = "0"

    End Sub
End Class
