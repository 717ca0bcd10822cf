' Fills or positions a stadium combo box according to iEqu. The values 0, 99/999999 and 888888
' choose a list: stadiums of teams in the active competition, stadiums registered for that
' competition, or stadiums for the current sport. Any other value is taken as a team id, and that
' team's stadium is selected among the items already in the combo. The query runs over the shared
' ODBC connection into a DataTable before the combo is touched, so a failed query leaves the combo
' unchanged.
Imports System.Data.Odbc

Module Modulos_sql_Estadios

    Public Sub Cargar_Combo_Estadios(ByVal iEqu As Integer, ByVal cbEst As ComboBox)

        Dim dtbEstadios As DataTable
        Dim sqltmp As String
        Dim orow As Integer

        Select Case iEqu
            Case 0
                sqltmp = "SELECT DISTINCT IFNULL(EST.nbEstadio,''), EQU.idEstadio, IFNULL(EST.Pais,'')"
                sqltmp = sqltmp & " FROM EquiposTemporadas TEM"
                sqltmp = sqltmp & " INNER  JOIN Equipos  EQU          ON EQU.idEquipo  = TEM.idEquipo"
                sqltmp = sqltmp & " INNER  JOIN Estadios EST          ON EST.idEstadio  = EQU.idEstadio"
                ' iCompe_ACTIVA is concatenated into the SQL text, so the list reflects the
                ' competition that is active when the call is made.
                sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                sqltmp = sqltmp & " ORDER BY nbEstadio"


            Case 99, 999999
                sqltmp = "SELECT IFNULL(EST.nbEstadio,''), IFNULL(EST.idEstadio,0), IFNULL(EST.Pais,'')"
                sqltmp = sqltmp & " FROM EstadiosTemporadas TEM"
                sqltmp = sqltmp & " LEFT OUTER JOIN Estadios EST          ON EST.idEstadio  = TEM.idEstadio"
                sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                sqltmp = sqltmp & " ORDER BY nbEstadio"


            Case 888888
                ' Estadios por DEPORTE
                sqltmp = "SELECT nbEstadio, idEstadio, Pais FROM Estadios"
                ' Sport 0 is always included alongside CodigoDeporte: code 3 gives "IdDeporte IN
                ' (0,3)". This makes stadiums with IdDeporte 0 appear for every sport.
                sqltmp = sqltmp & " WHERE IdDeporte IN (0," & Trim(CodigoDeporte) & ")"


            Case Else
                ' Estadio de Equipo Seleccionado
                sqltmp = "SELECT IFNULL(EST.nbEstadio,'') as nbEstadio, IFNULL(EST.idEstadio,0) as idEstadio, EQU.Pais"
                sqltmp = sqltmp & " FROM Equipos EQU"
                sqltmp = sqltmp & " LEFT OUTER JOIN Estadios EST          ON EST.idEstadio  = EQU.idEstadio"
                sqltmp = sqltmp & " WHERE idEquipo = " & Trim(iEqu)

        End Select

        dtbEstadios = New DataTable

        Try
            Dim myOdbcAdapter As OdbcDataAdapter
            myOdbcAdapter = New OdbcDataAdapter(sqltmp, odbcMysql)
            myOdbcAdapter.Fill(dtbEstadios)
            myOdbcAdapter.Dispose()

        Catch Exc As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & Exc.ToString)
            Exit Sub
        End Try

        Select Case iEqu
            Case 0, 888888, 999999
                cbEst.Items.Clear()
                For orow = 0 To dtbEstadios.Rows.Count - 1
                    ' Each item takes its name, id and country from columns 0, 1 and 2. A null id
                    ' becomes 0, and the name and country are trimmed.
                    If IsDBNull(dtbEstadios.Rows(orow).Item(1)) Then
                        cbEst.Items.Add(New addListaIntChar(Trim(dtbEstadios.Rows(orow).Item(0)), 0, Trim(dtbEstadios.Rows(orow).Item(2))))
                    Else
                        cbEst.Items.Add(New addListaIntChar(Trim(dtbEstadios.Rows(orow).Item(0)), dtbEstadios.Rows(orow).Item(1), Trim(dtbEstadios.Rows(orow).Item(2))))
                    End If
                Next

            Case Else
                If dtbEstadios.Rows.Count > 0 Then
                    For i As Int16 = 0 To cbEst.Items.Count - 1
                        ' orow is never advanced in this branch, so the first result row's
                        ' idEstadio (0 when the team has no stadium) is compared with each item's
                        ' indice. The first matching item is selected, and if nothing matches, the
                        ' current selection is kept.
                        If cbEst.Items(i).indice = dtbEstadios.Rows(orow).Item(1) Then
                            cbEst.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If

        End Select

        dtbEstadios = Nothing

    End Sub

End Module
