''' <summary>
''' Lets the user pick which machine runs the transmitter and stores that choice in the shared
''' Unidad_OnLine value. On load it centres itself over frmCalendario and fills cbTra through
''' Modulos_TV.Sacar_Maquinas_Transmisor. When no unit is set yet and a window titled
''' GSTransmisorFTP exists, it preselects the first item whose text contains the current Maquina
''' name, ignoring case. Accept will not close the form until an item is chosen.
''' </summary>
Public Class FrmTransmisor

    Private Sub FrmTransmisor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = frmCalendario.Left + (frmCalendario.Width - Me.Width) \ 2
        Me.Top = frmCalendario.Top + (frmCalendario.Height - Me.Height) \ 2

        lbMaquina.Text = "Está en la máquina " & Maquina


        Modulos_TV.Sacar_Maquinas_Transmisor(cbTra)

        Dim indice As Integer

        If Trim(Unidad_OnLine) = "" Then 'Ese proceso es vía On-Line por lo que no existen las unidades
            'Encontrar el Transmisor..(Findwindows)
            Dim vret As Integer
            vret = FindWindow(vbNullString, "GSTransmisorFTP")
            If vret = 0 Then   'no está activo (vret<>0 then esta activo)
                Exit Sub
            End If

            For indice = 0 To cbTra.Items.Count - 1
                If InStr(UCase(cbTra.Items(indice).ToString), UCase(Maquina)) > 0 Then
                    cbTra.SelectedIndex = indice
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub cbTra_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTra.SelectedIndexChanged


    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If cbTra.SelectedIndex = -1 Then
            MsgBox("DEBE INDICAR EN QUE MÁQUINA SE ENCUENTRA EL TRANSMISOR", vbExclamation, "")
        Else
            ' The indice member is read late-bound from the selected item, so whatever object
            ' fills cbTra must expose it.
            Unidad_OnLine = cbTra.SelectedItem.indice
            Me.Close()
        End If
    End Sub
End Class
