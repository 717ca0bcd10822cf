Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once as its users do (main form, first Activated, FrmSelUser), answers the
''' boxes that the jobs show, and gives the tests plain SQL on the program's own connection.
''' </summary>
Module Programa
    Public Mensajes As New List(Of String)
    Private ReadOnly respuestas As New Queue(Of String)
    Private WithEvents reloj As New Timer With {.Interval = 40}

    Public ReadOnly Property Principal As frmCalendario
        Get
            Return Global.DALRAVEL.My.MyProject.Forms.frmCalendario
        End Get
    End Property

    ''' <summary>The main form started with the user chosen in FrmSelUser (0 is Administrador, 1000).</summary>
    Public Sub Arrancar(Optional usuario As Integer = 0)
        If odbcMysql IsNot Nothing Then Exit Sub
        ' The runner starts in the folder of this assembly; the program reads its files from the folder that test.sh prepared.
        Environment.CurrentDirectory = Environment.GetEnvironmentVariable("DALRAVEL_WORKDIR")
        elegirUsuario = usuario
        Principal.Show()
        reloj.Start()
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Principal, {EventArgs.Empty})
    End Sub

    Private elegirUsuario As Integer

    ''' <summary>The buttons to press, in order, in the next boxes; a box with none left gets its first button.</summary>
    Public Sub Responder(ParamArray botones As String())
        Mensajes.Clear()
        respuestas.Clear()
        For Each b In botones
            respuestas.Enqueue(b)
        Next
        reloj.Start()
    End Sub

    Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is FrmSelUser AndAlso CType(f, FrmSelUser).lstUsuarios.Items.Count > elegirUsuario Then
                CType(f, FrmSelUser).lstUsuarios.SelectedIndex = elegirUsuario
                CType(f, FrmSelUser).btnAceptar.PerformClick()
            ElseIf f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Dim texto = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                ' Mono crashes finalizing a box whose owner is garbage too (the program's App.config stops that; the runner's does not).
                Mensajes.Add(If(texto Is Nothing, f.Text, texto.GetValue(f)))
                Console.WriteLine("MsgBox: " & Mensajes.Last())
                GC.SuppressFinalize(f)
                Dim boton = If(respuestas.Count > 0, respuestas.Dequeue(), Nothing)
                For Each c As Control In f.Controls
                    If TypeOf c Is Button AndAlso (boton Is Nothing OrElse c.Text = boton) Then
                        CType(c, Button).PerformClick()
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>Runs abrir, which shows a modal dialog of type T, and works in that dialog while it is open.</summary>
    Public Sub EnDialogo(Of T As Form)(abrir As Action, accion As Action(Of T))
        Dim fallo As Exception = Nothing
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                                   If f Is Nothing Then Exit Sub
                                   reloj.Stop()
                                   Try
                                       accion(f)
                                   Catch ex As Exception
                                       fallo = ex
                                   End Try
                                   If f.Visible Then f.Close()
                                   ' Mono crashes finalizing a dialog whose owner is garbage too (the program's App.config stops that; the runner's does not).
                                   GC.SuppressFinalize(f)
                               End Sub
        reloj.Start()
        abrir()
        reloj.Dispose()
        If fallo IsNot Nothing Then Throw fallo
    End Sub

    Public Sub Ejecutar(sql As String, ParamArray valores As Object())
        Dim cmd As New OdbcCommand(sql, odbcMysql)
        For Each v In valores
            cmd.Parameters.AddWithValue("?", v)
        Next
        cmd.ExecuteNonQuery()
    End Sub

    Public Function Leer(sql As String, ParamArray valores As Object()) As DataTable
        Dim da As New OdbcDataAdapter(sql, odbcMysql)
        For Each v In valores
            da.SelectCommand.Parameters.AddWithValue("?", v)
        Next
        Leer = New DataTable
        da.Fill(Leer)
    End Function

    Public Function Valor(sql As String, ParamArray valores As Object()) As Object
        Return Leer(sql, valores).Rows(0)(0)
    End Function

    ''' <summary>A new competition of the sport; the rows of Calendario are (Jornada, Local, Visitante, Fecha, Hora).</summary>
    Public Function Competicion(idCompe As Integer, deporte As Integer, tipo As Integer, ParamArray partidos As Object()()) As Integer
        Ejecutar("DELETE FROM Competiciones WHERE idCompe = ?", idCompe)
        Ejecutar("DELETE FROM Calendario WHERE idCompe = ?", idCompe)
        Ejecutar("INSERT INTO Competiciones (idCompe, nbCompe, Temporada, idTipoCompe, idTipoEquipo, Division, idDeporte, NJornadas, idCompeUnico)" &
                 " VALUES (?, ?, '2026', ?, 1, 1, ?, 2, ?)", idCompe, "Compe " & idCompe, tipo, deporte, idCompe)
        For i = 0 To partidos.Length - 1
            Ejecutar("INSERT INTO Calendario (idCompe, idCal, Jornada, nbLoc, nbVis, Fecha, Hora) VALUES (?, ?, ?, ?, ?, ?, ?)",
                     idCompe, i + 1, partidos(i)(0), partidos(i)(1), partidos(i)(2), partidos(i)(3), partidos(i)(4))
        Next
        Return idCompe
    End Function

    ''' <summary>Clicks the cell as a user does: the grid raises its CellClick.</summary>
    Public Sub Clic(dgv As DataGridView, columna As Integer, fila As Integer)
        dgv.CurrentCell = dgv(columna, fila)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    ''' <summary>Drops on the control what a drag from a list carries: the forms read the dragged row themselves.</summary>
    Public Sub Soltar(destino As Control)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(destino, {New DragEventArgs(Nothing, 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)})
    End Sub

    ''' <summary>Changes the sport as a click on its row of the sports list does.</summary>
    Public Sub Deporte(codigo As Integer)
        Principal.Cambiar_Deporte(Enumerable.Range(0, Principal.dgvDep.RowCount).First(Function(f) CInt(Principal.dgvDep(1, f).Value) = codigo))
    End Sub

    ''' <summary>Chooses the competition in the main form's list as a user's click does.</summary>
    Public Sub Elegir(idCompe As Integer)
        Dim f = Principal
        Call Cargar_Competiciones_DataGrid(f.dgvCompe, CodigoDeporte, 0, "")
        For fila = 0 To f.dgvCompe.RowCount - 1
            If f.dgvCompe.Item("idCompe", fila).Value = idCompe Then
                Clic(f.dgvCompe, 0, fila)
                Exit Sub
            End If
        Next
        Throw New Exception("competition not listed: " & idCompe)
    End Sub
End Module
