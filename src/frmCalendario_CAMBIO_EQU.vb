' Swaps one team for another inside a single competition by rewriting its ids in the Calendario
' table, the Clasificacion table or both, through the shared ODBC connection odbcMysql. Picking a
' sport fills the competitions. Picking a competition fills the team to replace from that
' competition, fills the replacement from the sport and the competition's indice2, and records the
' competition's team ids in sEquipos_Cambio. The accept button reads the ids copied into the text
' boxes, refuses a replacement already in the competition, asks for confirmation and runs the
' updates.
Imports System.Data.Odbc
Imports DALRAVEL.Modulos_Funciones_MIRARIX
Imports DALRAVEL.Modulos_sql_Equipos
Imports DALRAVEL.Modulos_sql_Competiciones

Public Class frmCalendario_CAMBIO_EQU
    Private Sub frmOtros_Cambiar_Equipo_CAL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Top = frmCalendario.Top : Me.Left = frmCalendario.Left


        ' Set before the sport combo is filled, so the selection cascade below also preselects the
        ' competition held in iCompe_ACTIVA.
        bBuscar = True

        Cargar_Conceptos_Combo(cbDep, 4, "nbConcepto", "", "-1")
        ' Selecting the entry whose indice equals CodigoDeporte raises cbDep_SelectedIndexChanged,
        ' which loads competitions and then their teams; if none matches, nothing is selected and
        ' the lower combos stay empty.
        For i As Int16 = 0 To cbDep.Items.Count - 1
            If cbDep.Items(i).indice = CodigoDeporte Then
                cbDep.SelectedIndex = i
                Exit For
            End If
        Next

        ' Each state's indice is matched against idEstado in Calendario; -1 adds no state filter.
        cbEstado.Items.Clear()
        cbEstado.Items.Add(New addLista("Todos", -1, 0))
        cbEstado.Items.Add(New addLista("Sin Comenzar", 0, 0))
        cbEstado.Items.Add(New addLista("Finalizados", 7, 0))
        cbEstado.SelectedIndex = 0

        ' The indice chooses the tables btnAceptar_Click updates: 1 only Calendario, 2 only
        ' Clasificacion, 99 both.
        cbTablas.Items.Clear()
        cbTablas.Items.Add(New addLista("Calendario y Clasificación", 99, 0))
        cbTablas.Items.Add(New addLista("Sólo Calendario", 1, 0))
        cbTablas.Items.Add(New addLista("Sólo Clasificación", 2, 0))
        cbTablas.SelectedIndex = 0
    End Sub


    Private Sub cbDep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDep.SelectedIndexChanged
        If cbDep.SelectedIndex < 0 Then Exit Sub
        Cargar_Competiciones_Combo(cbCom, cbDep.SelectedItem.indice, ESTADO_COMPE_NO_FINALIZADO, -1, False, "Division", False) 'indice=deporte / Indice2=Categoria

        If bBuscar = True Then
            For i As Int16 = 0 To cbCom.Items.Count - 1
                If cbCom.Items(i).indice = iCompe_ACTIVA Then
                    cbCom.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub cbCom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCom.SelectedIndexChanged
        If cbCom.SelectedIndex < 0 Then Exit Sub

        txt_idCompe.Text = cbCom.SelectedItem.indice

        ' The team to replace comes from the competition itself, while the replacement comes from
        ' the sport and the competition's indice2.
        Cargar_Equipos_Competicion_Combo(cbEquMAL, cbCom.SelectedItem.indice)
        Cargar_Equipos_Division_Combo(cbEquOK, cbDep.SelectedItem.indice, cbCom.SelectedItem.indice2)

        'meter en el array los equipos que no se veran
        sEquipos_Cambio = ""
        ' Builds a comma list of the competition's team ids, e.g. ids 3 and 8 give "3,8";
        ' btnAceptar_Click splits it to refuse a replacement already playing here.
        For i As Int16 = 0 To cbEquMAL.Items.Count - 1
            If Trim(sEquipos_Cambio) <> "" Then sEquipos_Cambio = sEquipos_Cambio & ","
            sEquipos_Cambio = sEquipos_Cambio & Trim(cbEquMAL.Items(i).indice)
        Next
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim sql As String, sTablas As String = ""

        Dim vector As String() = Split(sEquipos_Cambio, ",")
        For i As Int16 = 0 To vector.Length - 1
            If vector(i) = txt_idEquipo_OK.Text Then
                MsgBox("NO SE PUEDE CAMBIAR UN EQUIPO POR OTRO QUE ESTÉ EN LA MISMA COMPETICIÓN", MsgBoxStyle.Exclamation, "") : Exit Sub
            End If
        Next

        ' sTablas only labels the messages; the updates below pick their tables by the same
        ' indice.
        Select Case cbTablas.SelectedItem.indice
            Case 1
                sTablas = "EL CALENDARIO"
            Case 2
                sTablas = "LA CLASIFICACIÓN"
            Case 99
                sTablas = "EL CALENDARIO Y LA CLASIFICACIÓN"
        End Select

        ' A reply of No leaves every table untouched.
        SiNo = MsgBox("SE VA A CAMBIAR EL EQUIPO EN " & sTablas & Chr(13) & Chr(13) & "¿ESTÁS SEGUROS ?", MsgBoxStyle.Question + vbYesNo)
        If SiNo = vbNo Then Exit Sub

        ' Calendario is updated twice, first the home side (idLoc, nbLoc, idEstadio) and then the
        ' away side (idVis, nbVis); the replacement's indice2 is written as the stadium.
        Select Case cbTablas.SelectedItem.indice
            Case 1, 99 'Todas/Calendario
                sql = "UPDATE Calendario"
                sql = sql & " SET idLoc = ?"
                sql = sql & " , nbLoc = ?"
                sql = sql & " , idEstadio = ?"
                sql = sql & " WHERE idCompe = ?"
                sql = sql & "   AND idLoc = ?"
                ' The placeholder is appended only when a state is chosen, and its parameter is
                ' added under the same test, so the ? count and the values stay aligned.
                If cbEstado.SelectedItem.indice <> -1 Then sql = sql & "   AND idEstado = ?"
                ' Any exception here, including CLng failing on an empty or non-numeric id box,
                ' shows the SQL and the error and leaves the handler, so no later update runs.
                Try
                    Dim cmd1 As New Odbc.OdbcCommand(sql, odbcMysql)
                    ' ODBC binds ? placeholders by position, not by these @ names, so parameters
                    ' must be added in placeholder order.
                    cmd1.Parameters.AddWithValue("@idLocNuevo", CLng(Trim(txt_idEquipo_OK.Text)))
                    cmd1.Parameters.AddWithValue("@nbLoc", Trim(cbEquOK.SelectedItem.nombre))
                    cmd1.Parameters.AddWithValue("@idEstadio", CLng(Trim(cbEquOK.SelectedItem.indice2)))
                    cmd1.Parameters.AddWithValue("@idCompe", CLng(Trim(cbCom.SelectedItem.indice)))
                    cmd1.Parameters.AddWithValue("@idLoc", CLng(Trim(txt_idEquipo_MAL.Text)))
                    If cbEstado.SelectedItem.indice <> -1 Then cmd1.Parameters.AddWithValue("@idEstado", CLng(Trim(cbEstado.SelectedItem.indice)))
                    cmd1.ExecuteNonQuery()
                Catch ex As Exception : MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString, MsgBoxStyle.OkOnly, Nothing) : Exit Sub
                End Try

                sql = "UPDATE Calendario"
                sql = sql & " SET idVis = ?"
                sql = sql & " , nbVis = ?"
                sql = sql & " WHERE idCompe = ?"
                sql = sql & "   AND idVis = ?"
                If cbEstado.SelectedItem.indice <> -1 Then sql = sql & "   AND idEstado = ?"
                Try
                    Dim cmd1 As New Odbc.OdbcCommand(sql, odbcMysql)
                    cmd1.Parameters.AddWithValue("@idVisNuevo", CLng(Trim(txt_idEquipo_OK.Text)))
                    cmd1.Parameters.AddWithValue("@nbVis", Trim(cbEquOK.SelectedItem.nombre))
                    cmd1.Parameters.AddWithValue("@idCompe", CLng(Trim(cbCom.SelectedItem.indice)))
                    cmd1.Parameters.AddWithValue("@idVis", CLng(Trim(txt_idEquipo_MAL.Text)))
                    If cbEstado.SelectedItem.indice <> -1 Then cmd1.Parameters.AddWithValue("@idEstado", CLng(Trim(cbEstado.SelectedItem.indice)))
                    cmd1.ExecuteNonQuery()
                Catch ex As Exception : MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString, MsgBoxStyle.OkOnly, Nothing) : Exit Sub
                End Try
        End Select

        Select Case cbTablas.SelectedItem.indice
            Case 2, 99 'Todas/Clasificación
                ' Clasificacion is matched only on competition and team, without the state filter
                ' used for Calendario.
                sql = "UPDATE Clasificacion"
                sql = sql & " SET idEquipo = ?"
                sql = sql & " WHERE idCompe = ?"
                sql = sql & "   AND idEquipo = ?"
                Try
                    Dim cmd1 As New Odbc.OdbcCommand(sql, odbcMysql)
                    cmd1.Parameters.AddWithValue("@idEquipoNuevo", CLng(Trim(txt_idEquipo_OK.Text)))
                    cmd1.Parameters.AddWithValue("@idCompe", CLng(Trim(cbCom.SelectedItem.indice)))
                    cmd1.Parameters.AddWithValue("@idEquipo", CLng(Trim(txt_idEquipo_MAL.Text)))
                    cmd1.ExecuteNonQuery()
                Catch ex As Exception : MsgBox("sql = " & Trim(sql) & ", Err: " & ex.ToString, MsgBoxStyle.OkOnly, Nothing) : Exit Sub
                End Try
        End Select

        MsgBox("EQUIPO CAMBIADO EN " & sTablas, MsgBoxStyle.Information, "")

    End Sub

    Private Sub cbEquOK_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbEquOK.SelectedIndexChanged
        If cbEquOK.SelectedIndex < 0 Then Exit Sub
        ' This text box, not the combo, supplies the replacement id read by btnAceptar_Click.
        txt_idEquipo_OK.Text = cbEquOK.SelectedItem.indice
    End Sub

    Private Sub cbEquMAL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbEquMAL.SelectedIndexChanged
        If cbEquMAL.SelectedIndex < 0 Then Exit Sub
        txt_idEquipo_MAL.Text = cbEquMAL.SelectedItem.indice
    End Sub

    Private Sub btnDivision_Click(sender As Object, e As EventArgs) Handles btnDivision.Click
        ' Reloads the teams to replace, passing 0 instead of the competition's indice2;
        ' sEquipos_Cambio is not rebuilt, so the duplicate check still uses the competition's
        ' teams.
        Cargar_Equipos_Division_Combo(cbEquMAL, cbDep.SelectedItem.indice, 0)
    End Sub

    Private Sub btnEquiposTodos_Click(sender As Object, e As EventArgs) Handles btnEquiposTodos.Click
        ' Reloads the replacement list the same way, with 0 in place of the competition's indice2.
        Cargar_Equipos_Division_Combo(cbEquOK, cbDep.SelectedItem.indice, 0)
    End Sub
End Class
