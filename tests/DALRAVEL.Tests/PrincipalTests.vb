''' <summary>The main form's sport, competition and child-form controls, and the search child.</summary>
Public Class PrincipalTests
    ''' <summary>
    ''' The search form is taken from the My.Forms default instance, so the tests, the helpers and
    ''' the main form's menus all work on the same window.
    ''' </summary>
    Private Shared ReadOnly Property Buscar As frmCalendario_BUSCAR
        Get
            Return Global.DALRAVEL.My.MyProject.Forms.frmCalendario_BUSCAR
        End Get
    End Property

    ''' <summary>
    ''' Calls a non-public instance handler by its name through reflection and passes the target
    ''' itself as sender; if the handler is renamed, GetMethod returns Nothing and the call fails.
    ''' </summary>
    Private Shared Sub Pulsar(control As Object, handler As String, e As EventArgs)
        control.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {control, e})
    End Sub

    Private Shared Function Listadas() As List(Of Integer)
        ' The idCompe of each row in the main form's competition grid, read by column name; CInt
        ' fails on a row whose cell is empty.
        Return Principal.dgvCompe.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("idCompe").Value)).ToList()
    End Function

    Private Shared Function Columna(c As Integer) As String()
        ' Reads column c of the search grid in display order, so the assertions check the order as
        ' well as the values; an empty cell comes back as Nothing, as the Davis test expects for
        ' an unplayed rubber.
        Return Buscar.dgvCalendario.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(c).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Cambiar_de_deporte_y_volver_a_futbol()
        ' Arrancar does nothing after its first call, so the sport, the chosen competition and the
        ' open forms carry over from earlier tests; each test sets up what it relies on.
        Arrancar()
        Competicion(3401, 2, 1, {1, "Alfa", "Beta", "20270110", "1800"})
        Competicion(3402, 2, 1, {1, "Alfa", "Beta", "20270110", "1800"})
        Dim f = Principal
        Try
            f.menuCbDep.PerformClick()
            Assert.True(f.dgvDep.Visible)
            ' Finds the row of the sports grid whose second column holds code 2; the click needs
            ' that row's index, not the code.
            Dim fila = f.dgvDep.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(1).Value) = 2).Index
            Clic(f.dgvDep, 0, fila)

            Assert.Equal(2, CodigoDeporte)
            Assert.Contains("(Fútbol Sala Masculino)", f.Text)
            Assert.False(f.dgvDep.Visible)
            Assert.Contains(3401, Listadas())
            Assert.Contains(3402, Listadas())
            Assert.False(f.menuFrmBUSCAR.Enabled)
            f.menuCbCompe.PerformClick()
            Assert.False(f.dgvCompe.Visible)
        Finally
            ' Football is restored in Finally so that a failed assertion does not leave sport 2
            ' active for later tests, which all assume code 1.
            f.menuFutbol.PerformClick()
        End Try
        Assert.Equal(1, CodigoDeporte)
        Assert.Contains("(Fútbol Masculino)", f.Text)
    End Sub

    <Fact>
    Public Sub chkTodas_lista_las_finalizadas_o_las_abiertas()
        Arrancar()
        Competicion(3403, 1, 1, {1, "Alfa", "Beta", "20270110", "1800"})
        Competicion(3407, 1, 1, {1, "Alfa", "Beta", "20270110", "1800"})
        ' Only 3403 is moved to state 7, which splits the pair: checked lists only 3403 and
        ' unchecked lists only 3407, so neither list contains the other.
        Ejecutar("UPDATE Competiciones SET idEstado = 7 WHERE idCompe = 3403")
        Try
            chkTodas.Checked = True
            Assert.Contains(3403, Listadas())
            Assert.DoesNotContain(3407, Listadas())
        Finally
            ' Unchecked in Finally so later tests get the default list; the assertions after it
            ' show that the grid is reloaded when the box is unchecked.
            chkTodas.Checked = False
        End Try
        Assert.Contains(3407, Listadas())
        Assert.DoesNotContain(3403, Listadas())
    End Sub

    <Fact>
    Public Sub Los_menus_muestran_su_formulario()
        Arrancar()
        Competicion(3404, 1, 1, {1, "Alfa", "Beta", "20270110", "1800"})
        ' Elegir reloads the grid for the current sport and clicks the row of 3404, throwing if
        ' that competition is not listed.
        Elegir(3404)
        Dim f = Principal

        f.menuFrmBUSCAR.PerformClick()
        Assert.True(Buscar.Visible)
        ' Each menu is expected to leave only its own child form visible: search hides calendar,
        ' and cuadro hides search.
        Assert.False(frmCal_CALEND.Visible)
        f.menuFrmCUADRO.PerformClick()
        Assert.True(Global.DALRAVEL.My.MyProject.Forms.frmCalendario_CUADRO.Visible)
        Assert.False(Buscar.Visible)
        f.menuFrmCALEND.PerformClick()
        Assert.True(frmCal_CALEND.Visible)
    End Sub

    ''' <summary>Alfa plays at home in jornadas 10 and 2, away in 1; Gamma and Beta play jornada 3.</summary>
    Private Shared Sub Liga(idCompe As Integer)
        ' The matches are inserted in jornada order 10, 2, 1, 3, so idCal order differs from
        ' jornada order; the sort assertions depend on that.
        Competicion(idCompe, 1, 1, {10, "Alfa", "Beta", "20270320", "1800"}, {2, "Alfa", "Gamma", "20270117", "1800"},
                    {1, "Beta", "Alfa", "20270110", "1800"}, {3, "Gamma", "Beta", "20270124", "1800"})
        ' FIELD gives 1, 2 or 3 for Alfa, Beta and Gamma, so the ids become 3400 to 3402; for
        ' example, Beta-Alfa gets idLoc 3401 and idVis 3400, which match the Equipos rows below.
        Ejecutar("UPDATE Calendario SET idLoc = 3399 + FIELD(nbLoc, 'Alfa', 'Beta', 'Gamma'), idVis = 3399 + FIELD(nbVis, 'Alfa', 'Beta', 'Gamma') WHERE idCompe = ?", idCompe)
        ' Deleting first lets a rerun with the same idCompe insert the team links without
        ' duplicates.
        Ejecutar("DELETE FROM EquiposTemporadas WHERE idCompe = ?", idCompe)
        For Each e In {"Alfa", "Beta", "Gamma"}
            ' Uses the same mapping as the FIELD expression, with index 0 to 2 plus 3400; REPLACE
            ' lets the fixed ids be used again on each run.
            Dim id = 3400 + Array.IndexOf({"Alfa", "Beta", "Gamma"}, e)
            Ejecutar("REPLACE INTO Equipos (idEquipo, nbEquipo, idDeporte) VALUES (?, ?, 1)", id, e)
            Ejecutar("INSERT INTO EquiposTemporadas (idCompe, idEquipo) VALUES (?, ?)", idCompe, id)
        Next
        Elegir(idCompe)
        ' Leaves the search form open on this competition, which is what the callers then work on
        ' through Buscar.
        Principal.menuFrmBUSCAR.PerformClick()
    End Sub

    <Fact>
    Public Sub Buscar_partidos_de_un_equipo_y_ordenar_por_jornada()
        Arrancar()
        Liga(3405)
        Dim b = Buscar
        b.cbEqu.SelectedIndex = b.cbEqu.FindStringExact("Alfa")
        ' Type index 1 is expected to keep only Alfa's home matches, jornadas 2 and 10.
        b.cbTipo.SelectedIndex = 1
        b.btnBuscar.PerformClick()
        Assert.Equal({"Alfa", "Alfa"}, Columna(3))
        Assert.Equal({"2", "10"}, Columna(2))

        b.cbTipo.SelectedIndex = 0
        b.btnBuscar.PerformClick()
        ' Column index 2 is the jornada column, and row -1 marks a header click.
        Dim clic = New DataGridViewCellMouseEventArgs(2, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Pulsar(b, "dgvCalendario_ColumnHeaderMouseClick", clic)
        ' The first click sorts numerically, giving 1, 2, 10 rather than the text order 1, 10, 2;
        ' a second click on the same column reverses it.
        Assert.Equal({"1", "2", "10"}, Columna(2))
        Pulsar(b, "dgvCalendario_ColumnHeaderMouseClick", clic)
        Assert.Equal({"10", "2", "1"}, Columna(2))

        ' With the team and the rival boxes left empty every match is listed.
        b.cbEqu.SelectedIndex = -1
        b.cbRival.SelectedIndex = -1
        b.btnBuscar.PerformClick()
        ' Four rows is the whole Liga fixture.
        Assert.Equal(4, b.dgvCalendario.RowCount)
    End Sub

    <Fact>
    Public Sub Buscar_en_Copa_Davis_muestra_eliminatorias_y_partidos()
        Arrancar()
        Competicion(3408, 12, 11)
        ' Competicion does not clear CalendarioDavis, so the tie is deleted here before it is
        ' inserted.
        Ejecutar("DELETE FROM CalendarioDavis WHERE idCompe = 3408")
        Ejecutar("INSERT INTO CalendarioDavis (idCompe, idCal, Jornada, idLoc, nbLoc, idVis, nbVis, idEstado, ResLoc, ResVis) VALUES (3408, 1, 1, 3410, 'España', 3411, 'Italia', 7, 3, 1)")
        ' The two rubbers are linked to tie 1 by idCalDavis; the unplayed one is expected to show
        ' no result, even though its ResLoc and ResVis are 0.
        Ejecutar("INSERT INTO Calendario (idCompe, idCal, idCalDavis, nbLoc, nbVis, idEstado, ResLoc, ResVis) VALUES (3408, 1, 1, 'Nadal', 'Sinner', 7, 3, 0), (3408, 2, 1, 'Alcaraz', 'Musetti', 0, 0, 0)")
        Try
            ' The sport code is set directly so that Elegir loads the competitions of sport 12
            ' without a click on the sports grid.
            CodigoDeporte = 12
            Elegir(3408)
            Principal.menuFrmBUSCAR.PerformClick()
            Buscar.btnBuscar.PerformClick()
            Assert.Equal({"España", "Nadal", "Alcaraz"}, Columna(3))
            Assert.Equal({"3-1", "3-0", Nothing}, Columna(6))
        Finally
            Principal.menuFutbol.PerformClick()
        End Try
    End Sub

    <Fact>
    Public Sub Cambiar_de_estado_los_partidos_encontrados()
        Arrancar()
        Liga(3406)
        ' Jornada 1 (Beta-Alfa) goes to state 7 so that it falls outside the Sin Comenzar filter.
        Ejecutar("UPDATE Calendario SET idEstado = 7 WHERE idCompe = 3406 AND Jornada = 1")
        Dim b = Buscar
        Assert.True(b.btnAnular.Visible)
        b.cbEqu.SelectedIndex = b.cbEqu.FindStringExact("Alfa")
        b.cbNewEstados.SelectedIndex = b.cbNewEstados.FindStringExact("Suspendido")
        b.cbEstados.SelectedIndex = b.cbEstados.FindStringExact("Sin Comenzar")
        ' Responder clears Mensajes, so the assertion sees only the boxes shown by this run.
        Responder("OK")
        b.btnAnular.PerformClick()
        Assert.Equal({"FIN DEL PROCESO"}, Mensajes)
        ' Alfa's unstarted jornadas 2 and 10 become 8, jornada 1 stays 7 and Gamma-Beta stays 0,
        ' so both the team filter and the state filter took effect.
        Assert.Equal("1:7,2:8,3:0,10:8", Estados(3406))

        ' Choosing the competition again empties the state boxes, so no state is chosen.
        Elegir(3406)
        Principal.menuFrmBUSCAR.PerformClick()
        Assert.Equal("", b.cbEstados.Text)
        b.cbEqu.SelectedIndex = b.cbEqu.FindStringExact("Alfa")

        ' With no current state chosen every match of the team changes.
        b.cbNewEstados.SelectedIndex = b.cbNewEstados.FindStringExact("Aplazado")
        Responder("OK")
        b.btnAnular.PerformClick()
        Assert.Equal({"FIN DEL PROCESO"}, Mensajes)
        ' All three of Alfa's matches become 9, including jornada 1 in state 7; Gamma-Beta in
        ' jornada 3 still stays 0.
        Assert.Equal("1:9,2:9,3:0,10:9", Estados(3406))
    End Sub

    Private Shared Function Estados(idCompe As Integer) As String
        ' Gives one jornada:state pair per match in jornada order, such as 1:7,2:8,3:0,10:8.
        Return Valor("SELECT GROUP_CONCAT(Jornada, ':', idEstado ORDER BY Jornada) FROM Calendario WHERE idCompe = ?", idCompe)
    End Function
End Class
