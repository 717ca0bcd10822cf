' Loads the sport concepts (Conceptos rows with idTipo 4) into a read-only grid ordered by name.
' It then copies each row's name and abbreviation into Array_Deportes at the slot given by that
' row's id.
Imports System.Data.Odbc

Module Modulos_sql_Deportes

    Public Sub Cargar_Deportes_DataGrid(ByVal dgv As DataGridView, ByVal sWhere As String)

        Dim sqlDeportes As String
        Dim dtsDeportes As DataSet

        dtsDeportes = New DataSet

        sqlDeportes = "SELECT nbConcepto"
        sqlDeportes = sqlDeportes & ", idConcepto"
        sqlDeportes = sqlDeportes & ", abrConcepto"
        sqlDeportes = sqlDeportes & " FROM Conceptos "
        sqlDeportes = sqlDeportes & " WHERE idTipo = 4"

        ' sWhere is appended right after the fixed condition, so it must start with a connector: "
        ' AND idConcepto > 3" gives "WHERE idTipo = 4 AND idConcepto > 3 ORDER BY nbConcepto".
        If Trim(sWhere) <> "" Then
            sqlDeportes = sqlDeportes & " " & sWhere
        End If

        sqlDeportes = sqlDeportes & " ORDER BY nbConcepto"
        odbcAdapter = New Odbc.OdbcDataAdapter(sqlDeportes, odbcMysql)

        Try
            odbcAdapter.Fill(dtsDeportes)
            dgv.DataSource = dtsDeportes.Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try

        dgv.RowHeadersVisible = False
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.AllowUserToOrderColumns = False
        dgv.ReadOnly = True

        ' Column indexes follow the SELECT order: 0 is nbConcepto, 1 is idConcepto and 2 is
        ' abrConcepto.
        dgv.Columns(0).Width = 265
        dgv.Columns(1).Width = 50

        If dgv.RowCount > 0 Then
            dgv.Item(0, 0).Selected = False
            dgv.Rows(0).Selected = False
        End If

        dgv.Columns("idConcepto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns("idConcepto").DefaultCellStyle.BackColor = Color.SkyBlue

        ' Configura datos de los deportes
        Dim i As Int16

        For i = 0 To dgv.Rows.Count - 1
            ' The id in column 1 is used as the array index, so every id must fall within the
            ' bounds of Array_Deportes.
            Array_Deportes(dgv(1, i).Value).sDes = dgv(0, i).Value
            Array_Deportes(dgv(1, i).Value).sSig = dgv(2, i).Value
        Next i

    End Sub

End Module
