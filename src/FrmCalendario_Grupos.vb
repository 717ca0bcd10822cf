''' <summary>
''' Renames a group within one competition. On load the sport combo is filled; picking a sport
''' refills the competition combo with that sport's unfinished competitions. The button then checks
''' the inputs, rejects a new name that already exists in the selected competition, and renames the
''' group using the competition's indice and both trimmed names.
''' </summary>
Public Class FrmCalendario_Grupos
    Private Sub FrmCalendario_Grupos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Position is taken relative to the parent form, not the screen.
        Me.CenterToParent()
        Me.Text = "Cambiar nombre de grupo"
        '
        ' deportes
        '
        Cargar_Conceptos_Combo(cbDep, 4, "nbConcepto", "", "-1")
    End Sub

    Private Sub cbDep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDep.SelectedIndexChanged
        ' Competitions are reloaded whenever the selected sport changes.
        Cargar_Competiciones_Combo(cbCom, cbDep.SelectedItem.indice, ESTADO_COMPE_NO_FINALIZADO, -1, False, "Division", False)
    End Sub

    ''' <summary>
    ''' Each failed check shows a message and exits, so CambiarNombreGrupo runs only with a
    ''' competition chosen and both names filled.
    ''' </summary>
    Private Sub BntCambiar_Click(sender As Object, e As EventArgs) Handles BntCambiar.Click
        ' SelectedIndex is -1 while no competition is chosen.
        If cbCom.SelectedIndex < 0 Then
            MsgBox("HAY QUE ELEGIR UNA COMPETICION", vbOKOnly + vbCritical, "ATENCIÓN")
            Exit Sub
        End If
        '
        If Trim(TxtGrupoOld.Text) = "" Then
            ' Trim makes a name made only of spaces count as missing.
            MsgBox("NO HAS INDICADO EL NOMBRE DEL GRUPO A CAMBIAR", vbOKOnly + vbCritical, "ATENCIÓN")
            Exit Sub
        End If
        '
        If Trim(TxtGrupoNuevo.Text) = "" Then
            MsgBox("NO HAS INDICADO EL NOMBRE DEL NUEVO NOMBRE DEL GRUPO.", vbOKOnly + vbCritical, "ATENCIÓN")
            Exit Sub
        End If
        '
        If YaExisteGrupoNuevo(cbCom.SelectedItem.indice, Trim(TxtGrupoNuevo.Text)) Then
            ' The existence check and the rename both use the same trimmed new name, so
            ' surrounding spaces cannot get a duplicate past this check.
            MsgBox("EL NUEVO GRUPO YA EXISTE.", vbOKOnly + vbCritical, "ATENCIÓN")
            Exit Sub
        End If
        '
        ' Cambiamos
        '
        CambiarNombreGrupo(cbCom.SelectedItem.indice, Trim(TxtGrupoOld.Text), Trim(TxtGrupoNuevo.Text))
        '
        MsgBox("GRUPO CAMBIADO.", vbOKOnly + vbInformation, "atención")

    End Sub
End Class
