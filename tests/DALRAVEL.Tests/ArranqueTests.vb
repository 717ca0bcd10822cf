Public Class ArranqueTests
    <Fact>
    Public Sub J1_Arranque_conecta_elige_usuario_y_carga_deportes_y_competiciones()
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
End Class
