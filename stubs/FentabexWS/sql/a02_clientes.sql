-- Stand-in for the remote service FentabexToolsService, area A02 (customers and suppliers): the
-- customer file (customers, their phones, e-mails and addresses), the supplier file (suppliers and
-- their reception e-mails), the catalogues these screens list (identification types, the Costa
-- Rican provinces/cantons/districts/neighbourhoods - a part of the tax authority's catalogue -,
-- countries, phone types, economic activities, tax conditions of reception), the account
-- statements of customers and suppliers and the payments made from them. Loaded by FentabexWS at
-- start after 00_inicio.sql; idempotent.
USE fentabexws;

-- ---------------------------------------------------------------------------------------------
-- Catalogues. Each list the screens bind starts with a "0 - Seleccione" row: the screens reset a
-- combo with SelectedValue = 0 and refuse a save while it is still selected.
-- ---------------------------------------------------------------------------------------------

CREATE TABLE IF NOT EXISTS tipos_identificacion (
    id_tipo_identificacion VARCHAR(2) PRIMARY KEY,
    tipo_identificacion VARCHAR(100) NOT NULL,
    orden INT NOT NULL
);
INSERT IGNORE INTO tipos_identificacion VALUES
    ('0', 'Seleccione', 0), ('01', 'Cédula Física', 1), ('02', 'Cédula Jurídica', 2),
    ('03', 'DIMEX', 3), ('04', 'NITE', 4), ('05', 'Extranjero No Domiciliado', 5);

CREATE TABLE IF NOT EXISTS provincias (
    id_provincia VARCHAR(1) PRIMARY KEY,
    nombre_provincia VARCHAR(100) NOT NULL
);
INSERT IGNORE INTO provincias VALUES
    ('0', 'Seleccione'), ('1', 'San José'), ('2', 'Alajuela'), ('3', 'Cartago'), ('4', 'Heredia'),
    ('5', 'Guanacaste'), ('6', 'Puntarenas'), ('7', 'Limón');

CREATE TABLE IF NOT EXISTS cantones (
    id_provincia VARCHAR(1) NOT NULL,
    id_canton VARCHAR(2) NOT NULL,
    nombre_canton VARCHAR(100) NOT NULL,
    PRIMARY KEY (id_provincia, id_canton)
);
INSERT IGNORE INTO cantones VALUES
    ('1','01','San José'), ('1','02','Escazú'), ('1','03','Desamparados'), ('1','04','Puriscal'),
    ('1','05','Tarrazú'), ('1','06','Aserrí'), ('1','07','Mora'), ('1','08','Goicoechea'),
    ('1','09','Santa Ana'), ('1','10','Alajuelita'), ('1','11','Vázquez de Coronado'), ('1','12','Acosta'),
    ('1','13','Tibás'), ('1','14','Moravia'), ('1','15','Montes de Oca'), ('1','16','Turrubares'),
    ('1','17','Dota'), ('1','18','Curridabat'), ('1','19','Pérez Zeledón'), ('1','20','León Cortés Castro'),
    ('2','01','Alajuela'), ('2','02','San Ramón'), ('2','03','Grecia'), ('2','04','San Mateo'),
    ('2','05','Atenas'), ('2','06','Naranjo'), ('2','07','Palmares'), ('2','08','Poás'),
    ('2','09','Orotina'), ('2','10','San Carlos'), ('2','11','Zarcero'), ('2','12','Sarchí'),
    ('2','13','Upala'), ('2','14','Los Chiles'), ('2','15','Guatuso'), ('2','16','Río Cuarto'),
    ('3','01','Cartago'), ('3','02','Paraíso'), ('3','03','La Unión'), ('3','04','Jiménez'),
    ('3','05','Turrialba'), ('3','06','Alvarado'), ('3','07','Oreamuno'), ('3','08','El Guarco'),
    ('4','01','Heredia'), ('4','02','Barva'), ('4','03','Santo Domingo'), ('4','04','Santa Bárbara'),
    ('4','05','San Rafael'), ('4','06','San Isidro'), ('4','07','Belén'), ('4','08','Flores'),
    ('4','09','San Pablo'), ('4','10','Sarapiquí'),
    ('5','01','Liberia'), ('5','02','Nicoya'), ('5','03','Santa Cruz'), ('5','04','Bagaces'),
    ('5','05','Carrillo'), ('5','06','Cañas'), ('5','07','Abangares'), ('5','08','Tilarán'),
    ('5','09','Nandayure'), ('5','10','La Cruz'), ('5','11','Hojancha'),
    ('6','01','Puntarenas'), ('6','02','Esparza'), ('6','03','Buenos Aires'), ('6','04','Montes de Oro'),
    ('6','05','Osa'), ('6','06','Quepos'), ('6','07','Golfito'), ('6','08','Coto Brus'),
    ('6','09','Parrita'), ('6','10','Corredores'), ('6','11','Garabito'),
    ('7','01','Limón'), ('7','02','Pococí'), ('7','03','Siquirres'), ('7','04','Talamanca'),
    ('7','05','Matina'), ('7','06','Guácimo');

CREATE TABLE IF NOT EXISTS distritos (
    id_provincia VARCHAR(1) NOT NULL,
    id_canton VARCHAR(2) NOT NULL,
    id_distrito VARCHAR(2) NOT NULL,
    nombre_distrito VARCHAR(100) NOT NULL,
    PRIMARY KEY (id_provincia, id_canton, id_distrito)
);
INSERT IGNORE INTO distritos VALUES
    ('1','01','01','Carmen'), ('1','01','02','Merced'), ('1','01','03','Hospital'), ('1','01','04','Catedral'),
    ('1','01','05','Zapote'), ('1','01','06','San Francisco de Dos Ríos'), ('1','01','07','Uruca'),
    ('1','01','08','Mata Redonda'), ('1','01','09','Pavas'), ('1','01','10','Hatillo'), ('1','01','11','San Sebastián'),
    ('1','02','01','Escazú'), ('1','02','02','San Antonio'), ('1','02','03','San Rafael'),
    ('1','03','01','Desamparados'), ('1','03','02','San Miguel'), ('1','03','03','San Juan de Dios'),
    ('1','08','01','Guadalupe'), ('1','08','02','San Francisco'), ('1','08','03','Calle Blancos'),
    ('1','08','04','Mata de Plátano'), ('1','08','05','Ipís'), ('1','08','06','Rancho Redondo'), ('1','08','07','Purral'),
    ('1','13','01','San Juan'), ('1','13','02','Cinco Esquinas'), ('1','13','03','Anselmo Llorente'),
    ('1','15','01','San Pedro'), ('1','15','02','Sabanilla'), ('1','15','03','Mercedes'), ('1','15','04','San Rafael'),
    ('1','18','01','Curridabat'), ('1','18','02','Granadilla'), ('1','18','03','Sánchez'), ('1','18','04','Tirrases'),
    ('2','01','01','Alajuela'), ('2','01','02','San José'), ('2','01','03','Carrizal'), ('2','01','04','San Antonio'),
    ('2','01','05','Guácima'), ('2','01','06','San Isidro'),
    ('3','01','01','Oriental'), ('3','01','02','Occidental'), ('3','01','03','Carmen'), ('3','01','04','San Nicolás'),
    ('4','01','01','Heredia'), ('4','01','02','Mercedes'), ('4','01','03','San Francisco'), ('4','01','04','Ulloa'),
    ('4','01','05','Varablanca'),
    ('5','01','01','Liberia'), ('5','01','02','Cañas Dulces'), ('5','01','03','Mayorga'), ('5','01','04','Nacascolo'),
    ('5','01','05','Curubandé'),
    ('6','01','01','Puntarenas'), ('6','01','02','Pitahaya'), ('6','01','03','Chomes'), ('6','01','04','Lepanto'),
    ('7','01','01','Limón'), ('7','01','02','Valle La Estrella'), ('7','01','03','Río Blanco'), ('7','01','04','Matama');

CREATE TABLE IF NOT EXISTS barrios (
    id_provincia VARCHAR(1) NOT NULL,
    id_canton VARCHAR(2) NOT NULL,
    id_distrito VARCHAR(2) NOT NULL,
    id_barrio VARCHAR(2) NOT NULL,
    nombre_barrio VARCHAR(100) NOT NULL,
    PRIMARY KEY (id_provincia, id_canton, id_distrito, id_barrio)
);
-- Every district above has its centre as neighbourhood 01; a few have more.
INSERT IGNORE INTO barrios (id_provincia, id_canton, id_distrito, id_barrio, nombre_barrio)
    SELECT id_provincia, id_canton, id_distrito, '01', CONCAT(nombre_distrito, ' Centro') FROM distritos;
INSERT IGNORE INTO barrios VALUES
    ('1','01','01','02','Amón'), ('1','01','01','03','Aranjuez'), ('1','01','01','04','California'),
    ('1','01','01','05','Escalante'), ('1','01','01','06','Otoya'),
    ('1','01','04','02','Barrio Luján'), ('1','01','04','03','Los Yoses Sur'),
    ('1','01','08','02','La Sabana'), ('1','01','08','03','Las Américas'),
    ('1','01','09','02','Rohrmoser'), ('1','01','09','03','Lomas del Río'),
    ('1','15','01','02','Los Yoses'), ('1','15','01','03','Barrio Dent'), ('1','15','01','04','Lourdes'),
    ('4','01','01','02','El Carmen'), ('4','01','01','03','Fátima');

-- Countries by their phone code (id_pais is what the phone numbers and the XML carry). The order
-- puts Costa Rica sixth: the company settings screen selects index 5.
CREATE TABLE IF NOT EXISTS paises (
    id_pais VARCHAR(5) PRIMARY KEY,
    nombre_pais VARCHAR(100) NOT NULL,
    orden INT NOT NULL
);
INSERT IGNORE INTO paises VALUES
    ('0', 'Seleccione', 0), ('501', 'Belice (+501)', 1), ('502', 'Guatemala (+502)', 2),
    ('503', 'El Salvador (+503)', 3), ('504', 'Honduras (+504)', 4), ('506', 'Costa Rica (+506)', 5),
    ('505', 'Nicaragua (+505)', 6), ('507', 'Panamá (+507)', 7), ('1', 'Estados Unidos (+1)', 8),
    ('52', 'México (+52)', 9), ('57', 'Colombia (+57)', 10), ('34', 'España (+34)', 11);

-- Phone types; the company settings screen selects index 4 (office) for the company's own phone.
CREATE TABLE IF NOT EXISTS tipos_telefono (
    id_tipo_telefono INT PRIMARY KEY,
    descripcion_tipo_telefono VARCHAR(100) NOT NULL
);
INSERT IGNORE INTO tipos_telefono VALUES
    (0, 'Seleccione'), (1, 'Celular'), (2, 'Casa'), (3, 'Fax'), (4, 'Oficina'), (5, 'Otro');

-- Economic activities of the tax authority (a part of its catalogue).
CREATE TABLE IF NOT EXISTS tipos_actividades (
    id_tipo_actividad VARCHAR(10) PRIMARY KEY,
    descripcion_actividad VARCHAR(300) NOT NULL,
    activo TINYINT NOT NULL DEFAULT 1
);
INSERT IGNORE INTO tipos_actividades (id_tipo_actividad, descripcion_actividad) VALUES
    ('0', 'Seleccione'),
    ('523601', 'Venta al por menor de artículos de ferretería, pinturas y vidrio'),
    ('523903', 'Venta al por menor de otros productos en almacenes especializados'),
    ('521101', 'Supermercados, minisúper y pulperías'),
    ('552004', 'Restaurantes, cafeterías, sodas y otros establecimientos de comida'),
    ('513101', 'Venta al por mayor de productos textiles y prendas de vestir'),
    ('514901', 'Venta al por mayor de otros productos intermedios'),
    ('515001', 'Venta al por mayor de maquinaria, equipo y materiales'),
    ('722003', 'Servicios de programación y consultoría informática'),
    ('741203', 'Servicios de contabilidad, teneduría de libros y auditoría'),
    ('749901', 'Otras actividades empresariales'),
    ('930903', 'Otras actividades de servicios personales');

-- Tax conditions of a received expense document (CondicionImpuesto of the reception message).
CREATE TABLE IF NOT EXISTS condiciones_impuesto_recepcion (
    codigo VARCHAR(2) PRIMARY KEY,
    descripcion VARCHAR(200) NOT NULL
);
INSERT IGNORE INTO condiciones_impuesto_recepcion VALUES
    ('01', 'General Crédito IVA'), ('02', 'General Crédito parcial del IVA'),
    ('03', 'Bienes de Capital'), ('04', 'Gasto corriente no genera crédito'),
    ('05', 'Proporcionalidad');

-- The tax authority's taxpayer registry (what its public query answers: name, identification type,
-- registered activities). The real server asks the authority; the stand-in answers from here.
CREATE TABLE IF NOT EXISTS padron_hacienda (
    identificacion VARCHAR(20) PRIMARY KEY,
    tipo_identificacion VARCHAR(2) NOT NULL,
    nombre VARCHAR(300) NOT NULL,
    nom_nombre VARCHAR(200) NOT NULL DEFAULT '',
    nom_primer_apellido VARCHAR(100) NOT NULL DEFAULT '',
    nom_segundo_apellido VARCHAR(100) NOT NULL DEFAULT '',
    regimen VARCHAR(100) NOT NULL DEFAULT 'Régimen General',
    codigo_regimen VARCHAR(2) NOT NULL DEFAULT '1'
);
CREATE TABLE IF NOT EXISTS padron_hacienda_actividades (
    identificacion VARCHAR(20) NOT NULL,
    codigo_actividad VARCHAR(10) NOT NULL,
    estado_actividad VARCHAR(1) NOT NULL DEFAULT 'A',
    PRIMARY KEY (identificacion, codigo_actividad)
);
INSERT IGNORE INTO padron_hacienda (identificacion, tipo_identificacion, nombre, nom_nombre, nom_primer_apellido, nom_segundo_apellido, regimen, codigo_regimen) VALUES
    ('3101000001', '02', 'COMERCIAL DEMO SOCIEDAD ANONIMA', 'COMERCIAL DEMO SOCIEDAD ANONIMA', '', '', 'Régimen General', '1'),
    ('3101123456', '02', 'DISTRIBUIDORA CENTROAMERICANA SOCIEDAD ANONIMA', 'DISTRIBUIDORA CENTROAMERICANA SOCIEDAD ANONIMA', '', '', 'Régimen General', '1'),
    ('3102654321', '02', 'FERRETERIA EL PROGRESO LIMITADA', 'FERRETERIA EL PROGRESO LIMITADA', '', '', 'Régimen General', '1'),
    ('109870654', '01', 'MARIA FERNANDA SOLIS ROJAS', 'MARIA FERNANDA', 'SOLIS', 'ROJAS', 'Régimen General', '1'),
    ('205430987', '01', 'JOSE PABLO VARGAS MORA', 'JOSE PABLO', 'VARGAS', 'MORA', 'Régimen Simplificado', '2');
INSERT IGNORE INTO padron_hacienda_actividades (identificacion, codigo_actividad) VALUES
    ('3101000001', '523903'), ('3101123456', '514901'), ('3101123456', '515001'),
    ('3102654321', '523601'), ('109870654', '741203'), ('205430987', '552004');

-- ---------------------------------------------------------------------------------------------
-- Customers of a company, and the phones, e-mails and addresses of a customer. The three contact
-- tables also hold the company's own contacts (es_cliente_fentabex = 'S', written by the company
-- settings screen).
-- ---------------------------------------------------------------------------------------------

CREATE TABLE IF NOT EXISTS clientes (
    id_clienteC INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    id_tipo_identificacion VARCHAR(2) NOT NULL,
    identificacion_cliente VARCHAR(20) NOT NULL,
    nombre VARCHAR(200) NOT NULL,
    apellidos VARCHAR(200) NOT NULL DEFAULT '',
    nombre_empresa VARCHAR(300) NOT NULL DEFAULT '',
    activo TINYINT NOT NULL DEFAULT 1,
    descuento DECIMAL(9,2) NOT NULL DEFAULT 0,
    correos_copia VARCHAR(1000) NOT NULL DEFAULT '',
    limite_credito DECIMAL(18,2) NOT NULL DEFAULT 0,
    credito_activo TINYINT NOT NULL DEFAULT 0,
    correo_validado TINYINT NOT NULL DEFAULT 0,
    precio_venta_default VARCHAR(1) NOT NULL DEFAULT '1',
    id_tienda_virtual INT NOT NULL DEFAULT 0,
    nom_localizacion_virtual VARCHAR(100) NOT NULL DEFAULT '',
    observaciones_estado_cuenta VARCHAR(1000) NOT NULL DEFAULT '',
    usuario_registro VARCHAR(50) NOT NULL DEFAULT '',
    fecha_registro DATETIME NOT NULL,
    usuario_modifica VARCHAR(50) NULL,
    fecha_modifica DATETIME NULL,
    UNIQUE KEY uq_clientes (id_cliente_ws, identificacion_cliente)
);

CREATE TABLE IF NOT EXISTS clientes_telefonos (
    id_cliente_ws INT NOT NULL,
    es_cliente_fentabex VARCHAR(1) NOT NULL DEFAULT 'N',
    id_tipo_identificacion VARCHAR(2) NOT NULL,
    identificacion_cliente VARCHAR(20) NOT NULL,
    telefono BIGINT NOT NULL,
    id_tipo_telefono INT NOT NULL,
    id_pais VARCHAR(5) NOT NULL,
    ind_principal TINYINT NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, es_cliente_fentabex, identificacion_cliente, telefono)
);

CREATE TABLE IF NOT EXISTS clientes_correos (
    id_cliente_ws INT NOT NULL,
    es_cliente_fentabex VARCHAR(1) NOT NULL DEFAULT 'N',
    id_tipo_identificacion VARCHAR(2) NOT NULL,
    identificacion_cliente VARCHAR(20) NOT NULL,
    correo VARCHAR(200) NOT NULL,
    ind_principal TINYINT NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, es_cliente_fentabex, identificacion_cliente, correo)
);

CREATE TABLE IF NOT EXISTS clientes_direcciones (
    id_cliente_ws INT NOT NULL,
    es_cliente_fentabex VARCHAR(1) NOT NULL DEFAULT 'N',
    id_tipo_identificacion VARCHAR(2) NOT NULL,
    identificacion_cliente VARCHAR(20) NOT NULL,
    id_provincia VARCHAR(1) NOT NULL,
    id_canton VARCHAR(2) NOT NULL,
    id_distrito VARCHAR(2) NOT NULL,
    id_barrio VARCHAR(2) NOT NULL,
    sennas VARCHAR(500) NOT NULL DEFAULT '',
    ind_principal TINYINT NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, es_cliente_fentabex, identificacion_cliente, id_provincia, id_canton, id_distrito, id_barrio)
);

-- E-mails the real server would send (account statements, notices): the stand-in keeps them here.
CREATE TABLE IF NOT EXISTS correos_enviados (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    tipo VARCHAR(50) NOT NULL,
    destinatarios VARCHAR(1000) NOT NULL,
    copia VARCHAR(1000) NOT NULL DEFAULT '',
    asunto VARCHAR(500) NOT NULL DEFAULT '',
    nombre_receptor VARCHAR(300) NOT NULL DEFAULT '',
    cuerpo TEXT NOT NULL,
    fecha DATETIME NOT NULL
);

-- ---------------------------------------------------------------------------------------------
-- Suppliers of a company and the e-mail addresses each location receives a supplier's documents
-- from. Suppliers that document reception created on its own (not yet confirmed by the user) wait
-- in proveedores_temporales_recepcion with the same columns.
-- ---------------------------------------------------------------------------------------------

CREATE TABLE IF NOT EXISTS proveedores (
    id_proveedor INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    cod_proveedor VARCHAR(50) NOT NULL,
    proveedor VARCHAR(300) NOT NULL,
    contacto VARCHAR(200) NOT NULL DEFAULT '',
    cedula VARCHAR(20) NOT NULL,
    id_tipocedula VARCHAR(2) NOT NULL,
    id_provincia VARCHAR(1) NOT NULL DEFAULT '0',
    id_canton VARCHAR(2) NOT NULL DEFAULT '0',
    id_distrito VARCHAR(2) NOT NULL DEFAULT '0',
    senias VARCHAR(500) NOT NULL DEFAULT '',
    email VARCHAR(200) NOT NULL DEFAULT '',
    siteweb VARCHAR(200) NOT NULL DEFAULT '',
    tel1 VARCHAR(30) NOT NULL DEFAULT '',
    tel1_id_pais VARCHAR(5) NOT NULL DEFAULT '',
    tel2 VARCHAR(30) NOT NULL DEFAULT '',
    tel2_id_pais VARCHAR(5) NOT NULL DEFAULT '',
    celular VARCHAR(30) NOT NULL DEFAULT '',
    fax VARCHAR(30) NOT NULL DEFAULT '',
    fechacomiezorelacion DATE NULL,
    ind_excento_impuesto VARCHAR(1) NOT NULL DEFAULT '0',
    activo VARCHAR(1) NOT NULL DEFAULT '1',
    codigo_actividad VARCHAR(10) NOT NULL DEFAULT '',
    ind_pyme VARCHAR(1) NOT NULL DEFAULT '0',
    tipodocumentosrecepcion VARCHAR(3) NOT NULL DEFAULT 'GFC',
    recepcion_gasto_condicion_impuesto VARCHAR(2) NOT NULL DEFAULT '',
    recepcion_gasto_porcentaje_acreditacion DECIMAL(9,2) NOT NULL DEFAULT 0,
    usuario_registro VARCHAR(50) NOT NULL DEFAULT '',
    fecha_registro DATETIME NOT NULL,
    usuario_modifica VARCHAR(50) NULL,
    fecha_modifica DATETIME NULL,
    UNIQUE KEY uq_proveedores_cod (id_cliente_ws, cod_proveedor)
);

CREATE TABLE IF NOT EXISTS proveedores_temporales_recepcion LIKE proveedores;

CREATE TABLE IF NOT EXISTS proveedores_correos_recepcion (
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    cod_proveedor VARCHAR(50) NOT NULL,
    cedula VARCHAR(20) NOT NULL,
    correo VARCHAR(200) NOT NULL,
    activo VARCHAR(1) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, nom_localizacion, cod_proveedor, correo)
);

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Catalogue operations
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectTipoIdentificacion $$
CREATE PROCEDURE SelectTipoIdentificacion()
BEGIN
    SELECT id_tipo_identificacion, tipo_identificacion FROM tipos_identificacion ORDER BY orden;
END $$

DROP PROCEDURE IF EXISTS SelectProvincias $$
CREATE PROCEDURE SelectProvincias()
BEGIN
    SELECT id_provincia, nombre_provincia FROM provincias ORDER BY id_provincia;
END $$

DROP PROCEDURE IF EXISTS SelectCantones $$
CREATE PROCEDURE SelectCantones(IN p_id_provincia VARCHAR(5))
BEGIN
    SELECT x.id_canton, x.nombre_canton FROM (
        SELECT '0' AS id_canton, 'Seleccione' AS nombre_canton, 0 AS k
        UNION ALL
        SELECT t.id_canton, t.nombre_canton, 1 FROM cantones t WHERE t.id_provincia = p_id_provincia) x
     ORDER BY x.k, x.id_canton;
END $$

DROP PROCEDURE IF EXISTS SelectDistritos $$
CREATE PROCEDURE SelectDistritos(IN p_id_provincia VARCHAR(5), IN p_id_canton VARCHAR(5))
BEGIN
    SELECT x.id_distrito, x.nombre_distrito FROM (
        SELECT '0' AS id_distrito, 'Seleccione' AS nombre_distrito, 0 AS k
        UNION ALL
        SELECT t.id_distrito, t.nombre_distrito, 1 FROM distritos t WHERE t.id_provincia = p_id_provincia AND t.id_canton = p_id_canton) x
     ORDER BY x.k, x.id_distrito;
END $$

DROP PROCEDURE IF EXISTS SelectBarrios $$
CREATE PROCEDURE SelectBarrios(IN p_id_provincia VARCHAR(5), IN p_id_canton VARCHAR(5), IN p_id_distrito VARCHAR(5))
BEGIN
    SELECT x.id_barrio, x.nombre_barrio FROM (
        SELECT '0' AS id_barrio, 'Seleccione' AS nombre_barrio, 0 AS k
        UNION ALL
        SELECT t.id_barrio, t.nombre_barrio, 1 FROM barrios t WHERE t.id_provincia = p_id_provincia AND t.id_canton = p_id_canton AND t.id_distrito = p_id_distrito) x
     ORDER BY x.k, x.id_barrio;
END $$

DROP PROCEDURE IF EXISTS SelectPaises $$
CREATE PROCEDURE SelectPaises()
BEGIN
    SELECT id_pais, nombre_pais FROM paises ORDER BY orden;
END $$

DROP PROCEDURE IF EXISTS SelectTiposTelefono $$
CREATE PROCEDURE SelectTiposTelefono()
BEGIN
    SELECT id_tipo_telefono, descripcion_tipo_telefono FROM tipos_telefono ORDER BY id_tipo_telefono;
END $$

-- Activities whose code or description contains the text typed (the search screen).
DROP PROCEDURE IF EXISTS SelectTiposActividadesFiltros $$
CREATE PROCEDURE SelectTiposActividadesFiltros(IN p_busqueda VARCHAR(300))
BEGIN
    SELECT a.id_tipo_actividad, a.descripcion_actividad FROM tipos_actividades a
     WHERE a.activo = 1 AND a.id_tipo_actividad <> '0'
       AND (a.id_tipo_actividad LIKE CONCAT('%', IFNULL(p_busqueda, ''), '%')
            OR a.descripcion_actividad LIKE CONCAT('%', IFNULL(p_busqueda, ''), '%'))
     ORDER BY a.descripcion_actividad;
END $$

DROP PROCEDURE IF EXISTS SelectCondicionesImpuestoRecepcion $$
CREATE PROCEDURE SelectCondicionesImpuestoRecepcion()
BEGIN
    SELECT codigo, descripcion FROM condiciones_impuesto_recepcion ORDER BY codigo;
END $$

-- The tax authority's answer for an identification: table 0 its name and type, table 1 its
-- activities. An identification the registry does not know answers no tables at all.
DROP PROCEDURE IF EXISTS ConsultarDatosPadronHacienda $$
CREATE PROCEDURE ConsultarDatosPadronHacienda(IN p_identificacion VARCHAR(20))
BEGIN
    IF EXISTS (SELECT 1 FROM padron_hacienda WHERE identificacion = TRIM(p_identificacion)) THEN
        SELECT p.identificacion, p.nombre, p.tipo_identificacion, p.regimen, p.codigo_regimen
          FROM padron_hacienda p WHERE p.identificacion = TRIM(p_identificacion);
        SELECT pa.codigo_actividad, IFNULL(a.descripcion_actividad, pa.codigo_actividad) AS descripcion_actividad,
               pa.estado_actividad
          FROM padron_hacienda_actividades pa
          LEFT JOIN tipos_actividades a ON a.id_tipo_actividad = pa.codigo_actividad
         WHERE pa.identificacion = TRIM(p_identificacion)
         ORDER BY pa.codigo_actividad;
    END IF;
END $$

-- The rate of a currency: the selling rate last stored for it up to today, with 2 decimals (the
-- screens compare it with '1.00'). The local currency, or a currency with no rate stored, converts
-- at 1. An empty code asks for every currency with a stored rate, one row each, as the
-- offline screens preload them at sign-in.
DROP PROCEDURE IF EXISTS SelecttarifasTipoCambio $$
CREATE PROCEDURE SelecttarifasTipoCambio(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(5))
BEGIN
    IF p_codigo = '' THEN
        SELECT t.codigo, CAST(t.venta AS DECIMAL(18,2)) AS tarifa, t.fecha FROM tipos_cambio t
         WHERE t.id_cliente_ws = p_id_cliente_ws
           AND t.fecha = (SELECT MAX(x.fecha) FROM tipos_cambio x
                           WHERE x.id_cliente_ws = t.id_cliente_ws AND x.codigo = t.codigo AND x.fecha <= CURDATE());
    ELSE
    SELECT p_codigo AS codigo,
           CAST(IFNULL((SELECT t.venta FROM tipos_cambio t
                    WHERE t.id_cliente_ws = p_id_cliente_ws AND t.codigo = p_codigo AND t.fecha <= CURDATE()
                    ORDER BY t.fecha DESC LIMIT 1), 1) AS DECIMAL(18,2)) AS tarifa,
           IFNULL((SELECT t.fecha FROM tipos_cambio t
                    WHERE t.id_cliente_ws = p_id_cliente_ws AND t.codigo = p_codigo AND t.fecha <= CURDATE()
                    ORDER BY t.fecha DESC LIMIT 1), CURDATE()) AS fecha;
    END IF;
END $$


-- ---------------------------------------------------------------------------------------------
-- Customers
-- ---------------------------------------------------------------------------------------------


-- The customer list as the screens read it: columns 0-17 by position (frmVerClientes,
-- frmBusquedaClienteFactura), the rest by name. Newest first; at most p_filas rows (all when NULL).
-- The credit used is what the sales area counts (a07_credito_utilizado, a07_ventas.sql).
DROP PROCEDURE IF EXISTS ListarClientes $$
CREATE PROCEDURE ListarClientes(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300), IN p_id_clienteC INT,
                                IN p_solo_activos TINYINT, IN p_filas INT)
BEGIN
    DECLARE v_filas INT DEFAULT IFNULL(p_filas, 2147483647);
    SELECT c.nombre, c.apellidos, c.nombre_empresa, c.identificacion_cliente, c.id_tipo_identificacion,
           ti.tipo_identificacion, c.descuento, CAST(c.activo AS SIGNED) AS activo,
           (SELECT CAST(t.telefono AS CHAR) FROM clientes_telefonos t
             WHERE t.id_cliente_ws = c.id_cliente_ws AND t.es_cliente_fentabex = 'N'
               AND t.identificacion_cliente = c.identificacion_cliente
             ORDER BY t.ind_principal DESC, t.fecha LIMIT 1) AS telefono,
           (SELECT e.correo FROM clientes_correos e
             WHERE e.id_cliente_ws = c.id_cliente_ws AND e.es_cliente_fentabex = 'N'
               AND e.identificacion_cliente = c.identificacion_cliente
             ORDER BY e.ind_principal DESC, e.fecha LIMIT 1) AS correo,
           (SELECT d.sennas FROM clientes_direcciones d
             WHERE d.id_cliente_ws = c.id_cliente_ws AND d.es_cliente_fentabex = 'N'
               AND d.identificacion_cliente = c.identificacion_cliente
             ORDER BY d.ind_principal DESC, d.fecha LIMIT 1) AS direccion,
           c.fecha_registro, c.id_clienteC, c.correos_copia, c.limite_credito,
           CAST(c.credito_activo AS SIGNED) AS `Crédito Cliente Activo`,
           a07_credito_utilizado(c.id_cliente_ws, c.identificacion_cliente) AS `Monto Utilizado`,
           CAST(c.correo_validado AS SIGNED) AS `Correo Validado`,
           c.id_tienda_virtual, c.nom_localizacion_virtual, c.precio_venta_default AS `Precio Venta Default`
      FROM clientes c
      LEFT JOIN tipos_identificacion ti ON ti.id_tipo_identificacion = c.id_tipo_identificacion
     WHERE c.id_cliente_ws = p_id_cliente_ws
       AND (p_solo_activos = 0 OR c.activo = 1)
       AND (p_id_clienteC IS NULL OR c.id_clienteC = p_id_clienteC)
       AND (IFNULL(p_busqueda, '') = ''
            OR c.identificacion_cliente LIKE CONCAT('%', p_busqueda, '%')
            OR CONCAT(c.nombre, ' ', c.apellidos) LIKE CONCAT('%', p_busqueda, '%')
            OR c.nombre_empresa LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY c.fecha_registro DESC, c.id_clienteC DESC
     LIMIT v_filas;
END $$

-- The customers of the file, newest first, at most cantidadFilas of them (all when it is NULL).
DROP PROCEDURE IF EXISTS SelectClientesdeClientesWS $$
CREATE PROCEDURE SelectClientesdeClientesWS(IN p_id_cliente_ws INT, IN p_cantidad_filas INT)
BEGIN
    CALL ListarClientes(p_id_cliente_ws, '', NULL, 0, p_cantidad_filas);
END $$

-- The customers whose identification, name or company name contains the text (all with an empty
-- text), or the one customer id_clienteC when it is given.
DROP PROCEDURE IF EXISTS SelectClientesdeClientesWSFiltro $$
CREATE PROCEDURE SelectClientesdeClientesWSFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300), IN p_id_clienteC INT)
BEGIN
    CALL ListarClientes(p_id_cliente_ws, p_busqueda, p_id_clienteC, 0, NULL);
END $$

-- Creates the customer, or updates it when the company already has one with that identification.
DROP PROCEDURE IF EXISTS ProcesoClientesC $$
CREATE PROCEDURE ProcesoClientesC(IN p_id_cliente_ws INT, IN p_nombre VARCHAR(200), IN p_apellidos VARCHAR(200),
    IN p_nombre_empresa VARCHAR(300), IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20),
    IN p_activo VARCHAR(5), IN p_descuento DECIMAL(9,2), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100),
    IN p_correos_copia VARCHAR(1000), IN p_limite_credito DECIMAL(18,2), IN p_credito_activo TINYINT,
    IN p_precio_venta_default VARCHAR(5))
BEGIN
    INSERT INTO clientes (id_cliente_ws, id_tipo_identificacion, identificacion_cliente, nombre, apellidos,
                          nombre_empresa, activo, descuento, correos_copia, limite_credito, credito_activo,
                          precio_venta_default, usuario_registro, fecha_registro)
    VALUES (p_id_cliente_ws, p_id_tipo_identificacion, TRIM(p_identificacion), TRIM(p_nombre), TRIM(IFNULL(p_apellidos, '')),
            TRIM(IFNULL(p_nombre_empresa, '')), IF(p_activo IN ('1', 'True', 'Checked'), 1, 0), IFNULL(p_descuento, 0),
            IFNULL(p_correos_copia, ''), IFNULL(p_limite_credito, 0), IFNULL(p_credito_activo, 0),
            IFNULL(NULLIF(p_precio_venta_default, ''), '1'), IFNULL(p_usuario, ''), NOW())
    ON DUPLICATE KEY UPDATE
        id_tipo_identificacion = VALUES(id_tipo_identificacion), nombre = VALUES(nombre), apellidos = VALUES(apellidos),
        nombre_empresa = VALUES(nombre_empresa), activo = VALUES(activo), descuento = VALUES(descuento),
        correos_copia = VALUES(correos_copia), limite_credito = VALUES(limite_credito),
        credito_activo = VALUES(credito_activo), precio_venta_default = VALUES(precio_venta_default),
        usuario_modifica = p_usuario, fecha_modifica = NOW();
    SELECT 1 AS resultado;
END $$

-- Phones, e-mails and addresses of a customer (EsClienteFentabex 'N') or of the company itself
-- ('S'). Saving one that exists updates it; marking one as main unmarks the others.
DROP PROCEDURE IF EXISTS Procesotelefonos $$
CREATE PROCEDURE Procesotelefonos(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20),
    IN p_id_tipo_telefono INT, IN p_id_pais VARCHAR(5), IN p_telefono BIGINT, IN p_ind_principal VARCHAR(5),
    IN p_es_cliente_fentabex VARCHAR(1), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DECLARE v_principal TINYINT DEFAULT IF(p_ind_principal IN ('1', 'True', 'Checked'), 1, 0);
    IF v_principal = 1 THEN
        UPDATE clientes_telefonos SET ind_principal = 0
         WHERE id_cliente_ws = p_id_cliente_ws AND es_cliente_fentabex = IFNULL(p_es_cliente_fentabex, 'N')
           AND identificacion_cliente = p_identificacion;
    END IF;
    INSERT INTO clientes_telefonos (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente,
                                    telefono, id_tipo_telefono, id_pais, ind_principal, usuario, fecha)
    VALUES (p_id_cliente_ws, IFNULL(p_es_cliente_fentabex, 'N'), p_id_tipo_identificacion, p_identificacion,
            p_telefono, p_id_tipo_telefono, p_id_pais, v_principal, IFNULL(p_usuario, ''), NOW())
    ON DUPLICATE KEY UPDATE id_tipo_telefono = VALUES(id_tipo_telefono), id_pais = VALUES(id_pais),
        ind_principal = VALUES(ind_principal), usuario = VALUES(usuario), fecha = VALUES(fecha);
    SELECT 1 AS resultado;
END $$

DROP PROCEDURE IF EXISTS SelecttelefonosClientes $$
CREATE PROCEDURE SelecttelefonosClientes(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(2),
    IN p_identificacion VARCHAR(20), IN p_es_cliente_fentabex VARCHAR(1))
BEGIN
    SELECT t.id_tipo_telefono, t.id_pais, t.telefono, CAST(t.ind_principal AS SIGNED) AS ind_principal,
           tt.descripcion_tipo_telefono AS `Tipo`, p.nombre_pais AS `País`
      FROM clientes_telefonos t
      LEFT JOIN tipos_telefono tt ON tt.id_tipo_telefono = t.id_tipo_telefono
      LEFT JOIN paises p ON p.id_pais = t.id_pais
     WHERE t.id_cliente_ws = p_id_cliente_ws AND t.es_cliente_fentabex = IFNULL(p_es_cliente_fentabex, 'N')
       AND t.identificacion_cliente = p_identificacion
     ORDER BY t.ind_principal DESC, t.fecha;
END $$

DROP PROCEDURE IF EXISTS ProcesoCorreos $$
CREATE PROCEDURE ProcesoCorreos(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20),
    IN p_correo VARCHAR(200), IN p_ind_principal VARCHAR(5), IN p_es_cliente_fentabex VARCHAR(1),
    IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DECLARE v_principal TINYINT DEFAULT IF(p_ind_principal IN ('1', 'True', 'Checked'), 1, 0);
    IF TRIM(IFNULL(p_correo, '')) = '' THEN
        SELECT 0 AS resultado;
    ELSE
        IF v_principal = 1 THEN
            UPDATE clientes_correos SET ind_principal = 0
             WHERE id_cliente_ws = p_id_cliente_ws AND es_cliente_fentabex = IFNULL(p_es_cliente_fentabex, 'N')
               AND identificacion_cliente = p_identificacion;
        END IF;
        INSERT INTO clientes_correos (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente,
                                      correo, ind_principal, usuario, fecha)
        VALUES (p_id_cliente_ws, IFNULL(p_es_cliente_fentabex, 'N'), p_id_tipo_identificacion, p_identificacion,
                TRIM(p_correo), v_principal, IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE ind_principal = VALUES(ind_principal), usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT 1 AS resultado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectCorreosClientes $$
CREATE PROCEDURE SelectCorreosClientes(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(2),
    IN p_identificacion VARCHAR(20), IN p_es_cliente_fentabex VARCHAR(1))
BEGIN
    SELECT e.correo, CAST(e.ind_principal AS SIGNED) AS ind_principal
      FROM clientes_correos e
     WHERE e.id_cliente_ws = p_id_cliente_ws AND e.es_cliente_fentabex = IFNULL(p_es_cliente_fentabex, 'N')
       AND e.identificacion_cliente = p_identificacion
     ORDER BY e.ind_principal DESC, e.fecha;
END $$

DROP PROCEDURE IF EXISTS Procesodirecciones $$
CREATE PROCEDURE Procesodirecciones(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20),
    IN p_id_provincia VARCHAR(1), IN p_id_canton VARCHAR(2), IN p_id_distrito VARCHAR(2), IN p_id_barrio VARCHAR(2),
    IN p_sennas VARCHAR(500), IN p_ind_principal VARCHAR(5), IN p_es_cliente_fentabex VARCHAR(1),
    IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DECLARE v_principal TINYINT DEFAULT IF(p_ind_principal IN ('1', 'True', 'Checked'), 1, 0);
    IF v_principal = 1 THEN
        UPDATE clientes_direcciones SET ind_principal = 0
         WHERE id_cliente_ws = p_id_cliente_ws AND es_cliente_fentabex = IFNULL(p_es_cliente_fentabex, 'N')
           AND identificacion_cliente = p_identificacion;
    END IF;
    INSERT INTO clientes_direcciones (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente,
                                      id_provincia, id_canton, id_distrito, id_barrio, sennas, ind_principal, usuario, fecha)
    VALUES (p_id_cliente_ws, IFNULL(p_es_cliente_fentabex, 'N'), p_id_tipo_identificacion, p_identificacion,
            p_id_provincia, p_id_canton, p_id_distrito, p_id_barrio, IFNULL(p_sennas, ''), v_principal, IFNULL(p_usuario, ''), NOW())
    ON DUPLICATE KEY UPDATE sennas = VALUES(sennas), ind_principal = VALUES(ind_principal),
        usuario = VALUES(usuario), fecha = VALUES(fecha);
    SELECT 1 AS resultado;
END $$

DROP PROCEDURE IF EXISTS SelectDireccionesClientes $$
CREATE PROCEDURE SelectDireccionesClientes(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(2),
    IN p_identificacion VARCHAR(20), IN p_es_cliente_fentabex VARCHAR(1))
BEGIN
    SELECT d.id_provincia, pr.nombre_provincia AS `Provincia`, d.id_canton, ca.nombre_canton AS `Cantón`,
           d.id_distrito, di.nombre_distrito AS `Distrito`, d.id_barrio, ba.nombre_barrio AS `Barrio`,
           d.sennas AS `Señas`, CAST(d.ind_principal AS SIGNED) AS ind_principal
      FROM clientes_direcciones d
      LEFT JOIN provincias pr ON pr.id_provincia = d.id_provincia
      LEFT JOIN cantones ca ON ca.id_provincia = d.id_provincia AND ca.id_canton = d.id_canton
      LEFT JOIN distritos di ON di.id_provincia = d.id_provincia AND di.id_canton = d.id_canton AND di.id_distrito = d.id_distrito
      LEFT JOIN barrios ba ON ba.id_provincia = d.id_provincia AND ba.id_canton = d.id_canton
                          AND ba.id_distrito = d.id_distrito AND ba.id_barrio = d.id_barrio
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.es_cliente_fentabex = IFNULL(p_es_cliente_fentabex, 'N')
       AND d.identificacion_cliente = p_identificacion
     ORDER BY d.ind_principal DESC, d.fecha;
END $$



-- ---------------------------------------------------------------------------------------------
-- Suppliers
-- ---------------------------------------------------------------------------------------------

-- The supplier file as the screens read it, by position (frmVerProveedores hands columns 0-25 to
-- frmVerProveedoresES.CargarEditar; frmParametrosProductos reads "Codigo"), the last three by name.
DROP PROCEDURE IF EXISTS ListarProveedores $$
CREATE PROCEDURE ListarProveedores(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    SELECT pv.cod_proveedor AS `Codigo`, pv.proveedor AS `Proveedor`, pv.contacto AS `Contacto`, pv.cedula AS `Cédula`,
           pv.id_provincia, pr.nombre_provincia AS `Provincia`, pv.id_canton, ca.nombre_canton AS `Cantón`,
           pv.id_distrito, di.nombre_distrito AS `Distrito`, pv.email AS `Email`, pv.siteweb AS `Sitio Web`,
           pv.tel1 AS `Teléfono 1`, pv.tel1_id_pais, pv.tel2 AS `Teléfono 2`, pv.tel2_id_pais,
           pv.celular AS `Celular`, pv.fax AS `Fax`,
           DATE_FORMAT(IFNULL(pv.fechacomiezorelacion, pv.fecha_registro), '%d/%m/%Y') AS `Inicio Relación`,
           pv.ind_excento_impuesto AS `Exento Impuesto`, pv.activo AS `Activo`, pv.codigo_actividad,
           IFNULL(a.descripcion_actividad, '') AS `Actividad Económica`, pv.senias AS `Señas`, pv.ind_pyme AS `Pyme`,
           pv.id_tipocedula, pv.tipodocumentosrecepcion AS `Tipos Documentos Recepción`,
           pv.recepcion_gasto_condicion_impuesto AS `Recepción Gasto Cond. Imp.`,
           pv.recepcion_gasto_porcentaje_acreditacion AS `Recepción Gasto Porc. Acreditación IVA`
      FROM proveedores pv
      LEFT JOIN provincias pr ON pr.id_provincia = pv.id_provincia
      LEFT JOIN cantones ca ON ca.id_provincia = pv.id_provincia AND ca.id_canton = pv.id_canton
      LEFT JOIN distritos di ON di.id_provincia = pv.id_provincia AND di.id_canton = pv.id_canton AND di.id_distrito = pv.id_distrito
      LEFT JOIN tipos_actividades a ON a.id_tipo_actividad = pv.codigo_actividad
     WHERE pv.id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_busqueda, '') = ''
            OR pv.cedula LIKE CONCAT('%', p_busqueda, '%')
            OR pv.cod_proveedor LIKE CONCAT('%', p_busqueda, '%')
            OR pv.proveedor LIKE CONCAT('%', p_busqueda, '%')
            OR pv.contacto LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY pv.proveedor;
END $$

-- The code of the company's supplier saved last ('' when it has none).
DROP FUNCTION IF EXISTS a02_ultimo_proveedor $$
CREATE FUNCTION a02_ultimo_proveedor(p_id_cliente_ws INT) RETURNS VARCHAR(50)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT pv.cod_proveedor FROM proveedores pv WHERE pv.id_cliente_ws = p_id_cliente_ws
                    ORDER BY pv.fecha_registro DESC, pv.id_proveedor DESC LIMIT 1), '');
END $$

-- Table 1: the code of the supplier saved last (frmVerProveedores reads UltimoCodigoGuardado).
DROP PROCEDURE IF EXISTS SelectProveedores $$
CREATE PROCEDURE SelectProveedores(IN p_id_cliente_ws INT)
BEGIN
    CALL ListarProveedores(p_id_cliente_ws, '');
    SELECT a02_ultimo_proveedor(p_id_cliente_ws) AS UltimoCodigoGuardado;
END $$

-- Suppliers whose identification, code, name or contact contains the text (the supplier form also
-- uses it to refuse a second supplier with the same identification).
DROP PROCEDURE IF EXISTS SelectProveedoresFiltro $$
CREATE PROCEDURE SelectProveedoresFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    CALL ListarProveedores(p_id_cliente_ws, p_busqueda);
END $$

-- The active suppliers for the search dialog (frmBusquedaProveedores reads columns 2, 3, 4, 6, 12).
DROP PROCEDURE IF EXISTS BuscarProveedores $$
CREATE PROCEDURE BuscarProveedores(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    SELECT pv.id_proveedor, ti.tipo_identificacion AS `Tipo Identificación`, pv.proveedor AS `Proveedor`,
           pv.cedula AS `Cédula`, pv.id_tipocedula, pv.contacto AS `Contacto`, pv.cod_proveedor AS `Código`,
           pv.email AS `Email`, pv.tel1 AS `Teléfono`, pv.celular AS `Celular`,
           pr.nombre_provincia AS `Provincia`, pv.activo AS `Activo`, pv.codigo_actividad
      FROM proveedores pv
      LEFT JOIN tipos_identificacion ti ON ti.id_tipo_identificacion = pv.id_tipocedula
      LEFT JOIN provincias pr ON pr.id_provincia = pv.id_provincia
     WHERE pv.id_cliente_ws = p_id_cliente_ws AND pv.activo = '1'
       AND (IFNULL(p_busqueda, '') = ''
            OR pv.cedula LIKE CONCAT('%', p_busqueda, '%')
            OR pv.cod_proveedor LIKE CONCAT('%', p_busqueda, '%')
            OR pv.proveedor LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY pv.proveedor;
END $$

DROP PROCEDURE IF EXISTS SelectProveedoresbuscar $$
CREATE PROCEDURE SelectProveedoresbuscar(IN p_id_cliente_ws INT)
BEGIN
    CALL BuscarProveedores(p_id_cliente_ws, '');
END $$

DROP PROCEDURE IF EXISTS SelectProveedoresWSFiltro $$
CREATE PROCEDURE SelectProveedoresWSFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    CALL BuscarProveedores(p_id_cliente_ws, p_busqueda);
END $$

-- Creates the supplier, or updates it when the company already has one with that code. The
-- contract's id_pais carries the district (the screen sends it there). The start of the
-- relationship comes as dd/MM/yyyy.
DROP PROCEDURE IF EXISTS ProcesoProveedores $$
CREATE PROCEDURE ProcesoProveedores(IN p_id_cliente_ws INT, IN p_proveedor VARCHAR(300), IN p_cod_proveedor VARCHAR(50),
    IN p_contacto VARCHAR(200), IN p_cedula VARCHAR(20), IN p_id_distrito VARCHAR(5), IN p_id_provincia VARCHAR(5),
    IN p_id_canton VARCHAR(5), IN p_email VARCHAR(200), IN p_siteweb VARCHAR(200), IN p_tel1 VARCHAR(30),
    IN p_tel1_id_pais VARCHAR(5), IN p_tel2 VARCHAR(30), IN p_tel2_id_pais VARCHAR(5), IN p_celular VARCHAR(30),
    IN p_fax VARCHAR(30), IN p_fechacomiezorelacion VARCHAR(30), IN p_ind_excento_impuesto VARCHAR(5),
    IN p_activo VARCHAR(5), IN p_codigo_actividad VARCHAR(10), IN p_senias VARCHAR(500), IN p_ind_pyme VARCHAR(5),
    IN p_id_tipocedula VARCHAR(2), IN p_tipodocumentosrecepcion VARCHAR(3), IN p_condicion_impuesto VARCHAR(2),
    IN p_porcentaje_acreditacion DECIMAL(9,2), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    IF TRIM(IFNULL(p_cod_proveedor, '')) = '' OR TRIM(IFNULL(p_proveedor, '')) = '' OR TRIM(IFNULL(p_cedula, '')) = '' THEN
        SELECT 0 AS resultado;
    ELSE
        INSERT INTO proveedores (id_cliente_ws, cod_proveedor, proveedor, contacto, cedula, id_tipocedula, id_provincia,
                                 id_canton, id_distrito, senias, email, siteweb, tel1, tel1_id_pais, tel2, tel2_id_pais,
                                 celular, fax, fechacomiezorelacion, ind_excento_impuesto, activo, codigo_actividad,
                                 ind_pyme, tipodocumentosrecepcion, recepcion_gasto_condicion_impuesto,
                                 recepcion_gasto_porcentaje_acreditacion, usuario_registro, fecha_registro)
        VALUES (p_id_cliente_ws, TRIM(p_cod_proveedor), TRIM(p_proveedor), IFNULL(p_contacto, ''), TRIM(p_cedula),
                IFNULL(p_id_tipocedula, ''), IFNULL(p_id_provincia, '0'), IFNULL(p_id_canton, '0'), IFNULL(p_id_distrito, '0'),
                IFNULL(p_senias, ''), IFNULL(p_email, ''), IFNULL(p_siteweb, ''), IFNULL(p_tel1, ''), IFNULL(p_tel1_id_pais, ''),
                IFNULL(p_tel2, ''), IFNULL(p_tel2_id_pais, ''), IFNULL(p_celular, ''), IFNULL(p_fax, ''),
                IFNULL(STR_TO_DATE(p_fechacomiezorelacion, '%d/%m/%Y'), CURDATE()),
                IF(p_ind_excento_impuesto IN ('1', 'True', 'Checked'), '1', '0'), IF(p_activo IN ('1', 'True', 'Checked'), '1', '0'),
                IFNULL(p_codigo_actividad, ''), IF(p_ind_pyme IN ('1', 'True', 'Checked'), '1', '0'),
                IFNULL(NULLIF(p_tipodocumentosrecepcion, ''), 'GFC'), IFNULL(p_condicion_impuesto, ''),
                IFNULL(p_porcentaje_acreditacion, 0), IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE
            proveedor = VALUES(proveedor), contacto = VALUES(contacto), cedula = VALUES(cedula),
            id_tipocedula = VALUES(id_tipocedula), id_provincia = VALUES(id_provincia), id_canton = VALUES(id_canton),
            id_distrito = VALUES(id_distrito), senias = VALUES(senias), email = VALUES(email), siteweb = VALUES(siteweb),
            tel1 = VALUES(tel1), tel1_id_pais = VALUES(tel1_id_pais), tel2 = VALUES(tel2), tel2_id_pais = VALUES(tel2_id_pais),
            celular = VALUES(celular), fax = VALUES(fax), fechacomiezorelacion = VALUES(fechacomiezorelacion),
            ind_excento_impuesto = VALUES(ind_excento_impuesto), activo = VALUES(activo),
            codigo_actividad = VALUES(codigo_actividad), ind_pyme = VALUES(ind_pyme),
            tipodocumentosrecepcion = VALUES(tipodocumentosrecepcion),
            recepcion_gasto_condicion_impuesto = VALUES(recepcion_gasto_condicion_impuesto),
            recepcion_gasto_porcentaje_acreditacion = VALUES(recepcion_gasto_porcentaje_acreditacion),
            usuario_modifica = p_usuario, fecha_modifica = NOW();
        SELECT 1 AS resultado;
    END IF;
END $$

-- Removes the temporary supplier that document reception had created, once the user has saved it
-- as a real supplier.
DROP PROCEDURE IF EXISTS EliminarProveedoresPVTemporalesRecepcion $$
CREATE PROCEDURE EliminarProveedoresPVTemporalesRecepcion(IN p_id_cliente_ws INT, IN p_cedula VARCHAR(20),
    IN p_id_tipocedula VARCHAR(2), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DELETE FROM proveedores_temporales_recepcion
     WHERE id_cliente_ws = p_id_cliente_ws AND cedula = p_cedula AND id_tipocedula = p_id_tipocedula;
    SELECT ROW_COUNT() > 0 AS resultado;
END $$

-- The address a location receives a supplier's documents from.
DROP PROCEDURE IF EXISTS ProcesoCorreosRecepcionProveedoresPV $$
CREATE PROCEDURE ProcesoCorreosRecepcionProveedoresPV(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100),
    IN p_cod_proveedor VARCHAR(50), IN p_cedula VARCHAR(20), IN p_correo VARCHAR(200), IN p_activo VARCHAR(1),
    IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    IF TRIM(IFNULL(p_correo, '')) = '' OR TRIM(IFNULL(p_cod_proveedor, '')) = '' THEN
        SELECT 0 AS resultado;
    ELSE
        INSERT INTO proveedores_correos_recepcion (id_cliente_ws, nom_localizacion, cod_proveedor, cedula, correo, activo, usuario, fecha)
        VALUES (p_id_cliente_ws, p_nom_localizacion, TRIM(p_cod_proveedor), IFNULL(p_cedula, ''), TRIM(p_correo),
                IF(p_activo = '1', '1', '0'), IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE cedula = VALUES(cedula), activo = VALUES(activo), usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT 1 AS resultado;
    END IF;
END $$

-- Table 0: the supplier's reception addresses (e-mail, location, active); table 1: SI when every
-- active location has an active address for it, else NO; table 2: the code of the supplier saved
-- last (the form suggests the next one from it).
DROP PROCEDURE IF EXISTS SelectCorreosRecepcionProveedores $$
CREATE PROCEDURE SelectCorreosRecepcionProveedores(IN p_id_cliente_ws INT, IN p_cod_proveedor VARCHAR(50), IN p_cedula VARCHAR(20))
BEGIN
    SELECT r.correo AS `Correo`, r.nom_localizacion AS `Localización`, r.activo AS `Activo`
      FROM proveedores_correos_recepcion r
     WHERE r.id_cliente_ws = p_id_cliente_ws AND r.cod_proveedor = p_cod_proveedor
     ORDER BY r.nom_localizacion, r.correo;
    SELECT IF(EXISTS (SELECT 1 FROM localizaciones l
                       WHERE l.id_cliente_ws = p_id_cliente_ws AND l.activo = 1
                         AND NOT EXISTS (SELECT 1 FROM proveedores_correos_recepcion r
                                          WHERE r.id_cliente_ws = l.id_cliente_ws AND r.nom_localizacion = l.nom_localizacion
                                            AND r.cod_proveedor = p_cod_proveedor AND r.activo = '1')),
              'NO', 'SI') AS todas_con_correo;
    SELECT a02_ultimo_proveedor(p_id_cliente_ws) AS UltimoCodigoGuardado;
END $$


-- ---------------------------------------------------------------------------------------------
-- Account statements of customers (on the sales tables of a07_ventas.sql)
-- ---------------------------------------------------------------------------------------------

-- The customer's saved invoices that still owe something and are credit (condition 02, or already
-- partly paid). Table 0: the total pending in local currency; table 1: one row per invoice, the
-- amounts shown in local currency (the screen divides by tipo_cambio to pay in the invoice's own),
-- total_comprobante in the invoice's currency.
DROP PROCEDURE IF EXISTS SelectEstadosCuentasClientesPV $$
CREATE PROCEDURE SelectEstadosCuentasClientesPV(IN p_id_cliente_ws INT, IN p_identificacion VARCHAR(20))
BEGIN
    DROP TEMPORARY TABLE IF EXISTS tmp_estado_cuenta_cliente;
    CREATE TEMPORARY TABLE tmp_estado_cuenta_cliente AS
        SELECT f.id_facturaPV,
               ROUND(a07_total_factura(f.id_cliente_ws, f.id_facturaPV) * f.tipo_cambio, 2) AS monto_total,
               ROUND(a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) * f.tipo_cambio, 2) AS monto_pendiente,
               f.id_moneda,
               IFNULL((SELECT p.monto FROM pagos_facturas_pv p
                        WHERE p.id_cliente_ws = f.id_cliente_ws AND p.id_facturaPV = f.id_facturaPV AND p.monto > 0
                        ORDER BY p.fecha DESC, p.id_pago DESC LIMIT 1), 0) AS ultimo_abono,
               DATE_FORMAT(IFNULL(f.fecha_emision, f.fecha_creacion), '%d/%m/%Y') AS fecha_emision,
               GREATEST(DATEDIFF(CURDATE(), a01_vence_plazo(IFNULL(f.fecha_emision, f.fecha_creacion), f.plazo_credito)), 0) AS dias_vencidos,
               f.cliente, f.identificacion_cliente,
               a07_pagado_factura(f.id_cliente_ws, f.id_facturaPV) AS monto_abonado,
               f.id_cliente_ws, f.id_condicion_venta, f.plazo_credito, f.tipo_cambio,
               a07_total_factura(f.id_cliente_ws, f.id_facturaPV) AS total_comprobante
          FROM facturas_pv f
         WHERE f.id_cliente_ws = p_id_cliente_ws AND f.identificacion_cliente = p_identificacion
           AND f.estado = 'GUARDADA'
           AND (f.id_condicion_venta = '02'
                OR EXISTS (SELECT 1 FROM pagos_facturas_pv p WHERE p.id_cliente_ws = f.id_cliente_ws AND p.id_facturaPV = f.id_facturaPV))
           AND a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) > 0;
    SELECT IFNULL(SUM(monto_pendiente), 0) AS monto_pendiente FROM tmp_estado_cuenta_cliente;
    SELECT * FROM tmp_estado_cuenta_cliente ORDER BY id_facturaPV;
    DROP TEMPORARY TABLE IF EXISTS tmp_estado_cuenta_cliente;
END $$

-- Sends (records) the customer's account statement: the list of what it owes, the observations
-- and the copy address. Refuses an empty recipient list.
DROP PROCEDURE IF EXISTS EnviarEstadoCuentaCliente $$
CREATE PROCEDURE EnviarEstadoCuentaCliente(IN p_correos VARCHAR(1000), IN p_id_cliente_ws INT, IN p_fecha VARCHAR(50),
    IN p_nombre_receptor VARCHAR(300), IN p_asunto VARCHAR(500), IN p_identificacion VARCHAR(20),
    IN p_observaciones VARCHAR(2000), IN p_copia VARCHAR(1000))
BEGIN
    DECLARE v_detalle TEXT;
    DECLARE v_total DECIMAL(18,2);
    IF TRIM(IFNULL(p_correos, '')) = '' THEN
        SELECT 0 AS enviado;
    ELSE
        SELECT GROUP_CONCAT(CONCAT('Factura ', f.id_facturaPV, ' del ', DATE_FORMAT(IFNULL(f.fecha_emision, f.fecha_creacion), '%d/%m/%Y'),
                                   ': total ', FORMAT(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2), ' ', f.id_moneda,
                                   ', pendiente ', FORMAT(a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV), 2), ' ', f.id_moneda)
                            ORDER BY f.id_facturaPV SEPARATOR '\n'),
               SUM(a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) * f.tipo_cambio)
          INTO v_detalle, v_total
          FROM facturas_pv f
         WHERE f.id_cliente_ws = p_id_cliente_ws AND f.identificacion_cliente = p_identificacion
           AND f.estado = 'GUARDADA' AND a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) > 0;
        INSERT INTO correos_enviados (id_cliente_ws, tipo, destinatarios, copia, asunto, nombre_receptor, cuerpo, fecha)
        VALUES (p_id_cliente_ws, 'ESTADO_CUENTA_CLIENTE', TRIM(p_correos), IFNULL(p_copia, ''), IFNULL(p_asunto, ''),
                IFNULL(p_nombre_receptor, ''),
                CONCAT('Estado de cuenta al ', IFNULL(p_fecha, ''), ' de ', IFNULL(p_nombre_receptor, ''), ' (', p_identificacion, ')\n',
                       IFNULL(v_detalle, 'Sin documentos pendientes.'), '\nTotal pendiente: ', FORMAT(IFNULL(v_total, 0), 2),
                       IF(TRIM(IFNULL(p_observaciones, '')) = '', '', CONCAT('\nObservaciones: ', p_observaciones))),
                NOW());
        SELECT 1 AS enviado;
    END IF;
END $$

DELIMITER ;
