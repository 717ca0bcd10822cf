Imports System.Data.Odbc

''' <summary>
''' Lets the user say who they are: the users of table Usuarios, with their level. No password
''' is checked. Closing it without a choice leaves the globals as the caller set them.
''' </summary>
Public Class FrmSelUser
    Private Sub FrmSelUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim otbl As New DataTable
        Dim sqltmp As String = "SELECT idUsuario, nbUsuario, Nivel FROM Usuarios ORDER BY nbUsuario"

        lstUsuarios.Items.Clear()
        Try
            Dim odbAdapter As New OdbcDataAdapter(sqltmp, odbcMysql)
            odbAdapter.Fill(otbl)
            odbAdapter.Dispose()
        Catch ex As Exception
            MsgBox(", sqltmp = " & sqltmp & ". Err: " & ex.ToString)
            Exit Sub
        End Try

        For i As Integer = 0 To otbl.Rows.Count - 1
            lstUsuarios.Items.Add(New addLista(Trim(otbl.Rows(i).Item("nbUsuario")), otbl.Rows(i).Item("Nivel"), Trim(otbl.Rows(i).Item("idUsuario"))))
        Next
        If lstUsuarios.Items.Count > 0 Then lstUsuarios.SelectedIndex = 0
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click, lstUsuarios.DoubleClick
        If lstUsuarios.SelectedIndex < 0 Then Exit Sub

        Nid_Usuario = lstUsuarios.SelectedItem.indice2
        Nom_Usuario = lstUsuarios.SelectedItem.nombre
        Nivel_Usuario = lstUsuarios.SelectedItem.indice
        Dim cadena As New OdbcConnectionStringBuilder(odbcMysql.ConnectionString)
        User_MySQL = cadena("Uid")
        Unidad_Servidor = Sacar_Unidad_Servidor()
        Me.Close()
    End Sub
End Class
