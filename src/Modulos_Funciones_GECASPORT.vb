Module Modulos_Funciones_GECASPORT

    ''' <summary>The text made safe inside a single-quoted MySQL literal; the caller adds the quotes.</summary>
    Public Function FormatMysqlText(ByVal sTexto As String) As String
        Return Replace(Replace(sTexto & "", "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Converts a date between patterns: D day, M month, A year. "AMD" is yyyyMMdd, "D-M-A"
    ''' dd-MM-yyyy, "A-M-D" yyyy-MM-dd and "D/M/A" a Date or its text in the
    ''' culture that wrote it. An empty value gives "".
    ''' </summary>
    Public Function Formatear_Fechas(ByVal vFecha As Object, ByVal sDesde As String, ByVal sHasta As String) As String
        Dim dFecha As Date

        If IsDBNull(vFecha) OrElse Trim(vFecha & "") = "" Then Return ""

        Select Case sDesde
            Case "AMD" : dFecha = DateSerial(Mid(vFecha, 1, 4), Mid(vFecha, 5, 2), Mid(vFecha, 7, 2))
            Case "A-M-D" : dFecha = DateSerial(Mid(vFecha, 1, 4), Mid(vFecha, 6, 2), Mid(vFecha, 9, 2))
            Case "D-M-A" : dFecha = DateSerial(Mid(vFecha, 7, 4), Mid(vFecha, 4, 2), Mid(vFecha, 1, 2))
            Case Else : dFecha = CDate(vFecha)
        End Select

        Select Case sHasta
            Case "AMD" : Return dFecha.ToString("yyyyMMdd")
            Case "D-M-A" : Return dFecha.ToString("dd-MM-yyyy")
            Case "A-M-D" : Return dFecha.ToString("yyyy-MM-dd")
            Case Else : Return dFecha.ToString("dd/MM/yyyy")
        End Select
    End Function

    ''' <summary>
    ''' True when sFecha is a real date of iLongitud characters, its parts in the order of sFormato
    ''' ("DMA") joined by sSeparador. bVacia lets an empty value pass. bMensaje names sCampo in a message.
    ''' </summary>
    Public Function Fecha_Correcta(ByVal bVacia As Boolean, ByVal sCampo As String, ByVal sFecha As String, ByVal sFormato As String,
                                   ByVal iLongitud As Integer, ByVal sSeparador As String, ByVal bMensaje As Boolean) As Boolean
        Dim sPartes() As String
        Dim dFecha As Date

        sFecha = Trim(sFecha & "")
        If sFecha = "" And bVacia Then Return True

        sPartes = Split(sFecha, sSeparador)
        If Len(sFecha) = iLongitud AndAlso sPartes.Length = 3 Then
            Dim sDia = sPartes(InStr(sFormato, "D") - 1)
            Dim sMes = sPartes(InStr(sFormato, "M") - 1)
            Dim sAno = sPartes(InStr(sFormato, "A") - 1)
            If Date.TryParseExact(sDia & "-" & sMes & "-" & sAno, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dFecha) Then Return True
        End If

        If bMensaje Then MsgBox(sCampo & " INCORRECTA: " & sFecha, MsgBoxStyle.Exclamation, "")
        Return False
    End Function

    ''' <summary>True when sHora is a time HHMM (0000 to 2359); otherwise says so and gives False.</summary>
    Public Function Hora_Correcta(ByVal sHora As String) As Boolean
        sHora = Trim(sHora & "")
        If sHora Like "####" AndAlso Val(Mid(sHora, 1, 2)) < 24 AndAlso Val(Mid(sHora, 3, 2)) < 60 Then Return True

        MsgBox("HORA INCORRECTA: " & sHora & " (HHMM)", MsgBoxStyle.Exclamation, "")
        Return False
    End Function

End Module
