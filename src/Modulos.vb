' Shared database helpers that run over the global odbcMysql connection, plus loaders for global
' lookup arrays. Each query helper builds SQL text, fills a DataTable through an OdbcDataAdapter,
' shows any exception in a message box and falls back to a default result instead of throwing.
' Cargar_Estados_Array has to run before Cargar_Estados_Combo, because the combo is filled from
' Array_Estados.
Imports System.Data.Odbc

Module Modulos

    ''' <summary>
    ''' Returns the next free id, MAX(sCampoID)+1, optionally filtered by sWhere, which is raw SQL
    ''' without the WHERE keyword. An empty table gives a NULL max and so 1; a max of 41 gives 42.
    ''' </summary>
    Function Sacar_Maximo_id_Tabla(ByVal sTabla As String, ByVal sCampoID As String, ByVal sWhere As String) As Integer

        Dim otblCount As DataTable
        Dim odaCount As OdbcDataAdapter

        Dim sqltmp As String

        Dim lMax As Integer

        Sacar_Maximo_id_Tabla = 1
        lMax = 1

        sqltmp = "SELECT MAX(" & sCampoID & ") FROM " & sTabla

        If sWhere <> "" Then sqltmp = sqltmp & " WHERE " & sWhere

        otblCount = New DataTable

        Try
            odaCount = New OdbcDataAdapter(sqltmp, odbcMysql)

            odaCount.Fill(otblCount)

            odaCount.Dispose()

        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            ' The return value was already set to 1, so a failed query also yields 1.
            Exit Function
        End Try

        If otblCount.Rows.Count > 0 Then
            If Not IsDBNull(otblCount.Rows(0).Item(0)) Then
                lMax = otblCount.Rows(0).Item(0) + 1
            End If
        End If

        otblCount = Nothing

        Sacar_Maximo_id_Tabla = lMax

    End Function
    ''' <summary>
    ''' Same next-id rule as Sacar_Maximo_id_Tabla, but always limited to rows whose idCompe equals
    ''' iCom, so numbering starts at 1 for each competition.
    ''' </summary>
    Function Sacar_Maximo_id_Tabla_Calendario(ByVal sTabla As String, ByVal sCampoID As String, ByVal iCom As Integer) As Integer

        Dim otblCount As DataTable
        Dim odaCount As OdbcDataAdapter

        Dim sqltmp As String

        Dim lMax As Integer

        sqltmp = "SELECT MAX(" & sCampoID & ") FROM " & sTabla

        sqltmp = sqltmp & " WHERE idCompe = " & Trim(iCom)

        lMax = 1
        Sacar_Maximo_id_Tabla_Calendario = 1

        otblCount = New DataTable

        Try
            odaCount = New OdbcDataAdapter(sqltmp, odbcMysql)

            odaCount.Fill(otblCount)

            odaCount.Dispose()

        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Function
        End Try

        If otblCount.Rows.Count > 0 Then
            If Not IsDBNull(otblCount.Rows(0).Item(0)) Then
                lMax = otblCount.Rows(0).Item(0) + 1
            End If
        End If

        otblCount = Nothing



        Sacar_Maximo_id_Tabla_Calendario = lMax

    End Function

    Public Sub Cargar_Estados_Combo(controlCombo As ComboBox)
        Dim i As Short

        controlCombo.Items.Clear()
        ' Mono keeps the old text of the box after Clear; Windows empties it.
        controlCombo.Text = ""
        ' Blank slots are skipped, and each item keeps its array index i, so a selection maps back
        ' to the concept id used as the index into Array_Estados.
        For i = 0 To UBound(Array_Estados)
            If Trim(Array_Estados(i)) <> "" Then
                controlCombo.Items.Add(New addLista(Trim(Array_Estados(i)), i, 0))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds Array_Estados from ConceptosDeportes rows with idTipo 8, indexed by idConcepto:
    ''' first the rows for CodigoDeporte, then those for sport 0.
    ''' </summary>
    Public Sub Cargar_Estados_Array()
        Dim otbl As DataTable
        Dim odbAdapter As OdbcDataAdapter

        Dim i As Integer
        Dim K As Short
        Dim sqltmp As String

        For ii As Short = 0 To UBound(Array_Estados)
            Array_Estados(ii) = ""
        Next

        ' Pass 2 runs after pass 1, so a sport-0 row overwrites a sport-specific row with the same
        ' idConcepto.
        For K = 1 To 2
            sqltmp = "SELECT * FROM ConceptosDeportes"
            Select Case K
                Case 1 : sqltmp = sqltmp & " WHERE idDeporte = " & Trim(CStr(CodigoDeporte))
                Case 2 : sqltmp = sqltmp & " WHERE idDeporte = " & 0
            End Select
            sqltmp = sqltmp & "   AND idTipo = 8"
            sqltmp = sqltmp & " ORDER BY idConcepto"

            otbl = New DataTable

            Try
                odbAdapter = New OdbcDataAdapter(sqltmp, odbcMysql)

                odbAdapter.Fill(otbl)

                odbAdapter.Dispose()

            Catch ex As Exception
                MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
                ' A query error ends both passes, and any slots not yet filled stay blank.
                Exit For
            End Try

            For i = 0 To otbl.Rows.Count - 1
                Array_Estados(otbl.Rows(i).Item("idConcepto")) = otbl.Rows(i).Item("nbConcepto")
            Next
            otbl = Nothing

        Next K

    End Sub
    ''' <summary>
    ''' Returns the Pais column of the first row in sTabla where sCampo equals iCod, or an empty
    ''' string when nothing matches or the query fails.
    ''' </summary>
    Function Sacar_Pais(ByVal sTabla As String, sCampo As String, ByVal iCod As Integer) As String
        Dim odbAdapter As OdbcDataAdapter
        Dim otbl As DataTable
        Dim sSql As String

        Sacar_Pais = ""
        sSql = "SELECT * FROM " & sTabla
        sSql = sSql & " WHERE " & Trim(sCampo) & " = " & Trim(iCod)

        otbl = New DataTable

        Try
            odbAdapter = New OdbcDataAdapter(sSql, odbcMysql)

            odbAdapter.Fill(otbl)

            odbAdapter.Dispose()

        Catch ex As Exception
            MsgBox(", sqltmp = " & sSql & ". Err: " & ex.ToString)
            Exit Function
        End Try

        If otbl.Rows.Count > 0 Then
            Sacar_Pais = otbl.Rows(0).Item("Pais")
        End If

        otbl = Nothing
    End Function
    ''' <summary>
    ''' The index counts phases back from the final: 1 is Final, 4 is Octavos, 11 is the preliminary
    ''' round, and 0 has no title.
    ''' </summary>
    Public Sub Cargar_Titulos_Fases()
        Array_Titulos_Fases(11) = "Ronda Preliminar"
        Array_Titulos_Fases(10) = "1ª Ronda"
        Array_Titulos_Fases(9) = "2ª Ronda"
        Array_Titulos_Fases(8) = "3ª Ronda"
        Array_Titulos_Fases(7) = "4ª Ronda"
        Array_Titulos_Fases(6) = "5ª Ronda"
        Array_Titulos_Fases(5) = "6ª Ronda"
        Array_Titulos_Fases(4) = "Octavos"
        Array_Titulos_Fases(3) = "Cuartos"
        Array_Titulos_Fases(2) = "Semifinales"
        Array_Titulos_Fases(1) = "Final"
        Array_Titulos_Fases(0) = ""
    End Sub
End Module
