' Loads team data from the shared MySQL ODBC connection into combo boxes and looks up a team's
' stadium. Each routine builds SQL by concatenating numeric ids, fills a DataTable through an
' OdbcDataAdapter on odbcMysql, and reports failures in a message box. odbcMysql must already be
' open (see Abrir_BBDD_MySQL_ODBC). Combo items are addLista objects built from a display name and
' two column values.
Imports System.Data.Odbc

Module Modulos_sql_Equipos

    Public Sub Cargar_Equipos_Division_Combo(ByVal controlCombo As ComboBox, ByVal iDep As Int16, ByVal iDivision As Int16)

        ' The list is cleared before the query runs, so a failed query leaves the combo empty.
        controlCombo.Items.Clear()
        Dim sqltmp As String = "SELECT nbEquipo"
        sqltmp = sqltmp & ",idEquipo"
        sqltmp = sqltmp & ",idEstadio"
        sqltmp = sqltmp & " FROM Equipos"
        sqltmp = sqltmp & " WHERE idDeporte = " & Trim(iDep)
        ' A division of 0 or less means no division filter. For example iDep=1 and iDivision=0
        ' give "... WHERE idDeporte = 1 ORDER BY nbEquipo".
        If iDivision > 0 Then
            sqltmp = sqltmp & "   AND Division = " & Trim(iDivision)
        End If
        sqltmp = sqltmp & " ORDER BY nbEquipo"

        Dim RsP As DataTable = New DataTable
        Try
            Dim dA As OdbcDataAdapter
            dA = New OdbcDataAdapter(sqltmp, odbcMysql)
            dA.Fill(RsP)
            dA.Dispose()
            dA = Nothing

        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try
        For i = 0 To RsP.Rows.Count - 1
            ' The name is trimmed. Here the two values after it are idEquipo and idEstadio.
            controlCombo.Items.Add(New addLista(Trim(RsP.Rows(i).Item("nbEquipo")), RsP.Rows(i).Item("idEquipo"), RsP.Rows(i).Item("idEstadio")))
        Next

        RsP = Nothing

    End Sub

    Public Sub Cargar_Equipos_Competicion_Combo(ByVal controlCombo As ComboBox, ByVal iCom As Integer)
        controlCombo.Items.Clear()
        Dim sqltmp As String = "SELECT EQU.nbEquipo"
        sqltmp = sqltmp & ", EQU.idEquipo"
        sqltmp = sqltmp & ", EQU.idTipoEquipo"
        sqltmp = sqltmp & " FROM EquiposTemporadas TEM"
        ' Team columns come from Equipos through the join on idEquipo, while idCompe filters the
        ' season rows. The ORDER BY clause sorts by team name.
        sqltmp = sqltmp & " LEFT OUTER JOIN Equipos EQU ON EQU.idEquipo = TEM.idEquipo"
        sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCom)

        sqltmp = sqltmp & " ORDER BY nbEquipo"
        Dim dA As OdbcDataAdapter
        Dim RsP As DataTable = New DataTable
        Try

            dA = New OdbcDataAdapter(sqltmp, odbcMysql)
            dA.Fill(RsP)
            dA.Dispose()
            dA = Nothing

        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try
        For i = 0 To RsP.Rows.Count - 1
            ' Here the third value is idTipoEquipo, whereas the division loader passes idEstadio
            ' in that position.
            controlCombo.Items.Add(New addLista(Trim(RsP.Rows(i).Item("nbEquipo")), RsP.Rows(i).Item("idEquipo"), RsP.Rows(i).Item("idTipoEquipo")))
        Next
        RsP = Nothing
    End Sub


    ''' <summary>
    ''' Returns 0 when no team matches. After a query error Exit Function also yields 0, the default
    ''' for Integer.
    ''' </summary>
    Public Function GetIdEstadio(ByVal idEquipo As Integer) As Integer
        Dim idsEstadio As Integer = 0
        Dim sqltmp As String = "SELECT * FROM Equipos"
        sqltmp = sqltmp & " WHERE idEquipo = " & Trim(idEquipo)

        Dim RsP As DataTable = New DataTable
        Try
            Dim dA As OdbcDataAdapter
            dA = New OdbcDataAdapter(sqltmp, odbcMysql)
            dA.Fill(RsP)
            dA.Dispose()
            dA = Nothing

        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Function
        End Try

        If RsP.Rows.Count > 0 Then
            ' Only the first matching row is used.
            idsEstadio = RsP.Rows(0).Item("idEstadio")
        End If


        RsP = Nothing
        Return idsEstadio
    End Function

End Module
