Imports DALRAVEL.Modulos
Imports DALRAVEL.Variables_Globales
Imports DALRAVEL.Modulos_Calendario
Imports DALRAVEL.Modulos_UTC
Imports DALRAVEL.Modulos_Connection_String_odbc
Imports DALRAVEL.Modulos_sql_Calendario
Imports DALRAVEL.Modulos_Funciones_GECASPORT
Imports System.Data.Odbc
Imports System.Globalization

Partial Public Class frmCalendario_CALEND
    Inherits Form

    '
    ' FUNCION GRABAR EL PARTIDO EN EL CALENDARIO. 
    '
    Public Function Grabar_Calendario(sMovimiento As String) As Boolean
        Dim TablaTmp As DataTable

        Dim sql As String

        '
        ' Sacamos fecha , hora  de modificaciones.
        '
        Dim Usr_Alta_Modif As String

        '
        ' Variantes de SQL según procedencia.
        '
        Dim sTablaCalendario As String

        Dim idLocDavis As Integer             ' Sólo si es de DAVIS.
        Dim idVisDavis As Integer

        Dim sFechaAMD As String
        Dim sJornadaNBA_USA As String

        Dim iCodLocal As Integer ' Código Global (EL DE SICLO). Obligatorio que sea así.
        Dim iCodVisit As Integer ' Código Global (EL DE SICLO). Obligatorio que sea así.

        Dim iIdCal As Integer ' identificador de la tabla Calendario que VAMOS A INSERTAR o MODIFICAR.

        Dim bModifTV As Boolean

        '
        ' Formamos usrAlta (en caso de alta) usrModif (en ambos casos).       
        '
        Usr_Alta_Modif = sFechaHoy & "-" & String.Format("{0:00}", My.Computer.Clock.LocalTime.Hour) & String.Format("{0:00}", My.Computer.Clock.LocalTime.Minute) & "-" & Trim(Nid_Usuario) & "-" & Trim(Maquina)
        ' Every Exit Function below leaves the result False. True is only returned once the grid
        ' has been reloaded at the end.
        Grabar_Calendario = False
        iCodLocal = 0
        iCodVisit = 0

        '
        ' Preparar textos para partido.
        '
        sTablaCalendario = "Calendario"
        ' Only procedencia 1 with type 11 uses CalendarioDavis. Everything else, including
        ' procedencia 2, stays on Calendario.
        Select Case iProcedencia
            Case OPC_FORM_MDI
                Select Case iTipoCompe
                    Case TIPO_COPADAVIS
                        sTablaCalendario = "CalendarioDavis"
                End Select
            Case OPC_FORM_CHILD
        End Select


        Select Case sMovimiento
            Case "A" ' ALTA PARTIDO.
                ' Sacar ID Partido.
                Select Case CodigoDeporte
                    Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                        iIdCal = Sacar_Maximo_id_Tabla_Calendario(sTablaCalendario, "idCal", iCompe_ACTIVA)
                    Case Else
                        iIdCal = Sacar_Maximo_id_Tabla_Calendario(sTablaCalendario, "idCal", iCompe_ACTIVA)
                End Select
                ' The box takes the new id before anything is saved, so it keeps that id even if a
                ' later step exits early.
                txtIdCal.Text = Trim(iIdCal) ' asignar el código del partido a la Caja de Texto.
            Case "M" ' MODIFICAR UN PARTIDO.
                ' CInt raises an exception if the box is empty or not numeric.
                iIdCal = CInt(txtIdCal.Text)
        End Select

        '
        ' Cargar tabla Calendario con SQL correspondiente.
        '
        sql = "SELECT * FROM " & sTablaCalendario
        sql = sql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sql = sql & "   AND idCal = " & Trim(iIdCal)

        TablaTmp = New DataTable
        Try
            Dim mdAdapter As New OdbcDataAdapter(sql, odbcMysql)
            mdAdapter.Fill(TablaTmp)
            mdAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sql & ". Err: " & ex.ToString)
            Exit Function
        End Try

        ' The choice between UPDATE and INSERT depends on whether the row exists, not on
        ' sMovimiento. An "M" whose row has disappeared is inserted again with the same idCal.
        If TablaTmp.Rows.Count > 0 Then
            '
            ' Borrar arbitros de ese partido antes de reinsertar todo.
            '
            Call BorrarArbitrosDeUnPartido(iCompe_ACTIVA, iIdCal)

            sql = "UPDATE " & sTablaCalendario & " SET "

            sql = sql & "nbLoc='" & FormatMysqlText(Trim(txtLoc.Text)) & "'"
            sql = sql & ",nbVis='" & FormatMysqlText(Trim(txtVis.Text)) & "'"

            ' Hoke y Futbol Sala - Puede venir idLoc vacio en funcion de que es el Local.
            If iTipoCompe <> TIPO_ETAPAS Then
                sql = sql & ",idLoc=" & ValorNumericoSql(txtCodLoc.Text)
                sql = sql & ",idVis=" & ValorNumericoSql(txtCodVis.Text)

                ' The text is converted to Integer implicitly. An empty or non-numeric code raises
                ' InvalidCastException, which is not caught here.
                idLocDavis = Trim(txtCodLoc.Text)
                idVisDavis = Trim(txtCodVis.Text)

                Select Case CodigoDeporte

                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX

                        ' This runs after the idLoc taken from the code box, so the SET holds
                        ' idLoc twice. MySQL applies single-table assignments from left to right,
                        ' so -1 is the value stored. The name is compared trimmed and without
                        ' regard to case.
                        If UCase(Trim(txtLoc.Text)) = "BYE" Then
                            sql = sql & ",idLoc=-1"
                            idLocDavis = -1
                            ' The doubles boxes are cleared before they are read for nbLoc2/idLoc2
                            ' below. Because of that order, a bye pair is saved with an empty
                            ' partner name and partner code -1.
                            If opcTenis2.Checked = True Then
                                txtCodLocD.Text = "-1"
                                txtLocD.Text = ""
                            End If
                        End If

                        If UCase(Trim(txtVis.Text)) = "BYE" Then
                            sql = sql & ",idVis=-1"
                            idVisDavis = -1
                            If opcTenis2.Checked = True Then
                                txtCodVisD.Text = "-1"
                                txtVisD.Text = ""
                            End If
                        End If

                    Case Else

                End Select
            Else
                If CodigoDeporte = DEP_MOT Or CodigoDeporte = DEP_AUT Or CodigoDeporte = DEP_RALLY Then
                    sql = sql & ",idLoc=" & ValorNumericoSql(txtCodLoc.Text)
                    idLocDavis = Trim(txtCodLoc.Text)
                End If
            End If
            '
            ' DOBLES.
            '
            sql = sql & ",PaisLoc='" & FormatMysqlText(txtPaisLoc.Text) & "'"
            sql = sql & ",PaisVis='" & FormatMysqlText(txtPaisVis.Text) & "'"
            '
            ' Metemos en SQL los campos de los Dobles.
            '
            If opcTenis2.Checked = True Then ' Recoger campos de la grid DCP.
                sql = sql & ",nbLoc2='" & FormatMysqlText(Trim(txtLocD.Text)) & "'"
                sql = sql & ",nbVis2='" & FormatMysqlText(Trim(txtVisD.Text)) & "'"
                '
                ' Poner arrobas y siglas de los pequeños en función
                '
                sql = sql & ",PaisLoc2='" & FormatMysqlText(Trim(txtPaisLocD.Text)) & "'"
                sql = sql & ",PaisVis2='" & FormatMysqlText(Trim(txtPaisVisD.Text)) & "'"

                sql = sql & ",idLoc2=" & ValorNumericoSql(txtCodLocD.Text)
                sql = sql & ",idVis2=" & ValorNumericoSql(txtCodVisD.Text)
                '
                ' Hay que cargar idEquipoLoc/idEquipoVis porque hay muchas partes del programa que se basan en que vienen informados para
                ' sacar los nombres de los equipos en lugar de los jugadores.
                '
                If idLocDavis = -1 Then
                    sql = sql & ",idEquipoLoc=-1"
                ElseIf idLocDavis > 0 Then
                    Select Case CodigoDeporte
                        ' For these sports the main code is stored as the team code as it stands,
                        ' with no combining.
                        Case DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                            sql = sql & ",idEquipoLoc=" & Trim(idLocDavis)
                        Case Else
                            ' For each side this builds a single number from the two player codes:
                            ' CodigoDeporte * 1000000 is taken off each code, each result is
                            ' padded to five digits, the two are joined, and the text is turned
                            ' back into an Integer. Example: sport 19 with codes 19000123 and
                            ' 19000456 gives "00123" & "00456" = 12300456. If the joined digits
                            ' exceed Integer.MaxValue, CInt throws an OverflowException.
                            sql = sql & ",idEquipoLoc=" & Trim(CInt(Format(idLocDavis - CodigoDeporte * 1000000, "00000") & Format(CInt(Trim(txtCodLocD.Text)) - CodigoDeporte * 1000000, "00000")))
                    End Select
                End If

                If idVisDavis = -1 Then
                    sql = sql & ",idEquipoVis=-1"
                ElseIf idVisDavis > 0 Then
                    Select Case CodigoDeporte
                        Case DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                            sql = sql & ",idEquipoVis=" & Trim(idVisDavis)
                        Case Else
                            sql = sql & ",idEquipoVis=" & Trim(CInt(Format(idVisDavis - CodigoDeporte * 1000000, "00000") & Format(CInt(Trim(txtCodVisD.Text)) - CodigoDeporte * 1000000, "00000")))
                    End Select
                End If

            End If
            '
            ' ESTADIOS.
            '
            If GroupEst.Visible = True Then
                If cbEstadios.SelectedIndex >= 0 Then
                    sql = sql & ",idEstadio=" & Trim(cbEstadios.Items(cbEstadios.SelectedIndex).indice)
                Else
                    sql = sql & ",idEstadio=0"
                End If
            End If
            '
            ' ARBITROS.
            '
            If GroupArb.Visible = True Then
                Call Grabar_Calendario_Arbitros(cbArbitros, iIdCal, 1)
                Call Grabar_Calendario_Arbitros(cbArbitros1, iIdCal, 2)
                Call Grabar_Calendario_Arbitros(cbArbitros2, iIdCal, 3)
                Call Grabar_Calendario_Arbitros(cbArbitros3, iIdCal, 4)
            End If
            '
            ' FECHAS Y HORA. 
            '
            If TablaTmp.Rows(0)("Fecha") <> Formatear_Fechas(txtFecha.Text, "D-M-A", "AMD") OrElse TablaTmp.Rows(0)("Hora") <> Trim(txtHora.Text) Then

            End If
            sql = sql & ",Fecha='" & FormatMysqlText(Formatear_Fechas(txtFecha.Text, "D-M-A", "AMD")) & "'"
            sql = sql & ",Hora='" & FormatMysqlText(Trim(txtHora.Text)) & "'"
            '
            ' TELEVISION.
            '  
            If cbTV.SelectedIndex >= 0 Then
                sql = sql & ",idTV=" & Trim(cbTV.Items(cbTV.SelectedIndex).indice)
            End If
            '
            ' DIRECTO.
            '            
            If cbDirecto.SelectedIndex >= 0 Then
                sql = sql & ",GSDirecto=" & Trim(cbDirecto.Items(cbDirecto.SelectedIndex).indice)
            End If
            '
            ' PROMOCIONES.
            '     
            Select Case iTipoCompe
                ' PuestoFinal is only kept for types 2, 6 and 11. Every other type is reset to 0
                ' on each save.
                Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                    If cbPuesto.SelectedIndex >= 0 Then
                        sql = sql & ",PuestoFinal=" & Trim(cbPuesto.Items(cbPuesto.SelectedIndex).indice)
                    Else
                        sql = sql & ",PuestoFinal=0"
                    End If
                Case Else
                    sql = sql & ",PuestoFinal=0"
            End Select
            '
            ' NOMBRE PARTIDO, idCalOpta, orden (campos nuevos).
            ' 
            sql = sql & ",NombrePartido='" & FormatMysqlText(txtNombrePar.Text) & "'"
            '
            ' 28/02/2018 - Grabar idCalOpta en Calendario.
            '
            If Trim(txtIdCalOP.Text) <> "" Then
                ' If the box is empty, -1 is stored, which clears any earlier value. The INSERT
                ' always stores -1, whatever the box contains.
                sql = sql & ",idCalOpta=" & ValorNumericoSql(txtIdCalOP.Text)
            Else
                sql = sql & ",idCalOpta=-1"
            End If


            '
            ' Si Tenemos metido contenido en txtIdCalSDAPI Grabarlo.
            '
            If Trim(txtIdCalSDAPI.Text) <> "" Then
                ' A blank box leaves the stored idCalSDAPI unchanged.
                sql = sql & ",idCalSDAPI='" & FormatMysqlText(Trim(txtIdCalSDAPI.Text)) & "'"
            End If
            '
            ' Permitimos cambio en el campo del TV Campaign e idCalTV.
            '
            bModifTV = False

            '
            ' Cambios de estado automáticos.
            ' Estado 9, en Padel proviene de Fecha < Hoy, Resultado LP 9999 y Cancelado = 0. Pasamos estado a Borrador = 0. 
            ' Resto deportes, si tienen requerimiento se hará.
            '

            If TablaTmp.Rows(0)("idEstado") = 9 Then
                sql = sql & ",idEstado=0"
            End If

            Select Case iTipoCompe
                Case TIPO_NBA

                    ' For type 4 the round is only recalculated when the date or time box differs
                    ' from grid columns 5 and 6 of the current row. Otherwise Jornada and FechaNBA
                    ' keep their stored values.
                    If Not (Trim(txtFecha.Text) = dgvPartidos.Item(COL_CAL_FEC, iRowPartido).Value _
                        And Trim(txtHora.Text) = dgvPartidos.Item(COL_CAL_HOR, iRowPartido).Value) Then
                        '
                        ' Sacar Jornada de NBA automático.
                        '
                        sFechaAMD = Mid(txtFecha.Text, 7, 4) & Mid(txtFecha.Text, 4, 2) & Mid(txtFecha.Text, 1, 2)
                        sJornadaNBA_USA = ""

                        ' sJornadaNBA_USA starts out empty. Whatever it holds after this call is
                        ' stored as FechaNBA.
                        sql = sql & ",Jornada=" & Modulos_Calendario.Sacar_Jornada_NBA_USA(sFechaAMD, txtHora.Text, CShort(TablaTmp.Rows(0)("Jornada")), sJornadaNBA_USA)
                        sql = sql & ",FechaNBA='" & sJornadaNBA_USA & "'"

                    End If

            End Select

            '
            ' Campo Orden.
            '
            If Trim(txtOrden.Text) <> "" Then
                ' A blank box leaves the stored Orden unchanged. The INSERT writes 0 in that case.
                sql = sql & ",Orden=" & ValorNumericoSql(txtOrden.Text)
            End If
            '
            ' Grabamos con idCalTV y SIN modificar.
            '
            sql = sql & ",usrModif='" & Usr_Alta_Modif & "'"

            ' Por si acaso se ha importado Calendario de Hockey hielo.
            Select Case CodigoDeporte
                Case DEP_TENIS_MAS, DEP_TENIS_FEM
                    sql = sql & ",usrAlta='M> " & Usr_Alta_Modif & "'"
            End Select
            sql = sql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
            sql = sql & "   AND idCal = " & Trim(iIdCal)
            '
            ' Ejecutar la sentencia de modificación del calendario.
            '
            Try
                Dim cmdQuery As New OdbcCommand(sql, odbcMysql)
                cmdQuery.ExecuteNonQuery()

            Catch ex As Exception
                MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
                Exit Function
            End Try
            '
            ' Control de estados Futbol-Sala y si algún jugador o equipo se da de baja.
            '
            Select Case iTipoCompe
                ' The table name "Calendario" is written out in full here. That is enough because
                ' type 7 never selects CalendarioDavis, which is only used for type 11.
                Case TIPO_ETAPAS
                    If txtFecha.Text <> "" Then
                        ' Only the date is compared with grid column 5, so a change of time alone
                        ' does not update the test table.
                        If txtFecha.Text <> dgvPartidos.Item(COL_CAL_FEC, iRowPartido).Value Then
                            '
                            ' Leer nuevamente la tabla calendario, para obtener las jornadas de NBA (en caso de que sea USA).
                            '
                            sql = "SELECT * FROM Calendario "
                            sql = sql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                            sql = sql & "   AND idCal = " & Trim(iIdCal)

                            TablaTmp = New DataTable
                            Try
                                Dim mdAdapter As New OdbcDataAdapter(sql, odbcMysql)
                                mdAdapter.Fill(TablaTmp)
                                mdAdapter.Dispose()
                            Catch ex As Exception
                                MsgBox(", sqltmp = " & sql & ". Err: " & ex.ToString)
                                Exit Function
                            End Try
                            '
                            ' Modificar también en la tabla de Pruebas.
                            '
                            If TablaTmp.Rows.Count > 0 Then
                                Call Modificar_Calendario_Pruebas(TablaTmp.Rows(0))
                            End If
                            '
                            ' Dar un repaso a Futbol Sala y el cambio de estado del Resultado LP entre Aplazado-Borrador-Acabado.
                            '
                            TablaTmp = Nothing
                        End If
                    End If
            End Select
            '
            ' FIN DE LAS MODIFICACIONES DEL PARTIDO.
            '
        Else
            '
            ' Partido a dar de alta. (Más rápido estructurar que un "Selec *" con más de 300 campos).
            '
            ' INSERT.
            '
            sql = "INSERT INTO " & sTablaCalendario & " ("
            sql = sql & "idCal"
            sql = sql & ",idCompe"
            sql = sql & ",idCalOpta"
            sql = sql & ",Jornada"
            sql = sql & ",Grupo"
            sql = sql & ",CodFase"
            If iTipoCompe <> TIPO_COPADAVIS Then
                sql = sql & ",FechaNBA"
            End If
            sql = sql & ",usrAlta"
            sql = sql & ",idCalDavis"
            sql = sql & ",nbLoc"
            sql = sql & ",nbVis"
            sql = sql & ",idLoc"
            sql = sql & ",idVis"
            sql = sql & ",PaisLoc"
            sql = sql & ",PaisVis"
            sql = sql & ",nbLoc2"
            sql = sql & ",nbVis2"
            sql = sql & ",PaisLoc2"
            sql = sql & ",PaisVis2"
            sql = sql & ",idLoc2"
            sql = sql & ",idVis2"
            sql = sql & ",idEquipoLoc"
            sql = sql & ",idEquipoVis"
            sql = sql & ",idEstadio"
            sql = sql & ",Fecha"
            sql = sql & ",Hora"
            sql = sql & ",idTV"
            sql = sql & ",GSDirecto"
            sql = sql & ",PuestoFinal"
            sql = sql & ",NombrePartido"
            sql = sql & ",idCalSDAPI"
            sql = sql & ",idEstado"
            sql = sql & ",Orden"
            sql = sql & ") VALUES ("
            sql = sql & Trim(iIdCal) ' idCal

            sql = sql & "," & Trim(iCompe_ACTIVA) ' idCompe
            ' idCalOpta is always -1 on insert, and txtIdCalOP is not read.
            sql = sql & ",-1" ' idCalOpta
            '
            ' Jornada, grupo, fase, sacar %Disponible...
            '
            sJornadaNBA_USA = ""

            Select Case iTipoCompe
                Case TIPO_LIGA, TIPO_ETAPAS, TIPO_RANKING
                    ' Reading Items(SelectedIndex) needs a round to be selected, because index -1
                    ' raises ArgumentOutOfRangeException. Types 2, 6 and 11 also need a phase
                    ' selected.
                    sql = sql & "," & Trim(cbJornadas.Items(cbJornadas.SelectedIndex).indice)
                    sql = sql & ",''"
                    sql = sql & ",0"
                Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                    sql = sql & "," & Trim(cbJornadas.Items(cbJornadas.SelectedIndex).indice)
                    '
                    ' Grupos.
                    '
                    If cbGrupos.SelectedIndex >= 0 Then
                        ' The group is stored as the text shown in the combo, not as its indice.
                        sql = sql & ",'" & FormatMysqlText(Trim(cbGrupos.Text)) & "'"
                    Else
                        sql = sql & ",''"
                    End If

                    sql = sql & "," & Trim(cbFases.Items(cbFases.SelectedIndex).indice)
                Case TIPO_NBA
                    sJornadaNBA_USA = ""
                    ' NBA matches take their date from cbFechaNBA rather than txtFecha, and pass 0
                    ' as the current round.
                    sFechaAMD = cbFechaNBA.Items(cbFechaNBA.SelectedIndex).indice

                    sql = sql & "," & Trim(CStr(Sacar_Jornada_NBA_USA(sFechaAMD, txtHora.Text, 0, sJornadaNBA_USA)))
                    sql = sql & ",''" ' Grupo.
                    sql = sql & ",0" ' Fase | CodFase.
                Case Else
                    sql = sql & "," & Trim(cbJornadas.Items(cbJornadas.SelectedIndex).indice)
                    sql = sql & ",''"
                    sql = sql & ",0"
            End Select


            If iTipoCompe <> TIPO_COPADAVIS Then
                sql = sql & ",'" & sJornadaNBA_USA & "'"
            End If
            sql = sql & ",'" & Usr_Alta_Modif & "'"

            ' idCalDavis only gets idCal_Davis for procedencia 2 with type 11. Every other case
            ' stores 0.
            Select Case iProcedencia
                Case OPC_FORM_CHILD
                    Select Case iTipoCompe
                        Case TIPO_COPADAVIS

                            sql = sql & "," & Trim(idCal_Davis)
                        Case Else
                            sql = sql & ",0"
                    End Select
                Case Else
                    sql = sql & ",0"
            End Select


            sql = sql & ",'" & FormatMysqlText(Trim(txtLoc.Text)) & "'"
            sql = sql & ",'" & FormatMysqlText(Trim(txtVis.Text)) & "'"

            ' Por si hay que cambiar los valores de idLoc/idVis en Tenis los metemos en unas variables que quedan registradas y se mandan después en caso de haberlo.

            If iTipoCompe <> TIPO_ETAPAS Then
                ' The text is converted to Integer implicitly, so an empty or non-numeric code
                ' raises InvalidCastException.
                iCodLocal = Trim(txtCodLoc.Text)
                iCodVisit = Trim(txtCodVis.Text)
                '
                ' Redefinir los BYES en aquellos deportes que se gestiona BYE.
                ' No habrá BYE BYE ni BYE Bayern.
                '
                Select Case CodigoDeporte
                    Case DEP_TENIS_MAS, DEP_BAD_MAS, DEP_BOX_MAS, DEP_JUD_MAS, DEP_PADEL_MAS, DEP_TENIS_FEM, DEP_BAD_FEM, DEP_BOX_FEM, DEP_JUD_FEM, DEP_PADEL_FEM, DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX

                        If UCase(Trim(txtLoc.Text)) = "BYE" Then
                            iCodLocal = -1
                            If opcTenis2.Checked = True Then
                                txtCodLocD.Text = "-1"
                                txtLocD.Text = ""
                            End If
                        End If

                        If UCase(Trim(txtVis.Text)) = "BYE" Then
                            iCodVisit = -1
                            If opcTenis2.Checked = True Then
                                txtCodVisD.Text = "-1"
                                txtVisD.Text = ""
                            End If
                        End If

                    Case Else

                End Select
            Else
                '
                ' Sólo Hockey, Hockey Patines, Hockey Master en caso de BYE. Que no tienen GestBYE.
                '
                If CodigoDeporte = DEP_MOT Or CodigoDeporte = DEP_AUT Or CodigoDeporte = DEP_RALLY Then
                    iCodLocal = Trim(txtCodLoc.Text)
                End If

            End If

            sql = sql & "," & Trim(CStr(iCodLocal)) ' idLoc
            sql = sql & "," & Trim(CStr(iCodVisit)) ' idVis

            sql = sql & ",'" & FormatMysqlText(txtPaisLoc.Text) & "'"
            sql = sql & ",'" & FormatMysqlText(txtPaisVis.Text) & "'"

            ' idLoc2,idVis2,idEquipoLoc,idEquipoVis.
            If opcTenis2.Checked = True Then

                sql = sql & ",'" & FormatMysqlText(Trim(txtLocD.Text)) & "'"
                sql = sql & ",'" & FormatMysqlText(Trim(txtVisD.Text)) & "'"
                sql = sql & ",'" & FormatMysqlText(Trim(txtPaisLocD.Text)) & "'"
                sql = sql & ",'" & FormatMysqlText(Trim(txtPaisVisD.Text)) & "'"
                sql = sql & "," & ValorNumericoSql(txtCodLocD.Text)
                sql = sql & "," & ValorNumericoSql(txtCodVisD.Text)
                ' Hay que cargar idEquipoLoc/idEquipoVis porque hay muchas partes del programa que se basan en que vienen informados para
                ' sacar los nombres de los equipos en lugar de los jugadores.
                If iCodLocal = -1 Then
                    sql = sql & ",-1"
                ElseIf iCodLocal > 0 Then
                    Select Case CodigoDeporte
                        Case DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                            sql = sql & "," & Trim(CStr(iCodLocal))
                        Case Else
                            sql = sql & "," & Trim(CStr(CInt(Format(iCodLocal - CodigoDeporte * 1000000, "00000") &
                                        Format(CInt(Trim(txtCodLocD.Text)) - CodigoDeporte * 1000000, "00000"))))
                    End Select

                Else
                    sql = sql & ",-1"
                End If

                If iCodVisit = -1 Then
                    sql = sql & ",-1"
                ElseIf iCodVisit > 0 Then
                    Select Case CodigoDeporte
                        Case DEP_TENIS_MIX, DEP_BAD_MIX, DEP_PADEL_MIX
                            sql = sql & "," & Trim(CStr(iCodVisit))
                        Case Else
                            sql = sql & "," & Trim(CStr(CInt(Format(iCodVisit - CodigoDeporte * 1000000, "00000") &
                                       Format(CInt(Trim(txtCodVisD.Text)) - CodigoDeporte * 1000000, "00000"))))
                    End Select
                Else
                    sql = sql & ",-1"
                End If
            Else ' Si no hay pareja.
                ' When there is no pair, the partner names and countries are left empty,
                ' idLoc2/idVis2 are set to 0 and idEquipoLoc/idEquipoVis to -1.
                sql = sql & ",''"
                sql = sql & ",''"
                sql = sql & ",''"
                sql = sql & ",''"
                sql = sql & ",0" ' idLoc2
                sql = sql & ",0" ' idVis2
                sql = sql & ",-1"
                sql = sql & ",-1"
            End If


            If GroupEst.Visible = True Then
                If cbEstadios.SelectedIndex >= 0 Then
                    sql = sql & "," & Trim(cbEstadios.Items(cbEstadios.SelectedIndex).indice)

                Else
                    sql = sql & ",0"
                End If

            Else
                sql = sql & ",0"
            End If
            '
            ' ARBITROS.
            '
            If GroupArb.Visible = True Then
                Call Grabar_Calendario_Arbitros(cbArbitros, iIdCal, 1)
                Call Grabar_Calendario_Arbitros(cbArbitros1, iIdCal, 2)
                Call Grabar_Calendario_Arbitros(cbArbitros2, iIdCal, 3)
                Call Grabar_Calendario_Arbitros(cbArbitros3, iIdCal, 4)
            End If

            ' Fecha Formateada en campos.
            sql = sql & ",'" & FormatMysqlText(Formatear_Fechas(txtFecha.Text, "D-M-A", "AMD")) & "'"
            ' Hora en campo.
            sql = sql & ",'" & FormatMysqlText(Trim(txtHora.Text)) & "'"
            ' iDTV.
            If cbTV.SelectedIndex >= 0 Then
                sql = sql & "," & Trim(cbTV.Items(cbTV.SelectedIndex).indice)
            Else
                sql = sql & ",0"
            End If

            If cbDirecto.SelectedIndex >= 0 Then
                sql = sql & "," & Trim(cbDirecto.Items(cbDirecto.SelectedIndex).indice)
            Else
                sql = sql & ",0"
            End If
            '
            ' PromoFinal.
            '
            Select Case iTipoCompe
                Case TIPO_ELIMINATORIAS, TIPO_PLAYOFF, TIPO_COPADAVIS
                    If cbPuesto.SelectedIndex >= 0 Then
                        sql = sql & "," & Trim(cbPuesto.Items(cbPuesto.SelectedIndex).indice)
                    Else
                        sql = sql & ",0"
                    End If
                Case Else
                    sql = sql & ",0"
            End Select

            sql = sql & ",'" & FormatMysqlText(txtNombrePar.Text) & "'"
            '
            ' 12/02/2020 Integración SDAPI.
            '
            If Trim(txtIdCalSDAPI.Text) <> "" Then
                sql = sql & ",'" & FormatMysqlText(Trim(txtIdCalSDAPI.Text)) & "'"
            Else
                sql = sql & ",''"
            End If

            bModifTV = False
            '
            ' EstadoActual, el que tenga Borrador=0.
            '
            sql = sql & ",0"
            '
            ' Campo ORDEN.
            '
            If Trim(txtOrden.Text) <> "" Then
                sql = sql & "," & ValorNumericoSql(txtOrden.Text)
            Else
                sql = sql & ",0"
            End If
            sql = sql & ")"

            Try
                Dim cmdQuery As New OdbcCommand(sql, odbcMysql)
                cmdQuery.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString)
                Exit Function
            End Try


            Select Case iTipoCompe
                Case TIPO_ETAPAS ' Por partido entendemos que se da de Alta un partido y en un par de segundos, se hace el FROM-TO.
                    '
                    ' Leer nuevamente la tabla calendario, para obtener las jornadas de NBA (en caso de que sea USA).
                    '
                    sql = "SELECT * FROM Calendario "
                    sql = sql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                    sql = sql & "   AND idCal = " & Trim(iIdCal)

                    TablaTmp = New DataTable

                    Try
                        Dim mdAdapter As New OdbcDataAdapter(sql, odbcMysql)
                        mdAdapter.Fill(TablaTmp)
                        mdAdapter.Dispose()
                    Catch ex As Exception
                        MsgBox(", sqltmp = " & sql & ". Err: " & ex.ToString)
                        Exit Function
                    End Try
                    '
                    ' Modificar también en la tabla de Pruebas.
                    '
                    If TablaTmp.Rows.Count > 0 Then
                        Call Modificar_Calendario_Pruebas(TablaTmp.Rows(0))
                    End If
                    '
                    ' Dar un repaso a Futbol Sala y el cambio de estado del Resultado LP entre Aplazado-Borrador-Acabado.
                    '
                    TablaTmp = Nothing
                Case Else
                    ' SOLO FECHAS

            End Select
        End If

        TablaTmp = Nothing
        '
        ' Actualizar Estadio en Partidos C.Davis.
        '
        Select Case iProcedencia
            Case OPC_FORM_MDI
                Select Case iTipoCompe
                    Case TIPO_COPADAVIS
                        If cbEstadios.SelectedIndex >= 0 Then
                            Call Actualizar_Estadios_Tenis_CopaDavis(iIdCal, cbEstadios.Items(cbEstadios.SelectedIndex).indice)
                        End If
                End Select
        End Select

        ' The UTC field is filled for both new and edited matches, after the row has been written.
        Call PonerFechaUTC(iCompe_ACTIVA, iIdCal) ' UTC, sacar automático en campo.

        '
        ' En caso de que se haya puesto TV Campaign por defecto en otro campo idCalTV, lo metemos a nulo si el partido desaparece del TV CAMPAIGN.
        '
        If bModifTV = True Then
            idCalTV = iIdCal
        End If

        ' The grid is reloaded only after every write above has succeeded, because each failure
        ' exits earlier.
        Call Sacar_Partidos_Calendario(dgvPartidos, dgvEquipos, cbJornadas, cbFases, cbGrupos, cbFechaNBA, 1)
        Grabar_Calendario = True

    End Function

    '
    ' Devuelve el contenido de una caja numérica como literal SQL.
    '
    Private Function ValorNumericoSql(sValor As String) As String
        Dim lValor As Long
        If Long.TryParse(Trim(sValor), NumberStyles.Integer, CultureInfo.InvariantCulture, lValor) Then
            Return lValor.ToString(CultureInfo.InvariantCulture)
        End If
        ' Anything that does not parse is sent as a quoted, escaped string. An empty box becomes
        ' '' and "1.5" becomes '1.5'.
        Return "'" & FormatMysqlText(Trim(sValor)) & "'"
    End Function

End Class
