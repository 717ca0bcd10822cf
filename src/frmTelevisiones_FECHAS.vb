''' <summary>
''' Date dialog that fills either the shared FechaIni or the shared FechaFin string, depending on
''' the FormatoPro value the caller sets before showing it. Load picks the prompt and a default
''' date; Accept turns the picked date into an eight-digit year-month-day string and closes.
''' </summary>
Public Class frmTelevisiones_FECHAS
    Private Sub FrmFechas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Detectamos si se trata de una fecha inicio o fin y presentamos la fecha de partida aceptable
        CenterToParent()
        Select Case FormatoPro
            Case FORMATO_FECHA_INI
                LbFecha.Text = "Selecciona fecha de inicio desde la que se incluirá la programación"
                DateTimePicker1.Value = Today

            Case FORMATO_FECHA_FIN
                LbFecha.Text = "Selecciona fecha de fin hasta la que se incluirá la programación"
                ' DateSerial rolls excess months over into the next year, so month 11 plus 3
                ' becomes month 2 of the following year.
                Dim dFecha As Date = DateSerial(Today.Year, Today.Month + 3, Today.Day)
                DateTimePicker1.Value = dFecha
        End Select

    End Sub
    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Select Case FormatoPro
            Case FORMATO_FECHA_INI
                ' Zero padding makes month 3, day 5 end in 0305, so the result always has eight
                ' digits.
                FechaIni = String.Format("{0:0000}", DateTimePicker1.Value.Date.Year)
                FechaIni = FechaIni & String.Format("{0:00}", DateTimePicker1.Value.Date.Month)
                FechaIni = FechaIni & String.Format("{0:00}", DateTimePicker1.Value.Date.Day)
            Case FORMATO_FECHA_FIN
                FechaFin = String.Format("{0:0000}", DateTimePicker1.Value.Date.Year)
                FechaFin = FechaFin & String.Format("{0:00}", DateTimePicker1.Value.Date.Month)
                FechaFin = FechaFin & String.Format("{0:00}", DateTimePicker1.Value.Date.Day)
        End Select
        Me.Close()
    End Sub
End Class
