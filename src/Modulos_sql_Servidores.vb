Imports System.Data.Odbc

Module Modulos_sql_Servidores

    ''' <summary>
    ''' Fills the toolbar combo with transmitter machines. Each item's value is DiscoDat.
    ''' </summary>
    Public Sub Sacar_Maquinas_Transmisor_ComboBox_ToolStrip(ByVal controlCombo As ToolStripComboBox)

        ' Saca las maquinas y carga el combo pasado
        '
        ' Ya no hay que enviar el servidor en principio, las webs estan en local en las maquinas de transmision...

        Dim sqlMaquinas As String
        Dim dtbMaquinas As DataTable
        Dim orw As Integer
        Dim sMaquina As String

        sqlMaquinas = "SELECT nbMaquina, DiscoDat FROM Maquinas"
        ' Machines with Servidor -1 are left out, and only Transmisor = 1 rows are kept.
        sqlMaquinas = sqlMaquinas & " WHERE Servidor <> -1"
        sqlMaquinas = sqlMaquinas & "   AND Transmisor = 1"

        sqlMaquinas = sqlMaquinas & " ORDER BY nbMaquina"

        ' The combo is cleared before the query, so it stays empty if the query fails.
        controlCombo.Items.Clear()
        controlCombo.Text = ""

        dtbMaquinas = New DataTable

        Try
            Dim myOdbcAdapter As OdbcDataAdapter
            myOdbcAdapter = New OdbcDataAdapter(sqlMaquinas, odbcMysql)
            myOdbcAdapter.Fill(dtbMaquinas)
            myOdbcAdapter.Dispose()

        Catch Exc As Exception
            MsgBox(", sqltmp = " & sqlMaquinas & ". Err: " & Exc.ToString)
            Exit Sub
        End Try

        For orw = 0 To dtbMaquinas.Rows.Count - 1
            sMaquina = UCase(dtbMaquinas.Rows(orw).Item("nbMaquina"))
            ' Matching ignores case. The current machine is shown wrapped in dots, so code that
            ' compares the item text must allow for them.
            If sMaquina = UCase(Maquina) Then
                sMaquina = "..... " & sMaquina & " ....."
            End If
            controlCombo.Items.Add(New addListaChar(sMaquina, dtbMaquinas.Rows(orw).Item("DiscoDat")))
        Next

        dtbMaquinas = Nothing

    End Sub

    ''' <summary>
    ''' Same list as the toolbar version, but the current machine is not marked.
    ''' </summary>
    Public Sub Sacar_Maquinas_Transmisor_ComboBox(ByVal controlCombo As ComboBox)

        ' Saca las maquinas y carga el combo pasado
        '
        ' Ya no hay que enviar el servidor en principio, las webs estan en local en las maquinas de transmision...

        Dim sqlMaquinas As String
        Dim dtbMaquinas As DataTable
        Dim orw As Integer

        sqlMaquinas = "SELECT nbMaquina, DiscoDat FROM Maquinas"
        sqlMaquinas = sqlMaquinas & " WHERE Servidor <> -1"
        sqlMaquinas = sqlMaquinas & "   AND Transmisor = 1"

        sqlMaquinas = sqlMaquinas & " ORDER BY nbMaquina"

        controlCombo.Items.Clear()
        controlCombo.Text = ""

        dtbMaquinas = New DataTable

        Try
            Dim myOdbcAdapter As OdbcDataAdapter
            myOdbcAdapter = New OdbcDataAdapter(sqlMaquinas, odbcMysql)
            myOdbcAdapter.Fill(dtbMaquinas)
            myOdbcAdapter.Dispose()

        Catch Exc As Exception
            MsgBox(", sqltmp = " & sqlMaquinas & ". Err: " & Exc.ToString)
            Exit Sub
        End Try

        For orw = 0 To dtbMaquinas.Rows.Count - 1
            controlCombo.Items.Add(New addListaChar(UCase(dtbMaquinas.Rows(orw).Item("nbMaquina")), dtbMaquinas.Rows(orw).Item("DiscoDat")))
        Next

        dtbMaquinas = Nothing

    End Sub

    ''' <summary>
    ''' Always returns "c:"; nothing is read from the database.
    ''' </summary>
    Public Function Sacar_Unidad_Servidor() As String

        ' Saca unidad servidor

        Sacar_Unidad_Servidor = "c:"

    End Function

End Module
