''' <summary>Knockout brackets of racket sports, the Pruebas of a stage and the rubbers of a Davis tie.</summary>
Public Class CuadroTests
    ''' <summary>
    ''' Flags for reaching non-public instance members of the form through reflection, such as
    ''' indDGV.
    ''' </summary>
    Private Const Oculto = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Private Shared Function Cuadro() As frmCalendario_CUADRO
        ' The default instance from My.Forms, so every call sees the same bracket form that the
        ' menu opened.
        Return Global.DALRAVEL.My.MyProject.Forms.frmCalendario_CUADRO
    End Function

    Private Shared Function Nombre(id As Integer) As String
        ' Player ids map to two-digit names, so 85000015 gives 'Cuadro 15' and 85000039 gives
        ' 'Cuadro 39'; an id of 0 or below, an empty slot, reads 'Ganador'.
        Return If(id > 0, "Cuadro " & Format(id - 85000000, "00"), "Ganador")
    End Function

    ''' <summary>
    ''' A tennis knockout of 8, 4, 2 and 1 games (players 85000001-16 of 40). Game 1 is won by its local,
    ''' the quarter-final it feeds holds cuartoLocal, game 8 has no visitor yet.
    ''' </summary>
    Private Shared Sub Eliminatoria(id As Integer, cuartoLocal As Integer)
        Competicion(id, 12, 2)
        Ejecutar("DELETE FROM CompeticionesFases WHERE idCompe = ?", id)
        For j = 85000001 To 85000040
            Ejecutar("REPLACE INTO Jugadores VALUES (?, ?, 'ESP', 12)", j, Nombre(j))
        Next
        Dim idCal = 0
        ' Phases 4 down to 1 hold 2^(fase - 1) games, that is 8, 4, 2 and 1, numbered idCal 1 to
        ' 15 in that order, so idCal 9 is the first quarter-final.
        For fase = 4 To 1 Step -1
            Ejecutar("INSERT INTO CompeticionesFases (idCompe, CodFase, TFases, NJornadas, Puesto) VALUES (?, ?, 1, 1, ?)", id, fase, 2 ^ (fase - 1))
            For orden = 1 To 2 ^ (fase - 1)
                idCal += 1
                ' First-round locals take the odd players 1, 3 ... 15 and visitors the even
                ' players 2 ... 14, while game 8 gets -8 as its visitor. Later rounds hold -idCal
                ' on both sides, except the local of idCal 9, which is cuartoLocal.
                Dim loc = If(fase = 4, 85000000 + orden * 2 - 1, If(idCal = 9, cuartoLocal, -idCal)), vis = If(fase = 4 And orden < 8, 85000000 + orden * 2, -idCal)
                ' Only idCal 1 is finished (idEstado 7), and its Clf 'L' makes 85000001 the
                ' winner.
                Ejecutar("INSERT INTO Calendario (idCompe, idCal, Jornada, CodFase, Orden, idLoc, nbLoc, idVis, nbVis, idEstado, Clf) VALUES (?, ?, 1, ?, ?, ?, ?, ?, ?, ?, ?)",
                id, idCal, fase, orden, loc, Nombre(loc), vis, Nombre(vis), If(idCal = 1, 7, 0), If(idCal = 1, "L", ""))
            Next
        Next
    End Sub

    Private Shared Function Casilla(tag As String) As TextBox
        ' Boxes are found by tag, such as '1,8,2' for the visitor of game 8; First throws if no
        ' box carries the tag.
        Return Cuadro.PicCuadro.Controls.OfType(Of TextBox).First(Function(t) CStr(t.Tag) = tag)
    End Function

    <Fact>
    Public Sub Cuadro_se_dibuja_y_arrastrar_un_jugador_a_una_casilla_graba_el_partido()
        Arrancar()
        Try
            Deporte(12)
            ' cuartoLocal 85000001 puts the winner of game 1 into its quarter-final, so drawing
            ' raises no message.
            Eliminatoria(8501, 85000001)
            Elegir(8501)
            Responder()
            Principal.menuFrmCUADRO.PerformClick()
            Assert.Empty(Mensajes)
            Assert.Equal("Cuadro 15", Casilla("1,8,1").Text)
            Assert.True(Cuadro.GrupoJug.Visible)

            ' Player 39 is in no game, so his row is found by the name in column 1.
            Dim fila = Enumerable.Range(0, Cuadro.dgvEquipos.RowCount).First(Function(i) Cuadro.dgvEquipos(1, i).Value = "Cuadro 39")
            Cuadro.txtBuscar.Text = "cuadro 39"
            Cuadro.dgvEquipos.Refresh()
            Assert.True(Cuadro.dgvEquipos.Rows(fila).Displayed)

            ' The press on the row keeps it in indDGV; the drop lands on the empty visitor of game 8.
            GetType(frmCalendario_CUADRO).GetField("indDGV", Oculto).SetValue(Cuadro, CShort(fila))
            Soltar(Casilla("1,8,2"))
            ' The drop writes the visitor's id, his name and his country from Jugadores into the
            ' row of game 8.
            Assert.Equal({85000039, "Cuadro 39", "ESP"}, Leer("SELECT idVis, nbVis, PaisVis FROM Calendario WHERE idCompe = 8501 AND CodFase = 4 AND Orden = 8").Rows(0).ItemArray)
            Assert.Equal("Cuadro 39", Casilla("1,8,2").Text)

            Cuadro.btnCerrarGrupo.PerformClick()
            Assert.False(Cuadro.GrupoJug.Visible)
            Cuadro.btnAbrirGrupo.PerformClick()
            Assert.True(Cuadro.GrupoJug.Visible)
        Finally
            Deporte(1)
        End Try
    End Sub

    <Fact>
    Public Sub Comprobar_cuadros_de_tenis_senala_el_ganador_mal_colocado()
        Arrancar()
        Try
            Deporte(12)
            ' 85000002 lost game 1 (Clf 'L'), so placing him in quarter-final idCal 9 makes one
            ' wrong player.
            Eliminatoria(8502, 85000002)
            Elegir(8502)
            ' Straight after the choice: the check draws the chosen competition's bracket first.
            Responder()
            Principal.Util_ComprobarCuadroTenis.PerformClick()
            Assert.Contains("INCORRECTO" & vbCr & vbCr & "NÚMERO DE JUGADORES ERRONEOS:   1", Mensajes.Single())
            ' The wrong box, tag '2,1,1', is painted red.
            Assert.Equal(Drawing.Color.Red, Casilla("2,1,1").BackColor)

            ' With the real winner in idCal 9, the same check passes.
            Ejecutar("UPDATE Calendario SET idLoc = 85000001 WHERE idCompe = 8502 AND idCal = 9")
            Responder()
            Principal.Util_ComprobarCuadroTenis.PerformClick()
            Assert.Equal("PROCESO TERMINADO. CUADRO DE ELIMINATORIAS CORRECTO", Mensajes.Single())
        Finally
            Deporte(1)
        End Try
    End Sub

    <Fact>
    Public Sub Pruebas_de_una_etapa_cambian_fecha_hora_y_estado()
        Arrancar()
        Try
            Deporte(10)
            ' Two stages of a type 7 competition; the Pruebas below give stage 1 two trials and
            ' stage 2 one.
            Competicion(8504, 10, 7, {1, "GP Qatar", "", "20270308", "1700"}, {2, "GP Jerez", "", "20270322", "1400"})
            Ejecutar("DELETE FROM CalendarioPruebas WHERE idCompe = 8504")
            Ejecutar("INSERT INTO CalendarioPruebas (idCompe, idCal, idPrueba, nbPrueba, Orden, Fecha, Hora) VALUES (8504, 1, 1, 'Libres', 1, '20270306', '1000')," &
                " (8504, 1, 2, 'Pole', 2, '20270307', '1500'), (8504, 2, 3, 'Libres', 1, '20270320', '1000')")
            Elegir(8504)
            Dim filas = 0
            Responder()
            ' Clicking the COL_CAL_PRU cell of stage 1 opens its Pruebas dialog, which lists the
            ' two trials.
            EnDialogo(Of frmCalendario_PRUEBAS)(Sub() Clic(frmCal_CALEND.dgvPartidos, COL_CAL_PRU, 0), Sub(p)
                filas = p.dgvPruebas.RowCount
                ' Row 1 is the Pole, second by Orden.
                Clic(p.dgvPruebas, 1, 1)
                p.txtFecha.Text = "08-03-2027"
                p.txtHora.Text = "1230"
                ' Finalizado is state 7, as the saved idEstado shows.
                p.cbEstado.SelectedIndex = p.cbEstado.FindStringExact("Finalizado")
                p.btnCambiar.PerformClick()
                p.btnGrabar.PerformClick()
            End Sub)

            Assert.Equal(2, filas)
            Assert.Equal("PRUEBAS GRABADAS", Mensajes.Single())
            Dim pole = Leer("SELECT Fecha, Hora, idEstado, FechaUTC FROM CalendarioPruebas WHERE idCompe = 8504 AND nbPrueba = 'Pole'").Rows(0)
            Assert.Equal({"20270308", "1230", 7}, pole.ItemArray.Take(3))
            ' Only the UTC date is checked, not its hour.
            Assert.StartsWith("2027-03-08T", pole("FechaUTC"))
        Finally
            Deporte(1)
        End Try
    End Sub

    <Fact>
    Public Sub Eliminatoria_Davis_abre_sus_partidos_y_graba_uno_con_la_eliminatoria()
        Arrancar()
        Try
            Deporte(12)
            Competicion(8503, 12, 11)
            Ejecutar("REPLACE INTO CompeticionesFases (idCompe, CodFase, TFases, NJornadas, Puesto) VALUES (8503, 3, 1, 1, 4)")
            Ejecutar("REPLACE INTO Estadios (idEstadio, nbEstadio, Pais, IdDeporte) VALUES (85030, 'Pista 8503', 'ESP', 12)")
            Ejecutar("REPLACE INTO Jugadores VALUES (85030001, 'Davis Esp', 'ESP', 12), (85030002, 'Davis Ita', 'ITA', 12), (85030003, 'Davis Fra', 'FRA', 12)")
            ' The Davis tie España - Italia, idCal 4 in phase 3, whose rubbers are edited next.
            Ejecutar("REPLACE INTO CalendarioDavis (idCompe, idCal, Jornada, CodFase, Orden, idLoc, nbLoc, PaisLoc, idVis, nbVis, PaisVis, idEstadio)" &
                " VALUES (8503, 4, 1, 3, 1, 501, 'España', 'ESP', 502, 'Italia', 'ITA', 85030)")
            Elegir(8503)
            frmCal_CALEND.cbFases.SelectedIndex = 0

            Dim titulo = "", jugadores As String() = Nothing
            Responder()
            ' Clicking column 4 of the tie's row opens a second frmCalendario_CALEND for its
            ' rubbers.
            EnDialogo(Of frmCalendario_CALEND)(Sub() Clic(frmCal_CALEND.dgvPartidos, 4, 0), Sub(d)
                titulo = d.Text
                ' Names are read to find row indexes; Davis Fra, of neither country, must be
                ' missing from the list.
                jugadores = Enumerable.Range(0, d.dgvEquipos.RowCount).Select(Function(i) CStr(d.dgvEquipos(1, i).Value)).ToArray()
                d.indDGV = Array.IndexOf(jugadores, "Davis Esp")
                d.btnLoc.PerformClick()
                d.indDGV = Array.IndexOf(jugadores, "Davis Ita")
                d.btnVis.PerformClick()
                d.btnTodosEstadios.PerformClick()
                d.cbEstadios.SelectedIndex = d.cbEstadios.FindStringExact("Pista 8503")
                d.txtFecha.Text = "15-09-2027"
                d.txtHora.Text = "1100"
                d.btnAceptar.PerformClick()
            End Sub)

            Assert.Empty(Mensajes)
            Assert.Equal("CALENDARIO ESPAÑA  -  ITALIA", titulo)
            Assert.DoesNotContain("Davis Fra", jugadores)
            Assert.Equal(1, iProcedencia)
            ' Single shows that exactly one rubber was written, linked to the tie by idCalDavis 4
            ' and kept in phase 3.
            Dim partido = Leer("SELECT idCalDavis, CodFase, idLoc, idVis, idEstadio, Fecha FROM Calendario WHERE idCompe = 8503").Rows.Cast(Of DataRow).Single()
            Assert.Equal({4, 3, 85030001, 85030002, 85030, "20270915"}, partido.ItemArray)
        Finally
            Deporte(1)
        End Try
    End Sub
End Class
