''' <summary>Utilidades items that open a dialog, filled in while it is shown.</summary>
Public Class FormulariosTests

    ''' <summary>
    ''' Clicks the menu item and runs accion on the dialog of type T that it opens.
    ''' </summary>
    Private Shared Sub Abrir(Of T As Form)(menu As ToolStripMenuItem, accion As Action(Of T))
        EnDialogo(AddressOf menu.PerformClick, accion)
    End Sub

    Private Shared Sub Seleccionar(lista As ListControl, indice As Integer)
        ' ListControl has no Items member, so the list is read late-bound through CObj, which lets
        ' both combo and list boxes pass here.
        Dim items As Collections.IList = CObj(lista).Items
        ' Items are addLista entries matched by their indice, not by their position; an indice not
        ' listed gives -1 and clears the selection.
        lista.SelectedIndex = items.Cast(Of addLista)().ToList().FindIndex(Function(x) x.indice = indice)
    End Sub

    ''' <summary>Alfa-Beta and Gamma-Delta on 10-01-2027 (jornada 1), Beta-Gamma on 17-01-2027.</summary>
    Private Shared Sub Liga(idCompe As Integer)
        ' Cal assertions on a league read these three matches as idCal 1 to 3 in this order.
        Competicion(idCompe, 1, 1, {1, "Alfa", "Beta", "20270110", "1800"}, {1, "Gamma", "Delta", "20270110", "2000"}, {2, "Beta", "Gamma", "20270117", "1800"})
    End Sub

    ''' <summary>Teams idCompe*10+1.. of football, entered in idCompe; its matches take their ids by name.</summary>
    Private Shared Sub Equipos(idCompe As Integer, ParamArray nombres As String())
        For i = 0 To nombres.Length - 1
            ' Ids are idCompe*10 + position: for 3481, Alfa is 34811 through Delta 34814, and
            ' Equipos(3482, "Epsilon") gives 34821.
            Ejecutar("REPLACE INTO Equipos (idEquipo, nbEquipo, idDeporte, Division) VALUES (?, ?, 1, 1)", idCompe * 10 + i + 1, nombres(i))
            Ejecutar("REPLACE INTO EquiposTemporadas VALUES (?, ?)", idCompe, idCompe * 10 + i + 1)
        Next
        For Each c In {"Loc", "Vis"}
            ' The same names are entered for several competitions, so the join keeps only the
            ' teams whose id DIV 10 is this competition; 34812 DIV 10 = 3481.
            Ejecutar($"UPDATE Calendario C JOIN Equipos E ON E.nbEquipo = C.nb{c} SET C.id{c} = E.idEquipo WHERE C.idCompe = ? AND E.idEquipo DIV 10 = ?", idCompe, idCompe)
        Next
    End Sub

    ''' <summary>The given columns of the matches of idCompe by idCal, a row per "|".</summary>
    Private Shared Function Cal(columnas As String, idCompe As Integer, Optional tabla As String = "Calendario") As String
        ' Fields of a row are joined by spaces and rows by '|'; a NULL or empty field leaves just
        ' its space, as in '20270117 1800 '.
        Return String.Join("|", Leer($"SELECT {columnas} FROM {tabla} WHERE idCompe = ? ORDER BY idCal", idCompe).Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray)))
    End Function

    ''' <summary>Chooses the league and jornada 1 in the calendar, then runs the item.</summary>
    Private Shared Sub EnJornada1(idCompe As Integer, menu As ToolStripMenuItem, accion As Action(Of frmCalendario_FECHAS))
        Arrancar()
        Liga(idCompe)
        Elegir(idCompe)
        ' Jornada 1 is chosen by its indice, and the dialog then works on it.
        Seleccionar(frmCal_CALEND.cbJornadas, 1)
        Abrir(menu, accion)
    End Sub

    Private Shared Sub Motociclismo(prueba As Action)
        Arrancar()
        Deporte(10)
        Try
            prueba()
        Finally
            ' The football menu item puts the sport back even when the test fails.
            Principal.menuFutbol.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub Cambiar_fechas_a_jornadas_completas_en_partidos_sin_jugar()
        Arrancar()
        Liga(3491)
        ' idCal 2 is finished, so only idCal 1 takes the new date given to jornada 1.
        Ejecutar("UPDATE Calendario SET idEstado = 7 WHERE idCompe = 3491 AND idCal = 2")
        Elegir(3491)
        Responder("Yes")
        Abrir(Of frmCalendario_FECHAS_JORNADA)(Principal.Util_CambiarFechasJornadasCompleta, Sub(f)
            f.dgvJor.Item("Fecha", 0).Value = "11-01-2027"
            f.btnActualizar.PerformClick()
        End Sub)
        ' The finished idCal 2 keeps 20270110, and all three rows carry a FechaUTC.
        Assert.Equal("20270111 2027-01-11T|20270110 2027-01-10T|20270117 2027-01-17T", Cal("Fecha, LEFT(FechaUTC, 11)", 3491))
    End Sub

    <Fact>
    Public Sub Copiar_fechas_a_otra_competicion_pone_UTC_a_sus_pruebas()
        Motociclismo(Sub()
            ' 3492 has no dates; 3493 has them and becomes the active competition.
            Competicion(3492, 10, 5, {1, "Jerez", "", "", ""}, {2, "Mugello", "", "", ""})
            Competicion(3493, 10, 5, {1, "Jerez", "", "20270321", "1300"}, {2, "Mugello", "", "20270411", "1300"})
            Ejecutar("INSERT INTO CalendarioPruebas (idCompe, idCal, Fecha, Hora) VALUES (3492, 1, '20270321', '1400'), (3493, 1, '20270321', '1400')")
            Elegir(3493)
            Responder("Yes")
            ' The dates go to a competition other than the active one.
            Abrir(Of frmCalendario_FECHAS_JORNADA)(Principal.Util_CopiarFechasDeUnCalendarioAOtro, Sub(f)
                ' cbCom takes the target, 3492, and cbCom_FEC the source of the dates, 3493.
                Seleccionar(f.cbCom, 3492)
                Seleccionar(f.cbCom_FEC, 3493)
                f.btnActualizar.PerformClick()
            End Sub)
            Assert.Equal("20270321|20270411", Cal("Fecha", 3492))
            Assert.Equal("2027-03-21T", Cal("LEFT(FechaUTC, 11)", 3492, "CalendarioPruebas"))
            Assert.Equal("", Cal("FechaUTC", 3493, "CalendarioPruebas"))
        End Sub)
    End Sub

    <Fact>
    Public Sub Cambiar_fechas_y_horas_de_la_jornada_mostrada()
        EnJornada1(3431, Principal.Util_CambiarFechas, Sub(f)
            ' Row 0 is Alfa - Beta and row 1 is Gamma - Delta; one gets a new date, the other a
            ' new time.
            f.dgvFechas.Item(COL_CAL_FEC, 0).Value = "11-01-2027"
            f.dgvFechas.Item(COL_CAL_HOR, 1).Value = "2115"
            f.btnAceptar.PerformClick()
        End Sub)
        ' idCal 3, of jornada 2, is untouched and still has no FechaUTC, which leaves the trailing
        ' space.
        Assert.Equal("20270111 1800 2027-01-11T|20270110 2115 2027-01-10T|20270117 1800 ", Cal("Fecha, Hora, LEFT(FechaUTC, 11)", 3431))
        ' After the reload, the match moved to 11-01 is second in the main grid, behind Gamma -
        ' Delta on 10-01.
        Assert.Equal("11-01-2027", frmCal_CALEND.dgvPartidos.Item(COL_CAL_FEC, 1).Value)
    End Sub

    <Fact>
    Public Sub Crear_jornada_de_vuelta_con_local_y_visitante_cambiados()
        EnJornada1(3441, Principal.Util_JornadaVuelta, Sub(f)
            f.txtJornada.Text = "3"
            f.txtFecha.Text = "31-01-2027"
            f.btnAceptar.PerformClick()
        End Sub)
        ' Both jornada 1 matches are added as jornada 3 with their sides swapped and the new date;
        ' idCal 3 still ends in its empty FechaUTC.
        Assert.EndsWith("20270117 |3 Beta Alfa 20270131 2027-01-31T|3 Delta Gamma 20270131 2027-01-31T", Cal("Jornada, nbLoc, nbVis, Fecha, LEFT(FechaUTC, 11)", 3441))
    End Sub

    <Fact>
    Public Sub Cambiar_de_jornada_los_partidos_mostrados()
        EnJornada1(3451, Principal.Util_CambiarJornada, Sub(f)
            f.txtJornada.Text = "4"
            f.btnAceptar.PerformClick()
        End Sub)
        ' Both shown matches move to jornada 4, while idCal 3 keeps jornada 2.
        Assert.Equal("4|4|2", Cal("Jornada", 3451))
    End Sub

    <Fact>
    Public Sub Crear_calendario_de_un_modelo_y_poner_fechas_a_sus_jornadas()
        Arrancar()
        ' A model of two jornadas over four teams; the target 3462 holds only jornada 1.
        Competicion(3461, 1, 1, {1, "Uno", "Dos", "", ""}, {1, "Tres", "Cuatro", "", ""}, {2, "Dos", "Tres", "", ""}, {2, "Cuatro", "Uno", "", ""})
        Equipos(3461, "Uno", "Dos", "Tres", "Cuatro")
        Competicion(3462, 1, 1, {1, "Alfa", "Beta", "", ""}, {1, "Gamma", "Delta", "", ""})
        Equipos(3462, "Alfa", "Beta", "Gamma", "Delta")
        Elegir(3462)
        ' Three answers are queued for the messages the creation raises.
        Responder("OK", "Yes", "Yes")
        Abrir(Of frmCalendario_MODELOS)(Principal.Util_CrearCalendarioModelo, Sub(f)
            Seleccionar(f.cbComMod, 3461)
            ' btnActualizar of the model dialog opens the jornada dates dialog, where row 1 is
            ' jornada 2.
            EnDialogo(Of frmCalendario_FECHAS_JORNADA)(AddressOf f.btnActualizar.PerformClick, Sub(j)
                j.dgvJor.Item("Fecha", 1).Value = "12-09-2026"
                j.btnActualizar.PerformClick()
            End Sub)
        End Sub)
        ' Teams map by their place in jornada 1 (Uno to Alfa, Dos to Beta, Tres to Gamma, Cuatro
        ' to Delta), so Dos-Tres becomes Beta-Gamma and Cuatro-Uno becomes Delta-Alfa; jornada 1
        ' keeps no date.
        Assert.Equal("1 Alfa Beta |1 Gamma Delta |2 Beta Gamma 20260912|2 Delta Alfa 20260912", Cal("Jornada, nbLoc, nbVis, Fecha", 3462))
    End Sub

    <Fact>
    Public Sub Equipo_que_descansa_flechas_y_destino_con_mas_de_una_jornada()
        Arrancar()
        Competicion(3467, 1, 1, {1, "Uno", "Dos", "", ""}, {1, "Tres", "Cuatro", "", ""}, {2, "Dos", "Tres", "", ""}, {2, "Cuatro", "Uno", "", ""})
        Equipos(3467, "Uno", "Dos", "Tres", "Cuatro")
        Competicion(3466, 1, 1, {1, "Alfa", "Beta", "", ""}, {1, "Gamma", "Delta", "", ""})
        Equipos(3466, "Alfa", "Beta", "Gamma", "Delta")
        Competicion(3464, 1, 1, {1, "Alfa", "Beta", "", ""})
        ' 3464 and 3465 each have three teams and one match, so one team rests.
        Equipos(3464, "Alfa", "Beta", "Gamma")
        Competicion(3465, 1, 1, {1, "Eta", "Zeta", "", ""})
        Equipos(3465, "Eta", "Zeta", "Theta")
        ' The model's rows are kept before the dialog so the end can show that saving left them
        ' unchanged.
        Dim modelo = Cal("Jornada, nbLoc, nbVis", 3467)
        Elegir(3466)
        Responder("OK", "OK", "OK", "No")
        Abrir(Of frmCalendario_MODELOS)(Principal.Util_CrearCalendarioModelo, Sub(f)
            ' Changing the rest from home to away leaves one rest match and one "?" team.
            Seleccionar(f.cbCom, 3464)
            f.cbDescansa.SelectedIndex = 0
            f.cbDescansa.SelectedIndex = 1
            Assert.Equal("Alfa-Beta ?-Gamma", String.Join(" ", f.dgvJor.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("nbLoc").Value & "-" & r.Cells("nbVis").Value)))
            ' The resting side shows up as '?' once in the teams grid.
            Assert.Equal(1, f.dgvEqu.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells("nbEquipo").Value = "?"))
            ' Another target forgets the rest entry and the row chosen for the arrows.
            Clic(f.dgvJor, 1, 1)
            Seleccionar(f.cbCom, 3465)
            f.btnBajar.PerformClick()
            ' A target with more than one jornada is refused, and saving then writes nothing into it.
            Seleccionar(f.cbCom, 3466)
            Seleccionar(f.cbComMod, 3467)
            Seleccionar(f.cbCom, 3467)
            f.btnActualizar.PerformClick()
        End Sub)
        ' Messages in order: btnBajar with no row chosen, the two-jornada target 3467, then
        ' Actualizar.
        Assert.Equal({"DEBE SELECCIONAR UN PARTIDO", "ESTÁ COMPETICIÓN TIENE MÁS DE UNA JORNADA", "CALENDARIO CREADO"}, Mensajes.Take(3))
        Assert.Equal(modelo, Cal("Jornada, nbLoc, nbVis", 3467))
    End Sub

    <Fact>
    Public Sub Copiar_calendario_sin_fechas_deja_los_partidos_sin_comenzar()
        Motociclismo(Sub()
            Competicion(3494, 10, 5, {1, "Jerez", "", "20270320", "1400"}, {2, "Mugello", "", "20270410", "1400"})
            ' Source 3494 and its matches are finished, and the copy must not carry that state
            ' over.
            Ejecutar("UPDATE Competiciones M, Calendario C SET M.idEstado = 7, C.idEstado = 7 WHERE M.idCompe = 3494 AND C.idCompe = 3494")
            Competicion(3495, 10, 5, {1, "Viejo", "", "20260101", "1000"})
            Competicion(3496, 10, 5, {1, "Otro", "", "20260101", "1000"})
            ' Trial template for 3495, copied to each of its new matches.
            Ejecutar("REPLACE INTO CalendarioPruebasPlantilla (idCompeUnico, idPruebaUnico, Orden, nbPrueba) VALUES (3495, 1, 1, 'Carrera')")
            Elegir(3495)
            Responder("Yes")
            Abrir(Of frmCalendario_COPIAR)(Principal.Util_DuplicarCalendario, Sub(f)
                f.chkTodas.Checked = True
                Seleccionar(f.cbCompe, 3494)
                Seleccionar(f.lstCompe, 3495)
                ' Only 3495 is checked; 3496 stays unchecked.
                f.lstCompe.SetItemChecked(f.lstCompe.SelectedIndex, True)
                f.btnAceptar.PerformClick()
            End Sub)
            ' Jornada, nbLoc, an empty Fecha, an empty Hora and idEstado 0 give '1 Jerez   0'; the
            ' Viejo match is gone.
            Assert.Equal("1 Jerez   0|2 Mugello   0", Cal("Jornada, nbLoc, Fecha, Hora, idEstado", 3495))
            ' Each match copied gets its trial, with no date; a competition left unchecked changes none and gets none.
            Assert.Equal("3495 ,3495 ", Valor("SELECT GROUP_CONCAT(idCompe, ' ', Fecha ORDER BY idCompe, idCal) FROM CalendarioPruebas WHERE idCompe IN (3495, 3496)"))
            ' The competition chosen in the main window is the active one again.
            Assert.Equal({"03495", "Compe 3495"}, {sCompe_ACTIVA, sDescri_ACTIVA})
        End Sub)
    End Sub

    <Fact>
    Public Sub Cambiar_nombre_de_grupo()
        Arrancar()
        Liga(3471)
        ' idCal 1 is in group A, and idCal 2 and 3 are in group B.
        Ejecutar("UPDATE Calendario SET Grupo = IF(idCal = 1, 'A', 'B') WHERE idCompe = 3471")
        Responder("OK")
        Abrir(Of FrmCalendario_Grupos)(Principal.CambiarNombreDeGrupoToolStripMenuItem, Sub(f)
            ' The sport and then the competition are chosen by indice.
            Seleccionar(f.cbDep, 1)
            Seleccionar(f.cbCom, 3471)
            f.TxtGrupoOld.Text = "A"
            f.TxtGrupoNuevo.Text = "C"
            f.BntCambiar.PerformClick()
        End Sub)
        Assert.Equal("C|B|B", Cal("Grupo", 3471))
    End Sub

    <Fact>
    Public Sub Cambiar_un_equipo_por_otro_en_el_calendario()
        Arrancar()
        Liga(3481)
        Equipos(3481, "Alfa", "Beta", "Gamma", "Delta")
        Equipos(3482, "Epsilon")
        ' Epsilon gets stadium 7, so the assertion shows which stadium follows a replaced local.
        Ejecutar("UPDATE Equipos SET idEstadio = 7 WHERE idEquipo = 34821")
        Elegir(3481)
        Responder("Yes")
        Abrir(Of frmCalendario_CAMBIO_EQU)(Principal.Util_CambiarEquipoPorOtro, Sub(f)
            ' Beta 34812 is replaced by Epsilon 34821.
            Seleccionar(f.cbEquMAL, 34812)
            Seleccionar(f.cbEquOK, 34821)
            f.btnAceptar.PerformClick()
        End Sub)
        ' idCal 1, Alfa-Beta, gets Epsilon as visitor and keeps stadium 0; idCal 3, Beta-Gamma,
        ' gets Epsilon as local and its stadium 7; Gamma-Delta is untouched.
        Assert.Equal("34811 34821 Epsilon 0|34813 34814 Delta 0|34821 34813 Gamma 7", Cal("idLoc, idVis, nbVis, idEstadio", 3481))
    End Sub
End Class
