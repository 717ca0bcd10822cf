' Loads referee data over the shared ODBC connection `odbcMysql` into the shared `Datos_Arbitros`
' array and into WinForms controls. Each routine builds its SQL from module-level values such as
' `iCompe_ACTIVA` or `CodigoDeporte`, fills a DataTable through an `OdbcDataAdapter`, then copies
' the rows into its target. On a query error, each routine shows the SQL and the exception in a
' message box and returns early. `Get_Arbitros_Partido` fills the four-slot array for one match,
' and the grid loader resets that same array to empty slots.
Imports System.Data.Odbc


Module Modulos_sql_Arbitros


    Public Sub Get_Arbitros_Partido(ByVal idCal As Int16)
        ' The array is reset to four empty slots, indices 0 to 3, before querying. Callers
        ' therefore see zeros and empty names for any position the match lacks, and also see them
        ' when the query fails.
        ReDim Datos_Arbitros(3)
        For iAF As Int16 = 0 To 3
            Datos_Arbitros(iAF).idArbitro = 0
            Datos_Arbitros(iAF).nbArbitro = ""
        Next

        Dim itmp As Int32
        Dim iArb As Int16 = -1
        Dim sqltmp As String

        sqltmp = "SELECT CAL.idArbitro as idArbitro, CAL.idOrden as idOrden"
        ' The outer join with `IFNULL` keeps an assigned referee whose `Arbitros` row is missing,
        ' returning an empty name instead of dropping the row.
        sqltmp = sqltmp & ", IFNULL(ARB.nbArbitro,'') as nbArbitro"
        sqltmp = sqltmp & "  FROM CalendarioArbitros CAL"
        sqltmp = sqltmp & " LEFT OUTER JOIN Arbitros  ARB ON CAL.idArbitro = ARB.idArbitro"
        sqltmp = sqltmp & " WHERE idCompe = " & iCompe_ACTIVA.ToString
        sqltmp = sqltmp & "   AND idCal   = " & idCal.ToString
        sqltmp = sqltmp & " ORDER BY idOrden"

        Dim dtbl As DataTable
        dtbl = New DataTable
        Try
            Dim MyDA = New OdbcDataAdapter(sqltmp, odbcMysql)
            MyDA.Fill(dtbl)
            MyDA.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        ' Each row goes to the slot of its idOrden (1 to 4), so a slot with no row stays empty.
        For itmp = 0 To dtbl.Rows.Count - 1
            ' `idOrden` is mapped to a zero-based slot. For example, `idOrden` 3 is written to
            ' `Datos_Arbitros(2)`.
            iArb = dtbl.Rows(itmp)("idOrden") - 1
            Datos_Arbitros(iArb).idArbitro = dtbl.Rows(itmp)("idArbitro")
            Datos_Arbitros(iArb).nbArbitro = dtbl.Rows(itmp)("nbArbitro")
        Next
        dtbl = Nothing
    End Sub

    Public Sub Cargar_Arbitros_Datagrid_Calendario(ByVal iCom As Integer,
                                                   ByVal dgv As DataGridView,
                                                   ByVal sTextoBoton As String)

        ' Reset the shared array so that slots filled by an earlier `Get_Arbitros_Partido` call
        ' don't carry over.
        ReDim Datos_Arbitros(3)
        For iAF As Int16 = 0 To 3
            Datos_Arbitros(iAF).idArbitro = 0
            Datos_Arbitros(iAF).nbArbitro = ""
        Next

        Dim itmp As Int32

        Dim sqltmp As String

        ' `DISTINCT` gives one row per referee used anywhere in the active competition, even when
        ' that referee works several matches. The referee list is filtered by `iCompe_ACTIVA`, not
        ' by `iCom`.
        sqltmp = "SELECT DISTINCT CAL.idArbitro as idArbitro"
        sqltmp = sqltmp & ", IFNULL(ARB.nbArbitro,'') as nbArbitro"
        sqltmp = sqltmp & ", IFNULL(ARB.Pais,'') as Pais"
        sqltmp = sqltmp & ", IFNULL(ARB.Colegio,'') as Colegio"

        sqltmp = sqltmp & "  FROM CalendarioArbitros CAL"
        sqltmp = sqltmp & " LEFT OUTER JOIN Arbitros  ARB ON CAL.idArbitro = ARB.idArbitro"
        sqltmp = sqltmp & " WHERE idCompe = " & iCompe_ACTIVA.ToString

        ' The grid is cleared before the query runs, so a failed query leaves the grid empty.
        dgv.Rows.Clear()

        Dim dtbl2 As DataTable
        dtbl2 = New DataTable
        Try
            Dim MyDA = New OdbcDataAdapter(sqltmp, odbcMysql)
            MyDA.Fill(dtbl2)
            MyDA.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For itmp = 0 To dtbl2.Rows.Count - 1
            dgv.Rows.Add()
            ' The column mapping is: 0 holds the id, 1 the name, 2 the button text, 3 `Colegio`
            ' and 4 `Pais`.
            dgv(0, dgv.RowCount - 1).Value = dtbl2.Rows(itmp)("idArbitro")
            dgv(1, dgv.RowCount - 1).Value = dtbl2.Rows(itmp)("nbArbitro")
            dgv(4, dgv.RowCount - 1).Value = dtbl2.Rows(itmp)("Pais")
            dgv(3, dgv.RowCount - 1).Value = dtbl2.Rows(itmp)("Colegio")
            dgv(2, dgv.RowCount - 1).Value = sTextoBoton
        Next
        dtbl2 = Nothing

        If dgv.RowCount > 0 Then
            ' Unselect the first row, which the grid selects on its own after being filled.
            dgv.Rows(0).Selected = False
        End If

    End Sub


    Public Sub Cargar_Combo_Arbitros(ByVal iTipo As Integer,
                                     ByVal cbArb As ComboBox,
                                     ByVal cbArb1 As ComboBox,
                                     ByVal cbArb2 As ComboBox,
                                     ByVal cbArb3 As ComboBox)

        cbArb.Items.Clear()
        cbArb1.Items.Clear()
        cbArb2.Items.Clear()
        cbArb3.Items.Clear()

        Dim sqltmp As String = ""
        Dim itmp As Integer

        ' Type 1 lists the referees linked to the active competition through `ArbitrosTemporadas`.
        ' Type 2 lists every referee of the sport `CodigoDeporte`. Both lists are sorted by name.
        Select Case iTipo
            Case 1
                sqltmp = "SELECT ARB.idArbitro as idArbitro, ARB.nbArbitro"
                sqltmp = sqltmp & " FROM ArbitrosTemporadas TEM"
                sqltmp = sqltmp & " RIGHT OUTER JOIN Arbitros ARB  ON TEM.idArbitro = ARB.idArbitro"
                sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCompe_ACTIVA)
                sqltmp = sqltmp & " ORDER BY nbArbitro"

            Case 2
                sqltmp = "SELECT idArbitro, nbArbitro FROM Arbitros "
                sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CodigoDeporte)
                sqltmp = sqltmp & " ORDER BY nbArbitro"
        End Select

        Dim dtbl As DataTable
        dtbl = New DataTable
        Try
            Dim MyDA = New OdbcDataAdapter(sqltmp, odbcMysql)
            MyDA.Fill(dtbl)
            MyDA.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For itmp = 0 To dtbl.Rows.Count - 1
            ' Each combo box gets its own `addLista` instance built from the same row, so all four
            ' boxes show the same list.
            cbArb.Items.Add(New addLista(Trim(dtbl.Rows(itmp)("nbArbitro")),
                                         dtbl.Rows(itmp)("idArbitro"), 0))
            cbArb1.Items.Add(New addLista(Trim(dtbl.Rows(itmp)("nbArbitro")),
                                          dtbl.Rows(itmp)("idArbitro"), 0))
            cbArb2.Items.Add(New addLista(Trim(dtbl.Rows(itmp)("nbArbitro")),
                                          dtbl.Rows(itmp)("idArbitro"), 0))
            cbArb3.Items.Add(New addLista(Trim(dtbl.Rows(itmp)("nbArbitro")),
                                          dtbl.Rows(itmp)("idArbitro"), 0))
        Next
        dtbl = Nothing


    End Sub

End Module
