''' <summary>
''' Sends an HTML notice by SMTP. Enviar_Correo first calls Correo_Leer_Configuracion, which fills
''' the shared param_Correo fields (host, sender account, user, password) from the XML configuration
''' file. It then chooses recipients by working mode and sends the message with those credentials.
''' In local mode the recipient depends on the Windows user name. In server mode the recipients are
''' fixed, with an optional CC.
''' </summary>
Module Modulos_Correo

    Public Sub Enviar_Correo(ByVal bCopia As Boolean, ByVal sAsunto As String, ByVal sCuerpo As String)


        'Envío de un aviso...
        '********************************************************'
        Dim mail As System.Net.Mail.MailMessage = New System.Net.Mail.MailMessage()
        Dim hClientSmtp As System.Net.Mail.SmtpClient

        Call Correo_Leer_Configuracion()  'Lee la config. del email para enviar el correo
        Select Case iModoTrabajo
            Case MODO_TRABAJO_EN_LOCAL
                ' The user name is compared upper-cased. Any other user adds no recipient, and
                ' Send then throws on an empty recipient list, which the empty Catch hides.
                Select Case UCase(Usuario_Win)
                    Case "USUARIO_UNO_Ñ", "USUARIO_UNO"
                        mail.To.Add("usuario.uno@empresa.example")
                    Case "USUARIO_DOS"
                        mail.To.Add("usuario.dos@empresa.example")

                End Select

            Case MODO_TRABAJO_EN_SERVIDOR
                mail.To.Add("usuario.uno@empresa.example")
                mail.To.Add("usuario.dos@empresa.example")
                ' bCopia has an effect only in server mode and is ignored in local mode.
                If bCopia Then mail.CC.Add("agencia@empresa.example")
        End Select

        mail.IsBodyHtml = True
        ' The display name and address form one string. If sCuenta is empty or malformed,
        ' MailAddress throws outside the Try, so the exception reaches the caller.
        mail.From = New System.Net.Mail.MailAddress("agencia<" & param_Correo.sCuenta & ">")
        mail.Subject = sAsunto
        mail.Body = sCuerpo
        mail.Priority = System.Net.Mail.MailPriority.Normal

        ' Caso que mi smtp necesite autenticación
        hClientSmtp = New System.Net.Mail.SmtpClient()
        hClientSmtp.Host = param_Correo.sHost

        hClientSmtp.Credentials = New System.Net.NetworkCredential(param_Correo.sUsuario, param_Correo.sPassword)

        Try
            ' Any send failure is swallowed, so the caller cannot tell whether the mail left.
            hClientSmtp.Send(mail)
        Catch ex As Exception
        End Try

    End Sub


    Public Function Correo_Leer_Configuracion() As String

        Dim xmlDoc As System.Xml.XmlDocument
        Dim nodeList As System.Xml.XmlNodeList


        ' The return value is always "". The results are written into param_Correo instead.
        Correo_Leer_Configuracion = ""
        xmlDoc = New System.Xml.XmlDocument

        Try

            xmlDoc.Load("C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml")


        Catch Excepcio As Exception
            MsgBox("ERROR AL CARGAR EL FICHERO DE CONFIGURACIÓN" & vbCr & vbCr & "C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "")
            ' On a load failure every param_Correo field keeps its previous value.
            Exit Function
        End Try

        nodeList = xmlDoc.SelectNodes("Configuracion/ParametrosMail/SmtpAdd")

        ' Each setting is taken from the first matching node. A missing node leaves that field
        ' unchanged rather than clearing it.
        If nodeList.Count > 0 Then param_Correo.sHost = nodeList.Item(0).InnerText
        nodeList = Nothing

        nodeList = xmlDoc.SelectNodes("Configuracion/ParametrosMail/Cuenta")
        If nodeList.Count > 0 Then param_Correo.sCuenta = nodeList.Item(0).InnerText
        nodeList = Nothing

        nodeList = xmlDoc.SelectNodes("Configuracion/ParametrosMail/Usuario")
        If nodeList.Count > 0 Then param_Correo.sUsuario = nodeList.Item(0).InnerText
        nodeList = Nothing

        nodeList = xmlDoc.SelectNodes("Configuracion/ParametrosMail/Password")
        If nodeList.Count > 0 Then param_Correo.sPassword = nodeList.Item(0).InnerText
        nodeList = Nothing

        xmlDoc = Nothing

    End Function

End Module
