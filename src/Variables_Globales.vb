' Holds the program's shared state and named constants as public module fields. Every part of the
' project can read and write the same single copy without passing it along. Besides the changeable
' fields, it defines sport codes, competition, phase and change types, fixed grid column indices,
' round titles and status codes. Nothing here runs logic. Numbers start at zero, Booleans at
' False, and strings and objects at Nothing until other code assigns them, so a caller must assign
' a field before relying on it.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.Windows
Imports System.Data.Odbc


Module Variables_Globales

    Public bX64 As Boolean

    Public frmMenuActivo As Form

    ''' <summary>
    ''' Each form field holds at most one instance and stays Nothing until assigned, so code that
    ''' reads it must check for Nothing first.
    ''' </summary>
    Public frmCalendario As frmCalendario
    Public frmCal_CALEND As frmCalendario_CALEND
    Public frmCal_MODELO As frmCalendario_MODELOS
    Public frmCal_JORNADA As frmCalendario_FECHAS_JORNADA
    Public frmCal_CAMBIO As frmCalendario_CAMBIO_EQU

    ''' <summary>
    ''' Path constants begin and end with a backslash, so a drive in front and a file name after
    ''' need no extra separator. For example, "C:" &amp; DIR_CONFIG &amp; FICHERO_CONFIG gives
    ''' C:\Infofutbol\Config\CFG_MYSQL_CONNECTION.Xml.
    ''' </summary>
    Public Const DIR_INFOFUTBOL As String = "\Infofutbol\BasesDatos\"
    Public Const DIR_CONFIG As String = "\Infofutbol\Config\"
    ''' <summary>
    ''' Declared without As, so it takes the type of its literal, String.
    ''' </summary>
    Public Const FICHERO_CONFIG = "CFG_MYSQL_CONNECTION.Xml"
    ''' <summary>
    ''' One ODBC connection and one adapter serve every caller. Both are Nothing until assigned, and
    ''' whatever is open on them is shared state.
    ''' </summary>
    Public bdODBC As OdbcConnection
    Public odbcAdapter As OdbcDataAdapter

    ''' <summary>
    ''' Declared with upper bound 999, the array has 1000 elements, indices 0 to 999. Every DEP_
    ''' code below, up to DEP_MULTI at 999, is therefore a valid index, and each tDep slot starts
    ''' with both strings Nothing.
    ''' </summary>
    Public Array_Deportes(999) As tDep


    Public Const PWD_ESTADISTICAS As Integer = 1
    Public Const PWD_INFOFUTBOL As Integer = 2
    Public Const PWD_HISTORICO As Integer = 3

    ''' <summary>
    ''' The field starts at 0, which matches neither MODO_TRABAJO_ constant until it is assigned.
    ''' </summary>
    Public iModoTrabajo As Short
    Public Const MODO_TRABAJO_EN_LOCAL As Short = 1
    Public Const MODO_TRABAJO_EN_SERVIDOR As Short = 2

    Public iProcedencia As Short
    Public Const OPC_FORM_MDI As Short = 1
    Public Const OPC_FORM_CHILD As Short = 2
    ''' <summary>
    ''' PROCEDE_ values start at 51, apart from the OPC_FORM_ values 1 and 2, so the two sets never
    ''' share a number.
    ''' </summary>
    Public iProcedencia_CAL As Short
    Public Const PROCEDE_FORM_MDI As Short = 51
    Public Const PROCEDE_FORM_MODELO As Short = 52
    Public Const PROCEDE_FORM_COPIAR As Short = 53


    Public Unidad_Servidor As String
    Public Unidad_OnLine As String
    Public DirectorioOnline As String
    ''' <summary>
    ''' DIRECTORIO_BASES has the same text as DIR_INFOFUTBOL, so either one builds the same path.
    ''' </summary>
    Public Const DIRECTORIO_ONLINE As String = "\Infofutbol\Online\"
    Public Const DIRECTORIO_BASES As String = "\Infofutbol\BasesDatos\"
    Public Const DIRECTORIO_FLASH As String = "\Infofutbol\Flash\"

    Public Usuario_Win As String
    Public Maquina As String
    Public bActivate As Boolean
    Public bActivateMain As Boolean
    Public bDeportes As Boolean

    Public Maquina_Servidor As String
    Public Nivel_Usuario As Short
    Public Nid_Usuario As String
    Public Nom_Usuario As String
    Public Pwd_Usuario As String
    Public User_MySQL As String

    Public sDescri_ACTIVA As String
    Public sCompe_ACTIVA As String
    Public iCompe_ACTIVA As Integer
    Public iCompeUnico_ACTIVA As Integer
    Public CodigoDeporte As Short
    Public NombreDeporte As String
    ''' <summary>
    ''' Where a sport has variants here, the female code is the base code plus 100 and the mixed
    ''' code is plus 200. For example, tennis is 12, 112 and 212, and padel is 72, 172 and 272.
    ''' </summary>
    Public Const DEP_MULTI As Integer = 999
    Public Const DEP_FUT_MAS As Integer = 1
    Public Const DEP_FUT_FEM As Integer = 101
    Public Const DEP_TENIS_MAS As Integer = 12
    Public Const DEP_TENIS_FEM As Integer = 112
    Public Const DEP_TENIS_MIX As Integer = 212
    Public Const DEP_BAD_MAS As Integer = 19
    Public Const DEP_BAD_FEM As Integer = 119
    Public Const DEP_BAD_MIX As Integer = 219
    Public Const DEP_PADEL_MAS As Integer = 72
    Public Const DEP_PADEL_FEM As Integer = 172
    Public Const DEP_PADEL_MIX As Integer = 272
    Public Const DEP_TENISMESA_MAS As Integer = 45
    Public Const DEP_TENISMESA_FEM As Integer = 145
    Public Const DEP_TENISMESA_MIX As Integer = 245
    Public Const DEP_GOLF_MAS As Integer = 14
    Public Const DEP_GOLF_FEM As Integer = 114
    Public Const DEP_ATL_MAS As Integer = 13
    Public Const DEP_ATL_FEM As Integer = 113
    ''' <summary>
    ''' These three follow the same plus-100 and plus-200 spacing from 11 while carrying different
    ''' names.
    ''' </summary>
    Public Const DEP_AUT As Integer = 11
    Public Const DEP_RALLY As Integer = 111
    Public Const DEP_DAKAR As Integer = 211
    Public Const DEP_FUT_JUV_MAS As Integer = 16
    Public Const DEP_FUT_JUV_FEM As Integer = 116
    ''' <summary>
    ''' Constants without As take the type of their integer literal, Integer, so they compare like
    ''' the typed ones.
    ''' </summary>
    Public Const DEP_MOT = 10
    Public Const DEP_CIC_MAS = 9
    Public Const DEP_CIC_FEM = 109
    Public Const DEP_FS_MAS = 2
    Public Const DEP_FS_FEM = 102
    Public Const DEP_BC_MAS = 3
    Public Const DEP_BC_FEM = 103
    ''' <summary>
    ''' 15 has no plus-100 partner in this list.
    ''' </summary>
    Public Const DEP_BC_SRUEDAS = 15
    Public Const DEP_BM_MAS = 4
    Public Const DEP_BM_FEM = 104
    Public Const DEP_VOLEY_MAS = 5
    Public Const DEP_VOLEY_FEM = 105
    Public Const DEP_RUGBY_MAS = 6
    Public Const DEP_RUGBY_FEM = 106
    Public Const DEP_HOCKEYH_MAS = 7
    Public Const DEP_HOCKEYH_FEM = 107
    Public Const DEP_HOCKEYP_MAS As Integer = 8
    Public Const DEP_HOCKEYP_FEM As Integer = 108
    Public Const DEP_WPOLO_MAS As Integer = 17
    Public Const DEP_WPOLO_FEM As Integer = 117
    Public Const DEP_PLAYA_MAS As Integer = 18
    Public Const DEP_PLAYA_FEM As Integer = 118
    Public Const DEP_BEISBOL_MAS As Integer = 20
    Public Const DEP_BEISBOL_FEM As Integer = 120
    Public Const DEP_SOFTBOL_MAS As Integer = 43
    Public Const DEP_SOFTBOL_FEM As Integer = 143
    Public Const DEP_HHIELO_MAS As Integer = 50
    Public Const DEP_HHIELO_FEM As Integer = 150
    Public Const DEP_FA_MAS As Integer = 51
    Public Const DEP_FA_FEM As Integer = 151
    Public Const DEP_BOX_MAS As Integer = 21
    Public Const DEP_BOX_FEM As Integer = 121
    Public Const DEP_JUD_MAS As Integer = 33
    Public Const DEP_JUD_FEM As Integer = 133
    Public Const DEP_NAT_SALTOS_MAS As Integer = 42
    Public Const DEP_NAT_SALTOS_FEM As Integer = 142
    Public Const DEP_NAT_MAS As Integer = 36
    Public Const DEP_NAT_FEM As Integer = 136

    ''' <summary>
    ''' Competition types run from 1 to 8, then 10 and 11, with no 9. iTipoCompe starts at 0, which
    ''' matches none of them.
    ''' </summary>
    Public iTipoCompe As Short
    Public Const TIPO_LIGA = 1
    Public Const TIPO_ELIMINATORIAS = 2
    Public Const TIPO_AMISTOSOS = 3
    Public Const TIPO_NBA = 4
    Public Const TIPO_FECHAS = 5
    Public Const TIPO_PLAYOFF = 6
    Public Const TIPO_ETAPAS = 7
    Public Const TIPO_RANKING = 8
    Public Const TIPO_QUINIELA = 10
    Public Const TIPO_COPADAVIS = 11

    ''' <summary>
    ''' TIPO_FASE_PLAYOFF shares 6 with TIPO_PLAYOFF, but TIPO_FASE_LIGA is 3 while TIPO_LIGA is 1.
    ''' Phase and competition codes therefore only line up for playoff.
    ''' </summary>
    Public iTipoFase As Short
    Public Const TIPO_FASE_ELIMINATORIAS_1P = 1
    Public Const TIPO_FASE_ELIMINATORIAS_2P = 2
    Public Const TIPO_FASE_LIGA = 3
    Public Const TIPO_FASE_PLAYOFF = 6

    Public Const COL_EQU_CHK As Short = 0
    Public Const COL_EQU_NOM As Short = 1
    Public Const COL_EQU_COD As Short = 2
    Public Const COL_EQU_PAI As Short = 3

    ''' <summary>
    ''' 70 is above the highest index defined here, 52, so every COL_CAL_ constant fits inside a
    ''' grid of that width, with columns 53 to 69 given no name.
    ''' </summary>
    Public Const COL_CAL_NUM_COLUMNAS As Short = 70
    Public Const COL_CAL_JOR As Short = 0
    Public Const COL_CAL_GRU As Short = 1
    Public Const COL_CAL_LOC As Short = 2
    Public Const COL_CAL_VIS As Short = 3
    Public Const COL_CAL_PRU As Short = 4
    Public Const COL_CAL_FEC As Short = 5
    Public Const COL_CAL_HOR As Short = 6
    Public Const COL_CAL_TV As Short = 7
    Public Const COL_CAL_CAM As Short = 8
    Public Const COL_CAL_ARB As Short = 9
    Public Const COL_CAL_DTO As Short = 10
    Public Const COL_CAL_EST As Short = 11
    Public Const COL_CAL_GOLES As Short = 12
    Public Const COL_CAL_ARB1 As Short = 13
    Public Const COL_CAL_ARB2 As Short = 14
    Public Const COL_CAL_ARB3 As Short = 15
    Public Const COL_CAL_PAISL As Short = 16
    Public Const COL_CAL_PAISV As Short = 17
    Public Const COL_CAL_PTO As Short = 18
    Public Const COL_CAL_ENV As Short = 19
    Public Const COL_CAL_ORD As Short = 20
    Public Const COL_CAL_IDCAL As Short = 21
    Public Const COL_CAL_IDLOC As Short = 22
    Public Const COL_CAL_IDVIS As Short = 23
    Public Const COL_CAL_IDLOC2 As Short = 24
    Public Const COL_CAL_IDVIS2 As Short = 25
    Public Const COL_CAL_IDTV As Short = 26
    Public Const COL_CAL_IDCAM As Short = 27
    Public Const COL_CAL_IDARB As Short = 28
    Public Const COL_CAL_IDARB1 As Short = 29
    Public Const COL_CAL_IDARB2 As Short = 30
    Public Const COL_CAL_IDARB3 As Short = 31
    Public Const COL_CAL_IDGRU As Short = 32
    Public Const COL_CAL_IDFAS As Short = 33
    Public Const COL_CAL_IDPOP As Short = 34
    Public Const COL_CAL_IDDTO As Short = 35
    Public Const COL_CAL_IDCALOP As Short = 36
    Public Const COL_CAL_NOMPAR As Short = 37
    Public Const COL_CAL_IDCALORI As Short = 38
    Public Const COL_CAL_IDCALPRU As Short = 39
    Public Const COL_CAL_FEC_OLD As Short = 40
    Public Const COL_CAL_HOR_OLD As Short = 41
    Public Const COL_CAL_MARCA As Short = 42
    Public Const COL_CAL_LOC1 As Short = 43
    Public Const COL_CAL_VIS1 As Short = 44
    Public Const COL_CAL_LOC2 As Short = 45
    Public Const COL_CAL_VIS2 As Short = 46
    Public Const COL_CAL_PAISL1 As Short = 47
    Public Const COL_CAL_PAISV1 As Short = 48
    Public Const COL_CAL_PAISL2 As Short = 49
    Public Const COL_CAL_PAISV2 As Short = 50
    Public Const COL_CAL_IDEST As Short = 51
    Public Const COL_CAL_IDCALSDAPI As Short = 52

    ''' <summary>
    ''' These indices restart at 0 for a different grid layout. COL_CAL_BUS_FEC and COL_CAL_FEC are
    ''' both 5, but COL_CAL_BUS_JOR is 2 while COL_CAL_JOR is 0.
    ''' </summary>
    Public Const COL_CAL_BUS_FAS As Short = 0
    Public Const COL_CAL_BUS_GRU As Short = 1
    Public Const COL_CAL_BUS_JOR As Short = 2
    Public Const COL_CAL_BUS_LOC As Short = 3
    Public Const COL_CAL_BUS_VIS As Short = 4
    Public Const COL_CAL_BUS_FEC As Short = 5
    Public Const COL_CAL_BUS_RES As Short = 6
    Public Const COL_CAL_BUS_ORD As Short = 7
    Public Const COL_CAL_BUS_EST As Short = 8

    Public sLocalidad As String
    Public sProvincia As String

    ''' <summary>
    ''' Each COL_ group numbers its own grid from 0, so an index means something only together with
    ''' the grid it is used on.
    ''' </summary>
    Public Const COL_CAL_PRU_ORD As Short = 0
    Public Const COL_CAL_PRU_PRU As Short = 1
    Public Const COL_CAL_PRU_FEC As Short = 2
    Public Const COL_CAL_PRU_HOR As Short = 3
    Public Const COL_CAL_PRU_EST As Short = 4
    Public Const COL_CAL_PRU_IDPRU As Short = 5
    Public Const COL_CAL_PRU_IDUNI As Short = 6
    Public Const COL_CAL_PRU_IDEST As Short = 7
    Public Const COL_CAL_PRU_CHKPUN As Short = 8

    Public Const COL_CON_CON As Short = 0
    Public Const COL_CON_NOM As Short = 1
    Public Const COL_CON_IDCON As Short = 2

    Public Const COL_ARB_COM_IDARB As Short = 0
    Public Const COL_ARB_COM_ARB As Short = 1
    Public Const COL_ARB_COM_BTN As Short = 2
    Public Const COL_ARB_COM_COL As Short = 3
    Public Const COL_ARB_COM_PAIS As Short = 4
    Public Const COL_ARB_COM_DIV As Short = 5

    ''' <summary>
    ''' Change types use 21 to 25, which do not overlap the competition types 1 to 11.
    ''' </summary>
    Public iTipoCambio As Short
    Public Const TIPO_CAMBIO_FECHAS = 21
    Public Const TIPO_CAMBIO_VUELTA = 22
    Public Const TIPO_CAMBIO_DUPLICAR = 23
    Public Const TIPO_CAMBIO_JORNADA = 24
    Public Const TIPO_CAMBIO_JORNADA_FLEX = 25

    Public sFechaHoy As String

    Public iRowCambio As Short
    Public SiNo As Integer
    Public iRowCompe As Short
    Public iRowDep As Short

    Public iFase_Davis As Short
    Public sGrupo_Davis As String
    Public sPaisL_Davis As String
    Public sPaisV_Davis As String
    Public sPaisL_Davis_OK As String
    Public sPaisV_Davis_OK As String
    Public sEquipoL_Davis As String
    Public sEquipoV_Davis As String
    Public iCodigoL_Davis As Integer
    Public iCodigoV_Davis As Integer
    Public idCal_Davis As Integer
    Public iOrden_Davis As Integer
    Public iIdCalPru As Integer
    Public sPais_Estadio_Davis As String

    Public iRowPartido As Short
    Public iRowModelo As Short
    Public iRowFechaJor As Short

    ''' <summary>
    ''' Completion state is 0 or 7. A Short field left at its default 0 therefore reads as not
    ''' finished.
    ''' </summary>
    Public Const ESTADO_COMPE_NO_FINALIZADO As Short = 0
    Public Const ESTADO_COMPE_SI_FINALIZADO As Short = 7

    Public iTipoEquipos As Short
    Public Const TIPO_CLUBS As Short = 1
    Public Const TIPO_SELECCIONES As Short = 2
    Public iJornadasCompe As Short
    Public iDivisionCompe As Short
    ''' <summary>
    ''' These two are declared Short, so they hold whole numbers from -32768 to 32767 rather than
    ''' text.
    ''' </summary>
    Public sFecIniCompe As Short
    Public sFecFinCompe As Short

    ''' <summary>
    ''' The default 0 of iTipoGestion equals TIPO_INFOAGENCIA, so that mode is in effect until
    ''' another value is assigned.
    ''' </summary>
    Public iTipoGestion As Short
    Public Const TIPO_INFOFUTBOL As Short = 2
    Public Const TIPO_AGENCIA As Short = 1
    Public Const TIPO_INFOAGENCIA As Short = 0

    Public bExisteVuelta As Boolean

    ''' <summary>
    ''' Non-normal outcomes use 1 to 3.
    ''' </summary>
    Public Const RESULTADO_RETIRED As Short = 1
    Public Const RESULTADO_WALKOVER As Short = 2
    Public Const RESULTADO_DEFAULTED As Short = 3

    ''' <summary>
    ''' BYE and WIN share the value 0, so a comparison against one also matches the other.
    ''' </summary>
    Public Const RESULTADO_BYE As Short = 0
    Public Const RESULTADO_WIN As Short = 0

    ''' <summary>
    ''' 0 means no, and 1 to 3 are distinct yes variants, so a test for "any yes" can check for a
    ''' value greater than GS_DIRECTO_NO.
    ''' </summary>
    Public Const GS_DIRECTO_NO As Short = 0
    Public Const GS_DIRECTO_SI_GARBETO As Short = 1
    Public Const GS_DIRECTO_SI_OPTA As Short = 2
    Public Const GS_DIRECTO_SI_NARRA As Short = 3

    Public iRowProgTV As Short
    ''' <summary>
    ''' TV_ groups reuse 1, 2 and 3, so a value has meaning only alongside the field it is compared
    ''' with.
    ''' </summary>
    Public Const TV_CLASE_DIRECTOS As Integer = 1
    Public Const TV_CLASE_SERVICIOS As Integer = 2
    Public Const TV_TIPO_SIMPLE As Integer = 1
    Public Const TV_TIPO_COMPUESTA As Integer = 2
    Public Const TV_CATEG_GECASPORT As Integer = 1
    Public Const TV_CATEG_PROGRAMACION As Integer = 2
    Public Const TV_RETRA_DIRECTO As Integer = 1
    Public Const TV_RETRA_DIFERIDO As Integer = 2
    Public Const TV_RETRA_REDIFUSION As Integer = 3
    Public Const TV_PROGRA_GECASPORT As Integer = 1
    Public Const TV_PROGRA_MANUAL As Integer = 2

    ''' <summary>
    ''' idCalTV is a 64-bit Long while idCal_Davis is an Integer. Copying a value above 2147483647
    ''' from the first into the second throws an OverflowException.
    ''' </summary>
    Public idCalTV As Long

    Public Const TV_CANALPLUS_GOLTV As Short = 32
    Public Const TV_CANALPLUS_LIGA As Short = 31

    Public FechaIni As String
    Public FechaFin As String
    Public FormatoPro As Short
    Public Const FORMATO_FECHA_INI As Short = 1
    Public Const FORMATO_FECHA_FIN As Short = 2

    ''' <summary>
    ''' Declared without a type, so it is Object and can hold any value, including an array.
    ''' </summary>
    Public T_LETRAS

    Public Const ZONA_HORARIA_EUROPA_MADRID As Integer = 146

    Public iNumeroFases As Short
    Public iNumeroClasi As Short

    ''' <summary>
    ''' Upper bound 10 gives 11 slots, indices 0 to 10. Indexing with a phase or classification
    ''' count of 11 or more throws IndexOutOfRangeException.
    ''' </summary>
    Public T_FASES_CLASI(10) As Short
    Public T_FASES_CODIGO(10) As Short

    ''' <summary>
    ''' The text shown for elimination rounds: numbered rounds from 1ª to 6ª Ronda, then named
    ''' rounds, with Ida and Vuelta for the two legs.
    ''' </summary>
    Public Const TEXT_PRE_PRELIMINAR = "Ronda Preliminar"
    Public Const TEXT_PRELIMINAR = "1ª Ronda"
    Public Const TEXT_256AVOS = "2ª Ronda"
    Public Const TEXT_128AVOS = "3ª Ronda"
    Public Const TEXT_SESENTAICUATROAVOS = "4ª Ronda"
    Public Const TEXT_TREINTAIDOSAVOS = "5ª Ronda"
    Public Const TEXT_DIECISEISAVOS = "6ª Ronda"
    Public Const TEXT_OCTAVOS = "Octavos"
    Public Const TEXT_CUARTOS = "Cuartos"
    Public Const TEXT_SEMIFINALES = "Semifinales"
    Public Const TEXT_FINAL = "Final"
    Public Const TEXT_CONSOLACION = "Consolacion"
    Public Const TEXT_IDA = "Ida"
    Public Const TEXT_VUELTA = "Vuelta"

    ''' <summary>
    ''' Array_Estados has 102 slots, 0 to 101. Array_Titulos_Fases has 12 slots, 0 to 11, the same
    ''' count as the round-title TEXT_ constants before Ida and Vuelta.
    ''' </summary>
    Public Array_Estados(101) As String
    Public Array_Titulos_Fases(11) As String

    Structure tArbitros
        Dim idArbitro As Integer
        Dim nbArbitro As String
    End Structure
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until ReDim gives it a size. Reading its Length
    ''' before that throws NullReferenceException.
    ''' </summary>
    Public Datos_Arbitros() As tArbitros

    ''' <summary>
    ''' Holds mail host, account, user and password as plain strings, all Nothing until filled.
    ''' </summary>
    Structure p_correo
        Dim sHost As String
        Dim sCuenta As String
        Dim sUsuario As String
        Dim sPassword As String
    End Structure
    Public param_Correo As p_correo

    Structure tDep
        Dim sDes As String
        Dim sSig As String
    End Structure

    Public LineaComandos As String

    Public bBuscar As Boolean

    Public idEquipo_Descansa As Integer
    Public nbEquipo_Descansa As String

    Public bActualizar_Access As Boolean
    Public bActualizar_InfofutbolCalendario_Access As Boolean

    Public bControlarEstadioDavis As Boolean
    Public sEquipos_Cambio As String
    ''' <summary>
    ''' As New, the instance is created when the module is first touched, and this one object is
    ''' shared by all code.
    ''' </summary>
    Public chkTodas As New ToolStripCheckBox

    Public bPartidosReales As Boolean
    ''' <summary>
    ''' Short counters cap at 32767 matches. A larger total throws OverflowException on assignment.
    ''' </summary>
    Public iTotalPartidos As Short
    Public iPartidosReales As Short

End Module
