''' <summary>
''' Converts stored local match dates and times into UTC text and records each stadium's UTC offset
''' in the Calendario and CalendarioPruebas tables, through the shared ODBC connection odbcMysql.
''' PonerFechaUTC walks the match days of a competition and converts each one with
''' PonerFechaHoraUTC. It resolves the offset from the stadium to its time zone with
''' GetZonaHorariaEstadio, then to the summer or winter rule with GetDesplazamientoUTCDeZH, which
''' finds the change Sundays with GetFechaDomingo; for some sports it repeats the work on the day's
''' events, and PonerFechaUTC_Pruebas does only that event step for one day of the active
''' competition. Dates move as "yyyyMMdd" text, times as "HHmm", and results as
''' "yyyy-MM-ddTHH:mm:ss". A database error shows a message box; the Subs then stop and keep the
''' updates already made, while the lookups return their not-found value.
''' </summary>
Module Modulos_UTC
    ''' <summary>
    ''' Each match day of idCompe that has a date gets FechaUTC. DesUTC gets the zone offset when
    ''' the stadium has a zone, gets '' when the stadium has no zone, and is left as it is when
    ''' idEstadio is not positive.
    ''' </summary>
    Public Sub PonerFechaUTC(ByVal idCompe As Integer, ByVal idCal As Integer)
        Dim rowMatch As DataTable
        Dim rowMatch_2 As DataTable
        Dim i As Integer
        Dim j As Integer
        Dim sSql As String
        Dim idZonaHoraria As Integer
        Dim sFechaUTC As String
        Dim bConDesUTC As Boolean

        Dim sDesplazamientoUTC As String = ""

        'Traer las jornadas de la competición que se pasa como parámetro
        sSql = "SELECT * FROM Calendario"
        sSql = sSql & " WHERE idCompe   = " & Trim(idCompe)
        ' Passing -99 as idCal processes every match day of the competition; any other value
        ' limits the run to that one day.
        If idCal <> -99 Then sSql = sSql & " AND idCal = " & Trim(idCal)

        rowMatch = New DataTable
        Try
            Dim dataAdapter = New Odbc.OdbcDataAdapter(sSql, odbcMysql)
            dataAdapter.Fill(rowMatch)
            dataAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sSql & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For i = 0 To rowMatch.Rows.Count - 1
            ' Days with a blank Fecha get no update at all, and neither do their events.
            If Trim(rowMatch.Rows(i).Item("Fecha")) <> "" Then

                sFechaUTC = PonerFechaHoraUTC(CType(rowMatch.Rows(i).Item("Fecha"), String), CType(rowMatch.Rows(i).Item("Hora"), String))
                sSql = "UPDATE Calendario SET "
                sSql = sSql & "FechaUTC=?"

                ' The offset is reset for each day, so a value found for an earlier day never
                ' reaches this day's update or its events.
                sDesplazamientoUTC = ""
                bConDesUTC = False
                If rowMatch.Rows(i).Item("idEstadio") > 0 Then
                    idZonaHoraria = GetZonaHorariaEstadio(rowMatch.Rows(i).Item("idEstadio"))
                    If idZonaHoraria > 0 Then
                        sDesplazamientoUTC = GetDesplazamientoUTCDeZH(idZonaHoraria, Trim(rowMatch.Rows(i).Item("Fecha")))
                        sSql = sSql & ",DesUTC=?"
                        bConDesUTC = True
                    Else
                        ' The stadium exists, but the lookup gave -1 (no stadium row, a null zone
                        ' or a failed query), so the offset is cleared with a literal and no
                        ' parameter is added.
                        sSql = sSql & ",DesUTC=''"
                    End If
                End If

                sSql = sSql & " WHERE idCompe   = " & Trim(idCompe)
                sSql = sSql & " AND idCal = " & Trim(rowMatch.Rows(i).Item("idCal"))

                Try
                    Dim cmd = New Odbc.OdbcCommand(sSql, odbcMysql)
                    ' OdbcCommand binds the ? markers by position, not by name, so FechaUTC must
                    ' be added before DesUTC to match their order in sSql.
                    cmd.Parameters.AddWithValue("@FechaUTC", sFechaUTC)
                    If bConDesUTC Then cmd.Parameters.AddWithValue("@DesUTC", sDesplazamientoUTC)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " & Trim(sSql) & ", Err: " & ex.ToString)
                    Exit Sub
                End Try

                ' The empty Case lets these sports fall through to the event update below; every
                ' other sport moves on to the next day after the day row is written.
                Select Case CodigoDeporte
                    Case DEP_CIC_MAS, DEP_MOT, DEP_AUT, DEP_CIC_FEM, DEP_RALLY, DEP_DAKAR
                    Case Else
                        Continue For
                End Select

                'Actualizar las jornadas en Pruebas
                sSql = "SELECT id, Fecha, Hora FROM CalendarioPruebas"
                sSql = sSql & " WHERE idCompe   = " & Trim(idCompe)
                sSql = sSql & "   AND idCal = " & Trim(rowMatch.Rows(i).Item("idCal"))

                rowMatch_2 = New DataTable
                Try
                    Dim dataAdapter = New Odbc.OdbcDataAdapter(sSql, odbcMysql)
                    dataAdapter.Fill(rowMatch_2)
                    dataAdapter.Dispose()
                Catch ex As Exception
                    MsgBox(", sqltmp = " & sSql & ". Err: " & ex.ToString)
                    Exit Sub
                End Try

                ' Each event converts its own Fecha and Hora, not the day's. An event whose Fecha
                ' is blank text gets FechaUTC "" because PonerFechaHoraUTC returns "" for it.
                For j = 0 To rowMatch_2.Rows.Count - 1

                    If Trim(rowMatch.Rows(i).Item("Fecha")) <> "" Then

                        sFechaUTC = PonerFechaHoraUTC(CType(rowMatch_2.Rows(j).Item("Fecha"), String), CType(rowMatch_2.Rows(j).Item("Hora"), String))
                        sSql = "UPDATE CalendarioPruebas SET "
                        sSql = sSql & "FechaUTC=?"
                        If rowMatch.Rows(i).Item("idEstadio") > 0 Then sSql = sSql & ",DesUTC=?"

                        sSql = sSql & " WHERE id  = " & Trim(rowMatch_2.Rows(j).Item("id"))

                        Try
                            Dim cmd = New Odbc.OdbcCommand(sSql, odbcMysql)
                            cmd.Parameters.AddWithValue("@FechaUTC", sFechaUTC)
                            ' Every event takes the offset of its match day, which is empty if no
                            ' stadium zone was found; with no stadium both keep the offset they have.
                            If rowMatch.Rows(i).Item("idEstadio") > 0 Then cmd.Parameters.AddWithValue("@DesUTC", sDesplazamientoUTC)
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception
                            MsgBox("sql = " & Trim(sSql) & ", Err: " & ex.ToString)
                            Exit Sub
                        End Try

                    End If
                Next
                rowMatch_2 = Nothing
            End If
        Next
        rowMatch = Nothing

    End Sub
    ''' <summary>
    ''' Expects Fecha as "yyyyMMdd" and Hora as "HHmm". A blank date gives "". A blank time gives
    ''' only the date, formatted by Formatear_Fechas and followed by "T", with no time zone
    ''' conversion.
    ''' </summary>
    Public Function PonerFechaHoraUTC(ByVal sFecha As String, sHora As String) As String
        Dim dt As DateTime
        Dim sUTCTime As String
        Dim sUTCFecha As String

        PonerFechaHoraUTC = ""
        If Trim(sFecha) = "" Then Exit Function

        If Trim(sHora) = "" Then
            'comprobado 27.12.2021
            PonerFechaHoraUTC = Formatear_Fechas(sFecha, "AMD", "A-M-D") & "T"
            Exit Function
        End If

        ' The new DateTime has Kind Unspecified, so ConvertTimeToUtc treats it as the local time
        ' of the machine running the program, not the stadium's; the stadium offset is stored
        ' apart in DesUTC. For example, on a machine at UTC+1 in winter, "20240115" and "2030"
        ' give 2024-01-15T19:30:00.
        dt = TimeZoneInfo.ConvertTimeToUtc(New DateTime(CShort(Mid(sFecha, 1, 4)), CShort(Mid(sFecha, 5, 2)), CShort(Mid(sFecha, 7, 2)), CShort(Mid(sHora, 1, 2)), CShort(Mid(sHora, 3, 2)), 0))

        ' Fixed-width padding keeps the result as yyyy-MM-ddTHH:mm:ss whatever the culture;
        ' seconds are always 00 because the input has none.
        sUTCFecha = String.Format("{0:0000}", dt.Year) & "-" & String.Format("{0:00}", dt.Month) & "-" & String.Format("{0:00}", dt.Day)
        sUTCTime = String.Format("{0:00}", dt.Hour) & ":" & String.Format("{0:00}", dt.Minute) & ":" & String.Format("{0:00}", dt.Second)

        PonerFechaHoraUTC = sUTCFecha & "T" & sUTCTime

    End Function
    ''' <summary>
    ''' Returns the stadium's idZonaHoraria, or -1 when no row matches, the zone is null or the
    ''' query fails. Callers treat only values above 0 as a zone.
    ''' </summary>
    Public Function GetZonaHorariaEstadio(ByVal iEstadio As Integer) As Integer
        Dim sSql As String
        Dim rowMatch As DataTable

        GetZonaHorariaEstadio = -1
        sSql = "SELECT idZonaHoraria FROM Estadios WHERE idEstadio = " & Trim(iEstadio)

        rowMatch = New DataTable
        Try
            Dim dataAdapter = New Odbc.OdbcDataAdapter(sSql, odbcMysql)
            dataAdapter.Fill(rowMatch)
            dataAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sSql & ". Err: " & ex.ToString)
            Exit Function
        End Try

        If rowMatch.Rows.Count > 0 Then
            If Not IsDBNull(rowMatch.Rows(0).Item("idZonaHoraria")) Then
                GetZonaHorariaEstadio = rowMatch.Rows(0).Item("idZonaHoraria")
            Else
                GetZonaHorariaEstadio = -1
            End If
        Else
            GetZonaHorariaEstadio = -1
        End If
        rowMatch = Nothing

    End Function

    ''' <summary>
    ''' Updates every dated event of one match day of iCompe_ACTIVA, a module-level value rather
    ''' than a parameter. With bLeerCal False, sDesUTC is used as given; with True, the day's stored
    ''' DesUTC is read, and it is "" when the day is missing or its DesUTC is null. Unlike
    ''' PonerFechaUTC, it runs for any sport and always writes DesUTC, even when it is empty.
    ''' </summary>
    Public Sub PonerFechaUTC_Pruebas(ByVal idCal As Integer, idPrueba As Integer, sDesUTC As String, ByVal bLeerCal As Boolean)
        Dim rowMatch As DataTable
        Dim i As Integer
        Dim sSql As String
        Dim sDesplazamientoUTC As String
        Dim sFechaUTC As String

        If Not bLeerCal Then
            sDesplazamientoUTC = sDesUTC
        Else
            sSql = "SELECT DesUTC, Fecha FROM Calendario "
            sSql = sSql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
            sSql = sSql & "   AND idCal = " & Trim(idCal)

            rowMatch = New DataTable
            Try
                Dim dataAdapter = New Odbc.OdbcDataAdapter(sSql, odbcMysql)
                dataAdapter.Fill(rowMatch)
                dataAdapter.Dispose()
            Catch ex As Exception
                MsgBox(", sqltmp = " & sSql & ". Err: " & ex.ToString)
                Exit Sub
            End Try
            sDesplazamientoUTC = ""
            If rowMatch.Rows.Count > 0 Then
                If Not IsDBNull(rowMatch.Rows(0).Item("DesUTC")) Then sDesplazamientoUTC = Trim(rowMatch.Rows(0).Item("DesUTC"))
            End If
            rowMatch = Nothing
        End If

        sSql = "SELECT id, Fecha, Hora FROM CalendarioPruebas"
        sSql = sSql & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
        sSql = sSql & "   AND idCal = " & Trim(idCal)

        rowMatch = New DataTable
        Try
            Dim dataAdapter = New Odbc.OdbcDataAdapter(sSql, odbcMysql)
            dataAdapter.Fill(rowMatch)
            dataAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sSql & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For i = 0 To rowMatch.Rows.Count - 1
            ' Events with a blank Fecha keep both their FechaUTC and DesUTC unchanged.
            If Trim(rowMatch.Rows(i).Item("Fecha")) <> "" Then
                sFechaUTC = PonerFechaHoraUTC(CType(rowMatch.Rows(i).Item("Fecha"), String), CType(rowMatch.Rows(i).Item("Hora"), String))
                sSql = "UPDATE CalendarioPruebas SET "
                sSql = sSql & "FechaUTC=?"
                sSql = sSql & ",DesUTC=?"

                sSql = sSql & " WHERE id   = " & Trim(rowMatch.Rows(i).Item("id"))

                Try
                    Dim cmd = New Odbc.OdbcCommand(sSql, odbcMysql)
                    cmd.Parameters.AddWithValue("@FechaUTC", sFechaUTC)
                    cmd.Parameters.AddWithValue("@DesUTC", sDesplazamientoUTC)
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("sql = " & Trim(sSql) & ", Err: " & ex.ToString)
                    Exit Sub
                End Try
            End If
        Next

        rowMatch = Nothing

    End Sub

    ''' <summary>
    ''' Returns "" for a blank date, a failed query or an unknown zone; otherwise it returns the
    ''' trimmed UTCVerano or UTCInvierno text of the zone. The change Sundays are computed for the
    ''' match's own year only.
    ''' </summary>
    Public Function GetDesplazamientoUTCDeZH(idZonaHoraria As Integer, FechaPartido As String) As String

        Dim sSql As String
        Dim rowMatch As DataTable
        Dim bVeranoCruzaAño As Boolean
        Dim iMesVerano As Integer
        Dim iDomingoVerano As Integer
        Dim iMesInvierno As Integer
        Dim iDomingoInvierno As Integer
        Dim iYear As Integer
        Dim dFechaUnoEnero As Date
        Dim dFechaCambioVerano As Date
        Dim iDiaAñoPartido As Integer
        Dim iDiaAñoCambioVerano As Integer
        Dim dFechaCambioInvierno As Date
        Dim iDia As Integer
        Dim iMes As Integer
        Dim iAño As Integer
        Dim dFechaPartido As Date
        Dim iDiaAñoCambioInvierno As Integer

        GetDesplazamientoUTCDeZH = ""
        If Trim(FechaPartido) = "" Then
            GetDesplazamientoUTCDeZH = ""
            Exit Function
        End If
        bVeranoCruzaAño = False

        iDia = Mid(FechaPartido, 7, 2)
        iMes = Mid(FechaPartido, 5, 2)
        iAño = Mid(FechaPartido, 1, 4)
        dFechaPartido = New Date(iAño, iMes, iDia)

        'Obterner los parámetros de horario de invierno-verano
        sSql = "SELECT MesVerano, MesInvierno, DomingoVerano, DomingoInvierno, UTCVerano, UTCInvierno FROM TimeZones"
        sSql = sSql & " WHERE idZona = " & Trim(idZonaHoraria)

        rowMatch = New DataTable
        Try
            Dim dataAdapter = New Odbc.OdbcDataAdapter(sSql, odbcMysql)
            dataAdapter.Fill(rowMatch)
            dataAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sSql & ". Err: " & ex.ToString)
            Exit Function
        End Try

        If rowMatch.Rows.Count = 0 Then
            GetDesplazamientoUTCDeZH = ""
            rowMatch = Nothing
            Exit Function
        End If

        ' A summer month later than the winter month means summer runs across New Year, so the
        ' wrapped test further down uses Or instead of And.
        If rowMatch.Rows(0).Item("MesVerano") > rowMatch.Rows(0).Item("MesInvierno") Then bVeranoCruzaAño = True

        iMesVerano = rowMatch.Rows(0).Item("MesVerano")
        iDomingoVerano = rowMatch.Rows(0).Item("DomingoVerano")

        ' Que día es el primer domingo de cambio de hora de verano ?
        iYear = Mid(FechaPartido, 1, 4)
        dFechaCambioVerano = GetFechaDomingo(iYear, iMesVerano, iDomingoVerano)

        iMesInvierno = rowMatch.Rows(0).Item("MesInvierno")
        iDomingoInvierno = rowMatch.Rows(0).Item("DomingoInvierno")

        ' Que día es el primer domingo de cambio de hora de invierno ?
        dFechaCambioInvierno = GetFechaDomingo(iYear, iMesInvierno, iDomingoInvierno)

        dFechaUnoEnero = New Date(iYear, 1, 1)
        ' These three values are days of the year counted from 1 January = 1. iDiaAñoPartido is the
        ' match day, iDiaAñoCambioVerano is the summer change Sunday and iDiaAñoCambioInvierno is
        ' the winter change Sunday. Only days are compared, so a match on the summer change Sunday
        ' counts as summer at any hour, and one on the winter change Sunday counts as winter.
        iDiaAñoPartido = DateDiff("d", dFechaUnoEnero, dFechaPartido) + 1

        iDiaAñoCambioVerano = DateDiff("d", dFechaUnoEnero, dFechaCambioVerano) + 1

        iDiaAñoCambioInvierno = DateDiff("d", dFechaUnoEnero, dFechaCambioInvierno) + 1

        If Not bVeranoCruzaAño Then
            ' Example: MesVerano 3, DomingoVerano 99, MesInvierno 10 and DomingoInvierno 99 in
            ' 2024 give day 91 (31 March) and day 301 (27 October). A match on 20240615 is day
            ' 167, so it takes UTCVerano.
            If iDiaAñoPartido >= iDiaAñoCambioVerano And iDiaAñoPartido < iDiaAñoCambioInvierno Then
                GetDesplazamientoUTCDeZH = Trim(rowMatch.Rows(0).Item("UTCVerano"))
            Else
                GetDesplazamientoUTCDeZH = Trim(rowMatch.Rows(0).Item("UTCInvierno"))
            End If
        Else
            ' Example of the wrapped case: with a summer change on day 280 and a winter change on
            ' day 90, match day 30 and match day 300 both take UTCVerano, while day 200 takes
            ' UTCInvierno.
            If iDiaAñoPartido >= iDiaAñoCambioVerano Or iDiaAñoPartido < iDiaAñoCambioInvierno Then
                GetDesplazamientoUTCDeZH = Trim(rowMatch.Rows(0).Item("UTCVerano"))
            Else
                GetDesplazamientoUTCDeZH = Trim(rowMatch.Rows(0).Item("UTCInvierno"))
            End If
        End If

        rowMatch = Nothing

    End Function
    ''' <summary>
    ''' An iDom of 99 means the last Sunday of iMes; any other value means the iDom-th Sunday of
    ''' iMes. Weekday with FirstDayOfWeek.Sunday returns 1 for Sunday.
    ''' </summary>
    Public Function GetFechaDomingo(iYear As Object, iMes As Object, iDom As Object) As Date
        Dim f1 As Date
        Dim idayOfWeek As Integer
        Dim iOffset As Integer
        Dim iDesdeelDia1 As Integer

        iOffset = 0
        If iDom = 99 Then
            'El último del mes
            iDesdeelDia1 = 1

            ' Day 0 of the next month is the last day of iMes, and month 13 rolls over to January,
            ' so December also works. For 2024 and month 3 this is 31 March, already a Sunday, so
            ' the loop never runs.
            f1 = DateSerial(iYear, iMes + 1, 1 - iDesdeelDia1)
            idayOfWeek = Weekday(f1, FirstDayOfWeek.Sunday)
            Do While idayOfWeek <> 1
                iDesdeelDia1 = iDesdeelDia1 + 1
                f1 = DateSerial(iYear, iMes + 1, 1 - iDesdeelDia1)
                idayOfWeek = Weekday(f1, FirstDayOfWeek.Sunday)
            Loop

        Else
            'Primer, segundo, tercer... domingo
            iDesdeelDia1 = 0
            iOffset = 0
            ' Example: October 2024 with iDom 2. The 1st is a Tuesday, the count reaches the
            ' Sundays on the 6th and the 13th, and f1 stays on 13 October because it stops
            ' advancing once the count equals iDom. An iDom of 0 or less returns the 1st, and a
            ' count beyond the month's Sundays carries on into the next month through DateSerial.
            f1 = DateSerial(iYear, iMes, 1 + iDesdeelDia1)
            Do While iOffset < iDom
                idayOfWeek = Weekday(f1, FirstDayOfWeek.Sunday)
                If idayOfWeek = 1 Then
                    iOffset = iOffset + 1
                End If
                iDesdeelDia1 = iDesdeelDia1 + 1
                If iOffset < iDom Then f1 = DateSerial(iYear, iMes, 1 + iDesdeelDia1)
            Loop

        End If
        GetFechaDomingo = f1

    End Function
    ''' <summary>
    ''' Applies an offset such as "2", "-3", "+5:30" or "-3:30" to a "yyyyMMdd" date and an "HHmm"
    ''' time. It returns yyyy-MM-ddTHH:mm:00, or only the date followed by "T" when sTime is empty.
    ''' </summary>
    Public Function CalcularFechaHoraConDesplazamiento(sdate As String, sTime As String, sDes As String) As String


        Dim idx As Integer
        Dim iHour As Integer
        Dim iMinuto As Integer
        Dim iHoraDes As Integer
        Dim iMinutosDes As Integer
        Dim sHoraComp As String
        Dim idaysToShift As Integer
        Dim iDurationToMove As Integer
        Dim sValues() As String
        Dim iHoraLocal As Integer
        Dim iHoraLocalMin As Integer
        Dim sHoraLocal As String

        If sTime <> "" Then
            iHour = Mid(sTime, 1, 2)
            iMinuto = Mid(sTime, 3, 2)
        Else
            ' Noon is used as the base, so with an empty time the date moves only for offsets of
            ' +12:00 or more, or below -12:00.
            iHour = 12
            iMinuto = 0
        End If

        Dim DesNegativo As Boolean
        DesNegativo = False
        ' A "-" anywhere makes the whole offset negative, minutes included, so "-3:30" gives -210
        ' minutes.
        If InStr(sDes, "-") <> 0 Then DesNegativo = True

        idx = InStr(sDes, ":")
        If idx = 0 Then
            ' CInt accepts a leading sign, so "+2" becomes 2 and "-3" becomes 3 before the sign is
            ' applied again below.
            iHoraDes = Math.Abs(CInt(sDes))
            iMinutosDes = 0
        Else
            sHoraComp = Mid(sDes, 1, idx - 1)
            sHoraComp = Replace(sHoraComp, "-", "")
            iHoraDes = CInt(sHoraComp)
            iMinutosDes = CInt(Mid(sDes, idx + 1))
        End If

        iDurationToMove = iHoraDes * 60 + iMinutosDes
        If DesNegativo Then iDurationToMove = -(iDurationToMove)

        iHoraLocalMin = iHour * 60 + iMinuto + iDurationToMove

        ' At most one day is shifted. Example: "20241231", "2300" and "+2" give 1380 + 120 = 1500
        ' minutes, which is 1440 or more, so the shift is one day and 60 minutes remain;
        ' DateSerial(2024, 12, 32) is 1 January 2025, which gives 2025-01-01T01:00:00.
        If iHoraLocalMin < 0 Then
            idaysToShift = -1
            iHoraLocalMin = 1440 + iHoraLocalMin
        ElseIf iHoraLocalMin >= 1440 Then
            idaysToShift = 1
            iHoraLocalMin = iHoraLocalMin - 1440
        Else
            idaysToShift = 0
        End If

        iHoraLocal = iHoraLocalMin \ 60
        iMinuto = iHoraLocalMin Mod 60

        ' DateSerial handles day 0 and day 32 by moving into the neighbouring month. Its text is
        ' written as day/month/year whatever the culture, then split on "/".
        sValues = Split(DateSerial(Mid(sdate, 1, 4), Mid(sdate, 5, 2), CDbl(Mid(sdate, 7)) + idaysToShift).ToString("dd'/'MM'/'yyyy"), "/")

        ' Without a time, the hour and minute worked out above are dropped and only the shifted
        ' date is kept.
        If sTime = "" Then
            sHoraLocal = String.Format("{0:0000}", CInt(sValues(2))) & "-" & String.Format("{0:00}", CInt(sValues(1))) & "-" & String.Format("{0:00}", CInt(sValues(0))) & "T"
        Else
            sHoraLocal = String.Format("{0:0000}", CInt(sValues(2))) & "-" & String.Format("{0:00}", CInt(sValues(1))) & "-" & String.Format("{0:00}", CInt(sValues(0))) & "T" & String.Format("{0:00}", iHoraLocal) & ":" & String.Format("{0:00}", iMinuto) & ":" & "00"
        End If

        CalcularFechaHoraConDesplazamiento = sHoraLocal

    End Function
End Module
