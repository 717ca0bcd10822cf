' Converts a date and time between a time zone picked from a grid of the system's zones and the
' machine's local zone, in either direction. On load the form centres itself over frmCalendario,
' fills dgvZonas with each zone's standard name, display name and id, and copies the starting date
' and hour from frmCal_CALEND. Clicking a grid row stores the zone id in txtIdZona, which both
' calculate buttons read. Each button checks its inputs with Comprobar_Datos_Entrada, then fills
' the opposite date and hour boxes and both UTC offset boxes, and Accept sends the local-side date
' and hour back to frmCal_CALEND.
Imports System.Collections.ObjectModel

Public Class frmCalendario_UTC

    Private Sub frmCalendario_UTC_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Integer division (\) keeps the centring offsets whole pixels; a smaller parent gives a
        ' negative offset and the form extends past its edges.
        Me.Left = frmCalendario.Left + ((frmCalendario.Width - Me.Width) \ 2)
        Me.Top = frmCalendario.Top + ((frmCalendario.Height - Me.Height) \ 2)

        ' Sets each calendar's top to the group box's top plus the bottom edge of its date box, so
        ' the calendar opens just under that box.
        MonthCalendar1.Top = GroupBox1.Top + txtFecORI.Top + txtFecORI.Height
        MonthCalendar2.Top = GroupBox2.Top + txtFecDES.Top + txtFecDES.Height

        ' Stretches the zone grid down to 40 pixels above the form's bottom edge.
        dgvZonas.Height = Me.Height - dgvZonas.Top - 40

        'Listado de Zonas Horarias
        Dim zonaColeccion As ReadOnlyCollection(Of TimeZoneInfo)
        zonaColeccion = TimeZoneInfo.GetSystemTimeZones()

        ' Column order matters: dgvZonas_CellClick reads column 1 as the display name and column 2
        ' as the id passed to FindSystemTimeZoneById.
        dgvZonas.Rows.Clear()
        For Each Zona As TimeZoneInfo In zonaColeccion
            dgvZonas.Rows.Add()
            dgvZonas.Item(0, dgvZonas.RowCount - 1).Value = Zona.StandardName
            dgvZonas.Item(1, dgvZonas.RowCount - 1).Value = Zona.DisplayName
            dgvZonas.Item(2, dgvZonas.RowCount - 1).Value = Zona.Id
        Next Zona

        'Asignar valores iniciales de las cajas de fecha y hora origen.
        txtFecORI.Text = frmCal_CALEND.txtFecha.Text
        txtHorORI.Text = frmCal_CALEND.txtHora.Text
    End Sub

    Private Sub btnCalORI_Click(sender As Object, e As EventArgs) Handles btnCalORI.Click
        If MonthCalendar1.Visible Then
            MonthCalendar1.Visible = False
        Else
            MonthCalendar1.Visible = True
            MonthCalendar1.BringToFront()
        End If
    End Sub

    Private Sub btnCalDES_Click(sender As Object, e As EventArgs) Handles btnCalDES.Click
        If MonthCalendar2.Visible Then
            MonthCalendar2.Visible = False
        Else
            MonthCalendar2.Visible = True
            MonthCalendar2.BringToFront()
        End If
    End Sub

    Private Sub MonthCalendar1_DateChanged(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateChanged
    End Sub

    Private Sub MonthCalendar1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        ' The date box must end up with the day at position 1, the month at 4 and the year at 7,
        ' because the calculate buttons read it with Mid at those positions.
        txtFecORI.Text = Formatear_Fechas(MonthCalendar1.SelectionStart, "D/M/A", "D-M-A")
        MonthCalendar1.Visible = False
    End Sub

    Private Sub MonthCalendar2_DateChanged(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar2.DateChanged
    End Sub

    Private Sub MonthCalendar2_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MonthCalendar2.DateSelected
        txtFecDES.Text = Formatear_Fechas(MonthCalendar2.SelectionStart, "D/M/A", "D-M-A")
        MonthCalendar2.Visible = False
    End Sub

    Private Sub btnCalularDES_Click(sender As Object, e As EventArgs) Handles btnCalularDES.Click
        Dim iAno As Int16
        Dim iMes As Int16
        Dim iDia As Int16
        Dim iHor As Int16
        Dim iMin As Int16
        Dim iSec As Int16 = 0

        If Comprobar_Datos_Entrada(txtFecORI.Text, txtHorORI.Text, "DEL PAÍS DE ORIGEN") Then
            Dim hh As DateTime
            'Establecer la zona Horaria según la seleccion
            Dim zonaHoraria = TimeZoneInfo.FindSystemTimeZoneById(txtIdZona.Text)

            ' Parses by position, with implicit string-to-Int16 conversion. For example,
            ' "05-03-2024" with hour "0930" gives day 5, month 3, year 2024, hour 9, minute 30.
            iAno = Mid(txtFecORI.Text, 7, 4)
            iMes = Mid(txtFecORI.Text, 4, 2)
            iDia = Mid(txtFecORI.Text, 1, 2)
            iHor = Mid(txtHorORI.Text, 1, 2)
            iMin = Mid(txtHorORI.Text, 3, 2)

            'Convertir de String a DateTime
            hh = New DateTime(iAno, iMes, iDia, iHor, iMin, iSec)

            'Controlar el UTC
            Dim tz As TimeSpan = zonaHoraria.GetUtcOffset(hh)
            ' The offset is taken for the entered time, so it reflects daylight saving on that
            ' date. A zone five hours behind UTC shows "-05:00:00".
            txtUtcORI.Text = tz.ToString

            'Convertir la hora de la Zona con la local (MADRID)
            Dim MadHor As DateTime
            ' hh has no Kind, so ConvertTime reads it as a time in zonaHoraria. A time inside that
            ' zone's daylight-saving gap does not exist there and is refused.
            If zonaHoraria.IsInvalidTime(hh) Then MsgBox("HORA INCORRECTA: " & txtHorORI.Text, MsgBoxStyle.Exclamation, "") : Exit Sub
            MadHor = TimeZoneInfo.ConvertTime(hh, zonaHoraria, TimeZoneInfo.Local)

            ' Writes the result in the same dd-mm-yyyy and hhmm layout, so the reverse button can
            ' parse it back.
            txtFecDES.Text = String.Format("{0:00}", MadHor.Day) & "-" & String.Format("{0:00}", MadHor.Month) & "-" & String.Format("{0:0000}", MadHor.Year)
            txtHorDES.Text = String.Format("{0:00}", MadHor.Hour) & String.Format("{0:00}", MadHor.Minute)

            ' The local offset is measured at the converted time, not at the current time.
            tz = TimeZoneInfo.Local.GetUtcOffset(MadHor)
            txtUtcDES.Text = tz.ToString

        End If
    End Sub

    ''' <summary>
    ''' Mirrors btnCalularDES_Click: it reads the local-side boxes, converts from TimeZoneInfo.Local
    ''' to the selected zone, and fills the origin boxes.
    ''' </summary>
    Private Sub btnCalularORI_Click(sender As Object, e As EventArgs) Handles btnCalularORI.Click
        Dim iAno As Int16
        Dim iMes As Int16
        Dim iDia As Int16
        Dim iHor As Int16
        Dim iMin As Int16
        Dim iSec As Int16 = 0

        If Comprobar_Datos_Entrada(txtFecDES.Text, txtHorDES.Text, "DE MADRID") Then
            Dim hh As DateTime
            'Establecer la zona Horaria según la seleccion
            Dim zonaHoraria = TimeZoneInfo.FindSystemTimeZoneById(txtIdZona.Text)

            iAno = Mid(txtFecDES.Text, 7, 4)
            iMes = Mid(txtFecDES.Text, 4, 2)
            iDia = Mid(txtFecDES.Text, 1, 2)
            iHor = Mid(txtHorDES.Text, 1, 2)
            iMin = Mid(txtHorDES.Text, 3, 2)

            'Convertir de String a DateTime
            hh = New DateTime(iAno, iMes, iDia, iHor, iMin, iSec)

            'Controlar el UTC
            Dim tz As TimeSpan = TimeZoneInfo.Local.GetUtcOffset(hh)
            txtUtcDES.Text = tz.ToString

            'Convertir la hora de Madrid con la de la Zona seleccionada
            Dim OriHor As DateTime
            ' A local time that falls in a daylight-saving gap does not exist, so the conversion
            ' stops here and shows a warning instead.
            If TimeZoneInfo.Local.IsInvalidTime(hh) Then MsgBox("HORA INCORRECTA: " & txtHorDES.Text, MsgBoxStyle.Exclamation, "") : Exit Sub
            OriHor = TimeZoneInfo.ConvertTime(hh, TimeZoneInfo.Local, zonaHoraria)

            txtFecORI.Text = String.Format("{0:00}", OriHor.Day) & "-" & String.Format("{0:00}", OriHor.Month) & "-" & String.Format("{0:0000}", OriHor.Year)
            txtHorORI.Text = String.Format("{0:00}", OriHor.Hour) & String.Format("{0:00}", OriHor.Minute)

            tz = zonaHoraria.GetUtcOffset(OriHor)
            txtUtcORI.Text = tz.ToString

        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order: zone chosen, date present, date valid, hour present, hour
    ''' valid. Only the first failure is reported, and True is returned only when every check
    ''' passes. sMen names which side the message refers to.
    ''' </summary>
    Public Function Comprobar_Datos_Entrada(ByVal sFec As String, ByVal sHor As String, ByVal sMen As String) As Boolean
        Dim bRetorno As Boolean = False    'Función que devuelve si son correctos o no los datos de entrada.

        If Trim(txtIdZona.Text) = "" Then
            MsgBox("DEBE DE ELEGIR LA ZONA HORARIA", MsgBoxStyle.Exclamation, "")
        Else
            If Trim(sFec) = "" Then
                MsgBox("DEBE DE INTROUCIR LA FECHA " & sMen, MsgBoxStyle.Exclamation, "")
            Else
                If Fecha_Correcta(False, "FECHA " & sMen, sFec, "DMA", 10, "-", True) Then
                    If Trim(sHor) = "" Then
                        MsgBox("DEBE DE INTROUCIR LA HORA " & sMen, MsgBoxStyle.Exclamation, "")
                    Else
                        If Hora_Correcta(sHor) Then
                            bRetorno = True
                        End If
                    End If
                End If
            End If
        End If

        Return bRetorno
    End Function

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Only the local-side values go back to the calling form; the origin-zone values are
        ' discarded.
        frmCal_CALEND.txtFecha.Text = txtFecDES.Text
        frmCal_CALEND.txtHora.Text = txtHorDES.Text
        Me.Close()
    End Sub


    Private Sub PicZonas_Click(sender As Object, e As EventArgs) Handles PicZonas.Click
        If dgvZonas.Visible = True Then
            dgvZonas.Visible = False
        Else
            dgvZonas.Visible = True
        End If
    End Sub

    Private Sub dgvZonas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvZonas.CellClick
        ' Clicking a column header reports row index -1, so such clicks are ignored here.
        Dim Fila As Int16 = e.RowIndex
        If Fila >= 0 Then
            txtZona.Text = dgvZonas.Item(1, Fila).Value
            ' txtIdZona is the value both calculate buttons pass to FindSystemTimeZoneById;
            ' clicking a row here is how it gets filled.
            txtIdZona.Text = dgvZonas.Item(2, Fila).Value
            dgvZonas.Visible = False
        End If
    End Sub

    Private Sub dgvZonas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvZonas.CellContentClick

    End Sub
End Class
