''' <summary>The calendar child frmCal_CALEND on football competitions 8401-8413 and teams 8401-8420.</summary>
Public Class CalendTests
    ''' <summary>
    ''' The one calendar child that every helper and test here drives; it is taken after its menu
    ''' item has brought it to the front.
    ''' </summary>
    Private ReadOnly c As frmCalendario_CALEND

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test restarts the application and
    ''' rewrites its fixture rows; REPLACE INTO keeps this repeatable when rows with the same keys
    ''' already exist.
    ''' </summary>
    Public Sub New()
        Arrancar()
        ' The calendar child in front, as a user brings it before working in it: a competition
        ' chosen while another child is shown loads no stadiums, as GroupEst is hidden then.
        Principal.menuFrmCALEND.PerformClick()
        c = frmCal_CALEND
        Dim n = "Alfa Beta Gamma Delta Epsilon Zeta Eta Theta Iota Kappa Lambda Mu Nu Xi Omicron Pi Rho Sigma Tau Omega".Split(" "c)
        For i = 0 To 19 ' Eta has no stadium
            ' Mod binds before +, so team i gets stadium 8401 + (i Mod 3): Alfa (i = 0) gets 8401,
            ' Gamma (i = 2) gets 8403 and Omega d'Or (i = 19) gets 8402, while Eta (i = 6) gets 0.
            Ejecutar("REPLACE INTO Equipos (idEquipo, nbEquipo, idDeporte, idEstadio) VALUES (?, ?, 1, ?)", 8401 + i, n(i) & If(i = 19, " d'Or", ""), If(i = 6, 0, 8401 + i Mod 3))
        Next
        ' E3 is stored with sport 0 and no team plays at E4, so E4 is reached only through
        ' btnTodosEstadios in the stadium test.
        Ejecutar("REPLACE INTO Estadios (idEstadio, nbEstadio, IdDeporte) VALUES (8401, 'E1', 1), (8402, 'E2', 1), (8403, 'E3', 0), (8404, 'E4', 1)")
        Ejecutar("REPLACE INTO Arbitros (idArbitro, nbArbitro, idDeporte) VALUES (8401, 'Arbitro 84', 1), (8402, 'Asistente 84', 1)")
        Ejecutar("REPLACE INTO Televisiones (idTV, nbTV, idClase, idCategoria, idTipo) VALUES (8401, 'Canal 84', 1, 1, 1)")
    End Sub

    ''' <summary>
    ''' Each match array is {jornada, local, visitor, yyyyMMdd date, hhmm time}, as the Liga, Copa
    ''' and Nba summaries and the later assertions bear out.
    ''' </summary>
    Private Sub Montar(id As Integer, tipo As Integer, ParamArray partidos As Object()())
        Competicion(id, 1, tipo, partidos)
        ' Competicion stores matches by name only; this join fills idLoc and idVis from the
        ' fixture teams (ids above 8400) and takes the stadium of the local team, so Alfa - Beta
        ' gets idEstadio 8401.
        Ejecutar("UPDATE Calendario CAL JOIN Equipos L ON L.nbEquipo = CAL.nbLoc AND L.idEquipo > 8400 JOIN Equipos V ON V.nbEquipo = CAL.nbVis AND V.idEquipo > 8400" &
                 " SET CAL.idLoc = L.idEquipo, CAL.idVis = V.idEquipo, CAL.idEstadio = L.idEstadio WHERE CAL.idCompe = ?", id)
        ' All twenty fixture teams are entered for the competition, so dgvEquipos lists each of
        ' them.
        Ejecutar("REPLACE INTO EquiposTemporadas SELECT ?, idEquipo FROM Equipos WHERE idEquipo BETWEEN 8401 AND 8420", id)
        ' Only referee 8401 is entered for the season; the assistant 8402 is reached only after
        ' btnTodosArbitros.
        Ejecutar("REPLACE INTO ArbitrosTemporadas VALUES (?, 8401)", id)
    End Sub

    ''' <summary>A league on its jornada 1: Alfa - Beta; jornada 2: Gamma - Delta.</summary>
    Private Sub Liga(id As Integer)
        Montar(id, 1, {1, "Alfa", "Beta", "20270124", "2100"}, {2, "Gamma", "Delta", "20270131", "1800"})
        Elegir(id)
        ' Index 0 is jornada 1, so dgvPartidos then holds Alfa - Beta.
        c.cbJornadas.SelectedIndex = 0
    End Sub

    ''' <summary>A cup: Cuartos won by Alfa (L) and Delta (V), Semifinales Epsilon - Zeta.</summary>
    Private Sub Copa(id As Integer)
        Montar(id, 2, {1, "Alfa", "Beta", "20270110", "1800"}, {1, "Gamma", "Delta", "20270110", "2000"}, {1, "Epsilon", "Zeta", "20270120", "2000"})
        ' ELT picks the string at position idCal. idCal 1 and 2 go to CodFase 3 as finished
        ' (idEstado 7), with Orden 1 and 2 and Clf 'L' and 'V', so Alfa and Delta go through.
        ' idCal 3 goes to CodFase 2, unplayed, with an empty Clf.
        Ejecutar("UPDATE Calendario SET CodFase = IF(idCal < 3, 3, 2), Orden = IF(idCal = 2, 2, 1), Clf = ELT(idCal, 'L', 'V', ''), idEstado = IF(idCal < 3, 7, 0) WHERE idCompe = ?", id)
        Ejecutar("DELETE FROM CompeticionesFases WHERE idCompe = ?", id)
        ' The phases are rebuilt with one jornada each; cbFases index 0 is then CodFase 3 and
        ' index 1 the semifinal, CodFase 2.
        Ejecutar("INSERT INTO CompeticionesFases (idCompe, CodFase, TFases, NJornadas) VALUES (?, 3, 1, 1), (?, 2, 1, 1)", id, id)
        Elegir(id)
    End Sub

    ''' <summary>NBA dates 01-01-2027 to 10-01-2027, Alfa - Beta on the 2nd in New York.</summary>
    Private Sub Nba(id As Integer)
        Montar(id, 4, {1, "Alfa", "Beta", "20270103", "0100"})
        ' The span from 01-01 to 10-01 gives the dates listed in cbFechaNBA, where index n is day
        ' n + 1.
        Ejecutar("UPDATE Competiciones SET FechaInicio = '20270101', FechaFin = '20270110' WHERE idCompe = ?", id)
        ' The stored FechaNBA carries a -05:00 offset, and the match is listed under 02-01,
        ' cbFechaNBA index 1.
        Ejecutar("UPDATE Calendario SET FechaNBA = '2027-01-02T20:00:00-05:00:00' WHERE idCompe = ?", id)
        Elegir(id)
    End Sub

    Private Shared Sub Escoger(cb As ComboBox, nombre As String)
        ' FindIndex gives -1 for a text not listed, and SelectedIndex -1 leaves the combo with
        ' nothing chosen.
        cb.SelectedIndex = cb.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString() = nombre)
    End Sub

    Private Sub Equipo(nombre As String)
        ' indDGV holds the dgvEquipos row that btnLoc and btnVis take; a name not listed gives -1.
        c.indDGV = Array.IndexOf(Nombres(c.dgvEquipos, 1), nombre)
    End Sub

    Private Shared Function Nombres(g As DataGridView, col As Integer) As String()
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(col).Value)).ToArray()
    End Function

    Private Shared Function Campos(id As Integer, idCal As Integer, columnas As String) As String
        ' Reads the stored match; each named column is turned to text, where a DBNull gives an
        ' empty string, and the texts are joined with '|' in the order given.
        Dim r = Leer("SELECT * FROM Calendario WHERE idCompe = ? AND idCal = ?", id, idCal).Rows(0)
        Return String.Join("|", columnas.Split(" "c).Select(Function(col) r(col).ToString()))
    End Function

    <Fact>
    Public Sub Jornada_fase_y_fecha_NBA_recargan_los_partidos()
        Liga(8401)
        c.cbJornadas.SelectedIndex = 1
        Assert.Equal({"Gamma"}, Nombres(c.dgvPartidos, 2))
        Copa(8402)
        c.cbFases.SelectedIndex = 1
        Assert.Equal({"Epsilon"}, Nombres(c.dgvPartidos, 2))
        Nba(8403)
        c.cbFechaNBA.SelectedIndex = 1
        Assert.Equal({"Alfa"}, Nombres(c.dgvPartidos, 2))
    End Sub

    <Fact>
    Public Sub Aceptar_graba_el_partido_con_su_fecha_UTC()
        Nba(8404)
        ' Index 4 is 05-01-2027, the date read back below as Fecha and FechaNBA.
        c.cbFechaNBA.SelectedIndex = 4
        Equipo("Omega d'Or") : c.btnLoc.PerformClick()
        Equipo("Gamma") : c.btnVis.PerformClick()
        c.txtHora.Text = "0130"
        Escoger(c.cbDirecto, "SI OPTA")
        Escoger(c.cbArbitros, "Arbitro 84")
        c.txtOrden.Text = "7"
        ' The NBA match already stored is idCal 1, so this one is read back as idCal 2. Its
        ' idEstadio 8402 is Omega d'Or's stadium, and the apostrophe in the name is stored as
        ' typed.
        c.btnAceptar.PerformClick()

        ' Madrid is UTC+1 in winter.
        Assert.Equal("Omega d'Or|Gamma|8420|8403|20270105|0130|2027-01-05T00:30:00|2027-01-05|2|8402|2|7|0",
                     Campos(8404, 2, "nbLoc nbVis idLoc idVis Fecha Hora FechaUTC FechaNBA Jornada idEstadio GSDirecto Orden idEstado"))
        ' The referee chosen in cbArbitros is stored as idOrden 1.
        Assert.Equal(8401, CInt(Valor("SELECT idArbitro FROM CalendarioArbitros WHERE idCompe = 8404 AND idCal = 2 AND idOrden = 1")))
    End Sub

    <Fact>
    Public Sub Aceptar_rechaza_una_fecha_o_una_hora_incorrecta()
        Liga(8405)
        Equipo("Eta") : c.btnLoc.PerformClick()
        Equipo("Delta") : c.btnVis.PerformClick()
        ' 31-02 is not a real day and 2460 has 60 minutes; each try must raise exactly one
        ' message, which Single checks.
        For Each fh In {({"31-02-2027", "1800", "FECHA INCORRECTA: 31-02-2027"}), ({"10-01-2027", "2460", "HORA INCORRECTA: 2460"})}
            c.txtFecha.Text = fh(0) : c.txtHora.Text = fh(1)
            ' Responder comes before each click, and Mensajes then holds only the message that
            ' click raised.
            Responder()
            c.btnAceptar.PerformClick()
            Assert.Contains(fh(2), Mensajes.Single())
        Next
        ' Both rejected tries leave the league with its two starting matches.
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM Calendario WHERE idCompe = 8405")))
    End Sub

    <Fact>
    Public Sub Modificar_guarda_los_cambios_del_partido_elegido()
        Liga(8406)
        ' Column 2 of row 0 is the first match, Alfa - Beta; the click loads it into the edit
        ' boxes, with the date as dd-MM-yyyy.
        Clic(c.dgvPartidos, 2, 0)
        Assert.Equal({"Alfa", "Beta", "24-01-2027", "2100"}, {c.txtLoc.Text, c.txtVis.Text, c.txtFecha.Text, c.txtHora.Text})
        c.txtFecha.Text = "25-04-2027"
        c.txtHora.Text = "1945"
        c.btnModificar.PerformClick()
        ' Madrid is UTC+2 in summer.
        Assert.Equal("20270425|1945|2027-04-25T17:45:00", Campos(8406, 1, "Fecha Hora FechaUTC"))

        ' A motorcycling cup shows its races before any phase is chosen: one clicked keeps its phase and round.
        Try
            ' Sport 10 holds only for this block; Finally sets sport 1 back for the tests that
            ' follow.
            Deporte(10)
            Competicion(8414, 10, 2, {1, "GP Qatar", "", "20270308", "1700"})
            Ejecutar("UPDATE Calendario SET CodFase = 3 WHERE idCompe = 8414")
            Ejecutar("REPLACE INTO CompeticionesFases (idCompe, CodFase, TFases, NJornadas) VALUES (8414, 3, 1, 1)")
            Elegir(8414)
            Clic(c.dgvPartidos, 2, 0)
            c.txtHora.Text = "1915"
            c.btnModificar.PerformClick()
            Assert.Equal("1915|3|1", Campos(8414, 1, "Hora CodFase Jornada"))
        Finally
            Deporte(1)
        End Try
    End Sub

    <Fact>
    Public Sub Eliminar_solo_para_el_nivel_99_y_con_sus_arbitros()
        Liga(8407)
        Ejecutar("REPLACE INTO CalendarioArbitros VALUES (8407, 2, 1, 8402)")
        ' Index 1 is jornada 2, Gamma - Delta, stored as idCal 2.
        c.cbJornadas.SelectedIndex = 1
        Clic(c.dgvPartidos, 2, 0)
        ' At level 1000, the level of the ADM user, the delete button stays disabled.
        Assert.False(c.btnEliminar.Enabled)
        Try
            Nivel_Usuario = 99
            ' The row is clicked again after the level changes, so the buttons are set for level
            ' 99.
            Clic(c.dgvPartidos, 2, 0)
            ' Yes answers the confirmation that Eliminar asks for.
            Responder("Yes")
            c.btnEliminar.PerformClick()
        Finally
            Nivel_Usuario = 1000
        End Try
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM Calendario WHERE idCompe = 8407 AND idCal = 2")))

        ' The next match takes the same idCal, with a referee of its own.
        Equipo("Zeta") : c.btnLoc.PerformClick()
        Equipo("Eta") : c.btnVis.PerformClick()
        c.txtFecha.Text = "31-01-2027" : c.txtHora.Text = "1800"
        Escoger(c.cbArbitros, "Arbitro 84")
        Responder()
        c.btnAceptar.PerformClick()
        ' Empty Mensajes shows that the new match raised no message.
        Assert.Empty(Mensajes)
        ' Only the new referee 8401 is listed for idCal 2; the 8402 row entered before the delete
        ' is not.
        Assert.Equal("8401", String.Join(" ", Leer("SELECT idArbitro FROM CalendarioArbitros WHERE idCompe = 8407 AND idCal = 2").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
    End Sub

    <Fact>
    Public Sub Vaciar_devuelve_el_partido_a_sus_huecos()
        Copa(8408)
        ' Index 0 is the quarter-final phase, CodFase 3, whose first match is Alfa - Beta.
        c.cbFases.SelectedIndex = 0
        Clic(c.dgvPartidos, 2, 0)
        Responder("Yes")
        ' Emptying the match puts the slot names C01 and C02 and the ids asserted below back on
        ' its sides, and Alfa is listed among the teams again.
        c.btnInicializar.PerformClick()
        Assert.Contains("C01 - C02", Mensajes(0))
        Assert.Equal("C01|C02|-3001|-3002", Campos(8408, 1, "nbLoc nbVis idLoc idVis"))
        Assert.Contains("Alfa", Nombres(c.dgvEquipos, 1))
    End Sub

    <Fact>
    Public Sub Cambiar_local_por_visitante()
        Liga(8409)
        Clic(c.dgvPartidos, 2, 0)
        c.btnCambiar.PerformClick()
        ' btnCambiar only swaps the boxes; btnModificar writes the swap, so Beta 8402 becomes the
        ' local side.
        c.btnModificar.PerformClick()
        Assert.Equal("Beta|Alfa|8402|8401", Campos(8409, 1, "nbLoc nbVis idLoc idVis"))

        ' With no match row chosen the sides of a new match swap too.
        c.dgvPartidos.CurrentCell = Nothing
        Equipo("Gamma") : c.btnLoc.PerformClick()
        Equipo("Delta") : c.btnVis.PerformClick()
        c.btnCambiar.PerformClick()
        Assert.Equal({"Delta", "Gamma"}, {c.txtLoc.Text, c.txtVis.Text})
    End Sub

    <Fact>
    Public Sub Clasificados_botones_arrastre_y_busqueda_de_equipos()
        Copa(8410)
        ' With chkClasificados on, phase index 1 lists only the quarter-final winners: Alfa by Clf
        ' 'L' and Delta by Clf 'V'.
        c.chkClasificados.Checked = True
        c.cbFases.SelectedIndex = 1
        Assert.Equal({"Alfa", "Delta"}, Nombres(c.dgvEquipos, 1))
        c.indDGV = 0 : c.btnLoc.PerformClick()
        c.indDGV = 1
        ' Drops row 1, Delta, onto txtVis; the box and its code box get the name and id 8404.
        Soltar(c.txtVis)
        Assert.Equal({"Alfa", "8401", "Delta", "8404"}, {c.txtLoc.Text, c.txtCodLoc.Text, c.txtVis.Text, c.txtCodVis.Text})

        c.chkClasificados.Checked = False
        c.cbFases.SelectedIndex = 0
        ' Lower-case text is used for the search, and Refresh redraws the grid before Displayed is
        ' read.
        c.txtBuscar.Text = "zeta"
        c.dgvEquipos.Refresh()
        Assert.True(c.dgvEquipos.Rows(Array.IndexOf(Nombres(c.dgvEquipos, 1), "Zeta")).Displayed)
    End Sub

    <Fact>
    Public Sub Todos_los_estadios_todos_los_arbitros_y_asistentes()
        Liga(8411)
        Clic(c.dgvPartidos, 2, 0)
        ' After btnTodosEstadios, E4, where no team plays, can be chosen.
        c.btnTodosEstadios.PerformClick()
        c.btnTodosArbitros.PerformClick()
        ' btnMasArbitros shows the extra referee boxes; cbArbitros1 is saved as idOrden 2.
        c.btnMasArbitros.PerformClick()
        Assert.True(c.cbArbitros1.Visible)
        Escoger(c.cbEstadios, "E4")
        Escoger(c.cbArbitros, "Arbitro 84")
        Escoger(c.cbArbitros1, "Asistente 84")
        c.btnModificar.PerformClick()
        Assert.Equal("8404", Campos(8411, 1, "idEstadio"))
        Assert.Equal(8402, CInt(Valor("SELECT idArbitro FROM CalendarioArbitros WHERE idCompe = 8411 AND idCal = 1 AND idOrden = 2")))
        ' A main referee and a 4º árbitro only: each comes back in the slot of its idOrden.
        Clic(c.dgvPartidos, 2, 0)
        ' -1 empties the second slot, while the fourth slot, cbArbitros3, gets the assistant.
        c.cbArbitros1.SelectedIndex = -1
        Escoger(c.cbArbitros3, "Asistente 84")
        c.btnModificar.PerformClick()
        ' Moving to jornada 2 and back reloads the grid before the match is clicked again.
        c.cbJornadas.SelectedIndex = 1
        c.cbJornadas.SelectedIndex = 0
        Clic(c.dgvPartidos, 2, 0)
        Assert.Equal({"", "Asistente 84"}, {c.cbArbitros1.Text, c.cbArbitros3.Text})
        ' Saving again after the reload must keep the slots as they were: idOrden 1 and 4, with no
        ' row for 2.
        c.btnModificar.PerformClick()
        Const arbitros = "SELECT GROUP_CONCAT(idOrden, ':', idArbitro ORDER BY idOrden) FROM CalendarioArbitros WHERE idCompe = 8411 AND idCal = 1"
        Assert.Equal("1:8401,4:8402", Valor(arbitros))
    End Sub

    <Fact>
    Public Sub TV_anade_y_borra_la_programacion_del_partido()
        Liga(8412)
        Clic(c.dgvPartidos, 2, 0)
        ' The broadcast is counted by the date and time of the match, 24-01-2027 at 2100.
        Const cuenta = "SELECT COUNT(*) FROM TelevisionesProgramacion WHERE idCompe = 8412 AND idCal = 1 AND idTV = 8401 AND Fecha = '20270124' AND Hora = '2100'"
        ' The first action opens the dialog, and the second fills it in while it is shown.
        EnDialogo(Of frmTelevisiones_EVEN)(Sub() c.btnTV.PerformClick(),
            Sub(f)
                ' A header click on the empty grid (Mono's grid does not raise it itself).
                f.GetType().GetMethod("dgvProg_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.dgvProg, New DataGridViewCellEventArgs(2, -1)})
                Escoger(f.cbTV, "Canal 84")
                Escoger(f.cbRetra, "Directo")
                f.btnAñadir.PerformClick()
                Assert.Equal(1, CInt(Valor(cuenta)))
                Clic(f.dgvProg, 2, 0)
                Responder("Yes")
                f.btnEliminar.PerformClick()
                Assert.Equal(0, CInt(Valor(cuenta)))
                ' After the delete the grid is empty and Añadir is enabled again.
                Assert.Equal(0, f.dgvProg.RowCount)
                Assert.True(f.btnAñadir.Enabled)
                ' Cancelar lets a broadcast be added again after a row was chosen.
                f.btnCancelar.PerformClick()
                Escoger(f.cbTV, "Canal 84")
                Escoger(f.cbRetra, "Directo")
                f.btnAñadir.PerformClick()
            End Sub)
        ' The broadcast added after Cancelar is still stored once the dialog has closed.
        Assert.Equal(1, CInt(Valor(cuenta)))
    End Sub

    <Fact>
    Public Sub UTC_convierte_la_hora_y_la_pasa_al_partido()
        Liga(8413)
        Clic(c.dgvPartidos, 2, 0)
        EnDialogo(Of frmCalendario_UTC)(Sub() c.btnUTC.PerformClick(),
            Sub(f)
                ' An IANA zone id; btnAceptar hands the converted date and time back to the
                ' calendar form.
                f.txtIdZona.Text = "America/New_York"
                f.btnCalularDES.PerformClick()
                f.btnAceptar.PerformClick()
            End Sub)
        ' 21:00 of 24-01-2027 in New York is 02:00 UTC, 03:00 in Madrid.
        Assert.Equal({"25-01-2027", "0300"}, {c.txtFecha.Text, c.txtHora.Text})
    End Sub
End Class
