' Builds database connection strings for several database kinds and opens or closes one shared
' MySQL ODBC connection. For MySQL the string is not built in code: Sacar_String_ConexionOdbc
' delegates to Sacar_String_ConexionOdbc_XML, which checks that the XML configuration file exists
' and then calls Leer_String_ConexionOdbc_XML to pick the matching DataBase node. Every branch
' depends on iModoTrabajo, which must already hold MODO_TRABAJO_EN_LOCAL or
' MODO_TRABAJO_EN_SERVIDOR before any string is requested. Abrir_BBDD_MySQL_ODBC stores the opened
' connection in odbcMysql, which the query routines read, and Cerrar_BBDD_MySQL_ODBC closes it
' under the bMySqlConnection flag.
Imports System.Data.Odbc
Imports System.Xml


Module Modulos_Connection_String_odbc
    ''' <summary>
    ''' Cerrar_BBDD_MySQL_ODBC closes odbcMysql only while this flag is True, and it always resets
    ''' the flag to False.
    ''' </summary>
    Public bMySqlConnection As Boolean
    Public bdODBC As OdbcConnection
    ''' <summary>
    ''' This is the shared connection that the query modules pass to OdbcDataAdapter. Each call to
    ''' Abrir_BBDD_MySQL_ODBC replaces it.
    ''' </summary>
    Public odbcMysql As OdbcConnection


    ''' <summary>
    ''' These database-kind codes are passed as iTipoConexion. ACCESS_2003 and ACCESS_2007 share the
    ''' Jet 4.0 branch, and BBDD_MYSQL is also compared against the TIPO attribute of the XML nodes.
    ''' </summary>
    Public Const BBDD_ACCESS_2003 = 1
    Public Const BBDD_ACCESS_97 = 2
    Public Const BBDD_SQLSERVER = 3
    Public Const BBDD_MYSQL = 4
    Public Const BBDD_ACCESS_2007 = 5

    '************ *****************
    'Constantes para Acceso via ODBC
    '********************************
    Public Const BBDD_ACCESS_ODBC = 10 'Access 2003.  Driver Odbc.



    '***************************************************************************************
    Function Sacar_String_ConexionOdbc(ByVal sUnidadDisco As String, ByVal sDirectorioBD As String, ByVal sNombreBD As String, _
                                         ByVal iTipoConexion As Int16, ByVal TipoAcceso As String, ByVal bIs64BitProcess As Boolean) As String

        'Obtiene el String de conexión a una BD, en función del tipo de conexión, los parámetros userid y password
        '**********************************************************************************************************
        Dim sTmp As String
        Dim sPassword As String
        Dim sStrConnexio As String

        sPassword = ""


        ' The default is an empty string, so a code that no Case handles (for example
        ' BBDD_ACCESS_ODBC = 10) returns "".
        Sacar_String_ConexionOdbc = ""
        sStrConnexio = ""

        Select Case iTipoConexion
            Case BBDD_ACCESS_2003, BBDD_ACCESS_2007
                ' The path parts are joined with no separators, so the drive and directory must
                ' carry their own trailing backslashes. For example "C:\", "Datos\" and "Liga"
                ' give "C:\Datos\Liga.mdb". ".mdb" is appended for the 2007 code as well.
                sStrConnexio = "Provider = Microsoft.Jet.OLEDB.4.0; " _
                            & "Persist Security Info= False; " _
                            & "Data Source = " & sUnidadDisco & sDirectorioBD & sNombreBD & ".mdb; " _
                            & "Jet OLEDB:Database Password = " & sPassword & ";"
            Case BBDD_ACCESS_97
                sStrConnexio = "Provider = Microsoft.Jet.OLEDB.3.5; " _
                            & "Persist Security Info= False; " _
                            & "Data Source = " & sUnidadDisco & sDirectorioBD & sNombreBD & ".mdb; " _
                            & "Jet OLEDB:Database Password = " & sPassword & ";"
            Case BBDD_SQLSERVER
                sTmp = ""
                ' The server is chosen by working mode. Any other mode leaves sTmp empty, so Data
                ' Source is blank. SSPI means Windows authentication is used, so no user or
                ' password goes into the string.
                Select Case iModoTrabajo
                    Case MODO_TRABAJO_EN_LOCAL

                        sTmp = "(local)\SQLEXPRESS; "
                    Case MODO_TRABAJO_EN_SERVIDOR
                        sTmp = "servidor2.example; "
                End Select
                sStrConnexio = "Provider=SQLOLEDB; Data Source=" & sTmp & "Initial Catalog=" & sNombreBD & "; " _
                               & "integrated security=SSPI; persist security info=True;"


            Case BBDD_MYSQL
                ' MySQL skips the shared assignment at the end. The XML string is returned with
                ' the literal database name replaced by sNombreBD. Replace is case-sensitive by
                ' default, so the name must appear in the XML exactly as written here.
                Sacar_String_ConexionOdbc = Sacar_String_ConexionOdbc_XML(TipoAcceso, bIs64BitProcess)
                Sacar_String_ConexionOdbc = Replace(Sacar_String_ConexionOdbc, "optaesp_allsports", sNombreBD)
                Exit Function


        End Select


        Sacar_String_ConexionOdbc = sStrConnexio


    End Function


    Function Sacar_String_ConexionOdbc_XML(ByVal TipoAcceso As String, ByVal bIs64BitProcess As Boolean) As String

        Sacar_String_ConexionOdbc_XML = ""


        ' The two modes treat a missing file differently. Local mode shows a message and ends the
        ' whole program with End. Server mode shows a message and returns "", and it also catches
        ' exceptions raised by the reader.
        Select Case iModoTrabajo

            Case MODO_TRABAJO_EN_LOCAL
                ' Dir returns "" when the file does not exist.
                If Dir("C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml") = "" Then
                    MsgBox("Sacar_String_Conexion_XML, ERR : NO EXISTE EL FICHERO DE CONFIGURACIÓN" & vbCr & vbCr & "C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml")
                    End
                Else
                    Sacar_String_ConexionOdbc_XML = Leer_String_ConexionOdbc_XML(TipoAcceso, bIs64BitProcess)
                End If
            Case MODO_TRABAJO_EN_SERVIDOR
                If My.Computer.FileSystem.FileExists("C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml") Then
                    Try
                        Sacar_String_ConexionOdbc_XML = Leer_String_ConexionOdbc_XML(TipoAcceso, bIs64BitProcess)
                    Catch ex As Exception
                        MsgBox("Sacar_String_Conexion_XML, ERR : " & ex.ToString)
                    End Try
                Else
                    MsgBox("Sacar_String_Conexion_XML, ERR : NO EXISTE EL FICHERO DE CONFIGURACIÓN" & vbCr & vbCr & "C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml")
                End If
        End Select

    End Function


    Function Leer_String_ConexionOdbc_XML(ByVal TipoAcceso As String, ByVal bIs64BitProcess As Boolean) As String

        'Lee el String de conexión a la BD Mysql  en formato ODBC a través de un XML, en función de un parámetro llamado iTipo
        '******************************************************************************************************************'**
        Dim i As Int16
        Dim xmlDoc As XmlDocument
        Dim nodeList As XmlNodeList
        Dim bEstado As Boolean
        Dim sTipoAcceso As String


        Leer_String_ConexionOdbc_XML = ""

        ' Any other access type falls back to read. For example "w" (lowercase) or "" becomes "R".
        If TipoAcceso <> "R" And TipoAcceso <> "W" Then
            sTipoAcceso = "R"
        Else
            sTipoAcceso = TipoAcceso
        End If

        xmlDoc = New XmlDocument

        Try
            xmlDoc.Load("C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml")
        Catch Excepcio As Exception
            MsgBox("Leer_String_Conexion_XML, ERR : ERROR AL CARGAR EL FICHERO DE CONFIGURACIÓN" & vbCr & vbCr & "C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml" & vbCr & vbCr & Excepcio.ToString)
            ' A load failure returns "" here rather than ending the program.
            Exit Function
        End Try

        nodeList = Nothing
        If bIs64BitProcess Then
            Select Case iModoTrabajo
                Case MODO_TRABAJO_EN_LOCAL
                    nodeList = xmlDoc.SelectNodes("Configuracion/ParametrosBBDD_Local_YYY/DataBase")
                Case MODO_TRABAJO_EN_SERVIDOR
                    nodeList = xmlDoc.SelectNodes("Configuracion/ParametrosBBDD_Servidor_YYY/DataBase")
            End Select
        Else
            Select Case iModoTrabajo
                Case MODO_TRABAJO_EN_LOCAL
                    nodeList = xmlDoc.SelectNodes("Configuracion/ParametrosBBDD_Local_YYY/DataBase")
                Case MODO_TRABAJO_EN_SERVIDOR
                    nodeList = xmlDoc.SelectNodes("Configuracion/ParametrosBBDD_Servidor_YYY/DataBase")
            End Select
        End If

        ' The result is the first DataBase node whose TIPO equals BBDD_MYSQL (4), whose ACTIVA is
        ' "1" and whose TYPE equals the normalized access type. With TipoAcceso "X", the first
        ' active MySQL node with TYPE="R" wins. A missing attribute makes SelectSingleNode return
        ' Nothing, so .Value throws, and CShort throws on a non-numeric TIPO.
        For i = 0 To nodeList.Count - 1
            If CShort(nodeList.Item(i).SelectSingleNode("@TIPO").Value) = BBDD_MYSQL Then
                If nodeList.Item(i).SelectSingleNode("@ACTIVA").Value = "1" Then
                    ' Both known modes set bEstado to True, so a matching node is skipped only
                    ' when iModoTrabajo holds some other value.
                    bEstado = False
                    Select Case iModoTrabajo
                        Case MODO_TRABAJO_EN_LOCAL
                            bEstado = True
                        Case MODO_TRABAJO_EN_SERVIDOR
                            bEstado = True
                    End Select

                    If bEstado Then
                        If nodeList.Item(i).SelectSingleNode("@TYPE").Value = sTipoAcceso Then
                            Leer_String_ConexionOdbc_XML = nodeList.Item(i).SelectSingleNode("@STRCONEXION ").Value
                            nodeList = Nothing
                            xmlDoc = Nothing
                            Exit Function
                        End If
                    End If


                End If
            End If
        Next

        nodeList = Nothing
        xmlDoc = Nothing
        ' Finding no match is fatal: End terminates the application after the message, so callers
        ' never receive "" from this path.
        MsgBox("Leer_String_Conexion_XML, ERR : NO EXISTE NINGUNA CONEXIÓN MySQL ACTIVA EN EL FICHERO DE CONFIGURACIÓN" & vbCr & vbCr & "C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml" & vbCrLf & ". Nodo: Configuracion/ParametrosBBDD_Servidor_MySQL_32/DataBase ó Configuracion/ParametrosBBDD_Local_MySQL_32/DataBase")
        End


    End Function

    Function Leer_ModoTrabajo_XML() As String


        Dim xmlDoc As XmlDocument
        Dim nodeList As XmlNodeList


        ' "2" (server mode) is the result when the file fails to load or the node
        ' is missing. Only the first MODO_TRABAJO node is read.
        Leer_ModoTrabajo_XML = "2"

        xmlDoc = New XmlDocument

        Try
            xmlDoc.Load("C:\Drasara\Config\CFG_MYSQL_CONNECTION.Xml")
        Catch Excepcio As Exception
            MsgBox("Leer_ModoTrabajo_XML, ERR : " & Excepcio.ToString)
            Exit Function
        End Try

        nodeList = Nothing

        Try
            nodeList = xmlDoc.SelectNodes("Configuracion/SERVICIO_SERVIDOR/MODO_TRABAJO")

            If nodeList.Count > 0 Then
                ' The first node's text is trimmed, so " 1 " is accepted as "1".
                Leer_ModoTrabajo_XML = Trim(nodeList(0).InnerText)
                If Leer_ModoTrabajo_XML <> "1" And Leer_ModoTrabajo_XML <> "2" Then
                    MsgBox("Leer_ModoTrabajo_XML: Modo de trabajo incorrecto: " & Leer_ModoTrabajo_XML & ". Su valor ha de ser 1= Local, 2=Servidor. Se asume 2=Servidor por defecto")
                    Leer_ModoTrabajo_XML = "2"
                End If

            Else
                MsgBox("Leer_ModoTrabajo_XML: No existe el nodo 'Configuracion/SERVICIO_SERVIDOR/MODO_TRABAJO'. Se asume 2=Servidor por defecto")
            End If

            nodeList = Nothing
            xmlDoc = Nothing

        Catch Excepcio As Exception
            MsgBox("Leer_ModoTrabajo_XML, ERR : " & Excepcio.ToString)
            Exit Function
        End Try

    End Function

    '********************************************************************************************
    Function Abrir_BBDD_MySQL_ODBC(ByVal TipoAcceso As String, ByVal bIs64BitProcess As Boolean) As Boolean

        'Abre la conexión a la BD MySQL
        '**********************************
        Abrir_BBDD_MySQL_ODBC = False

        ' Any previous connection is closed first. On the first call odbcMysql is Nothing, so
        ' Close raises NullReferenceException, which the empty Catch absorbs.
        Try
            odbcMysql.Close()
            odbcMysql = Nothing
        Catch ex As Exception
        End Try

        Try

            ' bdODBC is used only to call OpenDatabaseOdbc and is dropped straight afterwards. The
            ' returned connection is kept in odbcMysql.
            bdODBC = New OdbcConnection
            odbcMysql = bdODBC.OpenDatabaseOdbc("", "", "optaesp_allsports", BBDD_MYSQL, TipoAcceso, bIs64BitProcess)
            bdODBC = Nothing

            ' A Nothing result counts as failure. Any exception is shown in a message box and the
            ' function returns False.
            If IsNothing(odbcMysql) Then
                Return False
            Else
                Abrir_BBDD_MySQL_ODBC = True
            End If

        Catch ex As Exception
            Abrir_BBDD_MySQL_ODBC = False
            MsgBox("Abrir_BBDD_MySQL_ODBC, ERR: " & ex.ToString)
        End Try

    End Function

    Public Sub Cerrar_BBDD_MySQL_ODBC()

        'Cierra la conexión con la BD Mysql
        '***********************************''
        If bMySqlConnection Then
            Try
                odbcMysql.Close()
            Catch ex As Exception

            End Try
        End If
        ' The flag is cleared even when Close failed or was skipped, so a second call does
        ' nothing.
        bMySqlConnection = False


    End Sub


End Module
