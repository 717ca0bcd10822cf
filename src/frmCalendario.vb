' Runs the calendar MDI window. On first activation it opens the MySQL ODBC connection, asks for
' the user, attaches the calendar, search and bracket child forms, and fills the sport and
' competition grids. Choosing a sport or a competition copies the chosen row into shared globals
' such as CodigoDeporte, iCompe_ACTIVA and iTipoCompe. The utility handlers then use those globals
' to build SQL against Calendario through odbcMysql. Menu items are set per sport in
' Inicializar_Carga_Formulario and then per competition type in Cargar_Datos_Formularios, so the
' second overrides the first. Several bulk updates append a line to a log under Unidad_Servidor
' and then refill the match grid of the calendar child.
Imports System.Data.Odbc
Public Class frmCalendario
    ''' <summary>
    ''' The body runs only once. Load sets bActivateMain to True and this block clears it, so later
    ''' activations do nothing, such as the window regaining focus after a modal dialog.
    ''' </summary>
    Private Sub frmCalendario_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If bActivateMain Then
            bActivateMain = False
            iModoTrabajo = MODO_TRABAJO_EN_SERVIDOR
            bMySqlConnection = False
            ' Nivel_Usuario starts at -1. The delete handler treats -1 like any level other than
            ' 99 or 1000.
            Nivel_Usuario = -1
            Unidad_Servidor = "c:"
            ' bX64 is filled from Environment.Is64BitProcess in Load, so Load has to have run
            ' before this call.
            bMySqlConnection = Abrir_BBDD_MySQL_ODBC("W", bX64)

            Dim fSelUser As New FrmSelUser
            ' ShowDialog blocks until the user form closes, so the status bar below is filled only
            ' after that dialog ends.
            fSelUser.ShowDialog()

            ' These four panels overwrite the two texts set in Load, so StatusStripCAL must hold
            ' at least four items.
            StatusStripCAL.Items(0).Text = "Servidor MySQL"
            StatusStripCAL.Items(1).Text = User_MySQL
            StatusStripCAL.Items(2).Text = "Servidor "
            StatusStripCAL.Items(3).Text = Unidad_Servidor

            ' WinForms only accepts a form as MdiParent when that form is an MDI container, so
            ' this flag must be set before the children are attached below.
            Me.IsMdiContainer = True

            ' Only the calendar child is created with New here; the search and bracket children
            ' are attached as they are.
            frmCal_CALEND = New frmCalendario_CALEND
            frmCal_CALEND.MdiParent = Me
            frmCalendario_BUSCAR.MdiParent = Me
            frmCalendario_CUADRO.MdiParent = Me
            Dim i As Integer
            ' Each attached child is shown once. After that, Reorganizar_Formularios only toggles
            ' Visible to decide which child is on screen.
            For i = 0 To Me.MdiChildren.Length - 1
                Me.MdiChildren(i).Show()
            Next
            'Puesta a cero de todas las coincidencias
            CodigoDeporte = DEP_FUT_MAS
            NombreDeporte = "Fútbol Masculino"
            ' Fills dgvDep. Cambiar_Deporte and menuFutbol_Click read column 1 of this grid as the
            ' sport code.
            Cargar_Deportes_DataGrid(dgvDep, "")

            Me.Text = "CALENDARIO COMPETICIONES   (" + Array_Deportes(CodigoDeporte).sDes + ")"

            ' Must run after the children are attached. It calls Reorganizar_Formularios on
            ' frmCal_CALEND, and with a single competition it loads that competition into the
            ' children at once.
            Inicializar_Carga_Formulario()

            Unidad_OnLine = "C:"

        End If
    End Sub

    ''' <summary>
    ''' After the ODBC connection is closed, End stops the whole process at once. No other form gets
    ''' its own closing events.
    ''' </summary>
    Private Sub frmCalendario_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Tancar la connexió amb ODBC
        Cerrar_BBDD_MySQL_ODBC()
        End
    End Sub

    ''' <summary>
    ''' Runs before the first Activated. It centres the window at the top, records bitness, machine
    ''' and Windows user, builds today's date string and arms bActivateMain, which lets Activated do
    ''' the one-time startup.
    ''' </summary>
    Private Sub frmCalendario_MDI_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Top = 0
        ' Example: a working area 1920 wide and a form 1200 wide give Left = 360. The division
        ' yields a Double that is converted to Integer on assignment.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        bX64 = Environment.Is64BitProcess

        'Datos del ordenador y usuario
        Maquina = Leer_Nombre_Maquina()
        Usuario_Win = Leer_Nombre_Usuario()
        bActualizar_Access = True
        bActualizar_InfofutbolCalendario_Access = True
        'Competiciones Todas
        AddHandler chkTodas.CheckedChanged, AddressOf ChkTodas_CheckedChanged
        chkTodas.ToolTipText = "Sacar sólo las competiciones finalizadas"

        ' Inserting at index 0 puts the check box before every item already on ToolStripCAL.
        ToolStripCAL.Items.Insert(0, chkTodas)

        'Cargar Titulos Estadios actualizados
        Cargar_Titulos_Fases()

        ' The date is built as a four-digit year followed by a two-digit month and day. The
        ' padding turns month 3 into 03, so the string always has eight characters in the AMD
        ' order passed to Formatear_Fechas below.
        sFechaHoy = String.Format("{0:0000}", My.Computer.Clock.LocalTime.Year)
        sFechaHoy += String.Format("{0:00}", My.Computer.Clock.LocalTime.Month)
        sFechaHoy += String.Format("{0:00}", My.Computer.Clock.LocalTime.Day)

        ' Index 0 is empty so that a 1-based number maps straight to its letter: T_LETRAS(1) is A
        ' and T_LETRAS(26) is Z.
        T_LETRAS = {"", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", _
                          "X", "Y", "Z"}

        StatusStripCAL.Items(0).Text = "CALENDARIO"
        StatusStripCAL.Items(1).Text = Formatear_Fechas(sFechaHoy, "AMD", "D-M-A")

        ' Activated checks this flag, so its startup block runs on the first activation after
        ' Load.
        bActivateMain = True
        'Cargar el padre para hacer Referencia Al MenGestion
        frmMenuActivo = Me

        'Sesiones de trabajo a Cero
        bMySqlConnection = False
        'Definimos el deporte para que carguen las competiciones
        CodigoDeporte = DEP_FUT_MAS

        'Comprobar si se ha cargado el formulario con algún parámetro
        LineaComandos = Microsoft.VisualBasic.Command()

    End Sub

    ''' <summary>
    ''' Resets the window for the current CodigoDeporte: clears the competition fields, shows the
    ''' calendar child and loads unfinished competitions. It disables the three child menus until a
    ''' competition is chosen and sets the utility items by sport. Startup and Cambiar_Deporte call
    ''' it, and Cargar_Datos_Formularios later re-enables the menus and overrides some utility items
    ''' by competition type.
    ''' </summary>
    Public Sub Inicializar_Carga_Formulario()

        txtIdCompe.Text = ""
        txtCompe.Text = ""
        ''Estados (pasar array a combo)
        Call Cargar_Estados_Array()

        ' Reorganizar_Formularios also hides dgvCompe, which is shown again further down.
        Call Reorganizar_Formularios(frmCal_CALEND, frmCal_CALEND.Name)

        'Competiciones
        Call Cargar_Competiciones_DataGrid(dgvCompe, CodigoDeporte, ESTADO_COMPE_NO_FINALIZADO, "")

        iProcedencia = OPC_FORM_MDI

        'Escoller opcions del MENÚ a inhabilitar depenent del sistema de competició triat
        'OPCIONS DEL MENÚ SEGONS EL DEPORT
        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                For i = 0 To ToolStripCAL.Items.Count - 1
                    Select Case ToolStripCAL.Items(i).Name
                        Case "menuFrmCALEND"
                        Case "menuFrmBUSCAR"
                        Case "menuFrmCUADRO"
                    End Select
                Next

        End Select

        'Partes del programa
        menuFrmCALEND.Enabled = False
        menuFrmBUSCAR.Enabled = False
        menuFrmCUADRO.Enabled = False

        'Facilitar siempre la opción de Utilidades
        menuFrmUTILID.Enabled = False
        ' Each utility item below starts from a default, and the Select Case that follows flips it
        ' for the listed codes. The TENIS, BAD and PADEL code list recurs in several places, so a
        ' new code has to be added to each list that should include it.
        Util_GenerarInfofutbolCalendario.Enabled = True
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Util_GenerarInfofutbolCalendario.Enabled = False
        End Select

        ' Unlike most items, this one starts disabled and is enabled only for the TENIS, BAD and
        ' PADEL codes.
        Util_ComprobarCuadroTenis.Enabled = False
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX

                Util_ComprobarCuadroTenis.Enabled = True

        End Select

        Util_ActualizarNombres.Enabled = True

        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_RALLY, DEP_DAKAR
                Util_ActualizarNombres.Enabled = False
        End Select


        ' Of all the utilities, the return-round item is disabled for the most codes: the motor,
        ' cycling and TENIS, BAD and PADEL lists together.
        Util_JornadaVuelta.Enabled = True
        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_RALLY, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_DAKAR, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Util_JornadaVuelta.Enabled = False
        End Select

        Util_CambiarJornada.Enabled = True
        Select Case CodigoDeporte
            Case DEP_AUT, DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_RALLY, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Util_CambiarJornada.Enabled = False
        End Select

        Util_CambiarFechas.Enabled = True
        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_RALLY, DEP_DAKAR
                Util_CambiarFechas.Enabled = False
        End Select

        ' Duplicating starts disabled and is turned on only for DEP_MOT, DEP_AUT, DEP_RALLY and
        ' DEP_DAKAR.
        Util_DuplicarCalendario.Enabled = False
        Select Case CodigoDeporte
            Case DEP_MOT, DEP_AUT, DEP_RALLY, DEP_DAKAR
                Util_DuplicarCalendario.Enabled = True
        End Select

        Util_CopiarFechasDeUnCalendarioAOtro.Enabled = True
        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_AUT, DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_RALLY, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Util_CopiarFechasDeUnCalendarioAOtro.Enabled = False
        End Select

        ' Nothing in this window sets this item back to enabled.
        Util_GenerarCalendarioAPartirDeInfofutbolCalendario.Enabled = False

        Select Case Nivel_Usuario
            Case Else
        End Select

        'Mostramos la relación de competiciones si hay más de 1
        dgvCompe.Visible = True
        If dgvCompe.RowCount = 1 Then
            iRowCompe = 0
            dgvCompe.Visible = False
            Iniciar_Competicion()

        End If

    End Sub

    Private Sub menuFrmCALEND1_Click(sender As Object, e As EventArgs)
        Call Reorganizar_Formularios(frmCal_CALEND, frmCal_CALEND.Name)
    End Sub

    ''' <summary>
    ''' Shows the MDI child whose Name equals Formulario.Name, hides every other child and moves the
    ''' shown form to the top-left of the client area. It also closes the competition list, so
    ''' switching views never leaves the list floating over a child.
    ''' </summary>
    Sub Reorganizar_Formularios(ByVal Formulario As Form, ByVal sNombreForm As String)

        Dim i As Integer
        For i = 0 To Me.MdiChildren.Length - 1
            If Me.MdiChildren(i).Name = Formulario.Name Then
                Me.MdiChildren(i).Visible = True
            Else
                Me.MdiChildren(i).Visible = False
            End If
        Next
        Formulario.Top = 0
        Formulario.Left = 0

        dgvCompe.Visible = False
    End Sub

    ''' <summary>
    ''' Hides the sport grid before toggling the competition grid, so the two overlay grids are
    ''' never shown together.
    ''' </summary>
    Private Sub menuCbCompe_Click(sender As Object, e As EventArgs) Handles menuCbCompe.Click
        dgvDep.Visible = False
        If dgvCompe.Visible Then
            dgvCompe.Visible = False
        Else
            dgvCompe.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' e.RowIndex is -1 for a header click, and Iniciar_Competicion ignores negative rows.
    ''' </summary>
    Private Sub dgvCompe_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCompe.CellClick

        iRowCompe = e.RowIndex
        Iniciar_Competicion()

    End Sub
    Private Sub dgvCompe_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCompe.CellContentClick

    End Sub

    ''' <summary>
    ''' iRowCompe must already hold the row to load. The wait cursor covers the whole load, and for
    ''' a negative row nothing happens.
    ''' </summary>
    Sub Iniciar_Competicion()

        Cursor = Cursors.WaitCursor

        If iRowCompe >= 0 Then

            dgvCompe.Visible = False
            Call Cargar_Datos_Formularios()
        End If

        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Copies the selected competition row into the shared globals, checks or fills its dates,
    ''' reinitialises the child forms and sets the menus. It reads dgvCompe by column name, so the
    ''' grid must contain idCompe, nbCompe, idCompeUnico, idTipoCompe, idTipoEquipo, Njornadas,
    ''' Division, opcAgencia, FechaInicio and FechaFin.
    ''' </summary>
    Sub Cargar_Datos_Formularios()

        ' The id is zero-padded to five digits; for example, 42 becomes 00042. This padded text
        ' goes into the log lines that the utility handlers write.
        sCompe_ACTIVA = String.Format("{0:00000}", dgvCompe.Item("idCompe", iRowCompe).Value)

        txtIdCompe.Text = dgvCompe.Item("idCompe", iRowCompe).Value
        txtCompe.Text = dgvCompe.Item("nbCompe", iRowCompe).Value

        ' iCompe_ACTIVA is the numeric id that the queries in this window filter on.
        iCompe_ACTIVA = dgvCompe.Item("idCompe", iRowCompe).Value
        sDescri_ACTIVA = dgvCompe.Item("nbCompe", iRowCompe).Value
        iCompeUnico_ACTIVA = dgvCompe.Item("idCompeUnico", iRowCompe).Value
        iTipoCompe = dgvCompe.Item("idTipoCompe", iRowCompe).Value
        iTipoEquipos = dgvCompe.Item("idTipoEquipo", iRowCompe).Value

        iJornadasCompe = dgvCompe.Item("Njornadas", iRowCompe).Value
        iDivisionCompe = dgvCompe.Item("Division", iRowCompe).Value
        iTipoGestion = dgvCompe.Item("opcAgencia", iRowCompe).Value

        Select Case iTipoCompe

            ' TIPO_NBA competitions need both dates. Leaving here keeps the globals above already
            ' set to this row, but the child forms and menus are left as they were.
            Case TIPO_NBA
                If Trim(dgvCompe.Item("FechaInicio", iRowCompe).Value) = "" Or _
                    Trim(dgvCompe.Item("FechaFin", iRowCompe).Value) = "" Then
                    MsgBox("LA COMPETICIÓN DEBE DE TENER FECHA DE INICIO Y FIN", MsgBoxStyle.Exclamation, "")
                    Exit Sub
                End If

            ' For other types, a missing date is written into the grid cell itself: a fixed early
            ' start and a late end, so the row always carries a full range.
            Case Else
                If Trim(dgvCompe.Item("FechaInicio", iRowCompe).Value) = "" Then
                    dgvCompe.Item("FechaInicio", iRowCompe).Value = "20100101"
                End If
                If Trim(dgvCompe.Item("FechaFin", iRowCompe).Value) = "" Then
                    dgvCompe.Item("FechaFin", iRowCompe).Value = "20991231"
                End If
        End Select


        ' The calendar child is always reloaded. The search child is reloaded only for sports
        ' outside the motor and cycling list.
        Call frmCal_CALEND.Inicializar_Carga_Formulario()

        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                '
            Case Else
                Call frmCalendario_BUSCAR.Inicializar_Carga_Formulario()
        End Select
        '
        menuFrmCALEND.Enabled = True
        menuFrmBUSCAR.Enabled = True
        menuFrmCUADRO.Enabled = True

        menuFrmUTILID.Enabled = True

        Select Case CodigoDeporte
            Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                menuFrmCALEND.Enabled = False
                menuFrmBUSCAR.Enabled = False
                menuFrmCUADRO.Enabled = False
        End Select

        ' These competition-type rules run after the sport rules of Inicializar_Carga_Formulario,
        ' so they win. For example, TIPO_NBA turns off date and round changes even for a sport
        ' that allowed them.
        Util_CambiarFechas.Enabled = True
        Util_CambiarJornada.Enabled = True
        Select Case iTipoCompe
            Case TIPO_NBA
                Util_CambiarFechas.Enabled = False
                Util_CambiarJornada.Enabled = False
        End Select
        '
        Util_JornadaVuelta.Enabled = True
        Select Case iTipoCompe
            Case TIPO_NBA
                Util_JornadaVuelta.Enabled = False
        End Select

        Util_ActualizarNombres.Enabled = True
        Select Case iTipoCompe
            Case TIPO_COPADAVIS
                Util_ActualizarNombres.Enabled = False
        End Select

        ' If another child is on screen, the view switches back to the calendar child. If the
        ' calendar child is already visible, it is left as it is.
        If Not frmCal_CALEND.Visible Then
            Call Reorganizar_Formularios(frmCal_CALEND, frmCal_CALEND.Name)
        End If

        ' Renumbering and the FechaNBA calculation apply only to TIPO_NBA.
        ' Util_RenumerarJornadas_Click orders rows by the FechaNBA that
        ' Util_CalcularFechaNBA_Click writes.
        Util_RenumerarJornadas.Enabled = False
        Util_CalcularFechaNBA.Enabled = False
        Select Case iTipoCompe
            Case TIPO_NBA
                Util_RenumerarJornadas.Enabled = True
                Util_CalcularFechaNBA.Enabled = True
        End Select

        Util_CrearCalendarioModelo.Enabled = False
        Select Case iTipoCompe
            Case TIPO_LIGA
                Util_CrearCalendarioModelo.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' After a confirmation, copies each team's current name from Equipos into the Calendario rows
    ''' of the active competition. This is done once for the home side (nbLoc by idLoc) and once for
    ''' the away side (nbVis by idVis). Teams come from EquiposTemporadas joined to Equipos, and a
    ''' team without Calendario rows changes nothing.
    ''' </summary>
    Sub Actualizar_Nombres()

        ' The two branches differ only in the prompt text; the updates that follow are the same
        ' for TIPO_SELECCIONES and the other team types.
        If iTipoEquipos = TIPO_SELECCIONES Then
            SiNo = MsgBox("SÓLO SE ACTUALIZARÁN LOS NOMBRES DE LOS EQUIPOS." + vbCr + _
                      vbCr + "¿ DESEA CONTINUAR ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        Else
            SiNo = MsgBox("SE VAN A ACTUALIZAR LOS NOMBRES DE EQUIPOS EN LAS TABLAS DE EQUIPOS, CALENDARIO Y CLASIFICACIÓN" + vbCr + _
                      vbCr + "¿ DESEA ACTUALIZAR ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        End If

        ' DefaultButton2 makes No the default, so pressing Enter at the prompt cancels.
        If SiNo = vbYes Then


            Cursor = Cursors.WaitCursor

            Dim sqlTmp As String
            sqlTmp = "SELECT nbEquipo, EQU.idEquipo, Pais"
            sqlTmp += " FROM EquiposTemporadas TEM"
            sqlTmp += " LEFT OUTER JOIN Equipos   EQU  ON TEM.idEquipo = EQU.idEquipo"
            sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
            sqlTmp += " ORDER BY EQU.nbEquipo"

            Dim TCalendario As New DataTable
            Try
                Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
                daCalendario.Fill(TCalendario)
                daCalendario.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
                Exit Sub
            End Try

            Dim i As Integer
            For i = 0 To TCalendario.Rows.Count - 1
                '
                'Calendario_________________________________________________________________
                '
                Dim sNombre As String = Trim(TCalendario.Rows(i)("nbEquipo"))
                Dim sPais As String = Nothing
                sqlTmp = "UPDATE Calendario "
                sqlTmp += " SET nbLoc = ?"
                ' For the motor and cycling codes only the name is written. For other sports, the
                ' country column is added to the SET list and sPais is filled, and the parameter
                ' block uses sPais to tell whether a second value is needed.
                Select Case CodigoDeporte
                    Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR

                        '
                    Case Else
                        sPais = Trim(TCalendario.Rows(i)("Pais"))
                        sqlTmp += ", PaisLoc = ?"
                End Select
                sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
                sqlTmp += "   AND idLoc   = " + Trim(TCalendario.Rows(i)("idEquipo"))

                ' ODBC placeholders are positional: values bind in the order of the ? marks, so
                ' the name must be added before the country. The names given to AddWithValue are
                ' not matched against the SQL.
                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.Parameters.AddWithValue("nbLoc", sNombre)
                    If sPais IsNot Nothing Then
                        cmdCalendario.Parameters.AddWithValue("PaisLoc", sPais)
                    End If
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("ERROR AL MODIFICAR EL NOMBRE DEL EQUIPO LOCAL EN CALENDARIO MYSQL" + vbCr + vbCr + _
                           "Sql:" + sqlTmp + vbCr + vbCr + ex.Message, MsgBoxStyle.Critical, "")
                    ' The first failing update ends the whole method. Teams already processed keep
                    ' their new names.
                    Exit Sub
                End Try

                ' sPais is cleared so the visitor update decides afresh whether to bind a country.
                sPais = Nothing
                sqlTmp = "UPDATE Calendario "
                sqlTmp += " SET nbVis = ?"
                Select Case CodigoDeporte
                    Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                        '
                    Case Else
                        sPais = Trim(TCalendario.Rows(i)("Pais"))
                        sqlTmp += ", PaisVis = ?"
                End Select
                sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
                sqlTmp += "   AND idVis   = " + Trim(TCalendario.Rows(i)("idEquipo"))

                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.Parameters.AddWithValue("nbVis", sNombre)
                    If sPais IsNot Nothing Then
                        cmdCalendario.Parameters.AddWithValue("PaisVis", sPais)
                    End If
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("ERROR AL MODIFICAR EL NOMBRE DEL EQUIPO VISITANTE EN CALENDARIO MYSQL" + vbCr + vbCr + _
                           "Sql:" + sqlTmp + vbCr + vbCr + ex.Message, MsgBoxStyle.Critical, "")
                    Exit Sub
                End Try

            Next
            TCalendario = Nothing

            Cursor = Cursors.Default
            MsgBox("EL PROCESO HA TERMINADO", MsgBoxStyle.Information, "")

        End If

    End Sub

    ''' <summary>
    ''' National teams are refused before any prompt. Otherwise, after a Yes,
    ''' Actualizar_Estadios_MySQL does the work for the active competition.
    ''' </summary>
    Sub Actualizar_Estadios()

        If iTipoEquipos = TIPO_SELECCIONES Then
            MsgBox("LAS SELECCIONES NO TIENEN DEFINIDOS ESTADIOS", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        SiNo = MsgBox("SE VAN A ACTUALIZAR LOS NOMBRES DE ESTADIOS CALENDARIO" + vbCr + _
                      vbCr + "¿ DESEA ACTUALIZAR ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")

        If SiNo = vbYes Then
            Cursor = Cursors.WaitCursor

            Call Actualizar_Estadios_MySQL(iCompe_ACTIVA)

            Cursor = Cursors.Default
            MsgBox("EL PROCESO ACTUALIZAR ESTADIOS HA TERMINADO", MsgBoxStyle.Information, "")

        End If

    End Sub
    ''' <summary>
    ''' For each team entered in the competition, reads the team's stadium through Equipos and
    ''' Estadios and writes it to the Calendario rows where that team plays at home. The outer joins
    ''' keep teams without a stadium; their idEstadio comes back as DBNull and is skipped, so those
    ''' matches keep their current stadium.
    ''' </summary>
    Sub Actualizar_Estadios_MySQL(idCompe As Integer)
        '
        'Calendario_________________________________________________________________
        '
        Dim sqlTmp As String
        sqlTmp = "SELECT EST.idEstadio, EQU.idEquipo"
        sqlTmp += " FROM EquiposTemporadas TEM"
        sqlTmp += " LEFT OUTER JOIN Equipos   EQU  ON TEM.idEquipo = EQU.idEquipo"
        sqlTmp += " LEFT OUTER JOIN Estadios  EST  ON EST.idEstadio = EQU.idEstadio"
        sqlTmp += " WHERE idCompe = " + Trim(idCompe)

        Dim TCalendario As New DataTable
        Try
            Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
            daCalendario.Fill(TCalendario)
            daCalendario.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
            Exit Sub
        End Try

        Dim i As Integer
        For i = 0 To TCalendario.Rows.Count - 1
            '
            If Not IsDBNull(TCalendario.Rows(i)("idEstadio")) Then

                'Calendario_____________________________________________________________
                sqlTmp = "UPDATE Calendario "
                sqlTmp += " SET idEstadio = """ + Trim(TCalendario.Rows(i)("idEstadio")) + """"
                sqlTmp += " WHERE idLoc = " + Trim(TCalendario.Rows(i)("idEquipo")) + " AND idCompe = " + Trim(iCompe_ACTIVA)
                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("ERROR AL MODIFICAR EL NOMBRE DEL ESTADIO EN CALENDARIO MYSQL" + vbCr + vbCr + _
                           "Sql:" + sqlTmp + vbCr + vbCr + ex.Message, MsgBoxStyle.Critical, "")
                    Exit Sub
                End Try
            End If

        Next
        TCalendario = Nothing

    End Sub
    ''' <summary>
    ''' Puts the one stadium chosen in the calendar child on every Calendario row of the active
    ''' competition, with no filter by match or state.
    ''' </summary>
    Sub Actualizar_Estadios_Tenis()


        SiNo = MsgBox("SE VAN A ACTUALIZAR LOS NOMBRES DE ESTADIOS EN CALENDARIO" + vbCr + _
                      vbCr + "¿ DESEA CONTINUAR ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")

        Dim sqlTmp As String
        Dim idEstadio As Integer
        ' The stadium is the one chosen in the calendar window; with none chosen nothing is changed.
        If SiNo = vbYes And frmCal_CALEND.cbEstadios.SelectedIndex >= 0 Then
            ' SelectedItem is read late-bound through its indice member, so the items of the combo
            ' must expose one.
            idEstadio = frmCal_CALEND.cbEstadios.SelectedItem.indice

            Cursor = Cursors.WaitCursor
            '
            'Calendario_________________________________________________________________
            '
            sqlTmp = "UPDATE Calendario "
            sqlTmp += " SET idEstadio = " + Trim(idEstadio)
            sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)

            Try
                Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                cmdCalendario.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
                Exit Sub
            End Try

            Cursor = Cursors.Default
            MsgBox("EL PROCESO HA TERMINADO", MsgBoxStyle.Information, "")

        End If

    End Sub


    ''' <summary>
    ''' The bracket child is reloaded before it is shown, so it reflects the active competition each
    ''' time it is opened.
    ''' </summary>
    Private Sub menuFrmCUADRO_Click(sender As Object, e As EventArgs) Handles menuFrmCUADRO.Click
        Cursor = Cursors.WaitCursor

        frmCalendario_CUADRO.Inicializar_Carga_Formulario()

        Call Reorganizar_Formularios(frmCalendario_CUADRO, frmCalendario_CUADRO.Name)

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The calendar and search views are only switched, not reloaded; their data comes from
    ''' Cargar_Datos_Formularios.
    ''' </summary>
    Private Sub menuFrmCALEND_Click(sender As Object, e As EventArgs) Handles menuFrmCALEND.Click
        Cursor = Cursors.WaitCursor

        Call Reorganizar_Formularios(frmCal_CALEND, frmCal_CALEND.Name)

        Cursor = Cursors.Default
    End Sub

    Private Sub menuFrmBUSCAR_Click(sender As Object, e As EventArgs) Handles menuFrmBUSCAR.Click
        Cursor = Cursors.WaitCursor

        Call Reorganizar_Formularios(frmCalendario_BUSCAR, frmCalendario_BUSCAR.Name)

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Compares the whole Context value with the combined Formatting-or-Display flags, so only an
    ''' error carrying exactly that combination is passed over. Other errors show a message naming
    ''' the context. A ConstraintException also puts error text on the row and cell, which makes the
    ''' grid show its error marks.
    ''' </summary>
    Private Sub dgvCompe_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvCompe.DataError

        If e.Context <> (DataGridViewDataErrorContexts.Formatting _
            Or DataGridViewDataErrorContexts.Display) Then
            If e.Context = DataGridViewDataErrorContexts.Commit Then
                MessageBox.Show("Commit error")
            End If
            If e.Context = DataGridViewDataErrorContexts.CurrentCellChange Then
                MessageBox.Show("Cell change")
            End If
            If e.Context = DataGridViewDataErrorContexts.Parsing Then
                MessageBox.Show("parsing error")
            End If
            If e.Context = DataGridViewDataErrorContexts.LeaveControl Then
                MessageBox.Show("leave control error")
            End If

            If (TypeOf (e.Exception) Is ConstraintException) Then
                Dim view As DataGridView = CType(sender, DataGridView)
                view.Rows(e.RowIndex).ErrorText = "an error"
                view.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "an error"

                e.ThrowException = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Switches to the bracket child first and then loads it. It passes True to the same loader
    ''' that menuFrmCUADRO_Click calls without arguments.
    ''' </summary>
    Private Sub Util_ComprobarCuadroTenis_Click(sender As Object, e As EventArgs) Handles Util_ComprobarCuadroTenis.Click

        Call Reorganizar_Formularios(frmCalendario_CUADRO, frmCalendario_CUADRO.Name)
        frmCalendario_CUADRO.Inicializar_Carga_Formulario(True)

    End Sub

    ''' <summary>
    ''' Hides the competition grid before toggling the sport grid, mirroring menuCbCompe_Click.
    ''' </summary>
    Private Sub menuCbDep_Click(sender As Object, e As EventArgs) Handles menuCbDep.Click
        dgvCompe.Visible = False
        If dgvDep.Visible Then
            dgvDep.Visible = False
        Else
            dgvDep.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' A header click gives -1, which is ignored; any other row changes the sport.
    ''' </summary>
    Private Sub dgvDep_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDep.CellClick

        iRowDep = e.RowIndex
        Cursor = Cursors.WaitCursor

        If iRowDep >= 0 Then
            Call Cambiar_Deporte(iRowDep)

        End If
        Cursor = Cursors.Default

    End Sub
    Private Sub dgvDep_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDep.CellContentClick

    End Sub
    ''' <summary>
    ''' Reads the sport code from column 1 of the row, retitles the window, reloads and clears the
    ''' calendar child, and reruns Inicializar_Carga_Formulario. That call loads the new sport's
    ''' competitions and disables the child menus until one is picked, unless only one exists.
    ''' </summary>
    Sub Cambiar_Deporte(iRowDep As Short)

        dgvDep.Visible = False
        CodigoDeporte = CInt(dgvDep.Item(1, iRowDep).Value)
        Me.Text = "CALENDARIO COMPETICIONES" + "   (" + Array_Deportes(CodigoDeporte).sDes + ")"

        frmCal_CALEND.Load_Formulario()
        frmCal_CALEND.Limpiar_Campos()

        Call Inicializar_Carga_Formulario()

    End Sub


    ''' <summary>
    ''' Every MDI child is sized to the parent minus the 3D border on both sides. For example, a
    ''' parent 1000 wide with a border of 2 gives children 996 wide.
    ''' </summary>
    Private Sub frmCalendario_MDI_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        Dim iWidth, iHeight As Integer
        iWidth = (Me.Width - (SystemInformation.Border3DSize.Width * 2))
        iHeight = (Me.Height - (SystemInformation.Border3DSize.Height * 2))

        For Each Me_hijo As Form In Me.MdiChildren
            Me_hijo.Size = New Size(iWidth, iHeight)
        Next

    End Sub

    ''' <summary>
    ''' Finds the first dgvDep row whose code column equals DEP_FUT_MAS, switches to that sport,
    ''' then selects and scrolls to the row. If no row matches, nothing changes.
    ''' </summary>
    Private Sub menuFutbol_Click(sender As Object, e As EventArgs) Handles menuFutbol.Click

        dgvDep.ClearSelection()
        For i As Short = 0 To dgvDep.RowCount - 1
            If dgvDep.Item(1, i).Value = DEP_FUT_MAS Then
                Call Cambiar_Deporte(i)
                dgvDep.Rows(i).Selected = True
                dgvDep.FirstDisplayedScrollingRowIndex = i
                Exit Sub
            End If
        Next

    End Sub

    Private Sub Util_DuplicarCalendario_Click(sender As Object, e As EventArgs) Handles Util_DuplicarCalendario.Click
        Dim FrmUtil As New frmCalendario_COPIAR
        ' The row is saved before the dialog opens; after it closes, Cargar_Datos_Formularios
        ' rebuilds the globals and menus from that row.
        Dim iRowActiva As Short = iRowCompe
        iTipoCambio = TIPO_CAMBIO_DUPLICAR
        FrmUtil.ShowDialog()
        ' The dialog makes each source it shows the active competition; the one chosen here is active again.
        iRowCompe = iRowActiva
        Call Cargar_Datos_Formularios()
    End Sub

    ''' <summary>
    ''' Opens the same dialog class as Util_CambiarFechasJornadasCompleta_Click. Here it is opened
    ''' with PROCEDE_FORM_COPIAR and TIPO_CAMBIO_FECHAS, both set before the modal dialog opens.
    ''' </summary>
    Private Sub Util_CopiarFechasDeUnCalendarioAOtro_Click(sender As Object, e As EventArgs) Handles Util_CopiarFechasDeUnCalendarioAOtro.Click
        Dim FrmUtil As New frmCalendario_FECHAS_JORNADA
        iProcedencia_CAL = PROCEDE_FORM_COPIAR
        iTipoCambio = TIPO_CAMBIO_FECHAS
        FrmUtil.ShowDialog()

    End Sub

    ''' <summary>
    ''' Asks for a confirmation and then for a reason. When the reason's first character is in the
    ''' listed set, the method only appends a log line marked [NO SE HACE]. For any other reason it
    ''' just restores the cursor.
    ''' </summary>
    Private Sub Util_GenerarCalendarioAPartirDeInfofutbolCalendario_Click(sender As Object, e As EventArgs) Handles Util_GenerarCalendarioAPartirDeInfofutbolCalendario.Click

        SiNo = MsgBox("La base de datos 'InfofutbolCalendario' se esta estropeando con mucha frecuencia" + vbCr + _
                      vbCr + "SOLO SE DEBE UTILIZAR EN CASO DE VERDADERA NECESIDAD" + vbCr + _
                      vbCr + "¿ ESTAS SEGURO QUE QUIERES GENERARLO ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")

        If SiNo = vbYes Then
            Dim sMotivo As String = ""

            ' InputBox returns an empty string on Cancel, and VB compares Nothing as equal to an
            ' empty string. So Cancel and an empty reply both end the method at the check below,
            ' and the loop body runs once.
            Do While sMotivo = ""
                sMotivo = InputBox("Introduzca en MOTIVO por el que necesitas generar 'InfofutbolCalendario'", "MOTIVO DE LA GENERACIÓN", "")
                If sMotivo = Nothing Then
                    MsgBox("HA PULSADO CANCELAR EL PROCESO", MsgBoxStyle.Information, "")
                    Exit Sub
                End If
            Loop

            Cursor = Cursors.WaitCursor

            Select Case UCase(Microsoft.VisualBasic.Mid(sMotivo, 1, 1))
                Case "1", "X", "x", ".", "Z", "z"
                    sMotivo = sMotivo + "    [NO SE HACE]"
                    Dim sHora As String = String.Format("{0:00}", My.Computer.Clock.LocalTime.Hour) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Minute) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Second)
                    Dim sFecha As String = String.Format("{0:0000}", My.Computer.Clock.LocalTime.Year) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Month) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Day)
                    '
                    'Log de entradas en la aplicación
                    '
                    FileOpen(10, Unidad_Servidor + "\Infofutbol\Log\InfofutbolCalendario_Desde_Calendario.log", OpenMode.Append)
                    PrintLine(10, sFecha + "-" + sHora + "-" + Trim(Nid_Usuario) + "-" + Trim(Maquina) + "-" + Trim(sCompe_ACTIVA) + "   >>>>> " + sMotivo)
                    FileClose(10)

                    MsgBox("PROCESO TERMINADO", MsgBoxStyle.Information, "")

                    Cursor = Cursors.Default
                Case Else
                    Cursor = Cursors.Default
            End Select


        End If

    End Sub

    ''' <summary>
    ''' Makes sure the calendar child is visible and has matches loaded, then opens
    ''' frmCalendario_FECHAS with TIPO_CAMBIO_VUELTA. The change-round and change-date handlers
    ''' follow the same steps with their own iTipoCambio value.
    ''' </summary>
    Private Sub Util_JornadaVuelta_Click(sender As Object, e As EventArgs) Handles Util_JornadaVuelta.Click

        If Not frmCal_CALEND.Visible Then
            Call Reorganizar_Formularios(frmCal_CALEND, frmCal_CALEND.Name)
        End If

        ' The calendar child's match grid is the precondition here. With no rows, the user must
        ' first pick a round or phase there.
        If frmCal_CALEND.dgvPartidos.Rows.Count = 0 Then
            MsgBox("NO HAY PARTIDOS DISPONIBLES. ELIJA JORNADA / FASE", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        Dim FrmUtil As New frmCalendario_FECHAS
        iTipoCambio = TIPO_CAMBIO_VUELTA
        FrmUtil.ShowDialog()

    End Sub

    Private Sub Util_CambiarJornada_Click(sender As Object, e As EventArgs) Handles Util_CambiarJornada.Click

        If Not frmCal_CALEND.Visible Then
            Call Reorganizar_Formularios(frmCal_CALEND, frmCal_CALEND.Name)
        End If

        If frmCal_CALEND.dgvPartidos.Rows.Count = 0 Then
            MsgBox("NO HAY PARTIDOS DISPONIBLES. ELIJA JORNADA / FASE", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If
        Dim FrmUtil As New frmCalendario_FECHAS
        iTipoCambio = TIPO_CAMBIO_JORNADA
        FrmUtil.ShowDialog()

    End Sub
    ''' <summary>
    ''' Gives each distinct day of the active competition its own round number, in FechaNBA order,
    ''' and writes it to Jornada row by row.
    ''' </summary>
    Private Sub Util_RenumerarJornadas_Click(sender As Object, e As EventArgs) Handles Util_RenumerarJornadas.Click


        SiNo = MsgBox("SE VAN A RENUMERAR LAS JORNADAS." + vbCr + _
                      vbCr + "SE ASIGNARÁ UNA JORNADA POR CADA FECHA DEL CALENDARO" + vbCr + _
                      vbCr + "¿ DESEA RENUMERAR ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")

        If SiNo = vbYes Then

            Cursor = Cursors.WaitCursor
            '
            'Calendario_________________________________________________________________
            '
            Dim sqlTmp As String
            sqlTmp = "SELECT idCal, FechaNBA FROM Calendario"
            sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
            sqlTmp += " ORDER BY FechaNBA"

            Dim sValor As String = ""
            Dim iJornada As Integer = 0
            '
            'Aunqe esta ordenada por fecha
            '   en una jornada pueden haber varias fechas
            '
            Dim TCalendario As New DataTable
            Try
                Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
                daCalendario.Fill(TCalendario)
                daCalendario.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
                Exit Sub
            End Try

            Dim j As Integer
            For j = 0 To TCalendario.Rows.Count - 1

                ' Only the first 10 characters of FechaNBA are compared. Prefixes D1, D1, D2 give
                ' rounds 1, 1, 2. Since sValor starts empty, a first row whose prefix is also
                ' empty stays in round 0.
                If sValor <> Mid(TCalendario.Rows(j)("FechaNBA"), 1, 10) Then
                    iJornada = iJornada + 1
                End If
                '
                'Calendario_____________________________________________________________
                '
                sqlTmp = "UPDATE Calendario SET Jornada = " + Trim(iJornada)
                sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA) + " AND idCal = " + Trim(TCalendario.Rows(j)("idCal"))
                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
                    Exit Sub
                End Try
                '
                'Actualizamos el valor
                '
                sValor = Mid(TCalendario.Rows(j)("FechaNBA"), 1, 10)

            Next
            TCalendario = Nothing

            Cursor = Cursors.Default
            MsgBox("PROCESO TERMINADO", MsgBoxStyle.Information, "")

        End If

    End Sub

    ''' <summary>
    ''' Follows the same checks as the round handlers. After the dialog, it refills the match grid
    ''' of the calendar child through Sacar_Partidos_Calendario with the child's current round,
    ''' phase, group and FechaNBA combos.
    ''' </summary>
    Private Sub Util_CambiarFechas_Click(sender As Object, e As EventArgs) Handles Util_CambiarFechas.Click

        If Not frmCal_CALEND.Visible Then
            Call Reorganizar_Formularios(frmCal_CALEND, frmCal_CALEND.Name)
        End If
        If frmCal_CALEND.dgvPartidos.Rows.Count = 0 Then
            MsgBox("NO HAY PARTIDOS DISPONIBLES. ELIJA JORNADA / FASE", MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        Dim FrmUtil As New frmCalendario_FECHAS
        iTipoCambio = TIPO_CAMBIO_FECHAS
        FrmUtil.ShowDialog()

        Call Sacar_Partidos_Calendario(frmCal_CALEND.dgvPartidos, frmCal_CALEND.dgvEquipos, frmCal_CALEND.cbJornadas, frmCal_CALEND.cbFases, frmCal_CALEND.cbGrupos, frmCal_CALEND.cbFechaNBA, 1)

    End Sub

    ''' <summary>
    ''' For the TENIS, BAD and PADEL codes the click does nothing, even though the item stays
    ''' enabled for them.
    ''' </summary>
    Private Sub Util_ActualizarNombres_Click(sender As Object, e As EventArgs) Handles Util_ActualizarNombres.Click
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX

            Case Else
                Call Actualizar_Nombres()

        End Select

    End Sub

    ''' <summary>
    ''' TENIS, BAD and PADEL competitions get one chosen stadium for every match. Other sports take
    ''' each home team's own stadium.
    ''' </summary>
    Private Sub Util_ActualizarEstadios_Click(sender As Object, e As EventArgs) Handles Util_ActualizarEstadios.Click
        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Call Actualizar_Estadios_Tenis()

            Case Else
                Call Actualizar_Estadios()

        End Select
    End Sub

    ''' <summary>
    ''' frmCal_MODELO holds the dialog only while it is open and is cleared afterwards; the other
    ''' dialog globals below follow the same pattern.
    ''' </summary>
    Private Sub Util_CrearCalendarioModelo_Click(sender As Object, e As EventArgs) Handles Util_CrearCalendarioModelo.Click

        frmCal_MODELO = New frmCalendario_MODELOS
        frmCal_MODELO.ShowDialog()
        frmCal_MODELO = Nothing

    End Sub

    ''' <summary>
    ''' Same dialog class as the date copy, but opened with PROCEDE_FORM_MDI, and iTipoCambio is
    ''' left as it was.
    ''' </summary>
    Private Sub Util_CambiarFechasJornadasCompleta_Click(sender As Object, e As EventArgs) Handles Util_CambiarFechasJornadasCompleta.Click

        iProcedencia_CAL = PROCEDE_FORM_MDI
        frmCal_JORNADA = New frmCalendario_FECHAS_JORNADA
        frmCal_JORNADA.ShowDialog()
        frmCal_JORNADA = Nothing

    End Sub

    ''' <summary>
    ''' Checked loads finished competitions and unchecked loads unfinished ones, always for the
    ''' current CodigoDeporte.
    ''' </summary>
    Public Sub ChkTodas_CheckedChanged()

        If chkTodas.Checked Then
            Call Cargar_Competiciones_DataGrid(dgvCompe, CodigoDeporte, ESTADO_COMPE_SI_FINALIZADO, "")
        Else
            Call Cargar_Competiciones_DataGrid(dgvCompe, CodigoDeporte, ESTADO_COMPE_NO_FINALIZADO, "")
        End If


    End Sub


    ''' <summary>
    ''' A calendar with results can be deleted only by Nivel_Usuario 99 or 1000, after their own
    ''' confirmation. Every other level is refused, including the -1 set at startup. Then two more
    ''' confirmations are asked before anything is deleted.
    ''' </summary>
    Private Sub Util_BorrarCalendario_Click(sender As Object, e As EventArgs) Handles Util_BorrarCalendario.Click

        If Comprobar_Calendario_Sin_Resultados(iCompe_ACTIVA) = False Then
            Select Case Nivel_Usuario
                Case 99, 1000
                    SiNo = MsgBox("ESTE CALENDARIO TIENE RESULTADOS" + vbCr + vbCr + _
                                  "¿ DESEAS BORRARLO ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
                    If SiNo = vbNo Then
                        Exit Sub
                    End If
                Case Else
                    MsgBox("ESTE CALENDARIO TIENE RESULTADOS. NO SE PUEDE BORRAR", MsgBoxStyle.Critical, "")
                    Exit Sub
            End Select
        End If
        '
        SiNo = MsgBox("SE VA A BORRAR EL CALENDARIO COMPLETO" + vbCr + vbCr + _
                      "¿ ESTÁS SEGURO ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        If SiNo = vbNo Then
            Exit Sub
        End If
        SiNo = MsgBox("¿ ESTÁS SEGURO QUE QUIERES BORRAR EL CALENDARIO COMPLETO", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        If SiNo = vbNo Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        '
        'Calendario_________________________________________________________________
        '
        Dim sqlTmp As String

        ' Deletes run in order: Calendario, CalendarioPruebas, CalendarioArbitros, Clasificacion.
        ' The first failure stops the sequence, so the earlier tables are already emptied and the
        ' later ones keep their rows.
        sqlTmp = "DELETE FROM Calendario"
        sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
        Try
            Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
            cmdCalendario.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
            Exit Sub
        End Try
        '
        'CalendarioPruebas___________________________________________________________
        '
        sqlTmp = "DELETE FROM CalendarioPruebas"
        sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
        Try
            Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
            cmdCalendario.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
            Exit Sub
        End Try
        '
        'Árbitros
        '
        sqlTmp = "DELETE FROM CalendarioArbitros"
        sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
        Try
            Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
            cmdCalendario.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
            Exit Sub
        End Try
        '
        'Clasificación
        '
        sqlTmp = "DELETE FROM Clasificacion"
        sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
        Try
            Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
            cmdCalendario.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
            Exit Sub
        End Try

        Cursor = Cursors.Default

        MsgBox("CALENDARIO BORRADO")

    End Sub

    ''' <summary>
    ''' For each match of the active competition, Sacar_Jornada_NBA_USA receives Fecha, Hora and
    ''' Jornada and fills sFechaNBA. Rows for which sFechaNBA is still empty afterwards are counted
    ''' but not written.
    ''' </summary>
    Private Sub Util_CalcularFechaNBA_Click(sender As Object, e As EventArgs) Handles Util_CalcularFechaNBA.Click


        SiNo = MsgBox("SE VA A CALCULAR FECHA USA N.Y. (EDT) DE TODO EL CALENDARIO" + vbCr + vbCr + _
                      "PUEDE QUE TARDE UNOS MINUTOS" + vbCr + vbCr + _
                      "¿ DESEA HACER EL CÁLCULO ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        If SiNo = vbNo Then
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        Dim sqlTmp As String
        sqlTmp = "SELECT idCal, Jornada, Fecha, Hora FROM Calendario"
        sqlTmp += " WHERE idCompe   = " + Trim(iCompe_ACTIVA)

        Dim sFechaNBA As String
        Dim iCont1, iCont2 As Short
        ' iCont1 counts rows written and iCont2 counts rows read.
        iCont1 = 0 : iCont2 = 0

        Dim TCalendario As New DataTable
        Try
            Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
            daCalendario.Fill(TCalendario)
            daCalendario.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
            Exit Sub
        End Try

        Dim i As Integer
        For i = 0 To TCalendario.Rows.Count - 1
            '
            iCont2 = iCont2 + 1
            sFechaNBA = ""
            Sacar_Jornada_NBA_USA(TCalendario.Rows(i)("Fecha"), TCalendario.Rows(i)("Hora"), TCalendario.Rows(i)("Jornada"), sFechaNBA)
            If sFechaNBA <> "" Then
                iCont1 = iCont1 + 1
                sqlTmp = "UPDATE Calendario SET FechaNBA=?"
                sqlTmp += " WHERE idCompe   = " + Trim(iCompe_ACTIVA) + " AND idCal = " + Trim(TCalendario.Rows(i)("idCal"))
                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.Parameters.AddWithValue("FechaNBA", sFechaNBA)
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
                    Exit Sub
                End Try
            End If
        Next
        TCalendario = Nothing

        Cursor = Cursors.Default
        ' The message shows rows written out of rows read; for example, ACTUALIZADOS 8 de 10 when
        ' two rows produced no date.
        MsgBox("PROCESO TERMINADO. ACTUALIZADOS " + Trim(CStr((iCont1))) + " de " + Trim(CStr(iCont2)), MsgBoxStyle.Information)

    End Sub

    Private Sub CalcularFechaUTCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Util_CalcularFechaUTC.Click


        SiNo = MsgBox("SE VA A CALCULAR LA FECHA Y HORA UTC DE TODO EL CALENDARIO" + vbCr + vbCr + _
                      "PUEDE QUE TARDE UNOS MINUTOS" + vbCr + vbCr + _
                      "¿ DESEA HACER EL CÁLCULO ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        If SiNo = vbNo Then
            Exit Sub
        End If

        ' Hands the active competition to PonerFechaUTC with -99 as its second argument; the
        ' confirmation above is the only check here.
        Call PonerFechaUTC(iCompe_ACTIVA, -99)

        MsgBox("PROCESO TERMINADO.")

    End Sub

    ''' <summary>
    ''' The country update is offered only for the TENIS, BAD and PADEL codes; other sports get a
    ''' warning.
    ''' </summary>
    Private Sub ActualizarPaiesJugadoresTenisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarPaiesJugadoresTenisToolStripMenuItem.Click

        Select Case CodigoDeporte
            Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                Call Actualizar_Paises_Tenis()

            Case Else
                MsgBox("OPCIÓN SÓLO PARA COMPETICIONES DE TENIS, PADEL, BADMINTON", MsgBoxStyle.Exclamation, "")

        End Select


    End Sub

    ''' <summary>
    ''' Fills missing player countries in Calendario in two passes: home sides first, then away
    ''' sides. Each pass collects the distinct player ids whose country is empty or ZZZ, looks the
    ''' country up in Jugadores and writes it.
    ''' </summary>
    Sub Actualizar_Paises_Tenis()


        Dim sqlTmp As String
        sqlTmp = "SELECT DISTINCT idLoc"
        sqlTmp += " FROM Calendario CAL"
        sqlTmp += " LEFT OUTER JOIN Competiciones  COM  ON COM.idCompe = CAL.idCompe"
        sqlTmp += " WHERE PaisLoc IN('','ZZZ')"
        ' The SELECT spans every competition of the racket sports, not only the active one.
        sqlTmp += "   AND COM.idDeporte IN(12,19,72,112,119,172,212,219,272)"
        '
        'Elegimos los Loc a actualizar
        '
        Dim TCalendario As New DataTable
        Try
            Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
            daCalendario.Fill(TCalendario)
            daCalendario.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
            Exit Sub
        End Try
        Dim TJugadores As New DataTable
        Dim i As Integer
        For i = 0 To TCalendario.Rows.Count - 1

            '
            'Buscamos país
            '
            sqlTmp = "SELECT Pais FROM Jugadores "
            sqlTmp += " WHERE idJugador = " + Trim(TCalendario.Rows(i)("idLoc"))

            TJugadores = New DataTable
            Try
                Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
                daCalendario.Fill(TJugadores)
                daCalendario.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
                Exit Sub
            End Try

            ' Ids with no Jugadores row are skipped and keep their current value.
            If TJugadores.Rows.Count > 0 Then

                '
                'Actualizamos Loc
                '
                Dim sPais As String = Trim(TJugadores.Rows(0)("Pais"))
                sqlTmp = "UPDATE Calendario"
                sqlTmp += " SET PaisLoc = ?"
                ' The update filters only on the player id, so every Calendario row with that
                ' player on this side is rewritten, whatever the competition or the country it
                ' held.
                sqlTmp += " WHERE idLoc = " + Trim(TCalendario.Rows(i)("idLoc"))
                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.Parameters.AddWithValue("PaisLoc", sPais)
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
                    Exit Sub
                End Try

            End If
            TJugadores = Nothing

        Next
        TCalendario = Nothing
        '
        '########################################################################
        '        V  I  S
        '########################################################################
        '
        sqlTmp = "SELECT DISTINCT idVis"
        sqlTmp += " FROM Calendario CAL"
        sqlTmp += " LEFT OUTER JOIN Competiciones  COM  ON COM.idCompe = CAL.idCompe"
        sqlTmp += " WHERE PaisVis IN('','ZZZ')"
        sqlTmp += "   AND COM.idDeporte IN(12,19,72,112,119,172,212,219,272)"
        '
        'Elegimos los Vis a actualizar
        '
        TCalendario = New DataTable
        Try
            Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
            daCalendario.Fill(TCalendario)
            daCalendario.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
            Exit Sub
        End Try
        For i = 0 To TCalendario.Rows.Count - 1

            '
            'Buscamos país
            '
            sqlTmp = "SELECT Pais FROM Jugadores "
            sqlTmp += " WHERE idJugador = " + Trim(TCalendario.Rows(i)("idVis"))

            TJugadores = New DataTable
            Try
                Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
                daCalendario.Fill(TJugadores)
                daCalendario.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
                Exit Sub
            End Try

            If TJugadores.Rows.Count > 0 Then

                '
                'Actualizamos Vis
                '
                Dim sPais As String = Trim(TJugadores.Rows(0)("Pais"))
                sqlTmp = "UPDATE Calendario"
                sqlTmp += " SET PaisVis = ?"
                sqlTmp += " WHERE idVis = " + Trim(TCalendario.Rows(i)("idVis"))
                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.Parameters.AddWithValue("PaisVis", sPais)
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
                    Exit Sub
                End Try

            End If
            TJugadores = Nothing

        Next
        TCalendario = Nothing

        MsgBox("FIN DEL PROCESO")

    End Sub
    Private Sub Util_CambiarEquipoPorOtro_Click(sender As Object, e As EventArgs) Handles Util_CambiarEquipoPorOtro.Click

        frmCal_CAMBIO = New frmCalendario_CAMBIO_EQU
        frmCal_CAMBIO.ShowDialog()
        frmCal_CAMBIO = Nothing

    End Sub

    ''' <summary>
    ''' The six live-coverage items share one routine. idTipo 1 means change GSDirecto, -1 leaves
    ''' the TV id unused, the third argument is the coverage code, and the last argument chooses the
    ''' whole competition (False) or the round selected in the calendar child (True).
    ''' </summary>
    Private Sub Util_CambiarDirectoSIOPTA_Click(sender As Object, e As EventArgs) Handles Util_CambiarDirectoSIOPTA.Click

        Calendario_Actualizar_GSDirecto_TV(1, -1, GS_DIRECTO_SI_OPTA, False)

    End Sub
    Private Sub Util_CambiarDirectoNARRA_Click(sender As Object, e As EventArgs) Handles Util_CambiarDirectoNARRA.Click

        Calendario_Actualizar_GSDirecto_TV(1, -1, GS_DIRECTO_SI_NARRA, False)

    End Sub
    Private Sub Util_CambiarDirectoSIGECA_Click(sender As Object, e As EventArgs) Handles Util_CambiarDirectoSIGECA.Click

        Calendario_Actualizar_GSDirecto_TV(1, -1, GS_DIRECTO_SI_GARBETO, False)

    End Sub
    Private Sub Util_CambiarDirectoSIOPTA_JOR_Click(sender As Object, e As EventArgs) Handles Util_CambiarDirectoSIOPTA_JOR.Click

        Calendario_Actualizar_GSDirecto_TV(1, -1, GS_DIRECTO_SI_OPTA, True)

    End Sub
    Private Sub Util_CambiarDirectoSIGECA_JOR_Click(sender As Object, e As EventArgs) Handles Util_CambiarDirectoSIGECA_JOR.Click

        Calendario_Actualizar_GSDirecto_TV(1, -1, GS_DIRECTO_SI_GARBETO, True)

    End Sub
    Private Sub Util_CambiarDirectoNARRA_JOR_Click(sender As Object, e As EventArgs) Handles Util_CambiarDirectoNARRA_JOR.Click

        Calendario_Actualizar_GSDirecto_TV(1, -1, GS_DIRECTO_SI_NARRA, True)

    End Sub
    ''' <summary>
    ''' Bulk change on the not-started matches (idEstado = 0) of the active competition. idTipo 1
    ''' writes iGSDirecto to each row; idTipo 2 writes idTV only to rows without a positive TV id.
    ''' With bJornada, the rows are limited to the chosen round, and to the phase if one is chosen.
    ''' A log line is then appended and the match grid refilled.
    ''' </summary>
    Sub Calendario_Actualizar_GSDirecto_TV(ByVal idTipo As Short, ByVal idTV As Integer, ByVal iGSDirecto As Short, ByVal bJornada As Boolean)

        Dim sDirecto As String = ""
        Dim sqlTmp As String
        ' sDirecto is only text for the prompt and the log. A code outside these three, such as
        ' the -1 passed by the TV handler, leaves it empty.
        Select Case iGSDirecto
            Case GS_DIRECTO_SI_OPTA
                sDirecto = "SI OPTA"
            Case GS_DIRECTO_SI_GARBETO
                sDirecto = "SI GARBETO"
            Case GS_DIRECTO_SI_NARRA
                sDirecto = "SI GARBETO + Narración"
        End Select

        ' A round-limited change needs a round chosen in the calendar child before any prompt is
        ' shown.
        If bJornada Then
            If frmCal_CALEND.cbJornadas.SelectedIndex < 0 Then
                MsgBox("DEBES DE ELEGIR UNA JORANDA", MsgBoxStyle.Exclamation, "")
                Exit Sub
            End If
        End If

        Select Case idTipo
            Case 1
                SiNo = MsgBox("SE VAN A MODIFICAR TODOS LOS PARTIDOS (SIN COMENZAR) A DIRECTO = " + sDirecto + vbCr +
                          vbCr + "¿ DESEA CONTINUAR ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")

            Case 2
                SiNo = MsgBox("SE VAN A MODIFICAR TODAS LOS PARTIDOS (SIN COMENZAR) A TV = " + frmCal_CALEND.cbTV.SelectedItem.nombre + vbCr + _
                              vbCr + "¿ DESEA CONTINUAR ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        End Select
        If SiNo = vbYes Then

            Cursor = Cursors.WaitCursor
            '
            'Calendario_________________________________________________________________
            '
            sqlTmp = "SELECT idCal, Jornada, GsDirecto, idTV  FROM Calendario"
            sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
            sqlTmp += "   AND idEstado = 0"
            If bJornada Then
                If frmCal_CALEND.cbFases.SelectedIndex >= 0 Then
                    sqlTmp += " AND codFase = " + Trim(frmCal_CALEND.cbFases.SelectedItem.indice)
                End If
                sqlTmp += " AND Jornada = " + Trim(frmCal_CALEND.cbJornadas.SelectedItem.indice)
            End If
            Dim TCalendario As New DataTable
            Try
                Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
                daCalendario.Fill(TCalendario)
                daCalendario.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
                Exit Sub
            End Try


            Dim i As Integer
            For i = 0 To TCalendario.Rows.Count - 1
                '
                'Calendario_____________________________________________________________
                '
                sqlTmp = "UPDATE Calendario SET "
                ' Jornada is written back with its own value so the SET list always has a first
                ' item. The optional assignments then append with a leading comma, and a row with
                ' nothing to add is rewritten unchanged.
                sqlTmp += "Jornada =" + Trim(TCalendario.Rows(i)("Jornada"))
                Dim bValido As Boolean = True
                Select Case idTipo
                    Case 1
                        If IsDBNull(TCalendario.Rows(i)("GSDirecto")) Then
                        End If
                        If bValido Then
                            sqlTmp += ",GSDirecto =" + Trim(CStr(iGSDirecto))
                        End If
                    ' Example: a row with idTV 5 is kept, while a row with a null or 0 TV id gets
                    ' the chosen one.
                    Case 2
                        If Not IsDBNull(TCalendario.Rows(i)("idTV")) Then
                            If TCalendario.Rows(i)("idTV") > 0 Then
                                bValido = False
                            End If
                        End If
                        If bValido Then
                            sqlTmp += ",idTV =" + Trim(CStr(idTV))
                        End If
                End Select
                sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA) + " AND idCal = " + Trim(TCalendario.Rows(i)("idCal"))
                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
                    Exit Sub
                End Try

            Next

            TCalendario = Nothing
            Dim sHora As String = String.Format("{0:00}", My.Computer.Clock.LocalTime.Hour) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Minute) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Second)
            Dim sFecha As String = String.Format("{0:0000}", My.Computer.Clock.LocalTime.Year) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Month) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Day)
            '
            'Log de entradas en la aplicación
            '
            FileOpen(10, Unidad_Servidor + "\Infofutbol\Log\InfofutbolCalendario.log", OpenMode.Append)
            ' The log line records date, time, user, machine, coverage text and padded competition
            ' id, so a TV-only change shows an empty DIRECTO= value.
            PrintLine(10, sFecha + "-" + sHora + "-" + Trim(Nid_Usuario) + "-" + Trim(Maquina) + "-DIRECTO=" + sDirecto + "-" + Trim(sCompe_ACTIVA))
            FileClose(10)
            '
            'PARTIDOS APUESTAS
            '
            Sacar_Partidos_Calendario(frmCal_CALEND.dgvPartidos, frmCal_CALEND.dgvEquipos, frmCal_CALEND.cbJornadas, _
                                      frmCal_CALEND.cbFases, frmCal_CALEND.cbGrupos, frmCal_CALEND.cbFechaNBA, 1)

            Cursor = Cursors.Default

            MsgBox("PROCESO TERMINADO", MsgBoxStyle.Information, "")
        End If
    End Sub

    ''' <summary>
    ''' Needs a TV chosen in the calendar child and applies it only to the selected round (bJornada
    ''' True), so a round must be chosen too.
    ''' </summary>
    Private Sub Util_CambiarTV_CANALPLUS_Click(sender As Object, e As EventArgs) Handles Util_CambiarTV_CANALPLUS.Click

        If frmCal_CALEND.cbTV.SelectedIndex < 0 Then
            MsgBox("Hay que seleccionar una televisión", MsgBoxStyle.Critical, "Atención")
            Exit Sub
        End If

        Calendario_Actualizar_GSDirecto_TV(2, frmCal_CALEND.cbTV.SelectedItem.indice, -1, True)

    End Sub

    Private Sub Util_BorrarHoraDePartidos_Click(sender As Object, e As EventArgs) Handles Util_BorrarHoraDePartidos.Click

        If MsgBox(" ¿QUIERES BORRAR LAS HORAS DE TODOS LOS PARTIDO, SIN COMENZAR, DE LA COMPETICION  <<< " + txtCompe.Text + " >>>?", MsgBoxStyle.YesNo, "Atención") = MsgBoxResult.Yes Then

            Cursor = Cursors.WaitCursor

            ' Passing 0 turns off the team filter, because CambiarHoraTodosPartidosSinComenzar
            ' adds that filter only for ids above 0.
            CambiarHoraTodosPartidosSinComenzar(0)

            Cursor = Cursors.Default

            MsgBox("PROCESO TERMINADO", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "")

        End If

    End Sub
    ''' <summary>
    ''' On the not-started matches of the active competition, clears Hora and cuts FechaUTC back to
    ''' its date part. With an id above 0, only matches where that team plays on either side are
    ''' changed.
    ''' </summary>
    Sub CambiarHoraTodosPartidosSinComenzar(ByVal idEquipo As Integer)

        Dim sqlTmp As String

        sqlTmp = "SELECT idCal, FechaUTC FROM Calendario"
        sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
        sqlTmp += "   AND idEstado = 0"
        If idEquipo > 0 Then
            sqlTmp += " AND (idLoc = " + Trim(idEquipo) + " OR idVis = " + Trim(idEquipo) + ")"
        End If
        Dim TCalendario As New DataTable
        Try
            Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
            daCalendario.Fill(TCalendario)
            daCalendario.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
            Exit Sub
        End Try

        Dim i As Integer
        Dim sFechaUTC As String
        Dim iPosi As Short
        For i = 0 To TCalendario.Rows.Count - 1
            '
            'Calendario_____________________________________________________________
            '
            sqlTmp = "UPDATE Calendario SET "
            sqlTmp += "Hora=''"
            If Not IsDBNull(TCalendario.Rows(i)("FechaUTC")) Then
                sFechaUTC = Trim(TCalendario.Rows(i)("FechaUTC"))
                ' InStr is 1-based and returns 0 when there is no T. For a value made of a date, T
                ' and a time, only the date part is kept; without a T the value stays whole, and
                ' DBNull becomes an empty string.
                iPosi = InStr(sFechaUTC, "T")
                If iPosi <> 0 Then
                    sFechaUTC = Mid(sFechaUTC, 1, iPosi - 1)
                End If
            Else
                sFechaUTC = ""
            End If
            sqlTmp += ",FechaUTC=?"
            sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA) + " AND idCal = " + Trim(TCalendario.Rows(i)("idCal"))
            Try
                Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                cmdCalendario.Parameters.AddWithValue("FechaUTC", sFechaUTC)
                cmdCalendario.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
                Exit Sub
            End Try

        Next

        TCalendario = Nothing

    End Sub

    ''' <summary>
    ''' Returns the team name followed by its sport's name in parentheses. The sport name comes from
    ''' the Conceptos row of idTipo 4 whose idConcepto equals the team's idDeporte. A missing team
    ''' or concept gives the not-found text, and a failing query gives an empty string after its
    ''' error box.
    ''' </summary>
    Public Function GetNbEquipoDeporte(ByVal idEquipo As Integer) As String

        GetNbEquipoDeporte = ""

        Dim sqlTmp As String


        sqlTmp = "SELECT EQU.nbEquipo, CON.nbConcepto " + _
                "FROM Equipos EQU, " + _
                     "Conceptos CON " + _
                "WHERE EQU.idEquipo = " + Trim(idEquipo) + " AND CON.idTipo = 4 AND CON.idConcepto = EQU.idDeporte"
        Dim Deporte As New DataTable
        Try
            Dim daDeporte As New OdbcDataAdapter(sqlTmp, odbcMysql)
            daDeporte.Fill(Deporte)
            daDeporte.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
            Exit Function
        End Try

        If Deporte.Rows.Count > 0 Then
            ' Example: team X whose sport concept is Y gives X(Y).
            GetNbEquipoDeporte = Trim(Deporte.Rows(0)("nbEquipo")) + "(" + Trim(Deporte.Rows(0)("nbConcepto")) + ")"
        Else
            GetNbEquipoDeporte = "NO EXISTE EL ID TECLEADO"

        End If

        Deporte = Nothing

    End Function

    ''' <summary>
    ''' The calendar child must have a TV, a coverage type and a home team code. The code is
    ''' converted with CInt before it is passed on.
    ''' </summary>
    Private Sub TodosLosPartidosDelEquipoLocalSeleccionadoASIGECAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TodosLosPartidosDelEquipoLocalSeleccionadoASIGECAToolStripMenuItem.Click

        If frmCal_CALEND.cbTV.SelectedIndex < 0 Then
            MsgBox("Hay que seleccionar una televisión", MsgBoxStyle.Critical, "Atención")
            Exit Sub
        End If
        If frmCal_CALEND.cbDirecto.SelectedIndex < 0 Then
            MsgBox("Hay que seleccionar una  forma de directo", MsgBoxStyle.Critical, "Atención")
            Exit Sub
        End If
        If Trim(frmCal_CALEND.txtCodLoc.Text) = "" Then
            MsgBox("Hay que seleccionar un equipo local", MsgBoxStyle.Critical, "Atención")
            Exit Sub
        End If
        '
        'BUSCAR EQUIPO
        '
        Call Calendario_Actualizar_Equipo_GSDirecto_TV(frmCal_CALEND.cbTV.SelectedItem.indice, frmCal_CALEND.cbDirecto.SelectedItem.indice, CInt(frmCal_CALEND.txtCodLoc.Text))


    End Sub

    ''' <summary>
    ''' For every not-started match of the active competition in which the team plays, on either
    ''' side, sets GsDirecto to the chosen code and sets idTV only where it is currently 0. A null
    ''' or nonzero TV id is left as it is. It then logs and refills the match grid like
    ''' Calendario_Actualizar_GSDirecto_TV.
    ''' </summary>
    Sub Calendario_Actualizar_Equipo_GSDirecto_TV(ByVal idTV As Integer, ByVal iGSDirecto As Short, ByVal idEquipo As Integer)

        Dim sDirecto As String = ""
        Dim sqlTmp As String
        Select Case iGSDirecto
            Case GS_DIRECTO_SI_OPTA
                sDirecto = "SI OPTA"
            Case GS_DIRECTO_SI_GARBETO
                sDirecto = "SI GARBETO"
            Case GS_DIRECTO_SI_NARRA
                sDirecto = "SI GARBETO + Narración"
        End Select


        '
        SiNo = MsgBox("SE VAN A MODIFICAR TODOS LOS PARTIDOS DEL EQUIPO SELECCIONADO COMO LOCAL (SIN COMENZAR) CON LA TV SELECCIONADA y A DIRECTO = " + sDirecto + vbCr +
                          vbCr + "¿ DESEA CONTINUAR ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "")
        If SiNo = vbYes Then

            Cursor = Cursors.WaitCursor
            '
            'Calendario_________________________________________________________________
            '
            sqlTmp = "SELECT idCal, Jornada, idTv, GsDirecto FROM Calendario"
            sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
            sqlTmp += "   AND idEstado = 0"
            sqlTmp += " AND (idLoc = " + Trim(idEquipo) + " OR idVis = " + Trim(idEquipo) + ")"

            Dim TCalendario As New DataTable
            Try
                Dim daCalendario As New OdbcDataAdapter(sqlTmp, odbcMysql)
                daCalendario.Fill(TCalendario)
                daCalendario.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " + sqlTmp + ". Err: " + ex.ToString)
                Exit Sub
            End Try


            Dim i As Integer
            For i = 0 To TCalendario.Rows.Count - 1
                '
                'Calendario_____________________________________________________________
                '
                sqlTmp = "UPDATE Calendario SET "
                sqlTmp += " Jornada=" + Trim(TCalendario.Rows(i)("Jornada"))
                sqlTmp += ",GsDirecto=" + Trim(CStr(iGSDirecto))
                If Not IsDBNull(TCalendario.Rows(i)("idTV")) Then
                    If TCalendario.Rows(i)("idTV") = 0 Then
                        sqlTmp += ",idTV=" + Trim(CStr(idTV))
                    End If
                End If
                sqlTmp += " WHERE idCompe = " + Trim(iCompe_ACTIVA)
                sqlTmp += "   AND idCal=" + Trim(TCalendario.Rows(i)("idCal"))
                Try
                    Dim cmdCalendario As New OdbcCommand(sqlTmp, odbcMysql)
                    cmdCalendario.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " + Trim(sqlTmp) + ", Err: " + ex.ToString)
                    Exit Sub
                End Try

            Next

            TCalendario = Nothing
            Dim sHora As String = String.Format("{0:00}", My.Computer.Clock.LocalTime.Hour) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Minute) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Second)
            Dim sFecha As String = String.Format("{0:0000}", My.Computer.Clock.LocalTime.Year) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Month) + String.Format("{0:00}", My.Computer.Clock.LocalTime.Day)
            '
            'Log de entradas en la aplicación
            '
            FileOpen(10, Unidad_Servidor + "\Infofutbol\Log\InfofutbolCalendario.log", OpenMode.Append)
            PrintLine(10, sFecha + "-" + sHora + "-" + Trim(Nid_Usuario) + "-" + Trim(Maquina) + "-DIRECTO=" + sDirecto + "-" + Trim(sCompe_ACTIVA))
            FileClose(10)
            '
            'PARTIDOS APUESTAS
            '
            Sacar_Partidos_Calendario(frmCal_CALEND.dgvPartidos, frmCal_CALEND.dgvEquipos, frmCal_CALEND.cbJornadas, _
                                      frmCal_CALEND.cbFases, frmCal_CALEND.cbGrupos, frmCal_CALEND.cbFechaNBA, 1)

            Cursor = Cursors.Default

            MsgBox("PROCESO TERMINADO", MsgBoxStyle.Information, "")
        End If
    End Sub

    Private Sub CambiarNombreDeGrupoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiarNombreDeGrupoToolStripMenuItem.Click

        ' Opens the group dialog modally; it is not kept in a global as the other utility dialogs
        ' are.
        Dim FrmUtil As New FrmCalendario_Grupos
        FrmUtil.ShowDialog()

    End Sub
End Class
