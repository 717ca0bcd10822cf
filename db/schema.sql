-- =============================================================================
-- optaesp_allsports: the tables and columns that the program's SQL and DataRow reads name.
--
-- Conventions:
--   * every column is NOT NULL with a DEFAULT (0 for numbers, '' for text) except
--     the AUTO_INCREMENT columns.  The VB code calls Trim() on almost
--     every value it reads and Trim(DBNull) throws, so NULLs must not come back.
--   * Fecha  = 'YYYYMMDD' text, Hora = 'HHMM' text (never DATE/TIME types).
--   * FechaNBA = 'YYYY-MM-DDTHH:MM:00-05:00:00' (up to 28 chars) or 'YYYY-MM-DD'.
--   * FechaUTC = 'YYYY-MM-DDTHH:MM:SS' (19), 'YYYY-MM-DDT' (11) or 'YYYY-MM-DD'.
--   * ids are INT.
--   * Calendario is MyISAM with PRIMARY KEY (idCompe, idCal) and idCal
--     AUTO_INCREMENT as the 2nd key part, so an INSERT that leaves idCal out
--     (frmCalendario_COPIAR.Copiar_Calendario does) gets MAX(idCal)+1 per
--     competition.  Everything else is InnoDB.
--   * The server is expected to run with a permissive sql_mode (no STRICT_*,
--     no ANSI_QUOTES, scripts/lib.sh starts it with --sql-mode=""): the code
--     writes '' into INT columns and a double-quoted literal "123" into an INT
--     column.
--   * Table names are spelled as in the code, the server runs with
--     lower_case_table_names=1, so e.g. "Calendariopruebas" also resolves.
-- =============================================================================

CREATE DATABASE IF NOT EXISTS optaesp_allsports
  DEFAULT CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE optaesp_allsports;

-- -----------------------------------------------------------------------------
-- Calendario : one row per match / stage.  MyISAM for the per-competition
-- AUTO_INCREMENT of idCal.
-- Must NOT contain columns named nbEstadio, nbTV or nbConcepto (they are
-- selected unqualified next to CAL.* in Sacar_Partidos_Calendario).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Calendario (
  idCompe        INT          NOT NULL DEFAULT 0,
  idCal          INT          NOT NULL AUTO_INCREMENT,
  idCalOpta      INT          NOT NULL DEFAULT 0   COMMENT 'code writes -1 = none',
  idCalSDAPI     VARCHAR(50)  NOT NULL DEFAULT ''  COMMENT 'written as a quoted string',
  idCalDavis     INT          NOT NULL DEFAULT 0   COMMENT 'idCal of the parent CalendarioDavis tie',
  Jornada        INT          NOT NULL DEFAULT 0,
  Grupo          VARCHAR(50)  NOT NULL DEFAULT ''  COMMENT 'A, A1, 01, 1A or free text (CambiarNombreGrupo)',
  CodFase        INT          NOT NULL DEFAULT 0   COMMENT 'index into Array_Titulos_Fases(0..11)',
  Orden          INT          NOT NULL DEFAULT 0,
  FechaNBA       VARCHAR(30)  NOT NULL DEFAULT ''  COMMENT 'YYYY-MM-DDTHH:MM:00-05:00:00 or YYYY-MM-DD',
  Fecha          VARCHAR(8)   NOT NULL DEFAULT ''  COMMENT 'YYYYMMDD',
  Hora           VARCHAR(4)   NOT NULL DEFAULT ''  COMMENT 'HHMM',
  FechaUTC       VARCHAR(25)  NOT NULL DEFAULT ''  COMMENT 'YYYY-MM-DDTHH:MM:SS',
  DesUTC         VARCHAR(10)  NOT NULL DEFAULT ''  COMMENT 'offset text copied from TimeZones.UTCVerano/UTCInvierno',
  idLoc          INT          NOT NULL DEFAULT 0   COMMENT 'team/player id, negative = placeholder, -1 = BYE',
  nbLoc          VARCHAR(150) NOT NULL DEFAULT '',
  PaisLoc        VARCHAR(10)  NOT NULL DEFAULT ''  COMMENT 'country code, e.g. ESP, ZZZ = unknown',
  idLoc2         INT          NOT NULL DEFAULT 0   COMMENT 'doubles partner',
  nbLoc2         VARCHAR(150) NOT NULL DEFAULT '',
  PaisLoc2       VARCHAR(10)  NOT NULL DEFAULT '',
  idEquipoLoc    INT          NOT NULL DEFAULT 0   COMMENT 'doubles pair code, -1 = none/BYE',
  idVis          INT          NOT NULL DEFAULT 0,
  nbVis          VARCHAR(150) NOT NULL DEFAULT '',
  PaisVis        VARCHAR(10)  NOT NULL DEFAULT '',
  idVis2         INT          NOT NULL DEFAULT 0,
  nbVis2         VARCHAR(150) NOT NULL DEFAULT '',
  PaisVis2       VARCHAR(10)  NOT NULL DEFAULT '',
  idEquipoVis    INT          NOT NULL DEFAULT 0,
  idEstadio      INT          NOT NULL DEFAULT 0   COMMENT 'Estadios.idEstadio, or ConceptosDeportes(idTipo 11).idConcepto for sports 9/109',
  idTV           INT          NOT NULL DEFAULT 0   COMMENT 'Televisiones.idTV, 0 = none',
  GSDirecto      INT          NOT NULL DEFAULT 0   COMMENT '0 NO, 1 SI GARBETO/GECA, 2 SI OPTA, 3 GARBETO + narracion',
  PuestoFinal    INT          NOT NULL DEFAULT 0,
  NombrePartido  VARCHAR(200) NOT NULL DEFAULT '',
  idEstado       INT          NOT NULL DEFAULT 0   COMMENT 'match state = ConceptosDeportes idTipo 8 idConcepto (0..101)',
  ResLoc         INT          NOT NULL DEFAULT 0,
  ResVis         INT          NOT NULL DEFAULT 0,
  Clf            VARCHAR(2)   NOT NULL DEFAULT ''  COMMENT 'winner side: L / V (else none)',
  Enviado        INT          NOT NULL DEFAULT 0   COMMENT 'display only, type unsure',
  usrAlta        VARCHAR(150) NOT NULL DEFAULT ''  COMMENT 'YYYYMMDD-HHMM-user-machine',
  usrModif       VARCHAR(150) NOT NULL DEFAULT '',
  PRIMARY KEY (idCompe, idCal),
  KEY ix_cal_jornada (idCompe, Jornada),
  KEY ix_cal_fase    (idCompe, CodFase, Orden),
  KEY ix_cal_davis   (idCompe, idCalDavis),
  KEY ix_cal_loc     (idLoc),
  KEY ix_cal_vis     (idVis),
  KEY ix_cal_fechanba (idCompe, FechaNBA)
) ENGINE=MyISAM DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- CalendarioDavis : Davis-Cup style ties (iTipoCompe 11).  Read with SELECT *
-- and CAL.* by the same routines as Calendario (same column reads), inserted
-- by the same INSERT builder (Grabar_Calendario) minus FechaNBA, so it gets
-- exactly the same structure.  idCal is always supplied by the code
-- (MAX(idCal)+1 per idCompe).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS CalendarioDavis LIKE Calendario;

-- -----------------------------------------------------------------------------
-- CalendarioArbitros : up to 4 referees per match (idOrden 1..4).
-- Must NOT share idCompe/idCal/idOrden with Arbitros (unqualified in the join).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS CalendarioArbitros (
  idCompe    INT NOT NULL DEFAULT 0,
  idCal      INT NOT NULL DEFAULT 0,
  idOrden    INT NOT NULL DEFAULT 0,
  idArbitro  INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idCompe, idCal, idOrden),
  KEY ix_calarb_arb (idArbitro)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- CalendarioPruebas : events ("pruebas") inside one calendar entry.
-- id = server AUTO_INCREMENT (used in UPDATE ... WHERE id = n) 
-- idPrueba = MAX(idPrueba)+1 per idCompe, computed by the code.
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS CalendarioPruebas (
  id             INT          NOT NULL AUTO_INCREMENT,
  idCompe        INT          NOT NULL DEFAULT 0,
  idCal          INT          NOT NULL DEFAULT 0,
  idPrueba       INT          NOT NULL DEFAULT 0,
  idPruebaUnico  INT          NOT NULL DEFAULT 0   COMMENT 'may be negative, ABS() used',
  idEstado       INT          NOT NULL DEFAULT 0,
  nbPrueba       VARCHAR(150) NOT NULL DEFAULT '',
  abrPrueba      VARCHAR(50)  NOT NULL DEFAULT '',
  Jornada        INT          NOT NULL DEFAULT 0,
  Orden          INT          NOT NULL DEFAULT 0,
  Fecha          VARCHAR(8)   NOT NULL DEFAULT ''  COMMENT 'YYYYMMDD',
  Hora           VARCHAR(4)   NOT NULL DEFAULT ''  COMMENT 'HHMM',
  FechaUTC       VARCHAR(25)  NOT NULL DEFAULT '',
  DesUTC         VARCHAR(10)  NOT NULL DEFAULT '',
  PRIMARY KEY (id),
  KEY ix_calpru_cal (idCompe, idCal, idPruebaUnico),
  KEY ix_calpru_jor (idCompe, Jornada)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- CalendarioPruebasPlantilla : event templates per idCompeUnico.
-- No surrogate AUTO_INCREMENT column on purpose: Copiar_Plantillas_Prueba
-- re-inserts every column of SELECT * under a new idCompeUnico, so an extra
-- unique id column would collide.
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS CalendarioPruebasPlantilla (
  idCompeUnico   INT          NOT NULL DEFAULT 0,
  idPruebaUnico  INT          NOT NULL DEFAULT 0   COMMENT '0 rows are skipped by the auto generator, may be negative',
  Orden          INT          NOT NULL DEFAULT 0,
  nbPrueba       VARCHAR(150) NOT NULL DEFAULT '',
  abrPrueba      VARCHAR(50)  NOT NULL DEFAULT '',
  SumarDias      INT          NOT NULL DEFAULT 0   COMMENT 'days added to the match Fecha',
  PRIMARY KEY (idCompeUnico, Orden, idPruebaUnico)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- Competiciones : all the columns Cargar_Competiciones_DataGrid selects.
-- Joined to Conceptos (alias DEP) with many unqualified column names, so
-- Conceptos must not have any of these names (idDeporte, idEstado, Pais ...).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Competiciones (
  idCompe              INT           NOT NULL DEFAULT 0,
  nbCompe              VARCHAR(150)  NOT NULL DEFAULT '',
  nbCompeOficial       VARCHAR(200)  NOT NULL DEFAULT '',
  Temporada            VARCHAR(20)   NOT NULL DEFAULT '',
  idTipoCompe          INT           NOT NULL DEFAULT 0  COMMENT 'TIPO_*: 1 liga,2 elim.,3 amist.,4 NBA,5 fechas,6 playoff,7 etapas,8 ranking,10 quiniela,11 copa davis',
  idTipoEquipo         INT           NOT NULL DEFAULT 0  COMMENT '1 clubs, 2 selecciones',
  Division             INT           NOT NULL DEFAULT 0  COMMENT 'also 1 individual / 2 dobles for racket sports',
  Pais                 VARCHAR(10)   NOT NULL DEFAULT '',
  chkNacional          INT           NOT NULL DEFAULT 0,
  opcResultados        INT           NOT NULL DEFAULT 0,
  opcClasificacion     INT           NOT NULL DEFAULT 0,
  opcCarrusel          INT           NOT NULL DEFAULT 0,
  PuntosGanar          INT           NOT NULL DEFAULT 0,
  PuntosEmpatar        INT           NOT NULL DEFAULT 0,
  PuntosPerder         INT           NOT NULL DEFAULT 0,
  NTitulares           INT           NOT NULL DEFAULT 0,
  NReservas            INT           NOT NULL DEFAULT 0,
  Cambios              INT           NOT NULL DEFAULT 0,
  NJornadas            INT           NOT NULL DEFAULT 0  COMMENT 'selected as Njornadas, read as NJornadas',
  opcAgencia           INT           NOT NULL DEFAULT 0  COMMENT 'iTipoGestion: 0 infoagencia,1 agencia,2 infofutbol',
  PaginaWeb            VARCHAR(255)  NOT NULL DEFAULT '',
  idEstado             INT           NOT NULL DEFAULT 0  COMMENT '0 no finalizada, 7 finalizada',
  idDeporte            INT           NOT NULL DEFAULT 0  COMMENT 'Conceptos idTipo 4 idConcepto',
  chkOndenOctavos      INT           NOT NULL DEFAULT 0  COMMENT '1 = draw bracket (CUADRO)',
  chkPF5               INT           NOT NULL DEFAULT 0,
  idTipoClasificacion  INT           NOT NULL DEFAULT 0,
  idTipoPrevia         INT           NOT NULL DEFAULT 0,
  idCompeUnico         INT           NOT NULL DEFAULT 0,
  idTipoFicha          INT           NOT NULL DEFAULT 0,
  idCategoriaAgenda    INT           NOT NULL DEFAULT 0,
  FechaInicio          VARCHAR(8)    NOT NULL DEFAULT '' COMMENT 'YYYYMMDD, required for idTipoCompe 4',
  FechaFin             VARCHAR(8)    NOT NULL DEFAULT '' COMMENT 'YYYYMMDD, must be >= FechaInicio',
  InfoAdicional        VARCHAR(2000) NOT NULL DEFAULT '',
  idCompeOpta          INT           NOT NULL DEFAULT 0,
  idSeasonOpta         INT           NOT NULL DEFAULT 0,
  idDirectosOpta       INT           NOT NULL DEFAULT 0,
  bdPruebas            VARCHAR(50)   NOT NULL DEFAULT '' COMMENT 'display only, type unsure',
  JornadaInicio        INT           NOT NULL DEFAULT 0,
  idTipoEstadio        INT           NOT NULL DEFAULT 0,
  NVersionCal          INT           NOT NULL DEFAULT 0,
  usrAlta              VARCHAR(150)  NOT NULL DEFAULT '',
  usrModif             VARCHAR(150)  NOT NULL DEFAULT '',
  usrCrea              VARCHAR(150)  NOT NULL DEFAULT '',
  PRIMARY KEY (idCompe),
  KEY ix_com_dep (idDeporte, nbCompe),
  KEY ix_com_unico (idCompeUnico)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- CompeticionesFases : phases of a cup-type competition.
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS CompeticionesFases (
  idCompe        INT NOT NULL DEFAULT 0,
  CodFase        INT NOT NULL DEFAULT 0  COMMENT '1 final,2 semis,3 cuartos,4 octavos,5..10 6a..1a ronda,11 preliminar',
  TFases         INT NOT NULL DEFAULT 0  COMMENT '1 elim. 1 partido, 2 elim. ida/vuelta, 3 liga/grupos, 6 playoff',
  NJornadas      INT NOT NULL DEFAULT 0,
  NGrupos        INT NOT NULL DEFAULT 0,
  TGrupos        INT NOT NULL DEFAULT 0  COMMENT '1 letras, 2 numeros 01.., 3 letra+digito, 4 digito+letra',
  GrupoInicio    INT NOT NULL DEFAULT 0  COMMENT 'first group index (T_LETRAS index 1..26)',
  NClasificados  INT NOT NULL DEFAULT 0,
  NVictorias     INT NOT NULL DEFAULT 0,
  Puesto         INT NOT NULL DEFAULT 0  COMMENT 'matches/slots in the phase: 8,16,32,64 for the bracket',
  PRIMARY KEY (idCompe, CodFase)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- CompeticionesUID_Detalle : idCompe -> idCompeUnico  (only used by dead code
-- GetIdCompeUnico).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS CompeticionesUID_Detalle (
  idCompeUnico  INT NOT NULL DEFAULT 0,
  idCompe       INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idCompeUnico, idCompe),
  KEY ix_uid_compe (idCompe)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- Conceptos : generic lookup.  idTipo 4 = sports (idConcepto = sport code,
-- used as index into Array_Deportes(0..999)).
-- Keep it to these four columns: it is joined to Competiciones and Equipos
-- with unqualified idDeporte/idEstado/idCompe/Pais... in the statements.
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Conceptos (
  idTipo       INT          NOT NULL DEFAULT 0,
  idConcepto   INT          NOT NULL DEFAULT 0,
  nbConcepto   VARCHAR(150) NOT NULL DEFAULT '',
  abrConcepto  VARCHAR(50)  NOT NULL DEFAULT '',
  PRIMARY KEY (idTipo, idConcepto)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- ConceptosDeportes : per-sport lookup (idDeporte 0 = all sports).
-- idTipo 8 = match states (idConcepto 0..101), 11 = venue / stage type for
-- sports 9 and 109, 14/15/16 = country lists for sports 11/10/111.
-- Joined to Calendario + Televisiones with unqualified names: must NOT have
-- idCompe, Jornada, CodFase, Grupo, idCalDavis, FechaNBA, nbTV, nbEstadio.
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS ConceptosDeportes (
  idDeporte    INT          NOT NULL DEFAULT 0,
  idTipo       INT          NOT NULL DEFAULT 0,
  idConcepto   INT          NOT NULL DEFAULT 0,
  nbConcepto   VARCHAR(150) NOT NULL DEFAULT '',
  PRIMARY KEY (idDeporte, idTipo, idConcepto),
  KEY ix_condep_tipo (idTipo, idConcepto)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- Equipos : teams (and, for Davis ties under iProcedencia 1, the "players").
-- Must NOT have idCompe, CodFase, Jornada, Puesto, nbEstadio (joins).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Equipos (
  idEquipo      INT          NOT NULL DEFAULT 0,
  nbEquipo      VARCHAR(150) NOT NULL DEFAULT '',
  Pais          VARCHAR(10)  NOT NULL DEFAULT '',
  idDeporte     INT          NOT NULL DEFAULT 0,
  Division      INT          NOT NULL DEFAULT 0,
  idEstadio     INT          NOT NULL DEFAULT 0,
  idTipoEquipo  INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (idEquipo),
  KEY ix_equ_dep (idDeporte, Division, nbEquipo)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- EquiposTemporadas : teams entered in a competition.
-- Must NOT have nbEquipo, Pais, nbEstadio (selected unqualified in joins).
CREATE TABLE IF NOT EXISTS EquiposTemporadas (
  idCompe   INT NOT NULL DEFAULT 0,
  idEquipo  INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idCompe, idEquipo),
  KEY ix_equtem_equ (idEquipo)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- Jugadores : players (racket sports, doubles).
CREATE TABLE IF NOT EXISTS Jugadores (
  idJugador  INT          NOT NULL DEFAULT 0,
  nbJugador  VARCHAR(150) NOT NULL DEFAULT '',
  Pais       VARCHAR(10)  NOT NULL DEFAULT '',
  idDeporte  INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (idJugador),
  KEY ix_jug_dep (idDeporte, Pais, nbJugador)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- Estadios : venues.  Must NOT have idCompe, idEquipo, Jornada, Fecha, Hora,
-- Orden, CodFase, Grupo, idCalDavis, FechaNBA, nbTV (joins).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Estadios (
  idEstadio      INT          NOT NULL DEFAULT 0,
  nbEstadio      VARCHAR(150) NOT NULL DEFAULT '',
  Pais           VARCHAR(10)  NOT NULL DEFAULT '',
  IdDeporte      INT          NOT NULL DEFAULT 0  COMMENT '0 = any sport',
  idZonaHoraria  INT          NOT NULL DEFAULT 0  COMMENT 'TimeZones.idZona, 0 = none',
  PRIMARY KEY (idEstadio),
  KEY ix_est_dep (IdDeporte)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- EstadiosTemporadas : venues of a competition (national-team competitions).
CREATE TABLE IF NOT EXISTS EstadiosTemporadas (
  idCompe    INT NOT NULL DEFAULT 0,
  idEstadio  INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idCompe, idEstadio)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- Arbitros / ArbitrosTemporadas : referees.
-- Arbitros must NOT have idCompe, idCal, idOrden (joins).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Arbitros (
  idArbitro  INT          NOT NULL DEFAULT 0,
  nbArbitro  VARCHAR(150) NOT NULL DEFAULT '',
  Pais       VARCHAR(10)  NOT NULL DEFAULT '',
  Colegio    VARCHAR(100) NOT NULL DEFAULT '',
  idDeporte  INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (idArbitro),
  KEY ix_arb_dep (idDeporte, nbArbitro)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

CREATE TABLE IF NOT EXISTS ArbitrosTemporadas (
  idCompe    INT NOT NULL DEFAULT 0,
  idArbitro  INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idCompe, idArbitro),
  KEY ix_arbtem_arb (idArbitro)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- Clasificacion : standings.  Joined to Equipos with unqualified nbEquipo and
-- Pais selected, so Clasificacion must NOT have nbEquipo or Pais.
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Clasificacion (
  idCompe   INT NOT NULL DEFAULT 0,
  CodFase   INT NOT NULL DEFAULT 0,
  Jornada   INT NOT NULL DEFAULT 0,
  idEquipo  INT NOT NULL DEFAULT 0,
  Puesto    INT NOT NULL DEFAULT 0,
  PRIMARY KEY (idCompe, CodFase, Jornada, idEquipo),
  KEY ix_clf_equ (idCompe, idEquipo)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- Televisiones : TV channels / channel groups.
-- Must NOT have idCompe, idCal, idDeporte, idProgramacion, Fecha, Hora,
-- Jornada, CodFase, Grupo, idCalDavis, FechaNBA, nbEstadio (joins).
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Televisiones (
  idTV             INT          NOT NULL DEFAULT 0,
  nbTV             VARCHAR(100) NOT NULL DEFAULT '',
  Descripcion      VARCHAR(255) NOT NULL DEFAULT '',
  idClase          INT          NOT NULL DEFAULT 0  COMMENT '1 directos, 2 servicios',
  idCategoria      INT          NOT NULL DEFAULT 0  COMMENT '1 gecasport, 2 programacion',
  idTipo           INT          NOT NULL DEFAULT 0  COMMENT '1 simple, 2 compuesta',
  idsTelevisiones  VARCHAR(255) NOT NULL DEFAULT '' COMMENT 'comma-separated member idTV list (compound channels)',
  PRIMARY KEY (idTV),
  KEY ix_tv_clase (idClase, idCategoria, idTipo)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- TelevisionesProgramacion : TV schedule rows.  idProgramacion = MAX+1 from the
-- code.  Must NOT have a column named nbTV (alias in the join's SELECT).
CREATE TABLE IF NOT EXISTS TelevisionesProgramacion (
  idProgramacion      INT          NOT NULL DEFAULT 0,
  idTV                INT          NOT NULL DEFAULT 0,
  idCategoria         INT          NOT NULL DEFAULT 0,
  idDeporte           INT          NOT NULL DEFAULT 0,
  idCompe             INT          NOT NULL DEFAULT 0,
  nbCompe             VARCHAR(150) NOT NULL DEFAULT '',
  idCal               INT          NOT NULL DEFAULT 0,
  Fecha               VARCHAR(8)   NOT NULL DEFAULT '' COMMENT 'YYYYMMDD',
  Hora                VARCHAR(4)   NOT NULL DEFAULT '' COMMENT 'HHMM',
  idTipoProgramacion  INT          NOT NULL DEFAULT 0  COMMENT '1 directo, 2 diferido, 3 redifusion',
  nbProgramacion      VARCHAR(255) NOT NULL DEFAULT '',
  Jornada             INT          NOT NULL DEFAULT 0,
  CodFase             INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (idProgramacion),
  KEY ix_tvprog_cal (idDeporte, idCompe, idCal, idTV)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- -----------------------------------------------------------------------------
-- Small lookups
-- -----------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS Paises (
  Pais    VARCHAR(10)  NOT NULL DEFAULT '' COMMENT 'country code, e.g. ESP',
  nbPais  VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (Pais)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

CREATE TABLE IF NOT EXISTS Maquinas (
  nbMaquina   VARCHAR(64)  NOT NULL DEFAULT '' COMMENT 'compared with Environment.MachineName',
  DiscoDat    VARCHAR(255) NOT NULL DEFAULT '' COMMENT 'drive/path, becomes Unidad_OnLine',
  Servidor    INT          NOT NULL DEFAULT 0  COMMENT '-1 = excluded',
  Transmisor  INT          NOT NULL DEFAULT 0  COMMENT '1 = transmitter machine',
  PRIMARY KEY (nbMaquina)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

CREATE TABLE IF NOT EXISTS TimeZones (
  idZona           INT         NOT NULL DEFAULT 0  COMMENT '146 = Europe/Madrid (ZONA_HORARIA_EUROPA_MADRID)',
  MesVerano        INT         NOT NULL DEFAULT 0  COMMENT 'month of the summer-time change',
  DomingoVerano    INT         NOT NULL DEFAULT 0  COMMENT 'nth Sunday, 99 = last Sunday',
  MesInvierno      INT         NOT NULL DEFAULT 0,
  DomingoInvierno  INT         NOT NULL DEFAULT 0,
  UTCVerano        VARCHAR(10) NOT NULL DEFAULT '' COMMENT 'offset text, e.g. +2, -3:30',
  UTCInvierno      VARCHAR(10) NOT NULL DEFAULT '',
  PRIMARY KEY (idZona)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;

-- Usuarios : read by FrmSelUser (user picker at start-up).
CREATE TABLE IF NOT EXISTS Usuarios (
  idUsuario  VARCHAR(20)  NOT NULL DEFAULT ''  COMMENT 'Nid_Usuario, written into usrAlta/usrModif',
  nbUsuario  VARCHAR(100) NOT NULL DEFAULT '',
  Nivel      INT          NOT NULL DEFAULT 0  COMMENT '99 and 1000 = privileged levels',
  PRIMARY KEY (idUsuario)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 COLLATE=utf8mb4_general_ci;
