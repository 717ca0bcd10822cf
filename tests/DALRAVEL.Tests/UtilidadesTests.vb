''' <summary>The items of the Utilidades menu that work on the whole calendar of the chosen competition.</summary>
Public Class UtilidadesTests
    ''' <summary>
    ''' The live-broadcast test counts this file's lines before and after, because the log may
    ''' already hold lines from earlier runs.
    ''' </summary>
    Private Const LOG As String = "c:\Infofutbol\Log\InfofutbolCalendario.log"

    ''' <summary>A chosen football league: 1 (J1 Alfa-Beta 18:00), 2 (J1 Beta-Alfa, finished), 3 (J2 Beta-Alfa, no time, TV 12).</summary>
    Private Function Liga(id As Integer) As Integer
        Arrancar()
        ' Only Alfa FC has a stadium (6301) and Beta CF has 0, so only the match where Alfa plays
        ' at home gets a stadium.
        Ejecutar("REPLACE INTO Equipos (idEquipo, nbEquipo, Pais, idDeporte, idEstadio) VALUES (6201, 'Alfa FC', 'ESP', 1, 6301), (6202, 'Beta CF', 'FRA', 1, 0)")
        Ejecutar("REPLACE INTO Estadios (idEstadio, nbEstadio, idZonaHoraria) VALUES (6301, 'Estadio Alfa', 6401)")
        ' Stadium 6301 uses zone 6401; the values are positional, and the UTC test expects '+1'
        ' for a January match there.
        Ejecutar("REPLACE INTO TimeZones VALUES (6401, 3, 99, 10, 99, '+2', '+1')")
        ' Both placeholders take id, so it is passed twice.
        Ejecutar("REPLACE INTO EquiposTemporadas VALUES (?, 6201), (?, 6202)", id, id)
        ' The short names Alfa and Beta differ from Alfa FC and Beta CF in Equipos, so the name
        ' update has something to change.
        Competicion(id, 1, 1, {1, "Alfa", "Beta", "20270110", "1800"}, {1, "Beta", "Alfa", "20270110", "2000"}, {2, "Beta", "Alfa", "20270117", ""})
        ' By idCal: 1 is Alfa-Beta, while 2 and 3 are Beta-Alfa; only 2 is in state 7 and only 3
        ' has TV 12.
        Ejecutar("UPDATE Calendario SET idLoc = IF(idCal = 1, 6201, 6202), idVis = IF(idCal = 1, 6202, 6201), idEstado = IF(idCal = 2, 7, 0)," &
                 " idTV = IF(idCal = 3, 12, 0) WHERE idCompe = ?", id)
        Elegir(id)
        Return id
    End Function

    ''' <summary>A chosen type 4 (NBA) competition of one day; matches 10 Jan 01:30, 10 Jan 23:00, 12 Jan 01:00 UTC.</summary>
    Private Sub Nba(id As Integer)
        Arrancar()
        ' The times straddle midnight, so the New York conversion moves their dates.
        Competicion(id, 1, 4, {1, "Lakers", "Celtics", "20270110", "0130"}, {1, "Bulls", "Knicks", "20270110", "2300"}, {1, "Heat", "Suns", "20270112", "0100"})
        Ejecutar("UPDATE Competiciones SET FechaInicio = '20270110', FechaFin = '20270110' WHERE idCompe = ?", id)
        Elegir(id)
    End Sub

    Private Function Col(id As Integer, columna As String) As String
        ' Joins the column in idCal order with '|'; empty strings leave empty slots, as in +1||,
        ' while GROUP_CONCAT skips NULLs and shortens the list.
        Return Valor("SELECT GROUP_CONCAT(" & columna & " ORDER BY idCal SEPARATOR '|') FROM Calendario WHERE idCompe = ?", id)
    End Function

    ''' <summary>The TV list is filled when the calendar form loads, before the test adds its channel.</summary>
    Private Sub ElegirTV()
        Dim cb = frmCal_CALEND.cbTV
        ' Channel 11 is added only when it is missing, because the form and its list persist
        ' across tests.
        If cb.Items.Cast(Of addLista).All(Function(t) t.indice <> 11) Then cb.Items.Add(New addLista("TV Uno", 11, 0))
        cb.SelectedItem = cb.Items.Cast(Of addLista).First(Function(t) t.indice = 11)
    End Sub

    <Fact>
    Public Sub Actualizar_nombres_copia_nombre_y_pais_de_cada_equipo()
        Dim id = Liga(6506)
        Responder("Yes")
        Principal.Util_ActualizarNombres.PerformClick()
        ' Local names by idCal come from Equipos, and each visitor's country comes from its team's
        ' Pais.
        Assert.Equal("Alfa FC|Beta CF|Beta CF", Col(id, "nbLoc"))
        Assert.Equal("FRA|ESP|ESP", Col(id, "PaisVis"))
        Assert.Equal("EL PROCESO HA TERMINADO", Mensajes.Last())
    End Sub

    <Fact>
    Public Sub Actualizar_estadios_pone_el_del_equipo_local()
        Dim id = Liga(6507)
        Responder("Yes")
        Principal.Util_ActualizarEstadios.PerformClick()
        ' Only match 1 has Alfa at home, and Beta's stadium is 0.
        Assert.Equal("6301|0|0", Col(id, "idEstadio"))

        ' Racket sports take the stadium chosen in the calendar window.
        Competicion(6517, 12, 2, {1, "Nadal", "Sinner", "20270110", "1200"})
        Ejecutar("REPLACE INTO Estadios (idEstadio, nbEstadio, IdDeporte) VALUES (6302, 'Pista 6302', 12)")
        Try
            ' Deporte clicks the sports-grid row with code 12, and its First throws if that sport
            ' is not listed.
            Deporte(12)
            Elegir(6517)
            Dim cb = frmCal_CALEND.cbEstadios
            cb.SelectedIndex = cb.FindStringExact("Pista 6302")
            Responder("Yes")
            Principal.Util_ActualizarEstadios.PerformClick()
            Assert.Equal("6302", Col(6517, "idEstadio"))
        Finally
            Principal.menuFutbol.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub Paises_tenistas_rellena_los_vacios_desde_Jugadores()
        Arrancar()
        Competicion(6508, 12, 2, {1, "Nadal", "Sinner", "20270110", "1200"})
        Ejecutar("UPDATE Calendario SET idLoc = 6211, idVis = 6212, PaisVis = 'ZZZ' WHERE idCompe = 6508")
        ' The values are positional; idLoc and idVis above point at these two players.
        Ejecutar("REPLACE INTO Jugadores VALUES (6211, 'Nadal', 'ESP', 12), (6212, 'Sinner', 'ITA', 12)")
        Dim f = Principal
        Try
            Deporte(12)
            Elegir(6508)
            ' With no buttons queued, every box gets its first button.
            Responder()
            f.ActualizarPaiesJugadoresTenisToolStripMenuItem.PerformClick()
            Assert.Equal("ESP ITA", Valor("SELECT CONCAT(PaisLoc, ' ', PaisVis) FROM Calendario WHERE idCompe = 6508"))
            Assert.Equal("FIN DEL PROCESO", Mensajes.Last())
        Finally
            f.menuFutbol.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub Renumerar_jornadas_da_una_por_fecha_NBA()
        Nba(6513)
        ' ELT picks a value by idCal, putting match 2 on the 9th and matches 1 and 3 on the 11th,
        ' so two dates give the jornadas 2, 1, 2.
        Ejecutar("UPDATE Calendario SET FechaNBA = ELT(idCal, '2027-01-11T20:00', '2027-01-09T20:30', '2027-01-11T22:00') WHERE idCompe = 6513")
        Responder("Yes")
        Principal.Util_RenumerarJornadas.PerformClick()
        Assert.Equal("2|1|2", Col(6513, "Jornada"))
    End Sub

    <Fact>
    Public Sub Calcular_fecha_UTC_de_la_competicion_activa()
        Dim id = Liga(6514)
        Ejecutar("UPDATE Calendario SET idEstadio = 6301 WHERE idCompe = ? AND idCal = 1", id)
        Responder("Yes")
        Principal.Util_CalcularFechaUTC.PerformClick()
        ' Match 3 has no time; match 1 is played in a zone that is UTC+1 in winter.
        Assert.Equal("2027-01-17T", Valor("SELECT FechaUTC FROM Calendario WHERE idCompe = ? AND idCal = 3", id))
        ' Only match 1 has a stadium with a zone, so only it gets an offset.
        Assert.Equal("+1||", Col(id, "DesUTC"))
    End Sub

    <Fact>
    Public Sub Calcular_fecha_NBA_en_hora_de_Nueva_York()
        Nba(6515)
        Responder("Yes")
        Principal.Util_CalcularFechaNBA.PerformClick()
        ' The UTC times are shifted by five hours: 10 Jan 01:30 becomes 9 Jan 20:30, 23:00 becomes
        ' 18:00, and 12 Jan 01:00 becomes 11 Jan 20:00.
        Assert.Equal("2027-01-09T20:30:00-05:00:00|2027-01-10T18:00:00-05:00:00|2027-01-11T20:00:00-05:00:00", Col(6515, "FechaNBA"))
        Assert.Equal("PROCESO TERMINADO. ACTUALIZADOS 3 de 3", Mensajes.Last())
    End Sub

    <Fact>
    Public Sub Borrar_calendario_con_resultados_tras_tres_confirmaciones()
        Dim id = Liga(6519)
        Ejecutar("INSERT INTO Clasificacion (idCompe, Jornada, idEquipo) VALUES (?, 1, 6201)", id)
        Ejecutar("INSERT INTO CalendarioArbitros (idCompe, idCal, idOrden, idArbitro) VALUES (?, 1, 1, 7)", id)
        ' One Yes answers each of the three confirmations, in order.
        Responder("Yes", "Yes", "Yes")
        Principal.Util_BorrarCalendario.PerformClick()
        ' Sums the three counts, so any row left in any of the tables fails the test.
        Assert.Equal(0, CInt(Valor("SELECT (SELECT COUNT(*) FROM Calendario WHERE idCompe = ?) + (SELECT COUNT(*) FROM Clasificacion WHERE idCompe = ?)" &
                                   " + (SELECT COUNT(*) FROM CalendarioArbitros WHERE idCompe = ?)", id, id, id)))
        Assert.Equal("CALENDARIO BORRADO", Mensajes.Last())
    End Sub

    <Fact>
    Public Sub Directo_de_la_jornada_y_de_todo_el_calendario_con_su_log()
        Dim id = Liga(6521)
        Dim antes = If(IO.File.Exists(LOG), IO.File.ReadAllLines(LOG).Length, 0)
        ' Index 0 is jornada 1, which holds matches 1 and 2; the finished match 2 is expected to
        ' stay 0.
        frmCal_CALEND.cbJornadas.SelectedIndex = 0
        Responder("Yes")
        Principal.Util_CambiarDirectoSIGECA_JOR.PerformClick()
        Assert.Equal("1|0|0", Col(id, "GSDirecto"))
        Responder("Yes")
        Principal.Util_CambiarDirectoSIOPTA.PerformClick()
        ' The calendar-wide action overwrites match 1 and sets match 3, and finished match 2 still
        ' stays 0.
        Assert.Equal("2|0|2", Col(id, "GSDirecto"))
        Dim lineas = IO.File.ReadAllLines(LOG)
        ' Each action appends one line, which ends with the id padded to five digits (06521).
        Assert.Equal(antes + 2, lineas.Length)
        Assert.EndsWith("-DIRECTO=SI GARBETO-06521", lineas(antes))
        Assert.EndsWith("-DIRECTO=SI OPTA-06521", lineas(antes + 1))
    End Sub

    <Fact>
    Public Sub TV_seleccionada_a_los_partidos_sin_TV_de_la_jornada()
        Dim id = Liga(6522)
        frmCal_CALEND.cbJornadas.SelectedIndex = 0
        ElegirTV()
        Responder("Yes")
        Principal.Util_CambiarTV_CANALPLUS.PerformClick()
        ' Match 1 gets channel 11, finished match 2 stays 0, and match 3 is in jornada 2 and keeps
        ' 12.
        Assert.Equal("11|0|12", Col(id, "idTV"))
    End Sub

    <Fact>
    Public Sub Directo_y_TV_a_los_partidos_sin_comenzar_del_equipo()
        Dim id = Liga(6523)
        ' Alfa (6201) plays at home only in match 1, so only that match should change.
        frmCal_CALEND.txtCodLoc.Text = "6201"
        frmCal_CALEND.cbDirecto.SelectedIndex = 1
        ElegirTV()
        Responder("Yes")
        Principal.TodosLosPartidosDelEquipoLocalSeleccionadoASIGECAToolStripMenuItem.PerformClick()
        Assert.Equal("1|0|1", Col(id, "GSDirecto"))
        Assert.Equal("11|0|12", Col(id, "idTV"))
    End Sub

    <Fact>
    Public Sub Borrar_hora_de_los_partidos_sin_comenzar()
        Dim id = Liga(6526)
        Ejecutar("UPDATE Calendario SET FechaUTC = '2027-01-10T17:00:00' WHERE idCompe = ?", id)
        Responder("Yes")
        Principal.Util_BorrarHoraDePartidos.PerformClick()
        ' Unstarted matches 1 and 3 lose their time and keep only the date in FechaUTC, while
        ' finished match 2 keeps both.
        Assert.Equal("|2000|", Col(id, "Hora"))
        Assert.Equal("2027-01-10|2027-01-10T17:00:00|2027-01-10", Col(id, "FechaUTC"))
    End Sub
End Class
