''' <summary>
''' Checks the state the application reaches after Arrancar: a MySQL connection, the ADM user at
''' level 1000, the status bar texts, at least 60 rows in dgvDep, state 7 named Finalizado and three
''' MDI children. It then checks that a sport holding competition 902 loads it on
''' Inicializar_Carga_Formulario with dgvCompe hidden, and that choosing competition 901 enables the
''' calendar and utilities menus.
''' </summary>
Public Class ArranqueTests
    <Fact>
    Public Sub Arranque_conecta_elige_usuario_y_carga_deportes_y_competiciones()
        Arrancar()

        Dim f = Principal
        Assert.True(bMySqlConnection)
        Assert.Equal(1000, Nivel_Usuario)
        Assert.Equal("ADM", Nid_Usuario)
        Assert.Equal("dalravel", f.StatusStripCAL.Items(1).Text)
        Assert.Equal("c:", f.StatusStripCAL.Items(3).Text)
        Assert.True(f.dgvDep.RowCount >= 60)
        Assert.Equal("Finalizado", Array_Estados(7))
        Assert.Equal(3, f.MdiChildren.Length)
    End Sub

    <Fact>
    Public Sub Con_una_sola_competicion_se_carga_sin_mostrar_la_lista()
        Arrancar()
        Competicion(902, 16, 1, {1, "Alfa", "Beta", "20270110", "1800"})
        Try
            CodigoDeporte = 16
            Principal.Inicializar_Carga_Formulario()
            Assert.Equal(902, iCompe_ACTIVA)
            Assert.Equal(2, iJornadasCompe)
            Assert.False(Principal.dgvCompe.Visible)
        Finally
            ' CodigoDeporte is shared state, so Finally sets it back to 1 for the tests that
            ' follow.
            CodigoDeporte = 1
        End Try
    End Sub
End Class

Public Class CompeticionTests
    <Fact>
    Public Sub Elegir_competicion_carga_calendario_y_habilita_menus()
        Arrancar()
        Competicion(901, 1, 1, {1, "Alfa", "Beta", "20270110", "1800"}, {1, "Gamma", "Delta", "20270110", "2000"})

        Elegir(901)

        Assert.Equal(901, iCompe_ACTIVA)
        Assert.True(Principal.menuFrmCALEND.Enabled)
        Assert.True(Principal.menuFrmUTILID.Enabled)
        Assert.Equal("Compe 901", Principal.txtCompe.Text)
    End Sub
End Class
