-- localdb: created by AccesoDB.inicarLocalDB over the MasterCo connection, batches split on GO lines.
-- MariaDB SQL. Each batch is sent as one command text, and a batch that fails is skipped and
-- named in the returned error, so every batch must be safe to run again: CREATE ... IF NOT EXISTS, DROP ... IF EXISTS
-- before each CREATE PROCEDURE, INSERT IGNORE for starting data.
-- Names are always written localdb.NAME, since MasterCo selects no database.
-- Inside a procedure a bare name that is also a parameter means the parameter, so columns are
-- always written with their table alias (u.cedula = cedula).
-- A procedure that refuses its input raises SIGNAL SQLSTATE '45000' (MariaDB error number 1644).
-- Dates of a time zone come from localdb.FECHA_ZONA(ZonaHoraria).

CREATE DATABASE IF NOT EXISTS localdb CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci
GO

-- The date and time now in the caller's time zone. The program always sends
-- 'Central America Standard Time' (UTC-6, no daylight saving); any other name gives the
-- server's own time.
DROP FUNCTION IF EXISTS localdb.FECHA_ZONA
GO
CREATE FUNCTION localdb.FECHA_ZONA(ZonaHoraria VARCHAR(100)) RETURNS DATETIME
    NOT DETERMINISTIC NO SQL
    RETURN CASE
               WHEN ZonaHoraria = 'Central America Standard Time' THEN UTC_TIMESTAMP() - INTERVAL 6 HOUR
               ELSE NOW()
           END
GO

-- == Section: start, Utils, users ==

-- ---------- Tables ----------

CREATE TABLE IF NOT EXISTS localdb.MONEDAS (
    id_moneda      CHAR(3)      NOT NULL PRIMARY KEY,
    nombre_moneda  VARCHAR(100) NOT NULL,
    simbolo        VARCHAR(5)   NULL,
    Activo         TINYINT(1)   NOT NULL DEFAULT 1
)
GO

CREATE TABLE IF NOT EXISTS localdb.MEDIOS_PAGOS (
    id_medio_pago  CHAR(2)      NOT NULL PRIMARY KEY,
    medio_pago     VARCHAR(100) NOT NULL,
    Activo         TINYINT(1)   NOT NULL DEFAULT 1
)
GO

CREATE TABLE IF NOT EXISTS localdb.CONDICIONES_VENTA (
    id_condicion_venta  CHAR(2)      NOT NULL PRIMARY KEY,
    condicion_venta     VARCHAR(100) NOT NULL,
    Activo              TINYINT(1)   NOT NULL DEFAULT 1
)
GO

-- Economic activities (Hacienda codes). Filled by synchronisation.
CREATE TABLE IF NOT EXISTS localdb.TIPO_ACTIVIDADES (
    id_tipo_actividad      VARCHAR(10)  NOT NULL PRIMARY KEY,
    descripcion_actividad  VARCHAR(300) NOT NULL,
    Activo                 TINYINT(1)   NOT NULL DEFAULT 1
)
GO

CREATE TABLE IF NOT EXISTS localdb.ROLES_SISTEMA (
    id_cliente_ws  INT          NOT NULL,
    CodRol         VARCHAR(10)  NOT NULL,
    Nombre_rol     VARCHAR(100) NOT NULL,
    Activo         TINYINT(1)   NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, CodRol)
)
GO

-- Sale locations (ubicaciones). nom_localizacion is the key the rest of the data uses.
CREATE TABLE IF NOT EXISTS localdb.LOCALIZACIONPV (
    id_cliente_ws     INT          NOT NULL,
    nom_localizacion  VARCHAR(100) NOT NULL,
    Observaciones     VARCHAR(500) NULL,
    Activo            TINYINT(1)   NOT NULL DEFAULT 1,
    NombreComercial   VARCHAR(200) NULL,
    Logo              TEXT         NULL,
    Usuariocreacion   VARCHAR(100) NULL,
    fechacreacion     DATETIME     NULL,
    Usuario           VARCHAR(100) NULL,
    fechaupdate       DATETIME     NULL,
    sincronizado      TINYINT(1)   NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, nom_localizacion)
)
GO

-- Payment accounts (cuentas / formas de pago) and the payment mean each one belongs to.
CREATE TABLE IF NOT EXISTS localdb.CUENTAS_FORMAS_DE_PAGO (
    id_cliente_ws    INT          NOT NULL,
    nom_formaPago    VARCHAR(100) NOT NULL,
    Observaciones    VARCHAR(500) NULL,
    Activo           TINYINT(1)   NOT NULL DEFAULT 1,
    MedioPago        CHAR(2)      NULL,
    Usuariocreacion  VARCHAR(100) NULL,
    fechacreacion    DATETIME     NULL,
    Usuario          VARCHAR(100) NULL,
    fechaupdate      DATETIME     NULL,
    sincronizado     TINYINT(1)   NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, nom_formaPago)
)
GO

-- Economic activities of the company (EsClienteFentabex = 'S') and of its customers.
CREATE TABLE IF NOT EXISTS localdb.CLIENTE_WS_ACTIVIDADES (
    id                      INT          NOT NULL AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws           INT          NOT NULL,
    id_tipo_identificacion  VARCHAR(10)  NULL,
    identificacion_cliente  VARCHAR(30)  NULL,
    codigo                  VARCHAR(10)  NOT NULL,
    id_cliente_actividad    VARCHAR(30)  NULL,
    nom_localizacion        VARCHAR(100) NULL,
    indicador_principal     VARCHAR(1)   NULL,
    EsClienteFentabex       CHAR(1)      NOT NULL DEFAULT 'N',
    Usuariocreacion         VARCHAR(100) NULL,
    fechacreacion           DATETIME     NULL,
    Usuario                 VARCHAR(100) NULL,
    fechaupdate             DATETIME     NULL,
    sincronizado            TINYINT(1)   NOT NULL DEFAULT 1
)
GO

-- System users. The columns are the ones AccesoDB.SincronizarUsuariosClienteLocalmente copies in.
-- The login name (Usuario in the program) is the cedula.
CREATE TABLE IF NOT EXISTS localdb.USUARIOS_PV_CLIENTE_WS (
    id_cliente_ws            INT          NOT NULL,
    CodRol                   VARCHAR(10)  NOT NULL,
    cedula                   VARCHAR(30)  NOT NULL,
    nombre                   VARCHAR(100) NULL,
    apellidos                VARCHAR(150) NULL,
    email                    VARCHAR(150) NULL,
    tel1                     VARCHAR(30)  NULL,
    Password                 VARCHAR(200) NULL,
    sucursal                 VARCHAR(3)   NULL,
    nro_terminal             VARCHAR(5)   NULL,
    nom_localizacion         VARCHAR(100) NULL,
    Activo                   TINYINT(1)   NOT NULL DEFAULT 1,
    Usuariocreacion          VARCHAR(100) NULL,
    fechacreacion            DATETIME     NULL,
    Usuario                  VARCHAR(100) NULL,
    fechaupdate              DATETIME     NULL,
    nombre_impresora         VARCHAR(200) NULL,
    tamano_papel             TINYINT UNSIGNED NULL,
    cortar_papel             CHAR(1)      NULL,
    tokenResetPassword       VARCHAR(200) NULL,
    tokenResetPasswordLimit  DATETIME     NULL,
    protocolo                VARCHAR(50)  NULL,
    portname                 VARCHAR(50)  NULL,
    baudrate                 VARCHAR(50)  NULL,
    parity                   VARCHAR(50)  NULL,
    stopbits                 VARCHAR(50)  NULL,
    modo_conexion            VARCHAR(20)  NULL DEFAULT 'ESTANDAR',
    sincronizado             TINYINT(1)   NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, cedula)
)
GO

-- Cash register openings. A row with no fecha_cierre is an open register of its Usuario.
CREATE TABLE IF NOT EXISTS localdb.APERTURA_CAJA (
    id_apertura       INT           NOT NULL AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws     INT           NOT NULL,
    sucursal          VARCHAR(3)    NULL,
    nro_terminal      VARCHAR(5)    NULL,
    nom_localizacion  VARCHAR(100)  NULL,
    monto_apertura    DECIMAL(18,5) NOT NULL DEFAULT 0,
    Usuario           VARCHAR(100)  NOT NULL,
    fecha_apertura    DATETIME      NOT NULL,
    fecha_cierre      DATETIME      NULL,
    sincronizado      TINYINT(1)    NOT NULL DEFAULT 0
)
GO

-- ---------- Starting data: catalogues ----------

INSERT IGNORE INTO localdb.MONEDAS (id_moneda, nombre_moneda, simbolo) VALUES
    ('CRC', 'Colón costarricense', '₡'),
    ('USD', 'Dólar estadounidense', '$')
GO

INSERT IGNORE INTO localdb.MEDIOS_PAGOS (id_medio_pago, medio_pago) VALUES
    ('01', 'Efectivo'),
    ('02', 'Tarjeta'),
    ('03', 'Cheque'),
    ('04', 'Transferencia - depósito bancario'),
    ('05', 'Recaudado por terceros'),
    ('99', 'Otros')
GO

INSERT IGNORE INTO localdb.CONDICIONES_VENTA (id_condicion_venta, condicion_venta) VALUES
    ('01', 'Contado'),
    ('02', 'Crédito'),
    ('03', 'Consignación'),
    ('04', 'Apartado'),
    ('05', 'Arrendamiento con opción de compra'),
    ('06', 'Arrendamiento en función financiera'),
    ('07', 'Cobro a favor de un tercero'),
    ('08', 'Servicios prestados al Estado a crédito'),
    ('09', 'Pago del servicio prestado al Estado'),
    ('99', 'Otros')
GO

-- ---------- Procedures ----------

-- AccesoDB.SelectMonedas
DROP PROCEDURE IF EXISTS localdb.SELECT_MONEDAS
GO
CREATE PROCEDURE localdb.SELECT_MONEDAS()
BEGIN
    SELECT m.id_moneda, m.nombre_moneda, m.simbolo
      FROM localdb.MONEDAS m
     WHERE m.Activo = 1
     ORDER BY m.id_moneda;
END
GO

-- AccesoDB.SelectMediosPagos
DROP PROCEDURE IF EXISTS localdb.SELECT_MEDIOS_PAGOS
GO
CREATE PROCEDURE localdb.SELECT_MEDIOS_PAGOS()
BEGIN
    SELECT m.id_medio_pago, m.medio_pago
      FROM localdb.MEDIOS_PAGOS m
     WHERE m.Activo = 1
     ORDER BY m.id_medio_pago;
END
GO

-- AccesoDB.SelectCondicionVentas
DROP PROCEDURE IF EXISTS localdb.SELECT_CONDICIONES_VENTA
GO
CREATE PROCEDURE localdb.SELECT_CONDICIONES_VENTA()
BEGIN
    SELECT c.id_condicion_venta, c.condicion_venta
      FROM localdb.CONDICIONES_VENTA c
     WHERE c.Activo = 1
     ORDER BY c.id_condicion_venta;
END
GO

-- AccesoDB.SelectTipoActividades (FentabexToolsServiceLocal.SelectTiposActividades)
DROP PROCEDURE IF EXISTS localdb.SELECT_TIPO_ACTIVIDADES
GO
CREATE PROCEDURE localdb.SELECT_TIPO_ACTIVIDADES()
BEGIN
    SELECT t.id_tipo_actividad, t.descripcion_actividad
      FROM localdb.TIPO_ACTIVIDADES t
     WHERE t.Activo = 1
     ORDER BY t.descripcion_actividad;
END
GO

-- AccesoDB.SelectLocalizacionPV. The locations screen reads the first five columns by position.
DROP PROCEDURE IF EXISTS localdb.SELECT_LOCALIZACIONPV
GO
CREATE PROCEDURE localdb.SELECT_LOCALIZACIONPV(
    IN id_cliente_ws INT)
BEGIN
    SELECT l.nom_localizacion AS Codigo,
           l.Observaciones,
           CAST(l.Activo AS CHAR) AS Activo,
           l.NombreComercial,
           l.Logo,
           l.nom_localizacion AS `Localización`
      FROM localdb.LOCALIZACIONPV l
     WHERE l.id_cliente_ws = id_cliente_ws
     ORDER BY l.nom_localizacion;
END
GO

-- AccesoDB.SelectLocalizacionPVActivas and AccesoDB.SelectUbicacionesClienteWS
DROP PROCEDURE IF EXISTS localdb.SELECT_LOCALIZACIONPV_ACTIVAS
GO
CREATE PROCEDURE localdb.SELECT_LOCALIZACIONPV_ACTIVAS(
    IN id_cliente_ws INT)
BEGIN
    SELECT l.nom_localizacion AS Codigo,
           l.nom_localizacion AS `Localización`,
           l.NombreComercial,
           l.Logo
      FROM localdb.LOCALIZACIONPV l
     WHERE l.id_cliente_ws = id_cliente_ws
       AND l.Activo = 1
     ORDER BY l.nom_localizacion;
END
GO

-- AccesoDB.SelectCuentasFormasdePagoActivas
DROP PROCEDURE IF EXISTS localdb.SELECT_CUENTAS_FORMAS_DE_PAGO_ACTIVAS
GO
CREATE PROCEDURE localdb.SELECT_CUENTAS_FORMAS_DE_PAGO_ACTIVAS(
    IN id_cliente_ws INT)
BEGIN
    SELECT f.nom_formaPago AS Codigo,
           f.nom_formaPago AS `Forma de pago`,
           f.Observaciones,
           f.MedioPago AS id_medio_pago,
           m.medio_pago
      FROM localdb.CUENTAS_FORMAS_DE_PAGO f
      LEFT JOIN localdb.MEDIOS_PAGOS m ON m.id_medio_pago = f.MedioPago
     WHERE f.id_cliente_ws = id_cliente_ws
       AND f.Activo = 1
     ORDER BY f.nom_formaPago;
END
GO

-- AccesoDB.SelectActividadesCliente. With esClienteFentabex = 'S' the company's own activities
-- (the identification is not used); otherwise those of the customer identified.
DROP PROCEDURE IF EXISTS localdb.SELECT_CLIENTE_WS_ACTIVIDADES
GO
CREATE PROCEDURE localdb.SELECT_CLIENTE_WS_ACTIVIDADES(
    IN id_cliente_ws INT,
    IN id_tipo_identificacion VARCHAR(10),
    IN identificacion_cliente VARCHAR(30),
    IN esClienteFentabex CHAR(1))
BEGIN
    SELECT a.codigo AS `Código Actividad`,
           COALESCE(t.descripcion_actividad, a.codigo) AS Actividad,
           a.nom_localizacion AS `Localización`,
           a.indicador_principal AS Principal,
           a.id_cliente_actividad
      FROM localdb.CLIENTE_WS_ACTIVIDADES a
      LEFT JOIN localdb.TIPO_ACTIVIDADES t ON t.id_tipo_actividad = a.codigo
     WHERE a.id_cliente_ws = id_cliente_ws
       AND ((esClienteFentabex = 'S' AND a.EsClienteFentabex = 'S')
            OR (COALESCE(esClienteFentabex, 'N') <> 'S'
                AND a.EsClienteFentabex <> 'S'
                AND a.id_tipo_identificacion = id_tipo_identificacion
                AND a.identificacion_cliente = identificacion_cliente))
     ORDER BY a.indicador_principal DESC, a.codigo;
END
GO

-- AccesoDB.SelectRolesSistema
DROP PROCEDURE IF EXISTS localdb.SELECT_ROLES_SISTEMA
GO
CREATE PROCEDURE localdb.SELECT_ROLES_SISTEMA(
    IN id_cliente_ws INT)
BEGIN
    SELECT r.CodRol, r.Nombre_rol
      FROM localdb.ROLES_SISTEMA r
     WHERE r.id_cliente_ws = id_cliente_ws
       AND r.Activo = 1
     ORDER BY r.CodRol;
END
GO

-- AccesoDB.SelectUsuariosFiltro. The users screen reads the columns by position
-- (0, 2 to 10 and 15 to 22) and "modo conexión" by name; a busqueda equal to a login name puts
-- that user first (Utils.obtnerConfiguracionDispositivosUsuariosFentabex reads row 0).
DROP PROCEDURE IF EXISTS localdb.SELECT_USUARIOS_FILTRO
GO
CREATE PROCEDURE localdb.SELECT_USUARIOS_FILTRO(
    IN id_cliente_ws INT,
    IN busqueda VARCHAR(200))
BEGIN
    SELECT u.CodRol,
           r.Nombre_rol AS Rol,
           u.cedula,
           u.nombre,
           u.apellidos,
           u.email,
           u.tel1,
           u.sucursal,
           u.nro_terminal,
           u.nom_localizacion,
           CAST(u.Activo AS CHAR) AS Activo,
           u.cedula AS Usuario,
           u.Usuariocreacion,
           u.fechacreacion,
           u.fechaupdate,
           u.nombre_impresora,
           u.tamano_papel,
           u.cortar_papel,
           u.protocolo,
           u.portname,
           u.baudrate,
           u.parity,
           u.stopbits,
           u.modo_conexion AS `modo conexión`
      FROM localdb.USUARIOS_PV_CLIENTE_WS u
      LEFT JOIN localdb.ROLES_SISTEMA r ON r.id_cliente_ws = u.id_cliente_ws AND r.CodRol = u.CodRol
     WHERE u.id_cliente_ws = id_cliente_ws
       AND (busqueda IS NULL OR busqueda = ''
            OR u.cedula LIKE CONCAT('%', busqueda, '%')
            OR u.nombre LIKE CONCAT('%', busqueda, '%')
            OR u.apellidos LIKE CONCAT('%', busqueda, '%')
            OR u.email LIKE CONCAT('%', busqueda, '%'))
     ORDER BY (u.cedula = COALESCE(busqueda, '')) DESC, u.nombre, u.apellidos;
END
GO

-- AccesoDB.traerTerminaldisponible: the next terminal number free in branch codigo.
DROP PROCEDURE IF EXISTS localdb.SELECT_TERMINAL_DISPONIBLE
GO
CREATE PROCEDURE localdb.SELECT_TERMINAL_DISPONIBLE(
    IN id_cliente_ws INT,
    IN codigo CHAR(3))
BEGIN
    SELECT LPAD(COALESCE(MAX(CAST(u.nro_terminal AS UNSIGNED)), 0) + 1, 5, '0') AS nextnumero
      FROM localdb.USUARIOS_PV_CLIENTE_WS u
     WHERE u.id_cliente_ws = id_cliente_ws
       AND u.sucursal = codigo;
END
GO

-- AccesoDB.ProcesoUsuariosSis: adds the user or updates it (key: id_cliente_ws, cedula). An
-- empty Password keeps the one stored. The row is marked for synchronisation.
DROP PROCEDURE IF EXISTS localdb.PROCESO_USUARIOS
GO
CREATE PROCEDURE localdb.PROCESO_USUARIOS(
    IN id_cliente_ws INT,
    IN CodRol VARCHAR(10),
    IN cedula VARCHAR(30),
    IN nombre VARCHAR(100),
    IN apellidos VARCHAR(150),
    IN email VARCHAR(150),
    IN tel1 VARCHAR(30),
    IN Password VARCHAR(200),
    IN sucursal VARCHAR(3),
    IN nro_terminal VARCHAR(5),
    IN nom_localizacion VARCHAR(100),
    IN nombre_impresora VARCHAR(200),
    IN tipo_papel TINYINT UNSIGNED,
    IN corta_papel CHAR(1),
    IN protocolo VARCHAR(50),
    IN portname VARCHAR(50),
    IN baudrate VARCHAR(50),
    IN parity VARCHAR(50),
    IN stopbits VARCHAR(50),
    IN Activo VARCHAR(5),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_fecha DATETIME;
    DECLARE v_activo TINYINT;

    IF cedula IS NULL OR TRIM(cedula) = '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_USUARIOS: falta la cedula del usuario';
    END IF;
    IF CodRol IS NULL OR TRIM(CodRol) = '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_USUARIOS: falta el rol del usuario';
    END IF;

    SET v_fecha = localdb.FECHA_ZONA(ZonaHoraria);
    SET v_activo = CASE WHEN Activo IN ('1', 'S', 'true') THEN 1 ELSE 0 END;

    IF EXISTS (SELECT 1 FROM localdb.USUARIOS_PV_CLIENTE_WS u
                WHERE u.id_cliente_ws = id_cliente_ws AND u.cedula = cedula) THEN
        UPDATE localdb.USUARIOS_PV_CLIENTE_WS u
           SET u.CodRol = CodRol,
               u.nombre = nombre,
               u.apellidos = apellidos,
               u.email = email,
               u.tel1 = tel1,
               u.Password = CASE WHEN Password IS NULL OR Password = '' THEN u.Password ELSE Password END,
               u.sucursal = sucursal,
               u.nro_terminal = nro_terminal,
               u.nom_localizacion = nom_localizacion,
               u.nombre_impresora = nombre_impresora,
               u.tamano_papel = tipo_papel,
               u.cortar_papel = corta_papel,
               u.protocolo = protocolo,
               u.portname = portname,
               u.baudrate = baudrate,
               u.parity = parity,
               u.stopbits = stopbits,
               u.Activo = v_activo,
               u.Usuario = Usuario,
               u.fechaupdate = v_fecha,
               u.sincronizado = 0
         WHERE u.id_cliente_ws = id_cliente_ws
           AND u.cedula = cedula;
    ELSE
        INSERT INTO localdb.USUARIOS_PV_CLIENTE_WS
            (id_cliente_ws, CodRol, cedula, nombre, apellidos, email, tel1, Password,
             sucursal, nro_terminal, nom_localizacion, Activo,
             Usuariocreacion, fechacreacion, Usuario, fechaupdate,
             nombre_impresora, tamano_papel, cortar_papel,
             protocolo, portname, baudrate, parity, stopbits, sincronizado)
        VALUES
            (id_cliente_ws, CodRol, cedula, nombre, apellidos, email, tel1, Password,
             sucursal, nro_terminal, nom_localizacion, v_activo,
             Usuario, v_fecha, Usuario, v_fecha,
             nombre_impresora, tipo_papel, corta_papel,
             protocolo, portname, baudrate, parity, stopbits, 0);
    END IF;
END
GO

-- AccesoDB.ValidarCajaUsuario: respuestacaja is 'CERRADA' (no open register), 'ABIERTA' (opened
-- today) or 'CIERRE DIARIO' (opened on an earlier day and not closed yet).
DROP PROCEDURE IF EXISTS localdb.SELECT_VALIDAR_CAJA_ABIERTA
GO
CREATE PROCEDURE localdb.SELECT_VALIDAR_CAJA_ABIERTA(
    IN id_cliente_ws INT,
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_apertura DATETIME DEFAULT NULL;

    SELECT MIN(c.fecha_apertura) INTO v_apertura
      FROM localdb.APERTURA_CAJA c
     WHERE c.id_cliente_ws = id_cliente_ws
       AND c.Usuario = Usuario
       AND c.fecha_cierre IS NULL;

    SELECT CASE
               WHEN v_apertura IS NULL THEN 'CERRADA'
               WHEN DATE(v_apertura) < DATE(localdb.FECHA_ZONA(ZonaHoraria)) THEN 'CIERRE DIARIO'
               ELSE 'ABIERTA'
           END AS respuestacaja;
END
GO

-- == Section: A23 local customers (frmVerClientesESlocal, frmVerClienteslocales, customer search) ==
-- One row per customer in FACTURACION_CLIENTES, with its main phone, address and e-mail in the
-- same row: the shape synchronisation copies down from the server (AccesoDB.SincronizarClientes-
-- FacturacionLocalmente) and sends up (SincronizacionLocalHelper.SincronizarClientes). A customer
-- created or changed here has sincronizado = 0 until the server accepts it.

-- ---------- Tables ----------

CREATE TABLE IF NOT EXISTS localdb.TIPOS_IDENTIFICACION (
    id_tipo_identificacion  VARCHAR(2)   NOT NULL PRIMARY KEY,
    tipo_identificacion     VARCHAR(100) NOT NULL
)
GO

CREATE TABLE IF NOT EXISTS localdb.TIPOS_TELEFONO (
    id_tipo_telefono           INT          NOT NULL PRIMARY KEY,
    descripcion_tipo_telefono  VARCHAR(100) NOT NULL
)
GO

CREATE TABLE IF NOT EXISTS localdb.PAISES (
    id_pais      VARCHAR(5)   NOT NULL PRIMARY KEY,
    nombre_pais  VARCHAR(100) NOT NULL
)
GO

-- Hacienda's territorial division: province, canton, district, neighbourhood.
CREATE TABLE IF NOT EXISTS localdb.PROVINCIAS (
    id_provincia      INT          NOT NULL PRIMARY KEY,
    nombre_provincia  VARCHAR(100) NOT NULL
)
GO

CREATE TABLE IF NOT EXISTS localdb.CANTONES (
    id_provincia   INT          NOT NULL,
    id_canton      INT          NOT NULL,
    nombre_canton  VARCHAR(100) NOT NULL,
    PRIMARY KEY (id_provincia, id_canton)
)
GO

CREATE TABLE IF NOT EXISTS localdb.DISTRITOS (
    id_provincia     INT          NOT NULL,
    id_canton        INT          NOT NULL,
    id_distrito      INT          NOT NULL,
    nombre_distrito  VARCHAR(100) NOT NULL,
    PRIMARY KEY (id_provincia, id_canton, id_distrito)
)
GO

CREATE TABLE IF NOT EXISTS localdb.BARRIOS (
    id_provincia   INT          NOT NULL,
    id_canton      INT          NOT NULL,
    id_distrito    INT          NOT NULL,
    id_barrio      INT          NOT NULL,
    nombre_barrio  VARCHAR(100) NOT NULL,
    PRIMARY KEY (id_provincia, id_canton, id_distrito, id_barrio)
)
GO

-- id_cliente_fentabex is the company account (id_cliente_ws) the customer belongs to.
CREATE TABLE IF NOT EXISTS localdb.FACTURACION_CLIENTES (
    id_cliente_fentabex      INT           NOT NULL,
    nombre                   VARCHAR(100)  NOT NULL,
    apellidos                VARCHAR(150)  NULL,
    nombre_empresa           VARCHAR(200)  NULL,
    id_tipo_identificacion   VARCHAR(2)    NOT NULL,
    identificacion_cliente   VARCHAR(30)   NOT NULL,
    descuento                DECIMAL(18,5) NOT NULL DEFAULT 0,
    Activo                   TINYINT(1)    NOT NULL DEFAULT 1,
    precio_venta_default     VARCHAR(1)    NOT NULL DEFAULT '1',
    id_tipo_telefono         INT           NULL,
    id_pais_telefono         VARCHAR(5)    NULL,
    telefono                 BIGINT        NULL,
    id_provincia             VARCHAR(5)    NULL,
    id_canton                VARCHAR(5)    NULL,
    id_distrito              VARCHAR(5)    NULL,
    id_barrio                VARCHAR(5)    NULL,
    sennas                   VARCHAR(500)  NULL,
    correo                   VARCHAR(200)  NULL,
    correos_copia            VARCHAR(1000) NULL,
    limite_credito           DECIMAL(18,5) NULL DEFAULT 0,
    credito_cliente_activo   TINYINT(1)    NULL DEFAULT 0,
    monto_utilizado_credito  DECIMAL(18,5) NULL DEFAULT 0,
    Usuariocreacion          VARCHAR(100)  NULL,
    fechacreacion            DATETIME      NULL,
    usuario                  VARCHAR(100)  NULL,
    fechaupdate              DATETIME      NULL,
    sincronizado             TINYINT(1)    NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_fentabex, id_tipo_identificacion, identificacion_cliente)
)
GO

-- ---------- Starting data: Hacienda's catalogues (the part the local screens offer) ----------

INSERT IGNORE INTO localdb.TIPOS_IDENTIFICACION (id_tipo_identificacion, tipo_identificacion) VALUES
    ('01', 'Cédula Física'),
    ('02', 'Cédula Jurídica'),
    ('03', 'DIMEX'),
    ('04', 'NITE')
GO

INSERT IGNORE INTO localdb.TIPOS_TELEFONO (id_tipo_telefono, descripcion_tipo_telefono) VALUES
    (1, 'Teléfono'),
    (2, 'Fax'),
    (3, 'Celular')
GO

INSERT IGNORE INTO localdb.PAISES (id_pais, nombre_pais) VALUES
    ('506', 'Costa Rica'),
    ('505', 'Nicaragua'),
    ('507', 'Panamá'),
    ('1', 'Estados Unidos')
GO

INSERT IGNORE INTO localdb.PROVINCIAS (id_provincia, nombre_provincia) VALUES
    (1, 'San José'), (2, 'Alajuela'), (3, 'Cartago'), (4, 'Heredia'),
    (5, 'Guanacaste'), (6, 'Puntarenas'), (7, 'Limón')
GO

INSERT IGNORE INTO localdb.CANTONES (id_provincia, id_canton, nombre_canton) VALUES
    (1, 1, 'San José'), (1, 2, 'Escazú'), (1, 3, 'Desamparados'),
    (2, 1, 'Alajuela'), (3, 1, 'Cartago'), (4, 1, 'Heredia'),
    (5, 1, 'Liberia'), (6, 1, 'Puntarenas'), (7, 1, 'Limón')
GO

INSERT IGNORE INTO localdb.DISTRITOS (id_provincia, id_canton, id_distrito, nombre_distrito) VALUES
    (1, 1, 1, 'Carmen'), (1, 1, 2, 'Merced'), (1, 1, 3, 'Hospital'), (1, 1, 4, 'Catedral'),
    (1, 2, 1, 'Escazú'), (1, 2, 2, 'San Antonio'), (1, 2, 3, 'San Rafael'),
    (1, 3, 1, 'Desamparados'), (2, 1, 1, 'Alajuela'), (3, 1, 1, 'Oriental'),
    (4, 1, 1, 'Heredia'), (5, 1, 1, 'Liberia'), (6, 1, 1, 'Puntarenas'), (7, 1, 1, 'Limón')
GO

INSERT IGNORE INTO localdb.BARRIOS (id_provincia, id_canton, id_distrito, id_barrio, nombre_barrio) VALUES
    (1, 1, 1, 1, 'Amón'), (1, 1, 1, 2, 'Aranjuez'), (1, 1, 1, 3, 'Otoya'),
    (1, 1, 2, 1, 'Paso de la Vaca'), (1, 1, 3, 1, 'Sabana'), (1, 1, 4, 1, 'Los Yoses'),
    (1, 2, 1, 1, 'Centro'), (1, 2, 2, 1, 'Centro'), (1, 2, 3, 1, 'Centro'),
    (1, 3, 1, 1, 'Centro'), (2, 1, 1, 1, 'Centro'), (3, 1, 1, 1, 'Centro'),
    (4, 1, 1, 1, 'Centro'), (5, 1, 1, 1, 'Centro'), (6, 1, 1, 1, 'Centro'), (7, 1, 1, 1, 'Centro')
GO

-- ---------- Procedures ----------

-- AccesoDB.SelectTipoIdentificacion
DROP PROCEDURE IF EXISTS localdb.SELECT_TIPOS_IDENTIFICACION
GO
CREATE PROCEDURE localdb.SELECT_TIPOS_IDENTIFICACION()
BEGIN
    SELECT t.id_tipo_identificacion, t.tipo_identificacion
      FROM localdb.TIPOS_IDENTIFICACION t
     ORDER BY t.id_tipo_identificacion;
END
GO

-- AccesoDB.SelectTiposTelefono
DROP PROCEDURE IF EXISTS localdb.SELECT_TIPOS_TELEFONO
GO
CREATE PROCEDURE localdb.SELECT_TIPOS_TELEFONO()
BEGIN
    SELECT t.id_tipo_telefono, t.descripcion_tipo_telefono
      FROM localdb.TIPOS_TELEFONO t
     ORDER BY t.id_tipo_telefono;
END
GO

-- AccesoDB.SelectPaises
DROP PROCEDURE IF EXISTS localdb.SELECT_PAISES
GO
CREATE PROCEDURE localdb.SELECT_PAISES()
BEGIN
    SELECT p.id_pais, p.nombre_pais
      FROM localdb.PAISES p
     ORDER BY p.id_pais = '506' DESC, p.nombre_pais;
END
GO

-- AccesoDB.SelectProvincias, SelectCantones, SelectDistritos, SelectBarrios
DROP PROCEDURE IF EXISTS localdb.SELECT_PROVINCIAS
GO
CREATE PROCEDURE localdb.SELECT_PROVINCIAS()
BEGIN
    SELECT p.id_provincia, p.nombre_provincia
      FROM localdb.PROVINCIAS p
     ORDER BY p.id_provincia;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_CANTONES
GO
CREATE PROCEDURE localdb.SELECT_CANTONES(
    IN id_provincia INT)
BEGIN
    SELECT c.id_canton, c.nombre_canton
      FROM localdb.CANTONES c
     WHERE c.id_provincia = id_provincia
     ORDER BY c.id_canton;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_DISTRITOS
GO
CREATE PROCEDURE localdb.SELECT_DISTRITOS(
    IN id_provincia INT,
    IN id_canton INT)
BEGIN
    SELECT d.id_distrito, d.nombre_distrito
      FROM localdb.DISTRITOS d
     WHERE d.id_provincia = id_provincia
       AND d.id_canton = id_canton
     ORDER BY d.id_distrito;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_BARRIOS
GO
CREATE PROCEDURE localdb.SELECT_BARRIOS(
    IN id_provincia INT,
    IN id_canton INT,
    IN id_distrito INT)
BEGIN
    SELECT b.id_barrio, b.nombre_barrio
      FROM localdb.BARRIOS b
     WHERE b.id_provincia = id_provincia
       AND b.id_canton = id_canton
       AND b.id_distrito = id_distrito
     ORDER BY b.id_barrio;
END
GO

-- The customer list (AccesoDB.SelectClientesdeClientesWS and its filter). The screens read the
-- columns by position: 0 nombre, 1 apellidos, 2 nombre comercial, 3 identificación, 4 tipo,
-- 6 descuento, 7 activo ('1'/'0'), 13 correos copia, 14 limite_credito, 15 crédito activo,
-- 16 "Monto Utilizado", 17 correo validado; and by name: correo, limite_credito,
-- "Monto Utilizado", "Crédito Cliente Activo", "Precio Venta Default", id_tienda_virtual,
-- nom_localizacion_virtual (no virtual store offline: 0 and '').
DROP PROCEDURE IF EXISTS localdb.SELECT_CLIENTES_DE_CLIENTESWS_FILTRO
GO
CREATE PROCEDURE localdb.SELECT_CLIENTES_DE_CLIENTESWS_FILTRO(
    IN id_cliente_ws INT,
    IN busqueda VARCHAR(200),
    IN id_clienteC INT)
BEGIN
    SELECT c.nombre AS Nombre,
           c.apellidos AS Apellidos,
           c.nombre_empresa AS `Nombre Comercial`,
           c.identificacion_cliente AS `Identificación`,
           c.id_tipo_identificacion AS `Tipo Identificación`,
           t.tipo_identificacion AS `Descripción Tipo`,
           c.descuento AS `Descuento Fijo`,
           CAST(c.Activo AS CHAR) AS Activo,
           c.telefono AS `Teléfono`,
           c.sennas AS `Dirección`,
           CASE WHEN c.sincronizado = 1 THEN 'SI' ELSE 'NO' END AS Sincronizado,
           c.fechacreacion AS `Fecha Creación`,
           c.fechaupdate AS `Fecha Actualización`,
           c.correos_copia AS `Correos Copia`,
           c.limite_credito,
           CAST(COALESCE(c.credito_cliente_activo, 0) AS CHAR) AS `Crédito Cliente Activo`,
           COALESCE(c.monto_utilizado_credito, 0) AS `Monto Utilizado`,
           CAST(0 AS CHAR) AS `Correo Validado`,
           c.correo,
           c.precio_venta_default AS `Precio Venta Default`,
           0 AS id_tienda_virtual,
           '' AS nom_localizacion_virtual
      FROM localdb.FACTURACION_CLIENTES c
      LEFT JOIN localdb.TIPOS_IDENTIFICACION t ON t.id_tipo_identificacion = c.id_tipo_identificacion
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND (busqueda IS NULL OR busqueda = ''
            OR c.identificacion_cliente LIKE CONCAT('%', busqueda, '%')
            OR CONCAT_WS(' ', c.nombre, c.apellidos) LIKE CONCAT('%', busqueda, '%')
            OR c.nombre_empresa LIKE CONCAT('%', busqueda, '%')
            OR c.correo LIKE CONCAT('%', busqueda, '%'))
     ORDER BY c.identificacion_cliente = COALESCE(busqueda, '') DESC, c.nombre, c.apellidos;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_CLIENTES_DE_CLIENTESWS
GO
CREATE PROCEDURE localdb.SELECT_CLIENTES_DE_CLIENTESWS(
    IN id_cliente_ws INT)
BEGIN
    CALL localdb.SELECT_CLIENTES_DE_CLIENTESWS_FILTRO(id_cliente_ws, '', NULL);
END
GO

-- AccesoDB.ProcesoClientesCPV: adds the customer or updates it (key: company, type, number).
DROP PROCEDURE IF EXISTS localdb.PROCESO_FACTURACION_CLIENTES
GO
CREATE PROCEDURE localdb.PROCESO_FACTURACION_CLIENTES(
    IN id_cliente_ws INT,
    IN nombre VARCHAR(100),
    IN apellidos VARCHAR(150),
    IN nombre_empresa VARCHAR(200),
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN Activo VARCHAR(5),
    IN descuentonew DECIMAL(18,5),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100),
    IN CorreosCopia VARCHAR(1000),
    IN LimiteCredito DECIMAL(18,5),
    IN CreditoActivo TINYINT,
    IN precioVentaDefault VARCHAR(1))
BEGIN
    DECLARE v_fecha DATETIME;
    DECLARE v_activo TINYINT;

    IF identificacion_cliente IS NULL OR TRIM(identificacion_cliente) = '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_FACTURACION_CLIENTES: falta la identificación del cliente';
    END IF;
    IF nombre IS NULL OR TRIM(nombre) = '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_FACTURACION_CLIENTES: falta el nombre del cliente';
    END IF;

    SET v_fecha = localdb.FECHA_ZONA(ZonaHoraria);
    SET v_activo = CASE WHEN Activo IN ('1', 'S', 'true', 'True') THEN 1 ELSE 0 END;

    INSERT INTO localdb.FACTURACION_CLIENTES
        (id_cliente_fentabex, nombre, apellidos, nombre_empresa, id_tipo_identificacion,
         identificacion_cliente, descuento, Activo, precio_venta_default, correos_copia,
         limite_credito, credito_cliente_activo, monto_utilizado_credito,
         Usuariocreacion, fechacreacion, usuario, fechaupdate, sincronizado)
    VALUES
        (id_cliente_ws, nombre, apellidos, nombre_empresa, id_tipo_identificacion,
         TRIM(identificacion_cliente), COALESCE(descuentonew, 0), v_activo, COALESCE(precioVentaDefault, '1'), CorreosCopia,
         COALESCE(LimiteCredito, 0), COALESCE(CreditoActivo, 0), 0,
         Usuario, v_fecha, Usuario, v_fecha, 0)
    ON DUPLICATE KEY UPDATE
         nombre = VALUES(nombre),
         apellidos = VALUES(apellidos),
         nombre_empresa = VALUES(nombre_empresa),
         descuento = VALUES(descuento),
         Activo = VALUES(Activo),
         precio_venta_default = VALUES(precio_venta_default),
         correos_copia = VALUES(correos_copia),
         limite_credito = VALUES(limite_credito),
         credito_cliente_activo = VALUES(credito_cliente_activo),
         usuario = VALUES(usuario),
         fechaupdate = VALUES(fechaupdate),
         sincronizado = 0;
END
GO

-- AccesoDB.ProcesoCorreos, Procesotelefonos, Procesodirecciones: the customer keeps one of each
-- (the one synchronisation carries), so the new one replaces it. Only customers
-- (EsClienteFentabex 'N') are kept offline.
DROP PROCEDURE IF EXISTS localdb.PROCESO_CORREOS
GO
CREATE PROCEDURE localdb.PROCESO_CORREOS(
    IN id_cliente_ws INT,
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN correo VARCHAR(200),
    IN ind_principal VARCHAR(5),
    IN EsClienteFentabex VARCHAR(1),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    IF correo IS NULL OR correo NOT LIKE '%_@_%._%' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_CORREOS: correo inválido';
    END IF;
    UPDATE localdb.FACTURACION_CLIENTES c
       SET c.correo = TRIM(correo),
           c.usuario = Usuario,
           c.fechaupdate = localdb.FECHA_ZONA(ZonaHoraria),
           c.sincronizado = 0
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.id_tipo_identificacion = id_tipo_identificacion
       AND c.identificacion_cliente = identificacion_cliente;
    IF ROW_COUNT() = 0 THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_CORREOS: el cliente no existe';
    END IF;
END
GO

DROP PROCEDURE IF EXISTS localdb.PROCESO_TELEFONOS
GO
CREATE PROCEDURE localdb.PROCESO_TELEFONOS(
    IN id_cliente_ws INT,
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN id_tipo_telefono INT,
    IN id_pais VARCHAR(5),
    IN telefono BIGINT,
    IN indicador_principal VARCHAR(5),
    IN EsClienteFentabex VARCHAR(1),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    IF telefono IS NULL OR telefono <= 0 THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_TELEFONOS: teléfono inválido';
    END IF;
    UPDATE localdb.FACTURACION_CLIENTES c
       SET c.id_tipo_telefono = id_tipo_telefono,
           c.id_pais_telefono = id_pais,
           c.telefono = telefono,
           c.usuario = Usuario,
           c.fechaupdate = localdb.FECHA_ZONA(ZonaHoraria),
           c.sincronizado = 0
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.id_tipo_identificacion = id_tipo_identificacion
       AND c.identificacion_cliente = identificacion_cliente;
    IF ROW_COUNT() = 0 THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_TELEFONOS: el cliente no existe';
    END IF;
END
GO

DROP PROCEDURE IF EXISTS localdb.PROCESO_DIRECCIONES
GO
CREATE PROCEDURE localdb.PROCESO_DIRECCIONES(
    IN id_cliente_ws INT,
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN id_provincia VARCHAR(5),
    IN id_canton VARCHAR(5),
    IN id_distrito VARCHAR(5),
    IN id_barrio VARCHAR(5),
    IN sennas VARCHAR(500),
    IN indicador_principal VARCHAR(5),
    IN EsClienteFentabex VARCHAR(1),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM localdb.BARRIOS b
                    WHERE b.id_provincia = id_provincia AND b.id_canton = id_canton
                      AND b.id_distrito = id_distrito AND b.id_barrio = id_barrio) THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_DIRECCIONES: la ubicación no existe';
    END IF;
    UPDATE localdb.FACTURACION_CLIENTES c
       SET c.id_provincia = id_provincia,
           c.id_canton = id_canton,
           c.id_distrito = id_distrito,
           c.id_barrio = id_barrio,
           c.sennas = sennas,
           c.usuario = Usuario,
           c.fechaupdate = localdb.FECHA_ZONA(ZonaHoraria),
           c.sincronizado = 0
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.id_tipo_identificacion = id_tipo_identificacion
       AND c.identificacion_cliente = identificacion_cliente;
    IF ROW_COUNT() = 0 THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_DIRECCIONES: el cliente no existe';
    END IF;
END
GO

-- AccesoDB.SelectCorreosClientes: 0 correo, 1 principal.
DROP PROCEDURE IF EXISTS localdb.SELECT_CORREOS_CLIENTES
GO
CREATE PROCEDURE localdb.SELECT_CORREOS_CLIENTES(
    IN id_cliente_ws INT,
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN esClienteFentabex CHAR(1))
BEGIN
    SELECT c.correo AS Correo, 1 AS Principal
      FROM localdb.FACTURACION_CLIENTES c
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.id_tipo_identificacion = id_tipo_identificacion
       AND c.identificacion_cliente = identificacion_cliente
       AND COALESCE(c.correo, '') <> '';
END
GO

-- AccesoDB.SelecttelefonosClientes: 0 tipo, 1 país, 2 número, 3 principal, then the names.
DROP PROCEDURE IF EXISTS localdb.SELECT_TELEFONOS_CLIENTES
GO
CREATE PROCEDURE localdb.SELECT_TELEFONOS_CLIENTES(
    IN id_cliente_ws INT,
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN esClienteFentabex CHAR(1))
BEGIN
    SELECT c.id_tipo_telefono, c.id_pais_telefono AS id_pais, c.telefono AS `Teléfono`, 1 AS Principal,
           t.descripcion_tipo_telefono AS Tipo, p.nombre_pais AS `País`
      FROM localdb.FACTURACION_CLIENTES c
      LEFT JOIN localdb.TIPOS_TELEFONO t ON t.id_tipo_telefono = c.id_tipo_telefono
      LEFT JOIN localdb.PAISES p ON p.id_pais = c.id_pais_telefono
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.id_tipo_identificacion = id_tipo_identificacion
       AND c.identificacion_cliente = identificacion_cliente
       AND c.telefono IS NOT NULL;
END
GO

-- AccesoDB.SelectDireccionesClientes: ids and names of province, canton, district and barrio
-- (0 to 7), 8 señas, 9 principal.
DROP PROCEDURE IF EXISTS localdb.SELECT_DIRECCIONES_CLIENTES
GO
CREATE PROCEDURE localdb.SELECT_DIRECCIONES_CLIENTES(
    IN id_cliente_ws INT,
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN esClienteFentabex CHAR(1))
BEGIN
    SELECT c.id_provincia, p.nombre_provincia AS Provincia,
           c.id_canton, ca.nombre_canton AS `Cantón`,
           c.id_distrito, d.nombre_distrito AS Distrito,
           c.id_barrio, b.nombre_barrio AS Barrio,
           c.sennas AS `Señas`, 1 AS Principal
      FROM localdb.FACTURACION_CLIENTES c
      LEFT JOIN localdb.PROVINCIAS p ON p.id_provincia = c.id_provincia
      LEFT JOIN localdb.CANTONES ca ON ca.id_provincia = c.id_provincia AND ca.id_canton = c.id_canton
      LEFT JOIN localdb.DISTRITOS d ON d.id_provincia = c.id_provincia AND d.id_canton = c.id_canton
                                   AND d.id_distrito = c.id_distrito
      LEFT JOIN localdb.BARRIOS b ON b.id_provincia = c.id_provincia AND b.id_canton = c.id_canton
                                 AND b.id_distrito = c.id_distrito AND b.id_barrio = c.id_barrio
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.id_tipo_identificacion = id_tipo_identificacion
       AND c.identificacion_cliente = identificacion_cliente
       AND COALESCE(c.id_provincia, '') <> '';
END
GO

-- AccesoDB.ActualizarClienteSincronizado: the server accepted the customer.
DROP PROCEDURE IF EXISTS localdb.ACTUALIZAR_FACTURACION_CLIENTES_SINCRONIZADA
GO
CREATE PROCEDURE localdb.ACTUALIZAR_FACTURACION_CLIENTES_SINCRONIZADA(
    IN id_cliente_ws INT,
    IN identificacion_cliente VARCHAR(30),
    IN id_tipo_identificacion VARCHAR(2))
BEGIN
    UPDATE localdb.FACTURACION_CLIENTES c
       SET c.sincronizado = 1
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.identificacion_cliente = identificacion_cliente
       AND c.id_tipo_identificacion = id_tipo_identificacion;
END
GO

-- AccesoDB.EliminarDatosClientesFacturacionSincronizados: clears the synchronised customers
-- before the server's list is copied in; those still waiting to be sent stay.
DROP PROCEDURE IF EXISTS localdb.ELIMINAR_DATOS_CLIENTES_FACTURACION_SINCRONIZADOS
GO
CREATE PROCEDURE localdb.ELIMINAR_DATOS_CLIENTES_FACTURACION_SINCRONIZADOS(
    IN id_cliente_ws INT)
BEGIN
    DELETE c FROM localdb.FACTURACION_CLIENTES c
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.sincronizado = 1;
END
GO

-- AccesoDB.EliminarDatosUsuariosClienteSincronizados: same for the users (only downloaded).
DROP PROCEDURE IF EXISTS localdb.ELIMINAR_DATOS_USUARIOS_CLIENTE_SINCRONIZADOS
GO
CREATE PROCEDURE localdb.ELIMINAR_DATOS_USUARIOS_CLIENTE_SINCRONIZADOS(
    IN id_cliente_ws INT)
BEGIN
    DELETE u FROM localdb.USUARIOS_PV_CLIENTE_WS u
     WHERE u.id_cliente_ws = id_cliente_ws
       AND u.sincronizado = 1;
END
GO

-- == Section: A23 local products (frmVerProductosESlocal, frmInventariolocal) ==
-- PRODUCTOSPV holds one row per product and location, with its taxes in IMPUESTOS_PRODUCTOS and
-- its discounts in DESCUENTOS_PRODUCTOS (both per product): the shape synchronisation copies down
-- from the server. A product changed here has sincronizado = 0 until the server accepts it.

-- ---------- Tables ----------

-- Hacienda's taxes (codigo) with their default rate.
CREATE TABLE IF NOT EXISTS localdb.IMPUESTOS (
    codigo          VARCHAR(2)    NOT NULL PRIMARY KEY,
    ImpuestoNombre  VARCHAR(150)  NOT NULL,
    tarifa          DECIMAL(9,4)  NOT NULL DEFAULT 0
)
GO

-- Hacienda's VAT rates (CodigoTarifa of a product's tax 01, 07 or 08).
CREATE TABLE IF NOT EXISTS localdb.TARIFAS_IVA (
    codigo       VARCHAR(2)    NOT NULL PRIMARY KEY,
    descripcion  VARCHAR(150)  NOT NULL,
    tarifa       DECIMAL(9,4)  NOT NULL
)
GO

CREATE TABLE IF NOT EXISTS localdb.UNIDADES_MEDIDA (
    id_unidad_medida           INT          NOT NULL PRIMARY KEY,
    descripcion_unidad_medida  VARCHAR(100) NOT NULL
)
GO

CREATE TABLE IF NOT EXISTS localdb.CODIGOS_PRODUCTOS_SERVICIOS (
    id_tipo_codigo           VARCHAR(2)   NOT NULL PRIMARY KEY,
    descripcion_tipo_codigo  VARCHAR(150) NOT NULL
)
GO

-- The company's categories, suppliers and internal units, as far as the local products name them
-- (the names come with the server's lists kept in memory).
CREATE TABLE IF NOT EXISTS localdb.CATEGORIAS (
    id_cliente_ws  INT          NOT NULL,
    codigo         VARCHAR(50)  NOT NULL,
    categoria      VARCHAR(150) NOT NULL,
    Activo         TINYINT(1)   NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, codigo)
)
GO

CREATE TABLE IF NOT EXISTS localdb.PROVEEDORES (
    id_cliente_ws  INT          NOT NULL,
    cod_proveedor  VARCHAR(50)  NOT NULL,
    proveedor      VARCHAR(150) NOT NULL,
    Activo         TINYINT(1)   NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, cod_proveedor)
)
GO

CREATE TABLE IF NOT EXISTS localdb.UNIDADES_MEDIDA_INTERNAS (
    id_cliente_ws    INT          NOT NULL,
    codigo           VARCHAR(50)  NOT NULL,
    nom_unidadmedida VARCHAR(150) NOT NULL,
    Activo           TINYINT(1)   NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, codigo)
)
GO

CREATE TABLE IF NOT EXISTS localdb.PRODUCTOSPV (
    id_cliente_ws               INT           NOT NULL,
    codigo_producto             VARCHAR(50)   NOT NULL,
    nom_producto                VARCHAR(200)  NOT NULL,
    id_tipo_codigo              VARCHAR(2)    NULL,
    cod_proveedor               VARCHAR(50)   NULL,
    tipo_producto               VARCHAR(20)   NULL,
    codigoCategorias            VARCHAR(50)   NULL,
    nom_localizacion            VARCHAR(100)  NOT NULL,
    id_unidad_medida            INT           NULL,
    unidadPV                    VARCHAR(50)   NULL,
    tamano                      VARCHAR(50)   NULL,
    existencia_actual           DECIMAL(18,5) NOT NULL DEFAULT 0,
    existencia_min              DECIMAL(18,5) NOT NULL DEFAULT 0,
    unidades_reponer            DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_compra               DECIMAL(18,5) NOT NULL DEFAULT 0,
    utilidad_porcentual         DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_venta                DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_venta2               DECIMAL(18,5) NULL DEFAULT 0,
    precio_venta3               DECIMAL(18,5) NULL DEFAULT 0,
    actualizar_precioconcompra  VARCHAR(1)    NULL DEFAULT '0',
    Observaciones               VARCHAR(1000) NULL,
    Activo                      VARCHAR(1)    NOT NULL DEFAULT '1',
    Compuesto                   VARCHAR(1)    NULL DEFAULT '0',
    codigo_cabys                VARCHAR(20)   NOT NULL DEFAULT '',
    Usuariocreacion             VARCHAR(100)  NULL,
    fechacreacion               DATETIME      NULL,
    Usuario                     VARCHAR(100)  NULL,
    fechaupdate                 DATETIME      NULL,
    sincronizado                TINYINT(1)    NOT NULL DEFAULT 1,
    nuevo                       TINYINT(1)    NOT NULL DEFAULT 0,
    PRIMARY KEY (id_cliente_ws, codigo_producto, nom_localizacion)
)
GO

CREATE TABLE IF NOT EXISTS localdb.IMPUESTOS_PRODUCTOS (
    id_cliente_ws    INT          NOT NULL,
    codigo_producto  VARCHAR(50)  NOT NULL,
    id_impuesto      VARCHAR(2)   NOT NULL,
    Activo           VARCHAR(1)   NOT NULL DEFAULT '1',
    CodigoTarifa     VARCHAR(2)   NULL,
    Usuariocreacion  VARCHAR(100) NULL,
    fechacreacion    DATETIME     NULL,
    Usuario          VARCHAR(100) NULL,
    fechaupdate      DATETIME     NULL,
    sincronizado     TINYINT(1)   NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, codigo_producto, id_impuesto)
)
GO

CREATE TABLE IF NOT EXISTS localdb.DESCUENTOS_PRODUCTOS (
    id_cliente_ws    INT           NOT NULL,
    codigo_producto  VARCHAR(50)   NOT NULL,
    id_descuento     VARCHAR(100)  NOT NULL,
    tarifadescuento  DECIMAL(9,4)  NOT NULL DEFAULT 0,
    Activo           VARCHAR(1)    NOT NULL DEFAULT '1',
    Usuariocreacion  VARCHAR(100)  NULL,
    fechacreacion    DATETIME      NULL,
    Usuario          VARCHAR(100)  NULL,
    fechaupdate      DATETIME      NULL,
    sincronizado     TINYINT(1)    NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, codigo_producto, id_descuento)
)
GO

-- Price changes made here (PROCESO_PRODUCTOSPV).
CREATE TABLE IF NOT EXISTS localdb.HIST_CAMBIOS_PRECIO (
    id                     INT           NOT NULL AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws          INT           NOT NULL,
    codigo_producto        VARCHAR(50)   NOT NULL,
    nom_localizacion       VARCHAR(100)  NOT NULL,
    precio_compra_anterior DECIMAL(18,5) NOT NULL,
    precio_compra          DECIMAL(18,5) NOT NULL,
    precio_venta_anterior  DECIMAL(18,5) NOT NULL,
    precio_venta           DECIMAL(18,5) NOT NULL,
    Usuario                VARCHAR(100)  NULL,
    fecha                  DATETIME      NOT NULL
)
GO

-- ---------- Starting data: Hacienda's catalogues ----------

INSERT IGNORE INTO localdb.IMPUESTOS (codigo, ImpuestoNombre, tarifa) VALUES
    ('01', 'Impuesto al Valor Agregado', 13),
    ('02', 'Impuesto Selectivo de Consumo', 0),
    ('03', 'Impuesto Único a los Combustibles', 0),
    ('04', 'Impuesto específico de Bebidas Alcohólicas', 0),
    ('05', 'Impuesto Específico sobre las bebidas envasadas sin contenido alcohólico y jabones de tocador', 0),
    ('06', 'Impuesto a los Productos de Tabaco', 0),
    ('07', 'IVA (cálculo especial)', 13),
    ('08', 'IVA Régimen de Bienes Usados (Factor)', 13),
    ('12', 'Impuesto Específico al Cemento', 0),
    ('99', 'Otros', 0)
GO

INSERT IGNORE INTO localdb.TARIFAS_IVA (codigo, descripcion, tarifa) VALUES
    ('01', 'Tarifa 0% (Exento)', 0),
    ('02', 'Tarifa reducida 1%', 1),
    ('03', 'Tarifa reducida 2%', 2),
    ('04', 'Tarifa reducida 4%', 4),
    ('05', 'Transitorio 0%', 0),
    ('06', 'Transitorio 4%', 4),
    ('07', 'Transitorio 8%', 8),
    ('08', 'Tarifa general 13%', 13)
GO

-- Ids as the server's catalogue has them (1 to 8 and 26 are units of services).
INSERT INTO localdb.UNIDADES_MEDIDA (id_unidad_medida, descripcion_unidad_medida) VALUES
    (1, 'Sp - Servicios Profesionales'), (2, 'Spe - Servicios personales'), (3, 'St - Servicios técnicos'),
    (4, 'Os - Otro tipo de servicio'), (5, 'Al - Alquiler de uso habitacional'), (6, 'Alc - Alquiler de uso comercial'),
    (7, 'Cm - Comisiones'), (8, 'I - Intereses'), (9, 'Unid - Unidad'), (10, 'kg - Kilogramo'), (11, 'g - Gramo'),
    (12, 'L - Litro'), (13, 'mL - Mililitro'), (14, 'm - Metro'), (15, 'cm - Centímetro'), (16, 'mm - Milímetro'),
    (17, 'Gal - Galón'), (18, 'Oz - Onzas'), (19, 't - Tonelada'), (20, 'm² - Metro cuadrado'),
    (21, 'm³ - Metro cúbico'), (22, 'Km - Kilómetro'), (23, 'Kw - Kilovatios'), (24, 'min - Minuto'),
    (25, 'd - Día'), (26, 'h - Hora'), (27, 'Otros - Otros')
    ON DUPLICATE KEY UPDATE descripcion_unidad_medida = VALUES(descripcion_unidad_medida)
GO

INSERT IGNORE INTO localdb.CODIGOS_PRODUCTOS_SERVICIOS (id_tipo_codigo, descripcion_tipo_codigo) VALUES
    ('01', 'Código del producto del vendedor'),
    ('02', 'Código del producto del comprador'),
    ('03', 'Código del producto asignado por la industria'),
    ('04', 'Código uso interno'),
    ('99', 'Otros')
GO

-- ---------- Procedures ----------

-- The rate of a product's tax: VAT (01, 07, 08) by its rate code, any other by the tax's own.
DROP FUNCTION IF EXISTS localdb.TARIFA_IMPUESTO_PRODUCTO
GO
CREATE FUNCTION localdb.TARIFA_IMPUESTO_PRODUCTO(p_id_impuesto VARCHAR(2), p_codigo_tarifa VARCHAR(2)) RETURNS DECIMAL(9,4)
    NOT DETERMINISTIC READS SQL DATA
    RETURN COALESCE(CASE WHEN p_id_impuesto IN ('01', '07', '08')
                         THEN (SELECT t.tarifa FROM localdb.TARIFAS_IVA t WHERE t.codigo = p_codigo_tarifa)
                    END,
                    (SELECT i.tarifa FROM localdb.IMPUESTOS i WHERE i.codigo = p_id_impuesto), 0)
GO

-- AccesoDB.SelectImpuestosExcepciones, SelectImpuestosFactoresIVA, SelecttarifasImpuestos,
-- SelectUnidadMedidasHacienda, SelectCodigosProductosServicios
DROP PROCEDURE IF EXISTS localdb.SELECT_IMPUESTOS_EXCEPCIONES
GO
CREATE PROCEDURE localdb.SELECT_IMPUESTOS_EXCEPCIONES()
BEGIN
    SELECT i.codigo, CONCAT(i.codigo, ' - ', i.ImpuestoNombre) AS ImpuestoNombre, i.tarifa
      FROM localdb.IMPUESTOS i
     ORDER BY i.codigo;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_IMPUESTOS_FACTORES_IVA
GO
CREATE PROCEDURE localdb.SELECT_IMPUESTOS_FACTORES_IVA()
BEGIN
    SELECT t.codigo, t.descripcion, t.tarifa
      FROM localdb.TARIFAS_IVA t
     ORDER BY t.codigo;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_TARIAS_IMPUESTOS
GO
CREATE PROCEDURE localdb.SELECT_TARIAS_IMPUESTOS(
    IN codigo VARCHAR(2))
BEGIN
    SELECT i.codigo, i.tarifa
      FROM localdb.IMPUESTOS i
     WHERE i.codigo = codigo;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_UNIDADES_MEDIDAS
GO
CREATE PROCEDURE localdb.SELECT_UNIDADES_MEDIDAS()
BEGIN
    SELECT u.id_unidad_medida, u.descripcion_unidad_medida
      FROM localdb.UNIDADES_MEDIDA u
     ORDER BY u.id_unidad_medida;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_CODIGOS_PRODUCTOS_SERVICIOS
GO
CREATE PROCEDURE localdb.SELECT_CODIGOS_PRODUCTOS_SERVICIOS()
BEGIN
    SELECT c.id_tipo_codigo, c.descripcion_tipo_codigo
      FROM localdb.CODIGOS_PRODUCTOS_SERVICIOS c
     ORDER BY c.id_tipo_codigo;
END
GO

-- AccesoDB.SelectCategoriasActivas, SelectProveedoresActivos, SelectUnidadMedidasintActivas: the
-- named ones, plus the codes the local products use (named by their code).
DROP PROCEDURE IF EXISTS localdb.SELECT_CATEGORIAS_ACTIVAS
GO
CREATE PROCEDURE localdb.SELECT_CATEGORIAS_ACTIVAS(
    IN id_cliente_ws INT)
BEGIN
    SELECT c.codigo AS Codigo, c.categoria AS Categoria
      FROM localdb.CATEGORIAS c
     WHERE c.id_cliente_ws = id_cliente_ws AND c.Activo = 1
    UNION
    SELECT DISTINCT p.codigoCategorias, p.codigoCategorias
      FROM localdb.PRODUCTOSPV p
     WHERE p.id_cliente_ws = id_cliente_ws AND COALESCE(p.codigoCategorias, '') <> ''
       AND NOT EXISTS (SELECT 1 FROM localdb.CATEGORIAS c2
                        WHERE c2.id_cliente_ws = p.id_cliente_ws AND c2.codigo = p.codigoCategorias)
     ORDER BY 2;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_PROVEEDORES_ACTIVOS
GO
CREATE PROCEDURE localdb.SELECT_PROVEEDORES_ACTIVOS(
    IN id_cliente_ws INT)
BEGIN
    SELECT pr.cod_proveedor AS Codigo, pr.proveedor
      FROM localdb.PROVEEDORES pr
     WHERE pr.id_cliente_ws = id_cliente_ws AND pr.Activo = 1
    UNION
    SELECT DISTINCT p.cod_proveedor, p.cod_proveedor
      FROM localdb.PRODUCTOSPV p
     WHERE p.id_cliente_ws = id_cliente_ws AND COALESCE(p.cod_proveedor, '') <> ''
       AND NOT EXISTS (SELECT 1 FROM localdb.PROVEEDORES pr2
                        WHERE pr2.id_cliente_ws = p.id_cliente_ws AND pr2.cod_proveedor = p.cod_proveedor)
     ORDER BY 2;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_UNIDADMEDIDASINTERNAS_ACTIVAS
GO
CREATE PROCEDURE localdb.SELECT_UNIDADMEDIDASINTERNAS_ACTIVAS(
    IN id_cliente_ws INT)
BEGIN
    SELECT u.codigo AS Codigo, u.nom_unidadmedida AS NombreUnidadMedidaInterna
      FROM localdb.UNIDADES_MEDIDA_INTERNAS u
     WHERE u.id_cliente_ws = id_cliente_ws AND u.Activo = 1
    UNION
    SELECT DISTINCT p.unidadPV, p.unidadPV
      FROM localdb.PRODUCTOSPV p
     WHERE p.id_cliente_ws = id_cliente_ws AND COALESCE(p.unidadPV, '') <> ''
       AND NOT EXISTS (SELECT 1 FROM localdb.UNIDADES_MEDIDA_INTERNAS u2
                        WHERE u2.id_cliente_ws = p.id_cliente_ws AND u2.codigo = p.unidadPV)
     ORDER BY 2;
END
GO

-- The product list of the inventory screens (AccesoDB.SelectProductosPVFiltro and, with no
-- filter, SelectProductosPV). Table 0 is read by position (11 existencia actual, 12 existencia
-- mínima) and by name; tables 1 to 5 carry the totals: Existencia, CompraAprox, VentasAprox,
-- products under their minimum (PorAcabar) and lineas.
DROP PROCEDURE IF EXISTS localdb.SELECT_PRODUCTOSPV_FILTRO
GO
CREATE PROCEDURE localdb.SELECT_PRODUCTOSPV_FILTRO(
    IN id_cliente_ws INT,
    IN busqueda VARCHAR(200))
BEGIN
    DROP TEMPORARY TABLE IF EXISTS tmp_productos;
    CREATE TEMPORARY TABLE tmp_productos AS
    SELECT p.*
      FROM localdb.PRODUCTOSPV p
     WHERE p.id_cliente_ws = id_cliente_ws
       AND (busqueda IS NULL OR busqueda = ''
            OR p.codigo_producto LIKE CONCAT('%', busqueda, '%')
            OR p.nom_producto LIKE CONCAT('%', busqueda, '%')
            OR p.codigoCategorias LIKE CONCAT('%', busqueda, '%')
            OR p.nom_localizacion LIKE CONCAT('%', busqueda, '%'));

    SELECT t.codigo_cabys AS `Código Cabys`,
           t.codigo_producto AS `Código Producto`,
           t.id_tipo_codigo AS `Tipo Código`,
           t.tipo_producto AS `Tipo Producto`,
           t.nom_producto AS `Nombre Producto`,
           t.cod_proveedor AS `Código Proveedor`,
           t.codigoCategorias AS `Categoría`,
           t.nom_localizacion AS `Localización`,
           t.id_unidad_medida AS `Unidad Medida Hacienda`,
           t.unidadPV AS `Unidad Medida Interna`,
           t.tamano AS `Tamaño`,
           t.existencia_actual AS `Existencia Actual`,
           t.existencia_min AS `Existencia Minima`,
           t.unidades_reponer AS `Unidades a Reponer`,
           t.precio_compra AS `Precio de Compra`,
           t.utilidad_porcentual AS `Utilidad Porcentual`,
           t.precio_venta AS `Precio Venta`,
           t.precio_venta2 AS `Precio Venta 2`,
           t.precio_venta3 AS `Precio Venta 3`,
           t.actualizar_precioconcompra AS `Precio por Última compra`,
           t.Observaciones,
           t.Activo,
           t.Compuesto AS `Producto Compuesto`,
           t.existencia_actual AS Existencia,
           CASE WHEN t.sincronizado = 1 THEN 'SI' ELSE 'NO' END AS Sincronizado
      FROM tmp_productos t
     ORDER BY t.nom_producto, t.nom_localizacion;

    SELECT COALESCE(SUM(t.existencia_actual), 0) AS Existencia FROM tmp_productos t;
    SELECT COALESCE(SUM(t.existencia_actual * t.precio_compra), 0) AS CompraAprox FROM tmp_productos t;
    SELECT COALESCE(SUM(t.existencia_actual * t.precio_venta), 0) AS VentasAprox FROM tmp_productos t;
    SELECT COUNT(*) AS PorAcabar FROM tmp_productos t WHERE t.existencia_actual < t.existencia_min;
    SELECT COUNT(*) AS lineas FROM tmp_productos t;
    DROP TEMPORARY TABLE IF EXISTS tmp_productos;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_PRODUCTOSPV
GO
CREATE PROCEDURE localdb.SELECT_PRODUCTOSPV(
    IN id_cliente_ws INT)
BEGIN
    CALL localdb.SELECT_PRODUCTOSPV_FILTRO(id_cliente_ws, '');
END
GO

-- AccesoDB.SelectProductosPVFiltroUbicacion: the same columns, in one location.
DROP PROCEDURE IF EXISTS localdb.SELECT_PRODUCTO_UBICACION_FILTRO
GO
CREATE PROCEDURE localdb.SELECT_PRODUCTO_UBICACION_FILTRO(
    IN id_cliente_ws INT,
    IN busqueda VARCHAR(200),
    IN nom_localizacion VARCHAR(100))
BEGIN
    SELECT p.codigo_producto AS `Código Producto`,
           p.nom_producto AS `Nombre Producto`,
           p.cod_proveedor AS `Códigp Proveedor`,
           p.tipo_producto AS `Tipo Producto`,
           p.nom_localizacion AS `Localización`,
           p.tamano AS `Tamaño`,
           p.existencia_actual AS Existencia,
           p.existencia_min AS `Existencia Minima`,
           p.unidades_reponer AS `Unidades a Reponer`,
           p.actualizar_precioconcompra AS `Precio por Última compra`,
           p.Observaciones,
           p.Activo
      FROM localdb.PRODUCTOSPV p
     WHERE p.id_cliente_ws = id_cliente_ws
       AND p.nom_localizacion = nom_localizacion
       AND (busqueda IS NULL OR busqueda = ''
            OR p.codigo_producto LIKE CONCAT('%', busqueda, '%')
            OR p.nom_producto LIKE CONCAT('%', busqueda, '%'))
     ORDER BY p.codigo_producto = COALESCE(busqueda, '') DESC, p.nom_producto;
END
GO

-- AccesoDB.VerificarExistenciaProducto: 1 when the code exists in the location, else 0.
DROP PROCEDURE IF EXISTS localdb.VERIFICAR_EXISTENCIA_PRODUCTOPV
GO
CREATE PROCEDURE localdb.VERIFICAR_EXISTENCIA_PRODUCTOPV(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50),
    IN nom_localizacion VARCHAR(100))
BEGIN
    SELECT CASE WHEN EXISTS (SELECT 1 FROM localdb.PRODUCTOSPV p
                              WHERE p.id_cliente_ws = id_cliente_ws
                                AND p.codigo_producto = codigo_producto
                                AND p.nom_localizacion = nom_localizacion)
                THEN 1 ELSE 0 END AS Existe;
END
GO

-- AccesoDB.ProcesoProductosPV: adds the product in the location or updates it; a change of
-- purchase or sale price is kept in HIST_CAMBIOS_PRECIO. id_tipo_producto carries the code type
-- (01 to 99) and cod_tipo_producto Mercancia / Servicio, as the screen sends them.
DROP PROCEDURE IF EXISTS localdb.PROCESO_PRODUCTOSPV
GO
CREATE PROCEDURE localdb.PROCESO_PRODUCTOSPV(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50),
    IN nom_producto VARCHAR(200),
    IN id_tipo_producto VARCHAR(2),
    IN cod_proveedor VARCHAR(50),
    IN cod_tipo_producto VARCHAR(20),
    IN CodigoCategoria VARCHAR(50),
    IN nom_localizacion VARCHAR(100),
    IN id_unidadmedida INT,
    IN id_unidadmedidapv VARCHAR(50),
    IN tamano VARCHAR(50),
    IN existencia_actual DECIMAL(18,5),
    IN existencia_min DECIMAL(18,5),
    IN unidades_reponer DECIMAL(18,5),
    IN precio_compra DECIMAL(18,5),
    IN utilidad_porcentual DECIMAL(18,5),
    IN precio_venta DECIMAL(18,5),
    IN precio_venta2 DECIMAL(18,5),
    IN precio_venta3 DECIMAL(18,5),
    IN actualizar_precioconcompra VARCHAR(5),
    IN Observaciones VARCHAR(1000),
    IN Activo VARCHAR(5),
    IN Compuesto VARCHAR(5),
    IN numDocumentoOrdenES INT,
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_fecha DATETIME;
    DECLARE v_compra_ant DECIMAL(18,5);
    DECLARE v_venta_ant DECIMAL(18,5);

    IF codigo_producto IS NULL OR TRIM(codigo_producto) = '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_PRODUCTOSPV: falta el código del producto';
    END IF;
    IF nom_localizacion IS NULL OR TRIM(nom_localizacion) = '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_PRODUCTOSPV: falta la localización';
    END IF;
    IF COALESCE(precio_venta, 0) < 0 OR COALESCE(precio_compra, 0) < 0 THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_PRODUCTOSPV: los precios no pueden ser negativos';
    END IF;

    SET v_fecha = localdb.FECHA_ZONA(ZonaHoraria);
    SELECT p.precio_compra, p.precio_venta INTO v_compra_ant, v_venta_ant
      FROM localdb.PRODUCTOSPV p
     WHERE p.id_cliente_ws = id_cliente_ws AND p.codigo_producto = codigo_producto
       AND p.nom_localizacion = nom_localizacion;

    INSERT INTO localdb.PRODUCTOSPV
        (id_cliente_ws, codigo_producto, nom_producto, id_tipo_codigo, cod_proveedor, tipo_producto,
         codigoCategorias, nom_localizacion, id_unidad_medida, unidadPV, tamano, existencia_actual,
         existencia_min, unidades_reponer, precio_compra, utilidad_porcentual, precio_venta,
         precio_venta2, precio_venta3, actualizar_precioconcompra, Observaciones, Activo, Compuesto,
         Usuariocreacion, fechacreacion, Usuario, fechaupdate, sincronizado, nuevo)
    VALUES
        (id_cliente_ws, TRIM(codigo_producto), nom_producto, id_tipo_producto, cod_proveedor, cod_tipo_producto,
         CodigoCategoria, nom_localizacion, id_unidadmedida, id_unidadmedidapv, tamano, COALESCE(existencia_actual, 0),
         COALESCE(existencia_min, 0), COALESCE(unidades_reponer, 0), COALESCE(precio_compra, 0),
         COALESCE(utilidad_porcentual, 0), COALESCE(precio_venta, 0), COALESCE(precio_venta2, 0),
         COALESCE(precio_venta3, 0),
         CASE WHEN actualizar_precioconcompra IN ('1', 'True', 'true') THEN '1' ELSE '0' END,
         Observaciones,
         CASE WHEN Activo IN ('1', 'True', 'true', 'S') THEN '1' ELSE '0' END,
         CASE WHEN Compuesto IN ('1', 'True', 'true', 'S') THEN '1' ELSE '0' END,
         Usuario, v_fecha, Usuario, v_fecha, 0, 1)
    ON DUPLICATE KEY UPDATE
         nom_producto = VALUES(nom_producto),
         id_tipo_codigo = VALUES(id_tipo_codigo),
         cod_proveedor = VALUES(cod_proveedor),
         tipo_producto = VALUES(tipo_producto),
         codigoCategorias = VALUES(codigoCategorias),
         id_unidad_medida = VALUES(id_unidad_medida),
         unidadPV = VALUES(unidadPV),
         tamano = VALUES(tamano),
         existencia_actual = VALUES(existencia_actual),
         existencia_min = VALUES(existencia_min),
         unidades_reponer = VALUES(unidades_reponer),
         precio_compra = VALUES(precio_compra),
         utilidad_porcentual = VALUES(utilidad_porcentual),
         precio_venta = VALUES(precio_venta),
         precio_venta2 = VALUES(precio_venta2),
         precio_venta3 = VALUES(precio_venta3),
         actualizar_precioconcompra = VALUES(actualizar_precioconcompra),
         Observaciones = VALUES(Observaciones),
         Activo = VALUES(Activo),
         Compuesto = VALUES(Compuesto),
         Usuario = VALUES(Usuario),
         fechaupdate = VALUES(fechaupdate),
         sincronizado = 0;

    IF v_venta_ant IS NOT NULL AND (v_venta_ant <> COALESCE(precio_venta, 0) OR v_compra_ant <> COALESCE(precio_compra, 0)) THEN
        INSERT INTO localdb.HIST_CAMBIOS_PRECIO
            (id_cliente_ws, codigo_producto, nom_localizacion, precio_compra_anterior, precio_compra,
             precio_venta_anterior, precio_venta, Usuario, fecha)
        VALUES
            (id_cliente_ws, TRIM(codigo_producto), nom_localizacion, v_compra_ant, COALESCE(precio_compra, 0),
             v_venta_ant, COALESCE(precio_venta, 0), Usuario, v_fecha);
    END IF;
END
GO

-- AccesoDB.SelectHistCambiosPrecioProducto
DROP PROCEDURE IF EXISTS localdb.SELECT_HIST_CAMB_PRECIO_X_PRODU
GO
CREATE PROCEDURE localdb.SELECT_HIST_CAMB_PRECIO_X_PRODU(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50),
    IN nom_localizacion VARCHAR(100))
BEGIN
    SELECT h.fecha AS Fecha,
           h.precio_compra_anterior AS `Precio Compra Anterior`,
           h.precio_compra AS `Precio Compra`,
           h.precio_venta_anterior AS `Precio Venta Anterior`,
           h.precio_venta AS `Precio Venta`,
           h.Usuario
      FROM localdb.HIST_CAMBIOS_PRECIO h
     WHERE h.id_cliente_ws = id_cliente_ws
       AND h.codigo_producto = codigo_producto
       AND h.nom_localizacion = nom_localizacion
     ORDER BY h.fecha DESC, h.id DESC;
END
GO

-- AccesoDB.ProcesoImpuestoPV: adds or changes a tax of the product.
DROP PROCEDURE IF EXISTS localdb.PROCESO_IMPUESTOPV
GO
CREATE PROCEDURE localdb.PROCESO_IMPUESTOPV(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50),
    IN id_impuesto VARCHAR(2),
    IN codigoTarifa VARCHAR(2),
    IN nom_localizacion VARCHAR(100),
    IN Activo VARCHAR(5),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_fecha DATETIME;
    IF NOT EXISTS (SELECT 1 FROM localdb.IMPUESTOS i WHERE i.codigo = id_impuesto) THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_IMPUESTOPV: el impuesto no existe';
    END IF;
    IF id_impuesto IN ('01', '07', '08')
       AND NOT EXISTS (SELECT 1 FROM localdb.TARIFAS_IVA t WHERE t.codigo = codigoTarifa) THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_IMPUESTOPV: falta la tarifa de IVA';
    END IF;
    SET v_fecha = localdb.FECHA_ZONA(ZonaHoraria);
    INSERT INTO localdb.IMPUESTOS_PRODUCTOS
        (id_cliente_ws, codigo_producto, id_impuesto, Activo, CodigoTarifa,
         Usuariocreacion, fechacreacion, Usuario, fechaupdate, sincronizado)
    VALUES
        (id_cliente_ws, codigo_producto, id_impuesto,
         CASE WHEN Activo IN ('1', 'True', 'true') THEN '1' ELSE '0' END, codigoTarifa,
         Usuario, v_fecha, Usuario, v_fecha, 0)
    ON DUPLICATE KEY UPDATE
         Activo = VALUES(Activo),
         CodigoTarifa = VALUES(CodigoTarifa),
         Usuario = VALUES(Usuario),
         fechaupdate = VALUES(fechaupdate),
         sincronizado = 0;
    UPDATE localdb.PRODUCTOSPV p SET p.sincronizado = 0
     WHERE p.id_cliente_ws = id_cliente_ws AND p.codigo_producto = codigo_producto;
END
GO

-- AccesoDB.SelectImpuestoPV: read by position: 1 código, 2 nombre, 3 tarifa, 4 activo,
-- 6 tarifa de IVA, 7 código de tarifa.
DROP PROCEDURE IF EXISTS localdb.SELECT_IMPUESTOPV
GO
CREATE PROCEDURE localdb.SELECT_IMPUESTOPV(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50))
BEGIN
    SELECT ip.codigo_producto AS `Código Producto`,
           ip.id_impuesto AS `Código Impuesto`,
           CONCAT(i.codigo, ' - ', i.ImpuestoNombre) AS Impuesto,
           localdb.TARIFA_IMPUESTO_PRODUCTO(ip.id_impuesto, ip.CodigoTarifa) AS Tarifa,
           ip.Activo,
           t.descripcion AS `Tarifa IVA`,
           t.tarifa AS `Porcentaje IVA`,
           COALESCE(ip.CodigoTarifa, '') AS `Código Tarifa`
      FROM localdb.IMPUESTOS_PRODUCTOS ip
      JOIN localdb.IMPUESTOS i ON i.codigo = ip.id_impuesto
      LEFT JOIN localdb.TARIFAS_IVA t ON t.codigo = ip.CodigoTarifa
     WHERE ip.id_cliente_ws = id_cliente_ws
       AND ip.codigo_producto = codigo_producto
     ORDER BY ip.id_impuesto;
END
GO

-- AccesoDB.ProcesoDescuentoPV and SelectDescuentoPV (0 descuento, 1 tarifa, 2 activo).
DROP PROCEDURE IF EXISTS localdb.PROCESO_DESCUENTOPV
GO
CREATE PROCEDURE localdb.PROCESO_DESCUENTOPV(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50),
    IN id_descuento VARCHAR(100),
    IN tarifadescuento DECIMAL(9,4),
    IN Activo VARCHAR(5),
    IN nom_localizacion VARCHAR(100),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_fecha DATETIME;
    IF id_descuento IS NULL OR TRIM(id_descuento) = '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_DESCUENTOPV: falta el nombre del descuento';
    END IF;
    IF tarifadescuento IS NULL OR tarifadescuento < 0 OR tarifadescuento > 100 THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_DESCUENTOPV: la tarifa debe estar entre 0 y 100';
    END IF;
    SET v_fecha = localdb.FECHA_ZONA(ZonaHoraria);
    INSERT INTO localdb.DESCUENTOS_PRODUCTOS
        (id_cliente_ws, codigo_producto, id_descuento, tarifadescuento, Activo,
         Usuariocreacion, fechacreacion, Usuario, fechaupdate, sincronizado)
    VALUES
        (id_cliente_ws, codigo_producto, TRIM(id_descuento), tarifadescuento,
         CASE WHEN Activo IN ('1', 'True', 'true') THEN '1' ELSE '0' END,
         Usuario, v_fecha, Usuario, v_fecha, 0)
    ON DUPLICATE KEY UPDATE
         tarifadescuento = VALUES(tarifadescuento),
         Activo = VALUES(Activo),
         Usuario = VALUES(Usuario),
         fechaupdate = VALUES(fechaupdate),
         sincronizado = 0;
    UPDATE localdb.PRODUCTOSPV p SET p.sincronizado = 0
     WHERE p.id_cliente_ws = id_cliente_ws AND p.codigo_producto = codigo_producto;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_DESCUENTOPV
GO
CREATE PROCEDURE localdb.SELECT_DESCUENTOPV(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50))
BEGIN
    SELECT d.id_descuento AS Descuento, d.tarifadescuento AS Tarifa, d.Activo
      FROM localdb.DESCUENTOS_PRODUCTOS d
     WHERE d.id_cliente_ws = id_cliente_ws
       AND d.codigo_producto = codigo_producto
     ORDER BY d.id_descuento;
END
GO

-- AccesoDB.UpdateCodigoCabysProducto: the CABYS code of the product in every location.
DROP PROCEDURE IF EXISTS localdb.UPDATE_CODIGOS_CABYS_PRODUCTO
GO
CREATE PROCEDURE localdb.UPDATE_CODIGOS_CABYS_PRODUCTO(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50),
    IN codigo_cabys VARCHAR(20),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    IF codigo_cabys IS NULL OR codigo_cabys NOT REGEXP '^[0-9]{13}$' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'UPDATE_CODIGOS_CABYS_PRODUCTO: el código CABYS tiene 13 dígitos';
    END IF;
    UPDATE localdb.PRODUCTOSPV p
       SET p.codigo_cabys = codigo_cabys,
           p.Usuario = Usuario,
           p.fechaupdate = localdb.FECHA_ZONA(ZonaHoraria),
           p.sincronizado = 0
     WHERE p.id_cliente_ws = id_cliente_ws
       AND p.codigo_producto = codigo_producto;
    SELECT ROW_COUNT() AS actualizados;
END
GO

-- AccesoDB.ActualizarProductoSincronizado: the server accepted the product (and its taxes and
-- discounts, which travel with it).
DROP PROCEDURE IF EXISTS localdb.ACTUALIZAR_PRODUCTOSPV_SINCRONIZADO
GO
CREATE PROCEDURE localdb.ACTUALIZAR_PRODUCTOSPV_SINCRONIZADO(
    IN id_cliente_ws INT,
    IN codigo_producto VARCHAR(50),
    IN nom_localizacion VARCHAR(100))
BEGIN
    UPDATE localdb.PRODUCTOSPV p
       SET p.sincronizado = 1, p.nuevo = 0
     WHERE p.id_cliente_ws = id_cliente_ws
       AND p.codigo_producto = codigo_producto
       AND p.nom_localizacion = nom_localizacion;
    UPDATE localdb.IMPUESTOS_PRODUCTOS ip SET ip.sincronizado = 1
     WHERE ip.id_cliente_ws = id_cliente_ws AND ip.codigo_producto = codigo_producto;
    UPDATE localdb.DESCUENTOS_PRODUCTOS d SET d.sincronizado = 1
     WHERE d.id_cliente_ws = id_cliente_ws AND d.codigo_producto = codigo_producto;
END
GO

-- AccesoDB.EliminarDatosProductosSincronizados: clears the synchronised products, taxes and
-- discounts before the server's are copied in; those still waiting to be sent stay.
DROP PROCEDURE IF EXISTS localdb.ELIMINAR_DATOS_PRODUCTOS_SINCRONIZADOS
GO
CREATE PROCEDURE localdb.ELIMINAR_DATOS_PRODUCTOS_SINCRONIZADOS(
    IN id_cliente_ws INT)
BEGIN
    DELETE p FROM localdb.PRODUCTOSPV p WHERE p.id_cliente_ws = id_cliente_ws AND p.sincronizado = 1;
    DELETE ip FROM localdb.IMPUESTOS_PRODUCTOS ip WHERE ip.id_cliente_ws = id_cliente_ws AND ip.sincronizado = 1;
    DELETE d FROM localdb.DESCUENTOS_PRODUCTOS d WHERE d.id_cliente_ws = id_cliente_ws AND d.sincronizado = 1;
END
GO

-- == Section: A22 local sales (frmFacturaVentalLocal, frmFacturaRomanaLocal, frmFacturaVentaLocalEditar,
-- frmFacturaFinalizarPagoLocal, frmFacturaVentaVerLocal, frmHistVentasLocal, product search) ==
-- An invoice is opened with a number (isguardado 'N') while lines are added, becomes a sale when it
-- is saved (isguardado 'S'), is paid in one or more payments (HISTORICO_PAGOS, with its balance in
-- PAGOS_FACTURA), and leaves the local database once the server has accepted it
-- (ELIMINAR_FACTURA_SINCRONIZADA). Selling takes the quantity out of the product's local stock.

-- ---------- Tables ----------

-- The last invoice number given per company, so a number is never given twice even after the
-- synchronised invoices are deleted.
CREATE TABLE IF NOT EXISTS localdb.CONSECUTIVOS_FACTURA (
    id_cliente_ws  INT NOT NULL PRIMARY KEY,
    ultimo         INT NOT NULL
)
GO

-- Exchange rates of the company (colón = 1).
CREATE TABLE IF NOT EXISTS localdb.TIPOS_CAMBIO (
    id_cliente_ws  INT           NOT NULL,
    codigo         CHAR(3)       NOT NULL,
    fecha          DATE          NOT NULL,
    tarifa         DECIMAL(18,5) NOT NULL,
    PRIMARY KEY (id_cliente_ws, codigo, fecha)
)
GO

CREATE TABLE IF NOT EXISTS localdb.FACTURASPV (
    id_cliente_ws                        INT           NOT NULL,
    id_facturaPV                         INT           NOT NULL,
    consecutivoMH                        VARCHAR(60)   NULL,
    id_tipo_identificacion               VARCHAR(2)    NULL,
    identificacion_cliente               VARCHAR(30)   NULL,
    sucursal                             VARCHAR(5)    NOT NULL,
    nro_terminal                         VARCHAR(10)   NOT NULL,
    nom_localizacion                     VARCHAR(100)  NOT NULL,
    cliente                              VARCHAR(300)  NULL,
    id_condicion_venta                   VARCHAR(2)    NULL,
    plazo_credito                        SMALLINT      NOT NULL DEFAULT 0,
    id_medio_pago                        VARCHAR(2)    NULL,
    id_moneda                            CHAR(3)       NULL,
    tipo_cambio                          DECIMAL(18,5) NOT NULL DEFAULT 1,
    observaciones                        VARCHAR(1000) NULL,
    isguardado                           CHAR(1)       NOT NULL DEFAULT 'N',
    codigo_afiliado                      VARCHAR(50)   NULL,
    codigo_actividad                     VARCHAR(10)   NULL,
    descuento_cliente                    DECIMAL(9,4)  NOT NULL DEFAULT 0,
    total_venta                          DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_descuentos                     DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_venta_neta                     DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_impuesto                       DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_comprobante                    DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_pendiente                      DECIMAL(18,5) NOT NULL DEFAULT 0,
    tipo_documento_envio_hacienda        VARCHAR(2)    NULL,
    notificar_email_regimen_simplificado VARCHAR(5)    NULL,
    correos_enviar_documento             VARCHAR(1000) NULL,
    nombre_cliente_enviar_documento      VARCHAR(300)  NULL,
    Usuario                              VARCHAR(100)  NULL,
    fechacreacion                        DATETIME      NOT NULL,
    fecha_pago                           DATETIME      NULL,
    fechaupdate                          DATETIME      NULL,
    PRIMARY KEY (id_cliente_ws, id_facturaPV)
)
GO

CREATE TABLE IF NOT EXISTS localdb.DETALLE_FACTURASPV (
    id_cliente_ws                    INT           NOT NULL,
    id_facturaPV                     INT           NOT NULL,
    linea                            INT           NOT NULL,
    codigo_producto                  VARCHAR(50)   NOT NULL,
    nom_localizacion                 VARCHAR(100)  NOT NULL,
    descripcion_producto             VARCHAR(200)  NOT NULL,
    cantidad                         DECIMAL(18,5) NOT NULL,
    precio_unitario                  DECIMAL(18,5) NOT NULL,
    monto_total                      DECIMAL(18,5) NOT NULL,
    porcentaje_descuento             DECIMAL(9,4)  NOT NULL DEFAULT 0,
    monto_descuento                  DECIMAL(18,5) NOT NULL DEFAULT 0,
    subtotal                         DECIMAL(18,5) NOT NULL,
    porcentaje_impuesto              DECIMAL(9,4)  NOT NULL DEFAULT 0,
    monto_impuesto                   DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_total_linea                DECIMAL(18,5) NOT NULL,
    precio_ingresado                 DECIMAL(18,5) NOT NULL DEFAULT 0,
    descuento_factura                DECIMAL(9,4)  NOT NULL DEFAULT 0,
    isexonerado                      VARCHAR(1)    NOT NULL DEFAULT '0',
    exoneracion_impuesto_activo      TINYINT(1)    NOT NULL DEFAULT 0,
    codigo_tipo_exoneracion          VARCHAR(5)    NULL,
    codigo_autorizacion_exoneracion  VARCHAR(50)   NULL,
    nombre_institucion_exoneracion   VARCHAR(200)  NULL,
    porcentaje_exoneracion           INT           NOT NULL DEFAULT 0,
    fecha_emision_exoneracion        VARCHAR(30)   NULL,
    id_unidad_medida                 INT           NULL,
    codigo_cabys                     VARCHAR(20)   NULL,
    PRIMARY KEY (id_cliente_ws, id_facturaPV, linea)
)
GO

-- The balance of a saved invoice.
CREATE TABLE IF NOT EXISTS localdb.PAGOS_FACTURA (
    id_cliente_ws      INT           NOT NULL,
    id_facturaPV       INT           NOT NULL,
    total_comprobante  DECIMAL(18,5) NOT NULL,
    total_abonado      DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_pendiente    DECIMAL(18,5) NOT NULL,
    ultimo_abono       DECIMAL(18,5) NOT NULL DEFAULT 0,
    id_moneda          CHAR(3)       NULL,
    tipo_cambio        DECIMAL(18,5) NOT NULL DEFAULT 1,
    fecha_ultimo_pago  DATETIME      NULL,
    Usuario            VARCHAR(100)  NULL,
    PRIMARY KEY (id_cliente_ws, id_facturaPV)
)
GO

-- Each payment (a reversal is a negative payment that names the one it reverses).
CREATE TABLE IF NOT EXISTS localdb.HISTORICO_PAGOS (
    id_pago          INT           NOT NULL AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws    INT           NOT NULL,
    id_facturaPV     INT           NOT NULL,
    nom_formaPago    VARCHAR(100)  NULL,
    id_medio_pago    VARCHAR(2)    NULL,
    monto            DECIMAL(18,5) NOT NULL,
    id_moneda        CHAR(3)       NULL,
    tipo_cambio      DECIMAL(18,5) NOT NULL DEFAULT 1,
    observaciones    VARCHAR(500)  NULL,
    id_pago_reversado INT          NULL,
    reversado        TINYINT(1)    NOT NULL DEFAULT 0,
    Usuario          VARCHAR(100)  NULL,
    fecha            DATETIME      NOT NULL
)
GO

-- ---------- Procedures ----------

-- The date an invoice falls due: credit terms 100 to 103 are 8, 15, 22 and 45 days, any other
-- number is months (0: on the day).
DROP FUNCTION IF EXISTS localdb.FECHA_VENCIMIENTO_FACTURA
GO
CREATE FUNCTION localdb.FECHA_VENCIMIENTO_FACTURA(p_fecha DATETIME, p_plazo INT) RETURNS DATETIME
    DETERMINISTIC NO SQL
    RETURN CASE p_plazo
               WHEN 100 THEN p_fecha + INTERVAL 8 DAY
               WHEN 101 THEN p_fecha + INTERVAL 15 DAY
               WHEN 102 THEN p_fecha + INTERVAL 22 DAY
               WHEN 103 THEN p_fecha + INTERVAL 45 DAY
               ELSE p_fecha + INTERVAL COALESCE(p_plazo, 0) MONTH
           END
GO

-- AccesoDB.SelecttarifasTipoCambio: the rate of a currency (the colón is 1), the latest stored.
DROP PROCEDURE IF EXISTS localdb.SELECT_TARIAS_TIPOCAMBIO
GO
CREATE PROCEDURE localdb.SELECT_TARIAS_TIPOCAMBIO(
    IN id_cliente_ws INT,
    IN codigo VARCHAR(3))
BEGIN
    IF COALESCE(codigo, 'CRC') IN ('CRC', '') THEN
        SELECT 'CRC' AS moneda, CAST(1 AS DECIMAL(18,5)) AS tarifa;
    ELSEIF EXISTS (SELECT 1 FROM localdb.TIPOS_CAMBIO t WHERE t.id_cliente_ws = id_cliente_ws AND t.codigo = codigo) THEN
        SELECT t.codigo AS moneda, t.tarifa
          FROM localdb.TIPOS_CAMBIO t
         WHERE t.id_cliente_ws = id_cliente_ws AND t.codigo = codigo
         ORDER BY t.fecha DESC
         LIMIT 1;
    ELSE
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'SELECT_TARIAS_TIPOCAMBIO: no hay tipo de cambio guardado para la moneda';
    END IF;
END
GO

-- Recomputes the totals of an invoice from its lines, and its balance (total less what is paid).
DROP PROCEDURE IF EXISTS localdb.RECALCULAR_TOTALES_FACTURA
GO
CREATE PROCEDURE localdb.RECALCULAR_TOTALES_FACTURA(
    IN p_id_cliente_ws INT,
    IN p_id_facturaPV INT)
BEGIN
    UPDATE localdb.FACTURASPV f
      LEFT JOIN (SELECT d.id_cliente_ws, d.id_facturaPV,
                        SUM(d.monto_total) AS venta, SUM(d.monto_descuento) AS descuentos,
                        SUM(d.subtotal) AS neta, SUM(d.monto_impuesto) AS impuesto,
                        SUM(d.monto_total_linea) AS total
                   FROM localdb.DETALLE_FACTURASPV d
                  WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV
                  GROUP BY d.id_cliente_ws, d.id_facturaPV) s
        ON s.id_cliente_ws = f.id_cliente_ws AND s.id_facturaPV = f.id_facturaPV
       SET f.total_venta = ROUND(COALESCE(s.venta, 0), 2),
           f.total_descuentos = ROUND(COALESCE(s.descuentos, 0), 2),
           f.total_venta_neta = ROUND(COALESCE(s.neta, 0), 2),
           f.total_impuesto = ROUND(COALESCE(s.impuesto, 0), 2),
           f.total_comprobante = ROUND(COALESCE(s.total, 0), 2),
           f.total_pendiente = ROUND(COALESCE(s.total, 0), 2)
                               - COALESCE((SELECT pf.total_abonado FROM localdb.PAGOS_FACTURA pf
                                            WHERE pf.id_cliente_ws = f.id_cliente_ws AND pf.id_facturaPV = f.id_facturaPV), 0)
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;
    UPDATE localdb.PAGOS_FACTURA pf
      JOIN localdb.FACTURASPV f ON f.id_cliente_ws = pf.id_cliente_ws AND f.id_facturaPV = pf.id_facturaPV
       SET pf.total_comprobante = f.total_comprobante,
           pf.total_pendiente = f.total_comprobante - pf.total_abonado
     WHERE pf.id_cliente_ws = p_id_cliente_ws AND pf.id_facturaPV = p_id_facturaPV;
END
GO

-- AccesoDB.ProcesoFacturasPV. With id_facturaPV 0 it opens a new invoice for the terminal and
-- answers its number; with a number it saves the invoice's customer and sale conditions
-- (isguardado 'S' marks it a sale) and answers 0. Refusals answer -1.
DROP PROCEDURE IF EXISTS localdb.PROCESO_FACTURASPV
GO
CREATE PROCEDURE localdb.PROCESO_FACTURASPV(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN consecutivoMH VARCHAR(60),
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN sucursal VARCHAR(5),
    IN nro_terminal VARCHAR(10),
    IN nom_localizacion VARCHAR(100),
    IN cliente VARCHAR(300),
    IN id_condicion_venta VARCHAR(2),
    IN plazo_credito SMALLINT,
    IN id_medio_pago VARCHAR(2),
    IN id_moneda VARCHAR(3),
    IN tipo_cambio DECIMAL(18,5),
    IN observaciones VARCHAR(1000),
    IN isguardado VARCHAR(1),
    IN codigo_afiliado VARCHAR(50),
    IN codigo_actividad VARCHAR(10),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100),
    OUT id_asignado INT)
proc: BEGIN
    DECLARE v_fecha DATETIME;
    DECLARE v_numero INT;
    DECLARE v_guardado CHAR(1);
    DECLARE v_descuento DECIMAL(9,4);

    SET v_fecha = localdb.FECHA_ZONA(ZonaHoraria);

    IF COALESCE(id_facturaPV, 0) = 0 THEN
        INSERT INTO localdb.CONSECUTIVOS_FACTURA (id_cliente_ws, ultimo) VALUES (id_cliente_ws, 1)
            ON DUPLICATE KEY UPDATE ultimo = ultimo + 1;
        SELECT c.ultimo INTO v_numero FROM localdb.CONSECUTIVOS_FACTURA c WHERE c.id_cliente_ws = id_cliente_ws;
        INSERT INTO localdb.FACTURASPV
            (id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, cliente,
             isguardado, codigo_actividad, Usuario, fechacreacion, fechaupdate)
        VALUES
            (id_cliente_ws, v_numero, sucursal, nro_terminal, nom_localizacion, 'CLIENTE GENERICO',
             'N', codigo_actividad, Usuario, v_fecha, v_fecha);
        SET id_asignado = v_numero;
        SELECT v_numero AS id_facturaPV;
        LEAVE proc;
    END IF;

    SELECT f.isguardado INTO v_guardado
      FROM localdb.FACTURASPV f
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV;
    IF v_guardado IS NULL THEN
        SET id_asignado = -1;
        SELECT -1 AS id_facturaPV;
        LEAVE proc;
    END IF;
    IF NOT EXISTS (SELECT 1 FROM localdb.DETALLE_FACTURASPV d
                    WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV) THEN
        SET id_asignado = -1;
        SELECT -1 AS id_facturaPV;
        LEAVE proc;
    END IF;

    SELECT COALESCE(MAX(c.descuento), 0) INTO v_descuento
      FROM localdb.FACTURACION_CLIENTES c
     WHERE c.id_cliente_fentabex = id_cliente_ws
       AND c.id_tipo_identificacion = id_tipo_identificacion
       AND c.identificacion_cliente = identificacion_cliente;

    UPDATE localdb.FACTURASPV f
       SET f.consecutivoMH = NULLIF(consecutivoMH, ''),
           f.id_tipo_identificacion = NULLIF(id_tipo_identificacion, ''),
           f.identificacion_cliente = NULLIF(identificacion_cliente, ''),
           f.cliente = COALESCE(NULLIF(cliente, ''), 'CLIENTE GENERICO'),
           f.id_condicion_venta = id_condicion_venta,
           f.plazo_credito = CASE WHEN id_condicion_venta = '02' THEN COALESCE(plazo_credito, 0) ELSE 0 END,
           f.id_medio_pago = id_medio_pago,
           f.id_moneda = COALESCE(NULLIF(id_moneda, ''), 'CRC'),
           f.tipo_cambio = CASE WHEN COALESCE(tipo_cambio, 0) > 0 THEN tipo_cambio ELSE 1 END,
           f.observaciones = observaciones,
           f.isguardado = CASE WHEN f.isguardado = 'S' OR isguardado = 'S' THEN 'S' ELSE 'N' END,
           f.codigo_afiliado = codigo_afiliado,
           f.codigo_actividad = COALESCE(NULLIF(codigo_actividad, ''), f.codigo_actividad),
           f.descuento_cliente = v_descuento,
           f.Usuario = Usuario,
           f.fechaupdate = v_fecha
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV;

    CALL localdb.RECALCULAR_TOTALES_FACTURA(id_cliente_ws, id_facturaPV);

    -- The balance exists from the moment the invoice is a sale.
    INSERT INTO localdb.PAGOS_FACTURA
        (id_cliente_ws, id_facturaPV, total_comprobante, total_pendiente, id_moneda, tipo_cambio, Usuario)
    SELECT f.id_cliente_ws, f.id_facturaPV, f.total_comprobante, f.total_comprobante, f.id_moneda, f.tipo_cambio, Usuario
      FROM localdb.FACTURASPV f
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV AND f.isguardado = 'S'
    ON DUPLICATE KEY UPDATE
         total_comprobante = VALUES(total_comprobante),
         total_pendiente = VALUES(total_comprobante) - localdb.PAGOS_FACTURA.total_abonado,
         id_moneda = VALUES(id_moneda),
         tipo_cambio = VALUES(tipo_cambio);

    SET id_asignado = 0;
    SELECT 0 AS id_facturaPV;
END
GO

-- AccesoDB.ProcesoDetalleFacturasPVConExoneracionPrecioExtra: adds cant of a product of the
-- location to the invoice (a product already there adds to its line) and takes it out of stock.
-- precio 0 takes the product's price list precio_extra (1, 2 or 3); another price is the final
-- price with taxes, or without them when clienteConfigPrecioSinImpuesto is '1'. The line discount
-- is descuentonew plus the product's active discounts; isexonerado '1' sells without taxes, or
-- with them reduced by porcentaje_exoneracion when the exoneration applies to the tax. Answers
-- EXITO or the reason it refused.
DROP PROCEDURE IF EXISTS localdb.PROCESO_DETALLE_FACTURA
GO
CREATE PROCEDURE localdb.PROCESO_DETALLE_FACTURA(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN codigo_producto VARCHAR(50),
    IN nom_localizacion VARCHAR(100),
    IN cant DECIMAL(18,5),
    IN descuentonew DECIMAL(18,5),
    IN precio DECIMAL(18,5),
    IN isexonerado VARCHAR(1),
    IN exoneracion_impuesto_activo TINYINT,
    IN codigo_tipo_exoneracion VARCHAR(5),
    IN codigo_autorizacion_exoneracion VARCHAR(50),
    IN nombre_institucion_exoneracion VARCHAR(200),
    IN porcentaje_exoneracion INT,
    IN fecha_emision_exoneracion VARCHAR(30),
    IN precio_extra VARCHAR(5),
    IN clienteConfigPrecioSinImpuesto VARCHAR(5),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100),
    IN precio_ingresado DECIMAL(18,5),
    OUT msg VARCHAR(250))
proc: BEGIN
    DECLARE v_nombre VARCHAR(200);
    DECLARE v_activo VARCHAR(1);
    DECLARE v_lista DECIMAL(18,5);
    DECLARE v_unidad INT;
    DECLARE v_cabys VARCHAR(20);
    DECLARE v_guardado CHAR(1);
    DECLARE v_impuesto DECIMAL(9,4);
    DECLARE v_descuento DECIMAL(9,4);
    DECLARE v_base DECIMAL(18,5);
    DECLARE v_linea INT;
    DECLARE v_cantidad DECIMAL(18,5);

    SELECT f.isguardado INTO v_guardado FROM localdb.FACTURASPV f
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV;
    SELECT p.nom_producto, p.Activo, p.id_unidad_medida, p.codigo_cabys,
           CASE WHEN precio_extra = '2' AND p.precio_venta2 > 0 THEN p.precio_venta2
                WHEN precio_extra = '3' AND p.precio_venta3 > 0 THEN p.precio_venta3
                ELSE p.precio_venta END
      INTO v_nombre, v_activo, v_unidad, v_cabys, v_lista
      FROM localdb.PRODUCTOSPV p
     WHERE p.id_cliente_ws = id_cliente_ws AND p.codigo_producto = codigo_producto
       AND p.nom_localizacion = nom_localizacion;

    SET msg = CASE
                  WHEN v_guardado IS NULL THEN 'La factura no existe.'
                  WHEN v_nombre IS NULL THEN CONCAT('El producto ', COALESCE(codigo_producto, ''), ' no existe en la localización ', COALESCE(nom_localizacion, ''), '.')
                  WHEN v_activo <> '1' THEN 'El producto no está activo.'
                  WHEN COALESCE(cant, 0) <= 0 THEN 'La cantidad debe ser mayor que cero.'
                  WHEN COALESCE(descuentonew, 0) < 0 OR COALESCE(descuentonew, 0) > 100 THEN 'El descuento debe estar entre 0 y 100.'
                  WHEN COALESCE(precio, 0) < 0 THEN 'El precio no puede ser negativo.'
                  ELSE 'EXITO'
              END;
    IF msg <> 'EXITO' THEN
        SELECT msg AS msg;
        LEAVE proc;
    END IF;

    -- Taxes (none when exonerated, reduced by the exoneration when it applies to them).
    SELECT COALESCE(SUM(localdb.TARIFA_IMPUESTO_PRODUCTO(ip.id_impuesto, ip.CodigoTarifa)), 0) INTO v_impuesto
      FROM localdb.IMPUESTOS_PRODUCTOS ip
     WHERE ip.id_cliente_ws = id_cliente_ws AND ip.codigo_producto = codigo_producto AND ip.Activo = '1';
    IF isexonerado = '1' THEN
        SET v_impuesto = CASE WHEN exoneracion_impuesto_activo = 1
                              THEN GREATEST(v_impuesto - COALESCE(porcentaje_exoneracion, 0), 0)
                              ELSE 0 END;
    END IF;

    SELECT LEAST(COALESCE(descuentonew, 0) + COALESCE(SUM(d.tarifadescuento), 0), 100) INTO v_descuento
      FROM localdb.DESCUENTOS_PRODUCTOS d
     WHERE d.id_cliente_ws = id_cliente_ws AND d.codigo_producto = codigo_producto AND d.Activo = '1';

    -- Unit price without taxes.
    IF COALESCE(precio, 0) = 0 THEN
        SET v_base = v_lista;
    ELSEIF clienteConfigPrecioSinImpuesto = '1' THEN
        SET v_base = precio;
    ELSE
        SET v_base = precio / (1 + v_impuesto / 100) / (1 - LEAST(v_descuento, 99.99) / 100);
    END IF;

    SELECT d.linea, d.cantidad INTO v_linea, v_cantidad
      FROM localdb.DETALLE_FACTURASPV d
     WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV
       AND d.codigo_producto = codigo_producto AND d.nom_localizacion = nom_localizacion
     LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT COALESCE(MAX(d.linea), 0) + 1 INTO v_linea FROM localdb.DETALLE_FACTURASPV d
         WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV;
        SET v_cantidad = 0;
    ELSE
        DELETE d FROM localdb.DETALLE_FACTURASPV d
         WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV AND d.linea = v_linea;
    END IF;
    SET v_cantidad = v_cantidad + cant;

    INSERT INTO localdb.DETALLE_FACTURASPV
        (id_cliente_ws, id_facturaPV, linea, codigo_producto, nom_localizacion, descripcion_producto,
         cantidad, precio_unitario, monto_total, porcentaje_descuento, monto_descuento, subtotal,
         porcentaje_impuesto, monto_impuesto, monto_total_linea, precio_ingresado, descuento_factura,
         isexonerado, exoneracion_impuesto_activo, codigo_tipo_exoneracion, codigo_autorizacion_exoneracion,
         nombre_institucion_exoneracion, porcentaje_exoneracion, fecha_emision_exoneracion,
         id_unidad_medida, codigo_cabys)
    SELECT id_cliente_ws, id_facturaPV, v_linea, codigo_producto, nom_localizacion, v_nombre,
           v_cantidad, ROUND(v_base, 5), x.total, v_descuento, x.descuento, x.total - x.descuento,
           v_impuesto, ROUND((x.total - x.descuento) * v_impuesto / 100, 5),
           ROUND((x.total - x.descuento) * (1 + v_impuesto / 100), 5),
           COALESCE(precio_ingresado, 0), COALESCE(descuentonew, 0),
           CASE WHEN isexonerado = '1' THEN '1' ELSE '0' END, COALESCE(exoneracion_impuesto_activo, 0),
           codigo_tipo_exoneracion, codigo_autorizacion_exoneracion, nombre_institucion_exoneracion,
           COALESCE(porcentaje_exoneracion, 0), fecha_emision_exoneracion, v_unidad, v_cabys
      FROM (SELECT ROUND(v_cantidad * v_base, 5) AS total,
                   ROUND(v_cantidad * v_base * v_descuento / 100, 5) AS descuento) x;

    UPDATE localdb.PRODUCTOSPV p
       SET p.existencia_actual = p.existencia_actual - cant,
           p.fechaupdate = localdb.FECHA_ZONA(ZonaHoraria)
     WHERE p.id_cliente_ws = id_cliente_ws AND p.codigo_producto = codigo_producto
       AND p.nom_localizacion = nom_localizacion AND COALESCE(p.tipo_producto, '') <> 'Servicio';

    CALL localdb.RECALCULAR_TOTALES_FACTURA(id_cliente_ws, id_facturaPV);
    SELECT msg AS msg;
END
GO

-- AccesoDB.EliminarLineaFacturaPV: takes cant of the product off the invoice (the whole line when
-- cant reaches it) and back into stock. Answers EXITO or the reason.
DROP PROCEDURE IF EXISTS localdb.ELIMINAR_LINEA_FACTURA
GO
CREATE PROCEDURE localdb.ELIMINAR_LINEA_FACTURA(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN codigo_producto VARCHAR(50),
    IN nom_localizacion VARCHAR(100),
    IN cant DECIMAL(18,5),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100),
    OUT msg VARCHAR(250))
proc: BEGIN
    DECLARE v_linea INT;
    DECLARE v_cantidad DECIMAL(18,5);
    DECLARE v_quitar DECIMAL(18,5);
    DECLARE v_pagado DECIMAL(18,5);

    SELECT d.linea, d.cantidad INTO v_linea, v_cantidad
      FROM localdb.DETALLE_FACTURASPV d
     WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV
       AND d.codigo_producto = codigo_producto AND d.nom_localizacion = nom_localizacion
     LIMIT 1;
    SELECT COALESCE(MAX(pf.total_abonado), 0) INTO v_pagado FROM localdb.PAGOS_FACTURA pf
     WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;

    SET msg = CASE
                  WHEN v_linea IS NULL THEN 'El producto no está en la factura.'
                  WHEN COALESCE(cant, 0) <= 0 THEN 'La cantidad debe ser mayor que cero.'
                  WHEN v_pagado > 0 THEN 'La factura ya tiene pagos; reverse los pagos antes de quitar productos.'
                  ELSE 'EXITO'
              END;
    IF msg <> 'EXITO' THEN
        SELECT msg AS msg;
        LEAVE proc;
    END IF;

    SET v_quitar = LEAST(cant, v_cantidad);
    IF v_quitar >= v_cantidad THEN
        DELETE d FROM localdb.DETALLE_FACTURASPV d
         WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV AND d.linea = v_linea;
    ELSE
        UPDATE localdb.DETALLE_FACTURASPV d
           SET d.cantidad = d.cantidad - v_quitar,
               d.monto_total = ROUND((d.cantidad - v_quitar) * d.precio_unitario, 5),
               d.monto_descuento = ROUND((d.cantidad - v_quitar) * d.precio_unitario * d.porcentaje_descuento / 100, 5),
               d.subtotal = d.monto_total - d.monto_descuento,
               d.monto_impuesto = ROUND(d.subtotal * d.porcentaje_impuesto / 100, 5),
               d.monto_total_linea = ROUND(d.subtotal + d.monto_impuesto, 5)
         WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV AND d.linea = v_linea;
    END IF;

    UPDATE localdb.PRODUCTOSPV p
       SET p.existencia_actual = p.existencia_actual + v_quitar,
           p.fechaupdate = localdb.FECHA_ZONA(ZonaHoraria)
     WHERE p.id_cliente_ws = id_cliente_ws AND p.codigo_producto = codigo_producto
       AND p.nom_localizacion = nom_localizacion AND COALESCE(p.tipo_producto, '') <> 'Servicio';

    CALL localdb.RECALCULAR_TOTALES_FACTURA(id_cliente_ws, id_facturaPV);
    SELECT msg AS msg;
END
GO

-- AccesoDB.EliminarFacturaTemporalPV: drops an invoice that was never saved and puts its
-- products back into stock. A saved invoice is not touched.
DROP PROCEDURE IF EXISTS localdb.ELIMINAR_FACTURA_TEMPORAL
GO
CREATE PROCEDURE localdb.ELIMINAR_FACTURA_TEMPORAL(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN sucursal VARCHAR(5),
    IN nro_terminal VARCHAR(10),
    IN nom_localizacion VARCHAR(100),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    IF EXISTS (SELECT 1 FROM localdb.FACTURASPV f
                WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV
                  AND f.sucursal = sucursal AND f.nro_terminal = nro_terminal
                  AND f.nom_localizacion = nom_localizacion AND f.isguardado = 'N') THEN
        UPDATE localdb.PRODUCTOSPV p
          JOIN localdb.DETALLE_FACTURASPV d
            ON d.id_cliente_ws = p.id_cliente_ws AND d.codigo_producto = p.codigo_producto
           AND d.nom_localizacion = p.nom_localizacion
           SET p.existencia_actual = p.existencia_actual + d.cantidad
         WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV
           AND COALESCE(p.tipo_producto, '') <> 'Servicio';
        DELETE d FROM localdb.DETALLE_FACTURASPV d
         WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV;
        DELETE f FROM localdb.FACTURASPV f
         WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV;
        SELECT 'EXITO' AS msg;
    ELSE
        SELECT 'La factura no existe o ya fue guardada.' AS msg;
    END IF;
END
GO

-- AccesoDB.SelectProductosFacturaUbicaGrid: the lines of an invoice. The screens read 1 code,
-- 3 quantity, 4 unit price, 11 the product discount and 12 the price typed, and by name
-- "Total Linea", "Descuento Producto", "Descuento Factura", "Precio Ingresado".
DROP PROCEDURE IF EXISTS localdb.SELECT_PRODUCTOSPV_X_FACTURA
GO
CREATE PROCEDURE localdb.SELECT_PRODUCTOSPV_X_FACTURA(
    IN id_cliente_ws INT,
    IN ubicacion VARCHAR(100),
    IN num_documento INT)
BEGIN
    SELECT d.linea AS `Línea`,
           d.codigo_producto AS `Código Producto`,
           d.descripcion_producto AS `Descripción`,
           d.cantidad AS Cantidad,
           ROUND(d.precio_unitario, 2) AS `Precio Unitario`,
           ROUND(d.monto_total, 2) AS `Monto Total`,
           ROUND(d.monto_descuento, 2) AS Descuento,
           ROUND(d.subtotal, 2) AS Subtotal,
           d.porcentaje_impuesto AS `% Impuesto`,
           ROUND(d.monto_impuesto, 2) AS Impuesto,
           ROUND(d.monto_total_linea, 2) AS `Total Linea`,
           d.porcentaje_descuento AS `Descuento Producto`,
           ROUND(CASE WHEN d.precio_ingresado > 0 THEN d.precio_ingresado
                      ELSE d.precio_unitario * (1 + d.porcentaje_impuesto / 100) END, 2) AS `Precio Ingresado`,
           d.descuento_factura AS `Descuento Factura`,
           d.isexonerado AS IsExonerado
      FROM localdb.DETALLE_FACTURASPV d
     WHERE d.id_cliente_ws = id_cliente_ws
       AND d.id_facturaPV = num_documento
     ORDER BY d.linea;
END
GO

-- AccesoDB.Selectfacturatotales: recomputes and answers the invoice's totals.
DROP PROCEDURE IF EXISTS localdb.PROCESO_CALCULO_TOTALES_FACTURA
GO
CREATE PROCEDURE localdb.PROCESO_CALCULO_TOTALES_FACTURA(
    IN id_cliente_ws INT,
    IN UsuarioUbicacion VARCHAR(100),
    IN id_factura INT)
BEGIN
    CALL localdb.RECALCULAR_TOTALES_FACTURA(id_cliente_ws, id_factura);
    SELECT COALESCE(MAX(f.total_venta), 0) AS SUBTOTAL,
           COALESCE(MAX(f.total_descuentos), 0) AS MONDESCUENTO,
           COALESCE(MAX(f.total_venta_neta), 0) AS SUBTOTALDESC,
           COALESCE(MAX(f.total_impuesto), 0) AS MONIMPUESTO,
           COALESCE(MAX(f.total_comprobante), 0) AS TOTALFINAL
      FROM localdb.FACTURASPV f
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_factura;
END
GO

-- AccesoDB.UpdateDatosParaSincronizarFactura: how the invoice is to be sent to Hacienda and to
-- whom, once the server has it.
DROP PROCEDURE IF EXISTS localdb.UPDATE_DATOS_PARA_SINCRONIZAR_FACTURA
GO
CREATE PROCEDURE localdb.UPDATE_DATOS_PARA_SINCRONIZAR_FACTURA(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN sucursal VARCHAR(5),
    IN nro_terminal VARCHAR(10),
    IN nom_localizacion VARCHAR(100),
    IN tipo_documento_envio_hacienda VARCHAR(2),
    IN notificar_email_regimen_simplificado VARCHAR(5),
    IN correos_enviar_documento VARCHAR(1000),
    IN nombre_cliente_enviar_documento VARCHAR(300),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    UPDATE localdb.FACTURASPV f
       SET f.tipo_documento_envio_hacienda = tipo_documento_envio_hacienda,
           f.notificar_email_regimen_simplificado = notificar_email_regimen_simplificado,
           f.correos_enviar_documento = correos_enviar_documento,
           f.nombre_cliente_enviar_documento = nombre_cliente_enviar_documento,
           f.Usuario = Usuario,
           f.fechaupdate = localdb.FECHA_ZONA(ZonaHoraria)
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV
       AND f.sucursal = sucursal AND f.nro_terminal = nro_terminal AND f.nom_localizacion = nom_localizacion;
    IF ROW_COUNT() = 0 THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'UPDATE_DATOS_PARA_SINCRONIZAR_FACTURA: la factura no existe';
    END IF;
END
GO

-- Keeps a credit customer's used credit equal to the balance of their credit invoices.
DROP PROCEDURE IF EXISTS localdb.ACTUALIZAR_CREDITO_CLIENTE
GO
CREATE PROCEDURE localdb.ACTUALIZAR_CREDITO_CLIENTE(
    IN p_id_cliente_ws INT,
    IN p_id_tipo_identificacion VARCHAR(2),
    IN p_identificacion_cliente VARCHAR(30))
BEGIN
    UPDATE localdb.FACTURACION_CLIENTES c
       SET c.monto_utilizado_credito =
           (SELECT COALESCE(SUM(pf.total_pendiente * pf.tipo_cambio), 0)
              FROM localdb.FACTURASPV f
              JOIN localdb.PAGOS_FACTURA pf ON pf.id_cliente_ws = f.id_cliente_ws AND pf.id_facturaPV = f.id_facturaPV
             WHERE f.id_cliente_ws = c.id_cliente_fentabex
               AND f.id_tipo_identificacion = c.id_tipo_identificacion
               AND f.identificacion_cliente = c.identificacion_cliente
               AND f.id_condicion_venta = '02')
     WHERE c.id_cliente_fentabex = p_id_cliente_ws
       AND c.id_tipo_identificacion = p_id_tipo_identificacion
       AND c.identificacion_cliente = p_identificacion_cliente;
END
GO

-- AccesoDB.ProcesoPagoFacturaCliente: records a payment of total_ultimo_abonado (no more than what
-- is pending) with the payment account nom_formaPago, and answers the balance (total_pendiente).
DROP PROCEDURE IF EXISTS localdb.PROCESO_PAGOS_FACTURA_CLIENTES
GO
CREATE PROCEDURE localdb.PROCESO_PAGOS_FACTURA_CLIENTES(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN sucursal VARCHAR(5),
    IN nro_terminal VARCHAR(10),
    IN nom_localizacion VARCHAR(100),
    IN nom_formaPago VARCHAR(100),
    IN cliente VARCHAR(300),
    IN id_condicion_venta VARCHAR(2),
    IN plazo_credito SMALLINT,
    IN id_moneda VARCHAR(3),
    IN tipo_cambio DECIMAL(18,5),
    IN total_comprobante DECIMAL(18,5),
    IN total_pendiente DECIMAL(18,5),
    IN total_ultimo_abonado DECIMAL(18,5),
    IN observaciones VARCHAR(500),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_fecha DATETIME;
    DECLARE v_pendiente DECIMAL(18,5);
    DECLARE v_abono DECIMAL(18,5);
    DECLARE v_medio VARCHAR(2);

    SELECT pf.total_pendiente INTO v_pendiente
      FROM localdb.PAGOS_FACTURA pf
     WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;
    IF v_pendiente IS NULL THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_PAGOS_FACTURA_CLIENTES: la factura no ha sido guardada';
    END IF;
    IF COALESCE(total_ultimo_abonado, 0) <= 0 THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'PROCESO_PAGOS_FACTURA_CLIENTES: el monto del pago debe ser mayor que cero';
    END IF;

    SET v_fecha = localdb.FECHA_ZONA(ZonaHoraria);
    SET v_abono = LEAST(total_ultimo_abonado, v_pendiente);
    SELECT MAX(cf.MedioPago) INTO v_medio FROM localdb.CUENTAS_FORMAS_DE_PAGO cf
     WHERE cf.id_cliente_ws = id_cliente_ws AND cf.nom_formaPago = nom_formaPago;

    IF v_abono > 0 THEN
        INSERT INTO localdb.HISTORICO_PAGOS
            (id_cliente_ws, id_facturaPV, nom_formaPago, id_medio_pago, monto, id_moneda, tipo_cambio,
             observaciones, Usuario, fecha)
        VALUES
            (id_cliente_ws, id_facturaPV, nom_formaPago, v_medio, v_abono, id_moneda, COALESCE(tipo_cambio, 1),
             observaciones, Usuario, v_fecha);
        UPDATE localdb.PAGOS_FACTURA pf
           SET pf.total_abonado = pf.total_abonado + v_abono,
               pf.total_pendiente = pf.total_pendiente - v_abono,
               pf.ultimo_abono = v_abono,
               pf.fecha_ultimo_pago = v_fecha,
               pf.Usuario = Usuario
         WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;
        UPDATE localdb.FACTURASPV f
           SET f.total_pendiente = f.total_pendiente - v_abono,
               f.id_medio_pago = COALESCE(v_medio, f.id_medio_pago),
               f.fecha_pago = CASE WHEN f.total_pendiente - v_abono <= 0 THEN v_fecha ELSE f.fecha_pago END,
               f.fechaupdate = v_fecha
         WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV;
    END IF;

    CALL localdb.ACTUALIZAR_CREDITO_CLIENTE(id_cliente_ws, id_tipo_identificacion, identificacion_cliente);

    SELECT pf.id_facturaPV, pf.total_comprobante, pf.total_abonado, pf.total_pendiente, pf.ultimo_abono
      FROM localdb.PAGOS_FACTURA pf
     WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;
END
GO

-- AccesoDB.ProcesoReversarPagoFacturaCliente: reverses payment id_pago (total_pago_reversar is
-- its amount, negated). Answers ErrorMessage ('' when done) and the new balance.
DROP PROCEDURE IF EXISTS localdb.PROCESO_REVERSAR_PAGOS_FACTURA_CLIENTES
GO
CREATE PROCEDURE localdb.PROCESO_REVERSAR_PAGOS_FACTURA_CLIENTES(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN id_pago INT,
    IN id_tipo_identificacion VARCHAR(2),
    IN identificacion_cliente VARCHAR(30),
    IN sucursal VARCHAR(5),
    IN nro_terminal VARCHAR(10),
    IN nom_localizacion VARCHAR(100),
    IN nom_formaPago VARCHAR(100),
    IN cliente VARCHAR(300),
    IN id_condicion_venta VARCHAR(2),
    IN plazo_credito SMALLINT,
    IN id_moneda VARCHAR(3),
    IN tipo_cambio DECIMAL(18,5),
    IN total_comprobante DECIMAL(18,5),
    IN total_pendiente DECIMAL(18,5),
    IN total_pago_reversar DECIMAL(18,5),
    IN observaciones VARCHAR(500),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
proc: BEGIN
    DECLARE v_monto DECIMAL(18,5);
    DECLARE v_reversado TINYINT;
    DECLARE v_fecha DATETIME;

    SELECT h.monto, h.reversado INTO v_monto, v_reversado
      FROM localdb.HISTORICO_PAGOS h
     WHERE h.id_pago = id_pago AND h.id_cliente_ws = id_cliente_ws AND h.id_facturaPV = id_facturaPV;

    IF v_monto IS NULL OR v_monto <= 0 OR v_reversado = 1 THEN
        SELECT CASE WHEN v_monto IS NULL THEN 'El pago no existe en esta factura.'
                    WHEN v_reversado = 1 THEN 'El pago ya fue reversado.'
                    ELSE 'Solo se reversan pagos.' END AS ErrorMessage,
               pf.total_pendiente
          FROM localdb.PAGOS_FACTURA pf
         WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;
        LEAVE proc;
    END IF;

    SET v_fecha = localdb.FECHA_ZONA(ZonaHoraria);
    INSERT INTO localdb.HISTORICO_PAGOS
        (id_cliente_ws, id_facturaPV, nom_formaPago, id_medio_pago, monto, id_moneda, tipo_cambio,
         observaciones, id_pago_reversado, Usuario, fecha)
    SELECT h.id_cliente_ws, h.id_facturaPV, h.nom_formaPago, h.id_medio_pago, -h.monto, h.id_moneda, h.tipo_cambio,
           observaciones, h.id_pago, Usuario, v_fecha
      FROM localdb.HISTORICO_PAGOS h WHERE h.id_pago = id_pago;
    UPDATE localdb.HISTORICO_PAGOS h SET h.reversado = 1 WHERE h.id_pago = id_pago;
    UPDATE localdb.PAGOS_FACTURA pf
       SET pf.total_abonado = pf.total_abonado - v_monto,
           pf.total_pendiente = pf.total_pendiente + v_monto,
           pf.ultimo_abono = -v_monto,
           pf.fecha_ultimo_pago = v_fecha
     WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;
    UPDATE localdb.FACTURASPV f
       SET f.total_pendiente = f.total_pendiente + v_monto, f.fecha_pago = NULL, f.fechaupdate = v_fecha
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV;
    CALL localdb.ACTUALIZAR_CREDITO_CLIENTE(id_cliente_ws, id_tipo_identificacion, identificacion_cliente);

    SELECT '' AS ErrorMessage, pf.total_pendiente
      FROM localdb.PAGOS_FACTURA pf
     WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;
END
GO

-- AccesoDB.SelectHistoricosPagos: the payments of an invoice, newest first.
DROP PROCEDURE IF EXISTS localdb.SELECT_VER_HISTORIA_FACTURA
GO
CREATE PROCEDURE localdb.SELECT_VER_HISTORIA_FACTURA(
    IN id_cliente_ws INT,
    IN id_facturaPV INT)
BEGIN
    SELECT h.id_pago AS `Id Pago`,
           h.fecha AS `Fecha`,
           h.nom_formaPago AS `Medio Pago`,
           ROUND(h.monto, 2) AS `Monto Abono / Pago`,
           h.id_moneda AS Moneda,
           h.observaciones AS Observaciones,
           CASE WHEN h.reversado = 1 THEN 'SI' ELSE 'NO' END AS Reversado,
           h.Usuario
      FROM localdb.HISTORICO_PAGOS h
     WHERE h.id_cliente_ws = id_cliente_ws AND h.id_facturaPV = id_facturaPV
     ORDER BY h.id_pago DESC;
END
GO

-- AccesoDB.SelecttraerDatosVerFactura: table 0 the invoice, 1 the customer's e-mail, 2 its payments.
DROP PROCEDURE IF EXISTS localdb.SELECT_VER_FACTURA
GO
CREATE PROCEDURE localdb.SELECT_VER_FACTURA(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN sucursal VARCHAR(5),
    IN nro_terminal VARCHAR(10),
    IN nom_localizacion VARCHAR(100))
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`,
           f.sucursal AS Sucursal,
           f.nro_terminal AS `N° Terminal`,
           f.nom_localizacion AS `Localización`,
           f.cliente AS Clientes,
           f.identificacion_cliente AS `N° Identificación`,
           f.id_tipo_identificacion,
           f.id_condicion_venta,
           CAST(f.plazo_credito AS CHAR) AS plazo_credito,
           f.id_medio_pago,
           f.id_moneda AS Monedas,
           f.tipo_cambio AS `Tipo de Cambio`,
           f.observaciones AS Observaciones,
           f.total_comprobante AS `Total de Comprobante`,
           COALESCE(pf.total_pendiente, f.total_comprobante) AS `Total Pendiente de Pago`,
           f.fechacreacion AS `Fechas Creación`,
           f.fecha_pago AS `Fecha Pago`,
           CASE WHEN COALESCE(pf.total_pendiente, f.total_comprobante) > 0
                THEN DATEDIFF(localdb.FECHA_ZONA('Central America Standard Time'),
                              localdb.FECHA_VENCIMIENTO_FACTURA(f.fechacreacion, f.plazo_credito))
                ELSE 0 END AS `Dias de Atraso.`,
           COALESCE(f.consecutivoMH, '') AS `Consecutivo Hacienda`,
           COALESCE(f.codigo_actividad, '0') AS `Código Actividad`,
           f.descuento_cliente AS `% Desc Fijo`,
           f.isguardado
      FROM localdb.FACTURASPV f
      LEFT JOIN localdb.PAGOS_FACTURA pf ON pf.id_cliente_ws = f.id_cliente_ws AND pf.id_facturaPV = f.id_facturaPV
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV
       AND f.sucursal = sucursal AND f.nro_terminal = nro_terminal AND f.nom_localizacion = nom_localizacion;

    SELECT c.correo
      FROM localdb.FACTURASPV f
      JOIN localdb.FACTURACION_CLIENTES c ON c.id_cliente_fentabex = f.id_cliente_ws
       AND c.id_tipo_identificacion = f.id_tipo_identificacion AND c.identificacion_cliente = f.identificacion_cliente
     WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV
       AND COALESCE(c.correo, '') <> '';

    SELECT COALESCE(MAX(pf.total_abonado), 0) AS totalabono,
           COALESCE(MAX(pf.total_comprobante - pf.total_pendiente), 0) AS balancePagado,
           COALESCE(MAX(pf.ultimo_abono), 0) AS ultimoabono,
           0 AS conNC, 0 AS cantNCs, 0 AS cantNDs
      FROM localdb.PAGOS_FACTURA pf
     WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;
END
GO

-- AccesoDB.ProcesoImprimirTicket (ObtenerInformacionFactura), what the ticket prints: 0 the
-- invoice with the issuer (its location), 1 the lines, 2 the totals and conditions, 3 the
-- document type, 4 the branch address, 5 the balance, 6 the customer's address.
DROP PROCEDURE IF EXISTS localdb.SELECT_IMPRIMIR_FACTURA_VENTA
GO
CREATE PROCEDURE localdb.SELECT_IMPRIMIR_FACTURA_VENTA(
    IN pi_id_cliente_ws INT,
    IN pi_id_factura INT)
BEGIN
    SELECT f.id_facturaPV, f.sucursal, f.nro_terminal, f.nom_localizacion, f.cliente,
           COALESCE(f.consecutivoMH, '') AS consecutivoMH,
           COALESCE(NULLIF(l.NombreComercial, ''), f.nom_localizacion) AS nombre_comercial_cliente,
           COALESCE(NULLIF(l.NombreComercial, ''), f.nom_localizacion) AS nombre_cliente,
           '' AS identificacion_cliente, '' AS telefono, '' AS correo,
           '' AS nombre_canton, '' AS nombre_distrito, COALESCE(l.Observaciones, '') AS sennas,
           f.identificacion_cliente AS identificacion_receptor, c.correo AS correo_receptor,
           c.id_pais_telefono AS id_pais, c.telefono AS telefono_receptor,
           f.fechacreacion
      FROM localdb.FACTURASPV f
      LEFT JOIN localdb.LOCALIZACIONPV l ON l.id_cliente_ws = f.id_cliente_ws AND l.nom_localizacion = f.nom_localizacion
      LEFT JOIN localdb.FACTURACION_CLIENTES c ON c.id_cliente_fentabex = f.id_cliente_ws
           AND c.id_tipo_identificacion = f.id_tipo_identificacion AND c.identificacion_cliente = f.identificacion_cliente
     WHERE f.id_cliente_ws = pi_id_cliente_ws AND f.id_facturaPV = pi_id_factura;

    SELECT d.codigo_producto, d.descripcion_producto, d.cantidad,
           ROUND(d.precio_unitario, 2) AS precio_unitario, ROUND(d.monto_descuento, 2) AS monto_descuento,
           ROUND(d.monto_impuesto, 2) AS monto_impuesto, ROUND(d.monto_total_linea, 2) AS monto_total_linea
      FROM localdb.DETALLE_FACTURASPV d
     WHERE d.id_cliente_ws = pi_id_cliente_ws AND d.id_facturaPV = pi_id_factura
     ORDER BY d.linea;

    SELECT ROUND(f.total_venta, 2) AS total_venta, ROUND(f.total_descuentos, 2) AS total_descuentos,
           ROUND(f.total_impuesto, 2) AS total_impuesto, ROUND(f.total_comprobante, 2) AS total_comprobante,
           COALESCE(f.observaciones, '') AS observaciones,
           COALESCE(cv.condicion_venta, '') AS condicion_venta,
           COALESCE(mp.medio_pago, '') AS medio_pago, f.id_moneda
      FROM localdb.FACTURASPV f
      LEFT JOIN localdb.CONDICIONES_VENTA cv ON cv.id_condicion_venta = f.id_condicion_venta
      LEFT JOIN localdb.MEDIOS_PAGOS mp ON mp.id_medio_pago = f.id_medio_pago
     WHERE f.id_cliente_ws = pi_id_cliente_ws AND f.id_facturaPV = pi_id_factura;

    SELECT COALESCE(f.tipo_documento_envio_hacienda, '04') AS id_tipo_documento
      FROM localdb.FACTURASPV f
     WHERE f.id_cliente_ws = pi_id_cliente_ws AND f.id_facturaPV = pi_id_factura;

    SELECT COALESCE(l.Observaciones, '') AS DireccionSucursal
      FROM localdb.FACTURASPV f
      LEFT JOIN localdb.LOCALIZACIONPV l ON l.id_cliente_ws = f.id_cliente_ws AND l.nom_localizacion = f.nom_localizacion
     WHERE f.id_cliente_ws = pi_id_cliente_ws AND f.id_facturaPV = pi_id_factura;

    SELECT ROUND(pf.total_abonado, 2) AS totalabono, ROUND(pf.ultimo_abono, 2) AS ultimoabono,
           ROUND(pf.total_pendiente, 2) AS totalpendiente
      FROM localdb.PAGOS_FACTURA pf
     WHERE pf.id_cliente_ws = pi_id_cliente_ws AND pf.id_facturaPV = pi_id_factura
       AND pf.total_pendiente > 0 AND pf.total_abonado > 0;

    SELECT c.sennas, p.nombre_provincia, ca.nombre_canton, d.nombre_distrito, b.nombre_barrio
      FROM localdb.FACTURASPV f
      JOIN localdb.FACTURACION_CLIENTES c ON c.id_cliente_fentabex = f.id_cliente_ws
       AND c.id_tipo_identificacion = f.id_tipo_identificacion AND c.identificacion_cliente = f.identificacion_cliente
      LEFT JOIN localdb.PROVINCIAS p ON p.id_provincia = c.id_provincia
      LEFT JOIN localdb.CANTONES ca ON ca.id_provincia = c.id_provincia AND ca.id_canton = c.id_canton
      LEFT JOIN localdb.DISTRITOS d ON d.id_provincia = c.id_provincia AND d.id_canton = c.id_canton AND d.id_distrito = c.id_distrito
      LEFT JOIN localdb.BARRIOS b ON b.id_provincia = c.id_provincia AND b.id_canton = c.id_canton
           AND b.id_distrito = c.id_distrito AND b.id_barrio = c.id_barrio
     WHERE f.id_cliente_ws = pi_id_cliente_ws AND f.id_facturaPV = pi_id_factura
       AND COALESCE(c.sennas, '') <> '';
END
GO

-- AccesoDB.SelecthistoricoVentas: the saved sales between two dates (dd/mm/yyyy) of a sale
-- condition and currency ('' or '-' for all), optionally containing a product; table 0 read by
-- position 0 number, 2 branch, 3 terminal, 4 location; tables 1 to 6 the totals.
DROP PROCEDURE IF EXISTS localdb.SELECT_HISTORICO_VENTAS
GO
CREATE PROCEDURE localdb.SELECT_HISTORICO_VENTAS(
    IN id_cliente_ws INT,
    IN Fecha_ini VARCHAR(20),
    IN Fecha_fin VARCHAR(20),
    IN CondicionVenta VARCHAR(5),
    IN Moneda VARCHAR(5),
    IN FiltroCodiPro VARCHAR(50),
    IN usuario VARCHAR(100))
BEGIN
    DECLARE v_ini DATE;
    DECLARE v_fin DATE;
    SET v_ini = COALESCE(STR_TO_DATE(Fecha_ini, '%d/%m/%Y'), '1900-01-01');
    SET v_fin = COALESCE(STR_TO_DATE(Fecha_fin, '%d/%m/%Y'), '2999-12-31');

    DROP TEMPORARY TABLE IF EXISTS tmp_ventas;
    CREATE TEMPORARY TABLE tmp_ventas AS
    SELECT f.*
      FROM localdb.FACTURASPV f
     WHERE f.id_cliente_ws = id_cliente_ws
       AND f.isguardado = 'S'
       AND DATE(f.fechacreacion) BETWEEN v_ini AND v_fin
       AND (COALESCE(CondicionVenta, '') IN ('', '-') OR f.id_condicion_venta = CondicionVenta)
       AND (COALESCE(Moneda, '') IN ('', '-') OR f.id_moneda = Moneda)
       AND (COALESCE(FiltroCodiPro, '') = ''
            OR EXISTS (SELECT 1 FROM localdb.DETALLE_FACTURASPV d
                        WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV
                          AND (d.codigo_producto = FiltroCodiPro OR d.descripcion_producto LIKE CONCAT('%', FiltroCodiPro, '%'))));

    SELECT t.id_facturaPV AS `N° Factura`,
           t.fechacreacion AS Fecha,
           t.sucursal AS Sucursal,
           t.nro_terminal AS Terminal,
           t.nom_localizacion AS `Localización`,
           t.cliente AS Cliente,
           cv.condicion_venta AS `Condición`,
           t.id_moneda AS Moneda,
           ROUND(t.total_venta, 2) AS `Total Venta`,
           ROUND(t.total_descuentos, 2) AS Descuentos,
           ROUND(t.total_impuesto, 2) AS Impuestos,
           ROUND(t.total_comprobante, 2) AS `Total Comprobante`,
           ROUND(t.total_pendiente, 2) AS Pendiente,
           t.Usuario
      FROM tmp_ventas t
      LEFT JOIN localdb.CONDICIONES_VENTA cv ON cv.id_condicion_venta = t.id_condicion_venta
     ORDER BY t.fechacreacion DESC, t.id_facturaPV DESC;

    SELECT COALESCE(SUM(t.total_venta * t.tipo_cambio), 0) AS TotalVenta FROM tmp_ventas t;
    SELECT COALESCE(SUM(t.total_descuentos * t.tipo_cambio), 0) AS TotalDescuento FROM tmp_ventas t;
    SELECT COALESCE(SUM(t.total_venta_neta * t.tipo_cambio), 0) AS TotalVentaNeta FROM tmp_ventas t;
    SELECT COALESCE(SUM(t.total_impuesto * t.tipo_cambio), 0) AS TotalImpuestos FROM tmp_ventas t;
    SELECT COALESCE(SUM(t.total_comprobante * t.tipo_cambio), 0) AS TotalComprobante FROM tmp_ventas t;
    SELECT COUNT(*) AS CantVenta FROM tmp_ventas t;
    DROP TEMPORARY TABLE IF EXISTS tmp_ventas;
END
GO

-- AccesoDB.SelecthistoricoVentasIni: today's sales.
DROP PROCEDURE IF EXISTS localdb.SELECT_HISTORICO_VENTAS_INICAL
GO
CREATE PROCEDURE localdb.SELECT_HISTORICO_VENTAS_INICAL(
    IN id_cliente_ws INT,
    IN usuario VARCHAR(100))
BEGIN
    DECLARE v_hoy VARCHAR(10);
    SET v_hoy = DATE_FORMAT(localdb.FECHA_ZONA('Central America Standard Time'), '%d/%m/%Y');
    CALL localdb.SELECT_HISTORICO_VENTAS(id_cliente_ws, v_hoy, v_hoy, '', '', '', usuario);
END
GO

-- AccesoDB.SelectProductosPVXFACTURA and its filter: the active products of the user's location
-- for the product search of the invoice (0 code, 1 name, 2 location; prices with taxes unless
-- the company shows them without).
DROP PROCEDURE IF EXISTS localdb.SELECT_PRODUCTOSPV_X_FACTURA_UBICACION_FILTRO
GO
CREATE PROCEDURE localdb.SELECT_PRODUCTOSPV_X_FACTURA_UBICACION_FILTRO(
    IN id_cliente_ws INT,
    IN busqueda VARCHAR(200),
    IN UsuarioUbicacion VARCHAR(100),
    IN clienteConfigPrecioSinImpuesto VARCHAR(5))
BEGIN
    SELECT p.codigo_producto AS `Código Producto`,
           p.nom_producto AS `Nombre Producto`,
           p.nom_localizacion AS `Localización`,
           p.existencia_actual AS Existencia,
           ROUND(p.precio_venta * x.factor, 2) AS `Precio Venta`,
           ROUND(COALESCE(p.precio_venta2, 0) * x.factor, 2) AS `Precio Venta 2`,
           ROUND(COALESCE(p.precio_venta3, 0) * x.factor, 2) AS `Precio Venta 3`,
           x.impuesto AS `% Impuesto`
      FROM localdb.PRODUCTOSPV p
      JOIN (SELECT p2.codigo_producto,
                   COALESCE((SELECT SUM(localdb.TARIFA_IMPUESTO_PRODUCTO(ip.id_impuesto, ip.CodigoTarifa))
                               FROM localdb.IMPUESTOS_PRODUCTOS ip
                              WHERE ip.id_cliente_ws = p2.id_cliente_ws AND ip.codigo_producto = p2.codigo_producto
                                AND ip.Activo = '1'), 0) AS impuesto,
                   CASE WHEN clienteConfigPrecioSinImpuesto = '1' THEN 1
                        ELSE 1 + COALESCE((SELECT SUM(localdb.TARIFA_IMPUESTO_PRODUCTO(ip.id_impuesto, ip.CodigoTarifa))
                                             FROM localdb.IMPUESTOS_PRODUCTOS ip
                                            WHERE ip.id_cliente_ws = p2.id_cliente_ws AND ip.codigo_producto = p2.codigo_producto
                                              AND ip.Activo = '1'), 0) / 100 END AS factor
              FROM localdb.PRODUCTOSPV p2
             WHERE p2.id_cliente_ws = id_cliente_ws AND p2.nom_localizacion = UsuarioUbicacion
             GROUP BY p2.id_cliente_ws, p2.codigo_producto) x ON x.codigo_producto = p.codigo_producto
     WHERE p.id_cliente_ws = id_cliente_ws
       AND p.nom_localizacion = UsuarioUbicacion
       AND p.Activo = '1'
       AND (busqueda IS NULL OR busqueda = ''
            OR p.codigo_producto LIKE CONCAT('%', busqueda, '%')
            OR p.nom_producto LIKE CONCAT('%', busqueda, '%'))
     ORDER BY p.codigo_producto = COALESCE(busqueda, '') DESC, p.nom_producto;
END
GO

DROP PROCEDURE IF EXISTS localdb.SELECT_PRODUCTOSPV_X_FACTURA_UBICACION
GO
CREATE PROCEDURE localdb.SELECT_PRODUCTOSPV_X_FACTURA_UBICACION(
    IN id_cliente_ws INT,
    IN UsuarioUbicacion VARCHAR(100),
    IN clienteConfigPrecioSinImpuesto VARCHAR(5))
BEGIN
    CALL localdb.SELECT_PRODUCTOSPV_X_FACTURA_UBICACION_FILTRO(id_cliente_ws, '', UsuarioUbicacion, clienteConfigPrecioSinImpuesto);
END
GO

-- == Section: A23 synchronisation with the server (SincronizacionLocalHelper,
-- frmProcesoSincronizacionRemoto) ==
-- What is sent up: the customers, products (with their taxes and discounts) and saved invoices
-- (with their lines and payments) that the server has not accepted yet.

-- AccesoDB.SelectClientesYProductosNoSincronizados: 0 the customers, 1 the products, 2 their
-- taxes and 3 their discounts, each with the columns the server's SincronizarClientesRemoto and
-- SincronizarProductosRemoto read. A product's stock goes up as it was before the sales still in
-- the local database: the server takes those out when their invoices arrive.
DROP PROCEDURE IF EXISTS localdb.SELECT_CLIENTES_PRODUCTOS_NO_SINCRONIZADOS
GO
CREATE PROCEDURE localdb.SELECT_CLIENTES_PRODUCTOS_NO_SINCRONIZADOS(
    IN id_cliente_ws INT)
BEGIN
    SELECT c.id_cliente_fentabex, c.nombre, c.apellidos, c.nombre_empresa, c.id_tipo_identificacion,
           c.identificacion_cliente, c.descuento, c.Activo, c.precio_venta_default,
           c.id_tipo_telefono, c.id_pais_telefono, c.telefono, c.id_provincia, c.id_canton,
           c.id_distrito, c.id_barrio, c.sennas, c.correo, c.correos_copia, c.limite_credito,
           c.credito_cliente_activo, c.monto_utilizado_credito, c.Usuariocreacion, c.fechacreacion,
           c.usuario AS Usuario, c.fechaupdate
      FROM localdb.FACTURACION_CLIENTES c
     WHERE c.id_cliente_fentabex = id_cliente_ws AND c.sincronizado = 0
     ORDER BY c.fechacreacion;

    SELECT p.id_cliente_ws, p.codigo_producto, p.nom_producto, p.id_tipo_codigo, p.cod_proveedor,
           p.tipo_producto, p.codigoCategorias, p.nom_localizacion, p.id_unidad_medida, p.unidadPV,
           p.tamano,
           p.existencia_actual + COALESCE((SELECT SUM(d.cantidad) FROM localdb.DETALLE_FACTURASPV d
                                            WHERE d.id_cliente_ws = p.id_cliente_ws AND d.codigo_producto = p.codigo_producto
                                              AND d.nom_localizacion = p.nom_localizacion), 0) AS existencia_actual,
           p.existencia_min, p.unidades_reponer, p.precio_compra,
           p.utilidad_porcentual, p.precio_venta, p.precio_venta2, p.precio_venta3,
           p.actualizar_precioconcompra, p.Observaciones, p.Activo, p.Compuesto, p.codigo_cabys,
           p.nuevo, p.Usuariocreacion, p.fechacreacion, p.Usuario, p.fechaupdate
      FROM localdb.PRODUCTOSPV p
     WHERE p.id_cliente_ws = id_cliente_ws AND p.sincronizado = 0
     ORDER BY p.codigo_producto, p.nom_localizacion;

    SELECT ip.id_cliente_ws, ip.codigo_producto, ip.id_impuesto, ip.Activo, ip.CodigoTarifa, ip.Usuario
      FROM localdb.IMPUESTOS_PRODUCTOS ip
     WHERE ip.id_cliente_ws = id_cliente_ws AND ip.sincronizado = 0;

    SELECT d.id_cliente_ws, d.codigo_producto, d.id_descuento, d.tarifadescuento, d.Activo, d.Usuario
      FROM localdb.DESCUENTOS_PRODUCTOS d
     WHERE d.id_cliente_ws = id_cliente_ws AND d.sincronizado = 0;
END
GO

-- AccesoDB.SelectFacturasYPagosNoSincronizados: the saved invoices not sent yet (manual '1': all
-- of them; '0', the periodic run: those fully paid or sold on credit), with 1 their lines
-- (id_factura), 2 their customers, 3 the payment accounts used, 4 the payments, 5 their balances
-- and 6 the payments again as the server's payment history (5 and 6 keyed by id_facturaPV).
DROP PROCEDURE IF EXISTS localdb.SELECT_FACTURAS_PAGOS_NO_SINCRONIZADAS
GO
CREATE PROCEDURE localdb.SELECT_FACTURAS_PAGOS_NO_SINCRONIZADAS(
    IN id_cliente_ws INT,
    IN manual VARCHAR(5))
BEGIN
    DROP TEMPORARY TABLE IF EXISTS tmp_sinc_facturas;
    CREATE TEMPORARY TABLE tmp_sinc_facturas AS
    SELECT f.id_cliente_ws, f.id_facturaPV
      FROM localdb.FACTURASPV f
     WHERE f.id_cliente_ws = id_cliente_ws
       AND f.isguardado = 'S'
       AND (manual = '1' OR f.total_pendiente <= 0 OR f.id_condicion_venta = '02');

    SELECT f.id_facturaPV, f.id_cliente_ws, f.consecutivoMH, f.id_tipo_identificacion, f.identificacion_cliente,
           f.sucursal, f.nro_terminal, f.nom_localizacion, f.cliente, f.id_condicion_venta, f.plazo_credito,
           f.id_medio_pago, f.id_moneda, f.tipo_cambio, f.observaciones, f.codigo_afiliado, f.codigo_actividad,
           f.total_venta, f.total_descuentos, f.total_venta_neta, f.total_impuesto, f.total_comprobante,
           f.total_pendiente, f.tipo_documento_envio_hacienda, f.notificar_email_regimen_simplificado,
           f.correos_enviar_documento, f.nombre_cliente_enviar_documento, f.Usuario, f.fechacreacion, f.fecha_pago
      FROM localdb.FACTURASPV f
      JOIN tmp_sinc_facturas t ON t.id_cliente_ws = f.id_cliente_ws AND t.id_facturaPV = f.id_facturaPV
     ORDER BY f.id_facturaPV;

    SELECT d.id_facturaPV AS id_factura, d.linea, d.codigo_producto, d.nom_localizacion, d.descripcion_producto,
           d.cantidad, d.precio_unitario, d.monto_total, d.porcentaje_descuento, d.monto_descuento, d.subtotal,
           d.porcentaje_impuesto, d.monto_impuesto, d.monto_total_linea, d.precio_ingresado, d.descuento_factura,
           d.isexonerado, d.exoneracion_impuesto_activo, d.codigo_tipo_exoneracion, d.codigo_autorizacion_exoneracion,
           d.nombre_institucion_exoneracion, d.porcentaje_exoneracion, d.fecha_emision_exoneracion,
           d.id_unidad_medida, d.codigo_cabys
      FROM localdb.DETALLE_FACTURASPV d
      JOIN tmp_sinc_facturas t ON t.id_cliente_ws = d.id_cliente_ws AND t.id_facturaPV = d.id_facturaPV
     ORDER BY d.id_facturaPV, d.linea;

    SELECT DISTINCT c.id_tipo_identificacion, c.identificacion_cliente, c.nombre, c.apellidos, c.correo
      FROM localdb.FACTURASPV f
      JOIN tmp_sinc_facturas t ON t.id_cliente_ws = f.id_cliente_ws AND t.id_facturaPV = f.id_facturaPV
      JOIN localdb.FACTURACION_CLIENTES c ON c.id_cliente_fentabex = f.id_cliente_ws
       AND c.id_tipo_identificacion = f.id_tipo_identificacion AND c.identificacion_cliente = f.identificacion_cliente;

    SELECT DISTINCT cf.nom_formaPago, cf.MedioPago
      FROM localdb.HISTORICO_PAGOS h
      JOIN tmp_sinc_facturas t ON t.id_cliente_ws = h.id_cliente_ws AND t.id_facturaPV = h.id_facturaPV
      JOIN localdb.CUENTAS_FORMAS_DE_PAGO cf ON cf.id_cliente_ws = h.id_cliente_ws AND cf.nom_formaPago = h.nom_formaPago;

    SELECT h.id_pago, h.id_facturaPV, h.nom_formaPago, h.monto
      FROM localdb.HISTORICO_PAGOS h
      JOIN tmp_sinc_facturas t ON t.id_cliente_ws = h.id_cliente_ws AND t.id_facturaPV = h.id_facturaPV
     ORDER BY h.id_pago;

    SELECT pf.id_facturaPV, pf.total_comprobante, pf.total_abonado, pf.total_pendiente, pf.ultimo_abono,
           pf.id_moneda, pf.tipo_cambio, pf.fecha_ultimo_pago, pf.Usuario
      FROM localdb.PAGOS_FACTURA pf
      JOIN tmp_sinc_facturas t ON t.id_cliente_ws = pf.id_cliente_ws AND t.id_facturaPV = pf.id_facturaPV
     ORDER BY pf.id_facturaPV;

    SELECT h.id_facturaPV, h.id_pago, h.nom_formaPago, h.id_medio_pago, h.monto, h.id_moneda, h.tipo_cambio,
           h.observaciones, h.id_pago_reversado, h.reversado, h.Usuario, h.fecha
      FROM localdb.HISTORICO_PAGOS h
      JOIN tmp_sinc_facturas t ON t.id_cliente_ws = h.id_cliente_ws AND t.id_facturaPV = h.id_facturaPV
     ORDER BY h.id_facturaPV, h.id_pago;

    DROP TEMPORARY TABLE IF EXISTS tmp_sinc_facturas;
END
GO

-- AccesoDB.EliminarFacturaSincronizada: the server has the invoice; it leaves the local database.
DROP PROCEDURE IF EXISTS localdb.ELIMINAR_FACTURA_SINCRONIZADA
GO
CREATE PROCEDURE localdb.ELIMINAR_FACTURA_SINCRONIZADA(
    IN id_cliente_ws INT,
    IN id_facturaPV INT,
    IN sucursal VARCHAR(5),
    IN nro_terminal VARCHAR(10),
    IN nom_localizacion VARCHAR(100),
    IN Usuario VARCHAR(100),
    IN ZonaHoraria VARCHAR(100))
BEGIN
    IF EXISTS (SELECT 1 FROM localdb.FACTURASPV f
                WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV
                  AND f.sucursal = sucursal AND f.nro_terminal = nro_terminal
                  AND f.nom_localizacion = nom_localizacion AND f.isguardado = 'S') THEN
        DELETE h FROM localdb.HISTORICO_PAGOS h WHERE h.id_cliente_ws = id_cliente_ws AND h.id_facturaPV = id_facturaPV;
        DELETE pf FROM localdb.PAGOS_FACTURA pf WHERE pf.id_cliente_ws = id_cliente_ws AND pf.id_facturaPV = id_facturaPV;
        DELETE d FROM localdb.DETALLE_FACTURASPV d WHERE d.id_cliente_ws = id_cliente_ws AND d.id_facturaPV = id_facturaPV;
        DELETE f FROM localdb.FACTURASPV f WHERE f.id_cliente_ws = id_cliente_ws AND f.id_facturaPV = id_facturaPV;
    END IF;
END
GO
