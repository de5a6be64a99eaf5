-- Stand-in for the remote service FentabexToolsService, area A20 (virtual store): publishing PV
-- products, categories and customers to a company's web stores (WooCommerce), their extra data,
-- the store's locations and the web payment options.
-- The real server talks to each WooCommerce store over its REST API; the stand-in reaches no outside
-- host: the store's side is recorded in its own tables woo_productos, woo_categorias and
-- woo_clientes (one set of rows per company and store), and the Get/AgregarEditar/Eliminar
-- operations read and write those rows as the store would. Idempotent; loaded by FentabexWS.
USE fentabexws;

-- ---------------------------------------------------------------------------------------------
-- Read here from other areas' files, loaded earlier: PV products with their VAT (productos_pv,
-- productos_pv_impuestos, tarifas_iva: a07_ventas.sql), PV customers and their e-mails (clientes,
-- clientes_correos: a02_clientes.sql). Created here IF NOT EXISTS (an earlier definition wins): PV
-- categories (A03, no file defines them yet) and the company's web stores (A05, screen
-- frmConfiguracionesVarias).
-- ---------------------------------------------------------------------------------------------
CREATE TABLE IF NOT EXISTS categorias (
    id_cliente_ws INT NOT NULL,
    codigo VARCHAR(50) NOT NULL,
    categoria VARCHAR(200) NOT NULL,
    padre VARCHAR(50) NOT NULL DEFAULT '0',
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    PRIMARY KEY (id_cliente_ws, codigo)
);

-- The kinds of store the program integrates (frmConfiguracionesVarias' store-type combo). Type 3 is
-- the store Fentabex hosts itself under the company's base URL.
CREATE TABLE IF NOT EXISTS tipos_tiendas_integradas (
    id_tipo_tienda VARCHAR(5) PRIMARY KEY,
    nom_tipo_tienda VARCHAR(100) NOT NULL
);
INSERT IGNORE INTO tipos_tiendas_integradas VALUES ('1', 'WooCommerce'), ('2', 'PrestaShop'), ('3', 'Tienda Fentabex');

-- The company's web stores (ProcesoConfiguraciontiendasweb). nom_localizacion_virtual is the store's
-- name everywhere else ("nombrevirtual"); id_moneda is the store's currency.
CREATE TABLE IF NOT EXISTS tiendas_virtuales (
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    id_tipo_tienda VARCHAR(5) NOT NULL DEFAULT '1',
    URL_tienda_virtual VARCHAR(500) NOT NULL DEFAULT '',
    clave_cliente VARCHAR(300) NOT NULL DEFAULT '',
    clave_secreta_cliente VARCHAR(300) NOT NULL DEFAULT '',
    id_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    is_automatica_sincronizacion VARCHAR(5) NOT NULL DEFAULT '0',
    is_precio_final_con_impuestos VARCHAR(5) NOT NULL DEFAULT '0',
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    ganancia_fija_x_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    ganancia_porcentual_x_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    porcentual_aumento_anual_x_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    id_catalogo VARCHAR(200) NOT NULL DEFAULT '',
    token_acceso VARCHAR(1000) NOT NULL DEFAULT '',
    id_app VARCHAR(200) NOT NULL DEFAULT '',
    id_secret_app VARCHAR(300) NOT NULL DEFAULT '',
    fechavence VARCHAR(50) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, nom_localizacion_virtual)
);

-- ---------------------------------------------------------------------------------------------
-- Tables of this area.
-- ---------------------------------------------------------------------------------------------

-- PV side: products reserved for a store (units taken from an origin location) and their store data.
-- sincronizado 1 = the store holds the product as reserved here.
CREATE TABLE IF NOT EXISTS tienda_virtual_productos (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    codigo_producto_origen VARCHAR(50) NOT NULL DEFAULT '',
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    nom_localizacion_origen VARCHAR(100) NOT NULL DEFAULT '',
    cantidad INT NOT NULL DEFAULT 0,
    sincronizado TINYINT(1) NOT NULL DEFAULT 0,
    id_producto_virtual INT NOT NULL DEFAULT 0,
    precio_tienda_virtual DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_tienda_rebajado DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_origen DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_origen_rebajado DECIMAL(18,5) NOT NULL DEFAULT 0,
    tipo_cambio_aplicado DECIMAL(18,8) NOT NULL DEFAULT 1,
    imagen_url VARCHAR(500) NOT NULL DEFAULT '',
    id_imagen_virtual INT NOT NULL DEFAULT 0,
    nombre_producto_tienda VARCHAR(300) NOT NULL DEFAULT '',
    descripcion TEXT NULL,
    descripcion_corta VARCHAR(1000) NOT NULL DEFAULT '',
    codigo_categoria_origen VARCHAR(50) NOT NULL DEFAULT '',
    visibilidad TINYINT(1) NOT NULL DEFAULT 1,
    gestionarstock TINYINT(1) NOT NULL DEFAULT 1,
    enstock TINYINT(1) NOT NULL DEFAULT 1,
    tipo_producto VARCHAR(50) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    KEY (id_cliente_ws, nom_localizacion_virtual)
);

CREATE TABLE IF NOT EXISTS tienda_virtual_categorias (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    codigo_categoria_origen VARCHAR(50) NOT NULL DEFAULT '',
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    nom_localizacion_origen VARCHAR(100) NOT NULL DEFAULT '',
    sincronizado TINYINT(1) NOT NULL DEFAULT 0,
    nombre_categoria VARCHAR(200) NOT NULL DEFAULT '',
    id_categoria_virtual INT NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    KEY (id_cliente_ws, nom_localizacion_virtual)
);

CREATE TABLE IF NOT EXISTS tienda_virtual_clientes (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    nom_localizacion_origen VARCHAR(100) NOT NULL DEFAULT '',
    identificacion_cliente VARCHAR(30) NOT NULL DEFAULT '',
    id_cliente_virtual INT NOT NULL DEFAULT 0,
    nombre VARCHAR(200) NOT NULL DEFAULT '',
    apellido VARCHAR(200) NOT NULL DEFAULT '',
    empresa VARCHAR(300) NOT NULL DEFAULT '',
    email VARCHAR(200) NOT NULL DEFAULT '',
    contrasena VARCHAR(200) NOT NULL DEFAULT '',
    telefono VARCHAR(50) NOT NULL DEFAULT '',
    pais VARCHAR(100) NOT NULL DEFAULT '',
    codigo_postal VARCHAR(20) NOT NULL DEFAULT '',
    direccion VARCHAR(500) NOT NULL DEFAULT '',
    ciudad VARCHAR(100) NOT NULL DEFAULT '',
    estado VARCHAR(100) NOT NULL DEFAULT '',
    sincronizado TINYINT(1) NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    KEY (id_cliente_ws, nom_localizacion_virtual)
);

-- Billing and shipping data of a PV customer linked to a store customer (id_tienda_virtual is the
-- customer's id in the store). Read by SelectTiendaVirtualClienteDatosEnvio (customer file, A02).
CREATE TABLE IF NOT EXISTS tienda_virtual_clientes_datos_envio (
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    identificacion_cliente VARCHAR(30) NOT NULL,
    id_tipo_identificacion VARCHAR(5) NOT NULL DEFAULT '',
    id_tienda_virtual INT NOT NULL DEFAULT 0,
    billing_first_name VARCHAR(200) NOT NULL DEFAULT '',
    billing_last_name VARCHAR(200) NOT NULL DEFAULT '',
    billing_company VARCHAR(300) NOT NULL DEFAULT '',
    billing_address1 VARCHAR(500) NOT NULL DEFAULT '',
    billing_address2 VARCHAR(500) NOT NULL DEFAULT '',
    billing_city VARCHAR(100) NOT NULL DEFAULT '',
    billing_state VARCHAR(100) NOT NULL DEFAULT '',
    billing_postcode VARCHAR(20) NOT NULL DEFAULT '',
    billing_country VARCHAR(100) NOT NULL DEFAULT '',
    billing_email VARCHAR(200) NOT NULL DEFAULT '',
    billing_phone VARCHAR(50) NOT NULL DEFAULT '',
    shipping_first_name VARCHAR(200) NOT NULL DEFAULT '',
    shipping_last_name VARCHAR(200) NOT NULL DEFAULT '',
    shipping_company VARCHAR(300) NOT NULL DEFAULT '',
    shipping_address1 VARCHAR(500) NOT NULL DEFAULT '',
    shipping_address2 VARCHAR(500) NOT NULL DEFAULT '',
    shipping_city VARCHAR(100) NOT NULL DEFAULT '',
    shipping_state VARCHAR(100) NOT NULL DEFAULT '',
    shipping_postcode VARCHAR(20) NOT NULL DEFAULT '',
    shipping_country VARCHAR(100) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, nom_localizacion_virtual, identificacion_cliente)
);

-- What each PV location shows in a store (frmLocalizacionesParaTiendaVirtual).
CREATE TABLE IF NOT EXISTS tienda_virtual_localizaciones (
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    nom_localizacion_mostrar VARCHAR(200) NOT NULL DEFAULT '',
    activo VARCHAR(5) NOT NULL DEFAULT '0',
    url_logo VARCHAR(500) NOT NULL DEFAULT '',
    descripcion VARCHAR(1000) NOT NULL DEFAULT '',
    url_facebook_cliente VARCHAR(500) NOT NULL DEFAULT '',
    url_Instagram_cliente VARCHAR(500) NOT NULL DEFAULT '',
    url_linkedin_cliente VARCHAR(500) NOT NULL DEFAULT '',
    url_youtube_cliente VARCHAR(500) NOT NULL DEFAULT '',
    numero_whatsapp VARCHAR(500) NOT NULL DEFAULT '',
    url_condiciones_generales_cliente VARCHAR(500) NOT NULL DEFAULT '',
    color_primario VARCHAR(20) NOT NULL DEFAULT '',
    color_secundario VARCHAR(20) NOT NULL DEFAULT '',
    url_imagen_background VARCHAR(500) NOT NULL DEFAULT '',
    correo_notificaciones VARCHAR(500) NOT NULL DEFAULT '',
    act_efectivo VARCHAR(5) NOT NULL DEFAULT '0',
    act_transferencia VARCHAR(5) NOT NULL DEFAULT '0',
    act_tarjeta VARCHAR(5) NOT NULL DEFAULT '0',
    horas_eliminar_ordenes_incompletas VARCHAR(10) NOT NULL DEFAULT '0',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, nom_localizacion_virtual, nom_localizacion)
);

-- Payment instructions shown by a web portal (a store location "TIENDAVIRTUAL" or a ticket office
-- "BOLETERIA") for cash, transfer and card.
CREATE TABLE IF NOT EXISTS opciones_cobro_portales_web (
    id_cliente_ws INT NOT NULL,
    tipo_portal_web VARCHAR(50) NOT NULL,
    nombre_portal VARCHAR(300) NOT NULL,
    indicaciones_act_efectivo_encabezado TEXT NULL,
    indicaciones_act_efectivo_contra_entrega TEXT NULL,
    indicaciones_act_efectivo_envio_al_cliente TEXT NULL,
    indicaciones_act_efectivo_adicinales TEXT NULL,
    indicaciones_act_transferencia_encabezado TEXT NULL,
    indicaciones_act_transferencia_contra_entrega TEXT NULL,
    indicaciones_act_transferencia_envio_al_cliente TEXT NULL,
    indicaciones_act_transferencia_adicinales TEXT NULL,
    indicaciones_act_tarjeta_encabezado TEXT NULL,
    indicaciones_act_tarjeta_contra_entrega TEXT NULL,
    indicaciones_act_tarjeta_envio_al_cliente TEXT NULL,
    indicaciones_act_tarjeta_adicinales TEXT NULL,
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, tipo_portal_web, nombre_portal)
);

-- The store's side, as its REST API would hold it.
CREATE TABLE IF NOT EXISTS woo_productos (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    sku VARCHAR(50) NOT NULL DEFAULT '',
    nombre VARCHAR(300) NOT NULL DEFAULT '',
    descripcion TEXT NULL,
    descripcion_corta VARCHAR(1000) NOT NULL DEFAULT '',
    precio DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_rebajado DECIMAL(18,5) NOT NULL DEFAULT 0,
    imagen_url VARCHAR(500) NOT NULL DEFAULT '',
    id_imagen INT NOT NULL DEFAULT 0,
    visible TINYINT(1) NOT NULL DEFAULT 1,
    gestionar_stock TINYINT(1) NOT NULL DEFAULT 1,
    cantidad_stock INT NULL,
    en_stock TINYINT(1) NOT NULL DEFAULT 1,
    categoria_slug VARCHAR(50) NOT NULL DEFAULT '',
    tipo_producto VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    KEY (id_cliente_ws, nom_localizacion_virtual)
);

CREATE TABLE IF NOT EXISTS woo_categorias (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    slug VARCHAR(50) NOT NULL DEFAULT '',
    nombre VARCHAR(200) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    KEY (id_cliente_ws, nom_localizacion_virtual)
);

CREATE TABLE IF NOT EXISTS woo_clientes (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    -- The customer's identification, kept by the store as a meta field.
    identificacion VARCHAR(30) NOT NULL DEFAULT '',
    email VARCHAR(200) NOT NULL DEFAULT '',
    first_name VARCHAR(200) NOT NULL DEFAULT '',
    last_name VARCHAR(200) NOT NULL DEFAULT '',
    password VARCHAR(200) NOT NULL DEFAULT '',
    billing_first_name VARCHAR(200) NOT NULL DEFAULT '',
    billing_last_name VARCHAR(200) NOT NULL DEFAULT '',
    billing_company VARCHAR(300) NOT NULL DEFAULT '',
    billing_address_1 VARCHAR(500) NOT NULL DEFAULT '',
    billing_address_2 VARCHAR(500) NOT NULL DEFAULT '',
    billing_city VARCHAR(100) NOT NULL DEFAULT '',
    billing_state VARCHAR(100) NOT NULL DEFAULT '',
    billing_postcode VARCHAR(20) NOT NULL DEFAULT '',
    billing_country VARCHAR(100) NOT NULL DEFAULT '',
    billing_email VARCHAR(200) NOT NULL DEFAULT '',
    billing_phone VARCHAR(50) NOT NULL DEFAULT '',
    shipping_first_name VARCHAR(200) NOT NULL DEFAULT '',
    shipping_last_name VARCHAR(200) NOT NULL DEFAULT '',
    shipping_company VARCHAR(300) NOT NULL DEFAULT '',
    shipping_address_1 VARCHAR(500) NOT NULL DEFAULT '',
    shipping_address_2 VARCHAR(500) NOT NULL DEFAULT '',
    shipping_city VARCHAR(100) NOT NULL DEFAULT '',
    shipping_state VARCHAR(100) NOT NULL DEFAULT '',
    shipping_postcode VARCHAR(20) NOT NULL DEFAULT '',
    shipping_country VARCHAR(100) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    KEY (id_cliente_ws, nom_localizacion_virtual)
);

DELIMITER $$

-- Colones per unit of a currency for a company: 1 for CRC, else the latest stored selling rate.
-- A currency with no rate stops the operation with a message naming it.
DROP FUNCTION IF EXISTS tv_colones_por_unidad $$
CREATE FUNCTION tv_colones_por_unidad(p_id_cliente_ws INT, p_moneda VARCHAR(5)) RETURNS DECIMAL(18,8)
READS SQL DATA
BEGIN
    DECLARE v_venta DECIMAL(18,8);
    DECLARE v_msg VARCHAR(200);
    IF p_moneda IS NULL OR p_moneda = '' OR p_moneda = 'CRC' THEN
        RETURN 1;
    END IF;
    SELECT venta INTO v_venta FROM tipos_cambio
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo = p_moneda AND fecha <= CURDATE()
     ORDER BY fecha DESC LIMIT 1;
    IF v_venta IS NULL OR v_venta = 0 THEN
        SET v_msg = CONCAT('No hay tipo de cambio registrado para la moneda ', p_moneda, '.');
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = v_msg;
    END IF;
    RETURN v_venta;
END $$

-- ---------------------------------------------------------------------------------------------
-- Store configuration (screen frmConfiguracionesVarias, tab Tiendas Virtuales, area A05): every
-- A20 job starts from a configured store, so these are kept with the tables they fill.
-- ---------------------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS SelectTiposdetiendasintegradas $$
CREATE PROCEDURE SelectTiposdetiendasintegradas()
BEGIN
    SELECT id_tipo_tienda, nom_tipo_tienda FROM tipos_tiendas_integradas ORDER BY id_tipo_tienda;
END $$

-- Creates or updates a store of the company. The flags arrive as 1/0.
DROP PROCEDURE IF EXISTS ProcesoConfiguraciontiendasweb $$
CREATE PROCEDURE ProcesoConfiguraciontiendasweb(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_id_tipo_tienda VARCHAR(5), IN p_URL_tienda_virtual VARCHAR(500), IN p_clave_cliente VARCHAR(300),
    IN p_clave_secreta_cliente VARCHAR(300), IN p_id_moneda VARCHAR(5), IN p_is_automatica_sincronizacion VARCHAR(5),
    IN p_is_precio_final_con_impuestos VARCHAR(5), IN p_activo VARCHAR(5), IN p_ganancia_fija_x_venta DECIMAL(18,5),
    IN p_ganancia_porcentual_x_venta DECIMAL(18,5), IN p_porcentual_aumento_anual_x_venta DECIMAL(18,5),
    IN p_id_catalogo VARCHAR(200), IN p_token_acceso VARCHAR(1000), IN p_id_app VARCHAR(200), IN p_id_secret_app VARCHAR(300),
    IN p_fechavence VARCHAR(50), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF IFNULL(TRIM(p_nom_localizacion_virtual), '') = '' THEN
        SELECT 'Debe indicar el nombre de la tienda virtual.' AS msg;
    ELSE
        INSERT INTO tiendas_virtuales (id_cliente_ws, nom_localizacion_virtual, id_tipo_tienda, URL_tienda_virtual, clave_cliente,
            clave_secreta_cliente, id_moneda, is_automatica_sincronizacion, is_precio_final_con_impuestos, activo,
            ganancia_fija_x_venta, ganancia_porcentual_x_venta, porcentual_aumento_anual_x_venta, id_catalogo, token_acceso,
            id_app, id_secret_app, fechavence, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, TRIM(p_nom_localizacion_virtual), IFNULL(p_id_tipo_tienda, '1'), IFNULL(p_URL_tienda_virtual, ''),
            IFNULL(p_clave_cliente, ''), IFNULL(p_clave_secreta_cliente, ''), IFNULL(p_id_moneda, 'CRC'),
            IFNULL(p_is_automatica_sincronizacion, '0'), IFNULL(p_is_precio_final_con_impuestos, '0'), IFNULL(p_activo, '1'),
            IFNULL(p_ganancia_fija_x_venta, 0), IFNULL(p_ganancia_porcentual_x_venta, 0), IFNULL(p_porcentual_aumento_anual_x_venta, 0),
            IFNULL(p_id_catalogo, ''), IFNULL(p_token_acceso, ''), IFNULL(p_id_app, ''), IFNULL(p_id_secret_app, ''),
            IFNULL(p_fechavence, ''), IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE id_tipo_tienda = VALUES(id_tipo_tienda), URL_tienda_virtual = VALUES(URL_tienda_virtual),
            clave_cliente = VALUES(clave_cliente), clave_secreta_cliente = VALUES(clave_secreta_cliente), id_moneda = VALUES(id_moneda),
            is_automatica_sincronizacion = VALUES(is_automatica_sincronizacion),
            is_precio_final_con_impuestos = VALUES(is_precio_final_con_impuestos), activo = VALUES(activo),
            ganancia_fija_x_venta = VALUES(ganancia_fija_x_venta), ganancia_porcentual_x_venta = VALUES(ganancia_porcentual_x_venta),
            porcentual_aumento_anual_x_venta = VALUES(porcentual_aumento_anual_x_venta), id_catalogo = VALUES(id_catalogo),
            token_acceso = VALUES(token_acceso), id_app = VALUES(id_app), id_secret_app = VALUES(id_secret_app),
            fechavence = VALUES(fechavence), usuario = VALUES(usuario), fecha_modificacion = NOW();
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectTiendasvirtualesconfiguradas $$
CREATE PROCEDURE SelectTiendasvirtualesconfiguradas(IN p_id_cliente_ws INT)
BEGIN
    SELECT t.nom_localizacion_virtual AS nombrevirtual, t.id_tipo_tienda AS id, tt.nom_tipo_tienda AS TipoTienda,
           t.URL_tienda_virtual, t.clave_cliente, t.clave_secreta_cliente, t.activo,
           t.is_automatica_sincronizacion AS AutoSincronizacionActiva, t.is_precio_final_con_impuestos AS PrecioTiendaConImpuestos,
           t.ganancia_fija_x_venta AS `Ganancia fija por venta`, t.ganancia_porcentual_x_venta AS `% Ganancia por venta`,
           t.porcentual_aumento_anual_x_venta AS `% Aumento anual por venta`, t.id_moneda AS MonedaTienda,
           t.id_catalogo AS `ID del Catalogo`, t.token_acceso AS `Token de Acceso`, t.id_app AS `ID de la APP`,
           t.id_secret_app AS `ID secreta APP`, t.fechavence AS `Fecha de vencimiento`
      FROM tiendas_virtuales t LEFT JOIN tipos_tiendas_integradas tt ON tt.id_tipo_tienda = t.id_tipo_tienda
     WHERE t.id_cliente_ws = p_id_cliente_ws
     ORDER BY t.nom_localizacion_virtual;
END $$

-- The store's own settings by its name: currency and whether its prices include taxes.
DROP PROCEDURE IF EXISTS SelectDatosTiendaVirtualPorNombreVirtual $$
CREATE PROCEDURE SelectDatosTiendaVirtualPorNombreVirtual(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100))
BEGIN
    SELECT nom_localizacion_virtual AS nombrevirtual, id_tipo_tienda, URL_tienda_virtual, id_moneda,
           is_precio_final_con_impuestos, is_automatica_sincronizacion, activo
      FROM tiendas_virtuales
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual;
END $$

-- Units of the store's currency (moneda_referencia) per unit of the local currency; a store price
-- divided by it gives the local price. moneda_global only matters through the stored rates.
DROP PROCEDURE IF EXISTS ObtenerTipoCambioPorMonedaLocalGlobalReferencia $$
CREATE PROCEDURE ObtenerTipoCambioPorMonedaLocalGlobalReferencia(IN p_id_cliente_ws INT, IN p_moneda_local VARCHAR(5),
    IN p_moneda_global VARCHAR(5), IN p_moneda_referencia VARCHAR(5))
BEGIN
    IF p_moneda_local = p_moneda_referencia THEN
        SELECT CAST(1 AS DECIMAL(18,8)) AS tipo_cambio;
    ELSE
        SELECT CAST(tv_colones_por_unidad(p_id_cliente_ws, p_moneda_local) / tv_colones_por_unidad(p_id_cliente_ws, p_moneda_referencia)
               AS DECIMAL(18,8)) AS tipo_cambio;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- PV lists for the store screen.
-- ---------------------------------------------------------------------------------------------

-- Active products of an origin location (the service-tax line ISW excluded), filtered by code or
-- name, with their prices in the store's currency and what is already reserved for the store.
DROP PROCEDURE IF EXISTS SelectProductosPVFiltroUbicacionParaTienda $$
CREATE PROCEDURE SelectProductosPVFiltroUbicacionParaTienda(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200),
    IN p_moneda_local VARCHAR(5), IN p_moneda_global VARCHAR(5), IN p_nom_localizacion VARCHAR(100),
    IN p_nom_localizacion_virtual VARCHAR(100))
BEGIN
    DECLARE v_moneda_tienda VARCHAR(5);
    DECLARE v_tc DECIMAL(18,8);
    DECLARE v_tc_ref DECIMAL(18,8);
    SELECT id_moneda INTO v_moneda_tienda FROM tiendas_virtuales
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual;
    SET v_moneda_tienda = IFNULL(v_moneda_tienda, IFNULL(p_moneda_local, 'CRC'));
    IF v_moneda_tienda = IFNULL(p_moneda_local, 'CRC') THEN
        SET v_tc = 1;
    ELSE
        SET v_tc = tv_colones_por_unidad(p_id_cliente_ws, p_moneda_local) / tv_colones_por_unidad(p_id_cliente_ws, v_moneda_tienda);
    END IF;
    SET v_tc_ref = tv_colones_por_unidad(p_id_cliente_ws, v_moneda_tienda);

    SELECT p.codigo_producto AS `Código Producto`, p.nom_producto AS `Nombre Producto`,
           p.existencia_actual AS Existencia, IFNULL(r.cantidad, 0) AS `Cantidad Reservada`,
           ROUND(p.precio_venta, 2) AS `Precio Venta`,
           ROUND(p.precio_venta * (1 + IFNULL(ti.porcentaje, 0) / 100), 2) AS `Precio Final`,
           ROUND(p.precio_venta * v_tc, 2) AS `Precio Venta Tienda`,
           ROUND(p.precio_venta * (1 + IFNULL(ti.porcentaje, 0) / 100) * v_tc, 2) AS `Precio Final Tienda`,
           v_tc AS `Tipo Cambio Aplicado`, v_tc_ref AS `Tipo Cambio Referencia`,
           p.codigo_categoria AS Categoria, p.cod_tipo_producto AS `Tipo Producto`, p.nom_localizacion AS `Localización`,
           IFNULL(r.descripcion, '') AS Descripcion, p.observaciones AS Observaciones,
           IFNULL(r.descripcion_corta, '') AS `Descripcion Corta`, IFNULL(r.imagen_url, '') AS Imagen,
           IFNULL(r.id_imagen_virtual, 0) AS `Id Imagen Virtual`, IFNULL(r.id_producto_virtual, 0) AS `Id Producto Virtual`
      FROM productos_pv p
      LEFT JOIN productos_pv_impuestos i ON i.id_cliente_ws = p.id_cliente_ws AND i.codigo_producto = p.codigo_producto
                                        AND i.id_impuesto = '01' AND i.activo = 'S'
      LEFT JOIN tarifas_iva ti ON ti.codigo_tarifa_iva = i.codigo_tarifa_iva
      LEFT JOIN tienda_virtual_productos r
        ON r.id_cliente_ws = p.id_cliente_ws AND r.codigo_producto_origen = p.codigo_producto
       AND r.nom_localizacion_origen = p.nom_localizacion AND r.nom_localizacion_virtual = p_nom_localizacion_virtual
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.nom_localizacion = p_nom_localizacion AND p.activo = 'S'
       AND p.codigo_producto <> 'ISW'
       AND (IFNULL(p_busqueda, '') = '' OR p.codigo_producto LIKE CONCAT('%', p_busqueda, '%')
            OR p.nom_producto LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY p.nom_producto;
END $$

-- Active PV categories that have products in the origin location, with their reservation for the
-- store if any.
DROP PROCEDURE IF EXISTS SelectCategoriasPVFiltroUbicacionParaTienda $$
CREATE PROCEDURE SelectCategoriasPVFiltroUbicacionParaTienda(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200),
    IN p_nom_localizacion VARCHAR(100), IN p_nom_localizacion_virtual VARCHAR(100))
BEGIN
    SELECT c.codigo, c.categoria AS Categoria, IFNULL(r.id_categoria_virtual, 0) AS `Id Categoria Virtual`,
           IF(r.id IS NULL, 'NO', IF(r.sincronizado = 1, 'SINCRONIZADA', 'RESERVADA')) AS `Estado Tienda`
      FROM categorias c
      LEFT JOIN tienda_virtual_categorias r
        ON r.id_cliente_ws = c.id_cliente_ws AND r.codigo_categoria_origen = c.codigo
       AND r.nom_localizacion_virtual = p_nom_localizacion_virtual
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.activo IN ('1', 'S')
       AND EXISTS (SELECT 1 FROM productos_pv p WHERE p.id_cliente_ws = c.id_cliente_ws
                      AND p.codigo_categoria = c.codigo AND p.nom_localizacion = p_nom_localizacion)
       AND (IFNULL(p_busqueda, '') = '' OR c.codigo LIKE CONCAT('%', p_busqueda, '%') OR c.categoria LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY c.categoria;
END $$

-- Active PV customers filtered by identification or name, with their main e-mail, the store data
-- kept for them and their reservation for the store if any. Customers are not tied to a location;
-- the origin location only goes along to the reservation.
DROP PROCEDURE IF EXISTS SelectClientesPVFiltroUbicacionParaTienda $$
CREATE PROCEDURE SelectClientesPVFiltroUbicacionParaTienda(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200),
    IN p_nom_localizacion VARCHAR(100), IN p_nom_localizacion_virtual VARCHAR(100))
BEGIN
    SELECT c.identificacion_cliente AS Identificacion, c.id_tipo_identificacion AS `Tipo Identificacion`,
           c.nombre AS Nombre, c.apellidos AS Apellido, c.nombre_empresa AS Empresa,
           IFNULL((SELECT m.correo FROM clientes_correos m WHERE m.id_cliente_ws = c.id_cliente_ws AND m.es_cliente_fentabex = 'N'
                     AND m.identificacion_cliente = c.identificacion_cliente ORDER BY m.ind_principal DESC LIMIT 1), '') AS Email,
           IFNULL(d.billing_phone, '') AS Telefono, IFNULL(d.billing_country, '') AS Pais,
           IFNULL(d.billing_postcode, '') AS `Codigo Postal`, IFNULL(d.billing_address1, '') AS Direccion,
           IFNULL(d.billing_city, '') AS Ciudad, IFNULL(d.billing_state, '') AS Estado,
           IFNULL(r.id_cliente_virtual, 0) AS `Id Cliente Virtual`,
           IF(r.id IS NULL, 'NO', IF(r.sincronizado = 1, 'SINCRONIZADO', 'RESERVADO')) AS `Estado Tienda`
      FROM clientes c
      LEFT JOIN tienda_virtual_clientes r
        ON r.id_cliente_ws = c.id_cliente_ws AND r.identificacion_cliente = c.identificacion_cliente
       AND r.nom_localizacion_virtual = p_nom_localizacion_virtual
      LEFT JOIN tienda_virtual_clientes_datos_envio d
        ON d.id_cliente_ws = c.id_cliente_ws AND d.identificacion_cliente = c.identificacion_cliente
       AND d.nom_localizacion_virtual = p_nom_localizacion_virtual
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.activo = 1
       AND (IFNULL(p_busqueda, '') = '' OR c.identificacion_cliente LIKE CONCAT('%', p_busqueda, '%')
            OR CONCAT(c.nombre, ' ', c.apellidos) LIKE CONCAT('%', p_busqueda, '%') OR c.nombre_empresa LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY c.nombre, c.apellidos;
END $$

-- ---------------------------------------------------------------------------------------------
-- Products: PV reservations.
-- ---------------------------------------------------------------------------------------------

-- Creates or updates a reservation. It is found by its id, else by the store's product id, else by
-- product code and origin location; otherwise a new one is made.
DROP PROCEDURE IF EXISTS ProcesoTiendaVirtualProductos $$
CREATE PROCEDURE ProcesoTiendaVirtualProductos(IN p_id INT, IN p_id_cliente_ws INT, IN p_codigo_producto_origen VARCHAR(50),
    IN p_nom_localizacion_virtual VARCHAR(100), IN p_nom_localizacion_origen VARCHAR(100), IN p_cantidad INT,
    IN p_sincronizado TINYINT, IN p_id_producto_virtual INT, IN p_precio_tienda_virtual DECIMAL(18,5),
    IN p_precio_tienda_rebajado DECIMAL(18,5), IN p_precio_origen DECIMAL(18,5), IN p_precio_origen_rebajado DECIMAL(18,5),
    IN p_tipo_cambio_aplicado DECIMAL(18,8), IN p_imagen_url VARCHAR(500), IN p_id_imagen_virtual INT,
    IN p_nombre_producto_tienda VARCHAR(300), IN p_descripcion TEXT, IN p_descripcion_corta VARCHAR(1000),
    IN p_codigo_categoria_origen VARCHAR(50), IN p_visibilidad TINYINT, IN p_gestionarstock TINYINT, IN p_enstock TINYINT,
    IN p_tipo_producto VARCHAR(50), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_id INT DEFAULT NULL;
    IF IFNULL(p_nom_localizacion_virtual, '') = '' THEN
        SELECT 'Debe indicar la tienda virtual.' AS msg;
    ELSE
        IF IFNULL(p_id, 0) > 0 THEN
            SELECT id INTO v_id FROM tienda_virtual_productos WHERE id = p_id AND id_cliente_ws = p_id_cliente_ws;
        END IF;
        IF v_id IS NULL AND IFNULL(p_id_producto_virtual, 0) > 0 THEN
            SELECT id INTO v_id FROM tienda_virtual_productos
             WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual
               AND id_producto_virtual = p_id_producto_virtual LIMIT 1;
        END IF;
        IF v_id IS NULL AND IFNULL(p_codigo_producto_origen, '') <> '' THEN
            SELECT id INTO v_id FROM tienda_virtual_productos
             WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual
               AND codigo_producto_origen = p_codigo_producto_origen
               AND nom_localizacion_origen = IFNULL(p_nom_localizacion_origen, '') LIMIT 1;
        END IF;
        IF v_id IS NULL THEN
            INSERT INTO tienda_virtual_productos (id_cliente_ws, nom_localizacion_virtual) VALUES (p_id_cliente_ws, p_nom_localizacion_virtual);
            SET v_id = LAST_INSERT_ID();
        END IF;
        UPDATE tienda_virtual_productos
           SET codigo_producto_origen = IFNULL(p_codigo_producto_origen, ''), nom_localizacion_virtual = p_nom_localizacion_virtual,
               nom_localizacion_origen = IFNULL(p_nom_localizacion_origen, ''), cantidad = IFNULL(p_cantidad, 0),
               sincronizado = IFNULL(p_sincronizado, 0), id_producto_virtual = IFNULL(p_id_producto_virtual, 0),
               precio_tienda_virtual = IFNULL(p_precio_tienda_virtual, 0), precio_tienda_rebajado = IFNULL(p_precio_tienda_rebajado, 0),
               precio_origen = IFNULL(p_precio_origen, 0), precio_origen_rebajado = IFNULL(p_precio_origen_rebajado, 0),
               tipo_cambio_aplicado = IFNULL(p_tipo_cambio_aplicado, 1), imagen_url = IFNULL(p_imagen_url, ''),
               id_imagen_virtual = IFNULL(p_id_imagen_virtual, 0), nombre_producto_tienda = IFNULL(p_nombre_producto_tienda, ''),
               descripcion = IFNULL(p_descripcion, ''), descripcion_corta = IFNULL(p_descripcion_corta, ''),
               codigo_categoria_origen = IFNULL(p_codigo_categoria_origen, ''), visibilidad = IFNULL(p_visibilidad, 1),
               gestionarstock = IFNULL(p_gestionarstock, 1), enstock = IFNULL(p_enstock, 1), tipo_producto = IFNULL(p_tipo_producto, ''),
               usuario = IFNULL(p_Usuario, ''), fecha_modificacion = NOW()
         WHERE id = v_id;
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

-- The reservations of a store. nombre is the PV product's name as reserved, empty when the code
-- is no longer a PV product (the "not in PV" filter looks for that); nombre_producto_tienda is the
-- name given for the store.
DROP PROCEDURE IF EXISTS SelectTiendaVirtualProductos $$
CREATE PROCEDURE SelectTiendaVirtualProductos(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_codigo_producto_origen VARCHAR(50), IN p_id_producto_virtual INT, IN p_sincronizado TINYINT)
BEGIN
    SELECT r.id, r.sincronizado, r.codigo_producto_origen,
           IF(EXISTS(SELECT 1 FROM productos_pv p WHERE p.id_cliente_ws = r.id_cliente_ws AND p.codigo_producto = r.codigo_producto_origen),
              r.nombre_producto_tienda, '') AS nombre,
           r.nombre_producto_tienda, r.cantidad, r.nom_localizacion_origen, r.nom_localizacion_virtual, r.id_producto_virtual,
           r.precio_tienda_virtual, r.precio_tienda_rebajado, r.precio_origen, r.precio_origen_rebajado, r.tipo_cambio_aplicado,
           r.imagen_url, r.id_imagen_virtual, IFNULL(r.descripcion, '') AS descripcion, r.descripcion_corta,
           r.codigo_categoria_origen, r.visibilidad, r.gestionarstock, r.enstock, r.tipo_producto, r.id_cliente_ws
      FROM tienda_virtual_productos r
     WHERE r.id_cliente_ws = p_id_cliente_ws AND r.nom_localizacion_virtual = p_nom_localizacion_virtual
       AND (IFNULL(p_codigo_producto_origen, '') = '' OR r.codigo_producto_origen = p_codigo_producto_origen)
       AND (p_id_producto_virtual IS NULL OR r.id_producto_virtual = p_id_producto_virtual)
       AND (p_sincronizado IS NULL OR r.sincronizado = p_sincronizado)
     ORDER BY r.nombre_producto_tienda;
END $$

DROP PROCEDURE IF EXISTS TiendaVirtualEliminarProductosReservados $$
CREATE PROCEDURE TiendaVirtualEliminarProductosReservados(IN p_id_cliente_ws INT, IN p_codigo_producto_origen VARCHAR(50),
    IN p_nom_localizacion_virtual VARCHAR(100), IN p_nom_localizacion_origen VARCHAR(100), IN p_id_producto_virtual INT,
    IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DELETE FROM tienda_virtual_productos
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual
       AND codigo_producto_origen = IFNULL(p_codigo_producto_origen, '')
       AND nom_localizacion_origen = IFNULL(p_nom_localizacion_origen, '')
       AND id_producto_virtual = IFNULL(p_id_producto_virtual, 0);
    SELECT ROW_COUNT() > 0 AS eliminado;
END $$

-- ---------------------------------------------------------------------------------------------
-- Products: the store's side.
-- ---------------------------------------------------------------------------------------------

-- The store's products; existe_en_pv tells whether the SKU is a PV product of the company, id is the
-- reservation that holds the product (0 when none).
DROP PROCEDURE IF EXISTS TiendaVirtualGetProductos $$
CREATE PROCEDURE TiendaVirtualGetProductos(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100))
BEGIN
    SELECT IFNULL((SELECT r.id FROM tienda_virtual_productos r WHERE r.id_cliente_ws = w.id_cliente_ws
                      AND r.nom_localizacion_virtual = w.nom_localizacion_virtual AND r.id_producto_virtual = w.id LIMIT 1), 0) AS id,
           IF(EXISTS(SELECT 1 FROM productos_pv p WHERE p.id_cliente_ws = w.id_cliente_ws AND p.codigo_producto = w.sku), 1, 0) AS existe_en_pv,
           w.id AS id_producto_tienda, w.sku AS codigo_producto, w.nombre, w.precio AS precio_venta, w.precio_rebajado AS precio_venta_rebajado,
           w.cantidad_stock AS cantidad, IFNULL(w.descripcion, '') AS descripcion, w.descripcion_corta, w.imagen_url,
           w.id_imagen AS id_imagen_virtual, w.visible AS visibilidad, w.gestionar_stock AS gestionarstock, w.en_stock AS enstock,
           w.categoria_slug AS codigo_categoria_origen, w.tipo_producto
      FROM woo_productos w
     WHERE w.id_cliente_ws = p_id_cliente_ws AND w.nom_localizacion_virtual = p_nombrevirtual
     ORDER BY w.nombre;
END $$

-- Sends a product to the store: updates the store's product (by its id, else by SKU) or creates it,
-- then marks the reservation as synchronised with the store's id. An empty name keeps the store's.
DROP PROCEDURE IF EXISTS TiendaVirtualAgregarEditarProducto $$
CREATE PROCEDURE TiendaVirtualAgregarEditarProducto(IN p_id INT, IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100),
    IN p_nombre VARCHAR(300), IN p_sku VARCHAR(50), IN p_id_producto_virtual INT, IN p_descripcion TEXT,
    IN p_descripcion_corta VARCHAR(1000), IN p_precio DECIMAL(18,5), IN p_precio_rebajado DECIMAL(18,5),
    IN p_precio_origen DECIMAL(18,5), IN p_precio_origen_rebajado DECIMAL(18,5), IN p_tipo_cambio_aplicado DECIMAL(18,8),
    IN p_imagen_url VARCHAR(500), IN p_id_imagen_virtual INT, IN p_visibilidad TINYINT, IN p_gestionarstock TINYINT,
    IN p_cantidad_stock INT, IN p_enstock TINYINT, IN p_codigocategoria VARCHAR(50), IN p_tipo_producto VARCHAR(50),
    IN p_nom_localizacion_origen VARCHAR(100), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_woo INT DEFAULT NULL;
    IF NOT EXISTS(SELECT 1 FROM tiendas_virtuales WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual) THEN
        SELECT 0 AS resultado;
    ELSE
        IF IFNULL(p_id_producto_virtual, 0) > 0 THEN
            SELECT id INTO v_woo FROM woo_productos WHERE id = p_id_producto_virtual
               AND id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual;
        END IF;
        IF v_woo IS NULL AND IFNULL(p_sku, '') <> '' THEN
            SELECT id INTO v_woo FROM woo_productos WHERE sku = p_sku
               AND id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual LIMIT 1;
        END IF;
        IF v_woo IS NULL THEN
            INSERT INTO woo_productos (id_cliente_ws, nom_localizacion_virtual, sku, nombre)
            VALUES (p_id_cliente_ws, p_nombrevirtual, IFNULL(p_sku, ''), IFNULL(p_nombre, ''));
            SET v_woo = LAST_INSERT_ID();
        END IF;
        UPDATE woo_productos
           SET sku = IFNULL(p_sku, sku), nombre = IF(IFNULL(p_nombre, '') = '', nombre, p_nombre),
               descripcion = IFNULL(p_descripcion, ''), descripcion_corta = IFNULL(p_descripcion_corta, ''),
               precio = IFNULL(p_precio, 0), precio_rebajado = IFNULL(p_precio_rebajado, 0), imagen_url = IFNULL(p_imagen_url, ''),
               id_imagen = IFNULL(p_id_imagen_virtual, 0), visible = IFNULL(p_visibilidad, 1), gestionar_stock = IFNULL(p_gestionarstock, 1),
               cantidad_stock = IF(IFNULL(p_gestionarstock, 1) = 1, p_cantidad_stock, NULL), en_stock = IFNULL(p_enstock, 1),
               categoria_slug = IFNULL(p_codigocategoria, ''), tipo_producto = IFNULL(p_tipo_producto, ''), fecha_modificacion = NOW()
         WHERE id = v_woo;
        UPDATE tienda_virtual_productos
           SET sincronizado = 1, id_producto_virtual = v_woo, nombre_producto_tienda = IF(IFNULL(p_nombre, '') = '', nombre_producto_tienda, p_nombre),
               precio_tienda_virtual = IFNULL(p_precio, 0), precio_tienda_rebajado = IFNULL(p_precio_rebajado, 0),
               precio_origen = IFNULL(p_precio_origen, precio_origen), precio_origen_rebajado = IFNULL(p_precio_origen_rebajado, precio_origen_rebajado),
               tipo_cambio_aplicado = IFNULL(p_tipo_cambio_aplicado, tipo_cambio_aplicado), imagen_url = IFNULL(p_imagen_url, ''),
               descripcion = IFNULL(p_descripcion, ''), descripcion_corta = IFNULL(p_descripcion_corta, ''),
               visibilidad = IFNULL(p_visibilidad, 1), gestionarstock = IFNULL(p_gestionarstock, 1), enstock = IFNULL(p_enstock, 1),
               usuario = IFNULL(p_Usuario, ''), fecha_modificacion = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual
           AND (id = IFNULL(p_id, 0) OR (IFNULL(p_id, 0) = 0 AND codigo_producto_origen = IFNULL(p_sku, '')
                AND nom_localizacion_origen = IFNULL(p_nom_localizacion_origen, '')));
        SELECT 1 AS resultado;
    END IF;
END $$

-- Removes a product from the store; a reservation that pointed to it is left unsynchronised.
DROP PROCEDURE IF EXISTS TiendaVirtualEliminarProductos $$
CREATE PROCEDURE TiendaVirtualEliminarProductos(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100), IN p_sku VARCHAR(50),
    IN p_id_producto_tienda VARCHAR(20))
BEGIN
    DECLARE v_woo INT DEFAULT NULL;
    SELECT id INTO v_woo FROM woo_productos
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual
       AND (id = CAST(IFNULL(NULLIF(p_id_producto_tienda, ''), '0') AS INT)
            OR (IFNULL(NULLIF(p_id_producto_tienda, ''), '0') = '0' AND sku = IFNULL(p_sku, '')))
     LIMIT 1;
    IF v_woo IS NULL THEN
        SELECT 0 AS eliminado;
    ELSE
        DELETE FROM woo_productos WHERE id = v_woo;
        UPDATE tienda_virtual_productos SET sincronizado = 0, id_producto_virtual = 0, fecha_modificacion = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual AND id_producto_virtual = v_woo;
        SELECT 1 AS eliminado;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Categories.
-- ---------------------------------------------------------------------------------------------

-- Creates or updates a category reservation, found by the store's category id, else by its PV code.
DROP PROCEDURE IF EXISTS ProcesoTiendaVirtualCategorias $$
CREATE PROCEDURE ProcesoTiendaVirtualCategorias(IN p_id_cliente_ws INT, IN p_codigo_categoria_origen VARCHAR(50),
    IN p_nom_localizacion_virtual VARCHAR(100), IN p_nom_localizacion_origen VARCHAR(100), IN p_sincronizado TINYINT,
    IN p_nombre_categoria VARCHAR(200), IN p_id_categoria_virtual INT, IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_id INT DEFAULT NULL;
    IF IFNULL(p_nom_localizacion_virtual, '') = '' THEN
        SELECT 'Debe indicar la tienda virtual.' AS msg;
    ELSE
        IF IFNULL(p_id_categoria_virtual, 0) > 0 THEN
            SELECT id INTO v_id FROM tienda_virtual_categorias WHERE id_cliente_ws = p_id_cliente_ws
               AND nom_localizacion_virtual = p_nom_localizacion_virtual AND id_categoria_virtual = p_id_categoria_virtual LIMIT 1;
        END IF;
        IF v_id IS NULL AND IFNULL(p_codigo_categoria_origen, '') <> '' THEN
            SELECT id INTO v_id FROM tienda_virtual_categorias WHERE id_cliente_ws = p_id_cliente_ws
               AND nom_localizacion_virtual = p_nom_localizacion_virtual AND codigo_categoria_origen = p_codigo_categoria_origen LIMIT 1;
        END IF;
        IF v_id IS NULL THEN
            INSERT INTO tienda_virtual_categorias (id_cliente_ws, nom_localizacion_virtual) VALUES (p_id_cliente_ws, p_nom_localizacion_virtual);
            SET v_id = LAST_INSERT_ID();
        END IF;
        UPDATE tienda_virtual_categorias
           SET codigo_categoria_origen = IFNULL(p_codigo_categoria_origen, ''), nom_localizacion_origen = IFNULL(p_nom_localizacion_origen, ''),
               sincronizado = IFNULL(p_sincronizado, 0), nombre_categoria = IFNULL(p_nombre_categoria, ''),
               id_categoria_virtual = IFNULL(p_id_categoria_virtual, 0), usuario = IFNULL(p_Usuario, ''), fecha_modificacion = NOW()
         WHERE id = v_id;
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectTiendaVirtualCategorias $$
CREATE PROCEDURE SelectTiendaVirtualCategorias(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_codigo_categoria_origen VARCHAR(50), IN p_id_categoria_virtual INT, IN p_sincronizado TINYINT)
BEGIN
    SELECT r.id, r.sincronizado, r.codigo_categoria_origen, r.nombre_categoria AS nombre, r.id_categoria_virtual,
           r.nom_localizacion_origen, r.nom_localizacion_virtual, r.id_cliente_ws
      FROM tienda_virtual_categorias r
     WHERE r.id_cliente_ws = p_id_cliente_ws AND r.nom_localizacion_virtual = p_nom_localizacion_virtual
       AND (IFNULL(p_codigo_categoria_origen, '') = '' OR r.codigo_categoria_origen = p_codigo_categoria_origen)
       AND (p_id_categoria_virtual IS NULL OR r.id_categoria_virtual = p_id_categoria_virtual)
       AND (p_sincronizado IS NULL OR r.sincronizado = p_sincronizado)
     ORDER BY r.nombre_categoria;
END $$

-- The store's categories; the slug is the PV category code.
DROP PROCEDURE IF EXISTS TiendaVirtualGetCategorias $$
CREATE PROCEDURE TiendaVirtualGetCategorias(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100))
BEGIN
    SELECT w.id AS `Id Categoria Virtual`, w.nombre AS `Nombre Categoria Tienda`, w.slug AS codigo_categoria_origen,
           IF(EXISTS(SELECT 1 FROM categorias c WHERE c.id_cliente_ws = w.id_cliente_ws AND c.codigo = w.slug), 1, 0) AS existe_en_pv
      FROM woo_categorias w
     WHERE w.id_cliente_ws = p_id_cliente_ws AND w.nom_localizacion_virtual = p_nombrevirtual
     ORDER BY w.nombre;
END $$

DROP PROCEDURE IF EXISTS TiendaVirtualAgregarEditarCategoria $$
CREATE PROCEDURE TiendaVirtualAgregarEditarCategoria(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100),
    IN p_nombre_categoria VARCHAR(200), IN p_slug VARCHAR(50), IN p_id_categoria_virtual INT,
    IN p_nom_localizacion_origen VARCHAR(100), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_woo INT DEFAULT NULL;
    IF NOT EXISTS(SELECT 1 FROM tiendas_virtuales WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual)
       OR IFNULL(p_nombre_categoria, '') = '' THEN
        SELECT 0 AS resultado;
    ELSE
        IF IFNULL(p_id_categoria_virtual, 0) > 0 THEN
            SELECT id INTO v_woo FROM woo_categorias WHERE id = p_id_categoria_virtual
               AND id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual;
        END IF;
        IF v_woo IS NULL AND IFNULL(p_slug, '') <> '' THEN
            SELECT id INTO v_woo FROM woo_categorias WHERE slug = p_slug
               AND id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual LIMIT 1;
        END IF;
        IF v_woo IS NULL THEN
            INSERT INTO woo_categorias (id_cliente_ws, nom_localizacion_virtual) VALUES (p_id_cliente_ws, p_nombrevirtual);
            SET v_woo = LAST_INSERT_ID();
        END IF;
        UPDATE woo_categorias SET slug = IFNULL(p_slug, ''), nombre = p_nombre_categoria, fecha_modificacion = NOW() WHERE id = v_woo;
        UPDATE tienda_virtual_categorias
           SET sincronizado = 1, id_categoria_virtual = v_woo, nombre_categoria = p_nombre_categoria,
               usuario = IFNULL(p_Usuario, ''), fecha_modificacion = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual
           AND ((IFNULL(p_id_categoria_virtual, 0) > 0 AND id_categoria_virtual = p_id_categoria_virtual)
                OR (IFNULL(p_slug, '') <> '' AND codigo_categoria_origen = p_slug));
        SELECT 1 AS resultado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS TiendaVirtualEliminarCategorias $$
CREATE PROCEDURE TiendaVirtualEliminarCategorias(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100), IN p_slug VARCHAR(50),
    IN p_id_categoria_tienda INT)
BEGIN
    DECLARE v_woo INT DEFAULT NULL;
    SELECT id INTO v_woo FROM woo_categorias
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual
       AND (id = IFNULL(p_id_categoria_tienda, 0) OR (IFNULL(p_id_categoria_tienda, 0) = 0 AND slug = IFNULL(p_slug, '')))
     LIMIT 1;
    IF v_woo IS NULL THEN
        SELECT 0 AS eliminado;
    ELSE
        DELETE FROM woo_categorias WHERE id = v_woo;
        UPDATE tienda_virtual_categorias SET sincronizado = 0, id_categoria_virtual = 0, fecha_modificacion = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual AND id_categoria_virtual = v_woo;
        SELECT 1 AS eliminado;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Customers.
-- ---------------------------------------------------------------------------------------------

-- Creates or updates a customer reservation, found by the store's customer id, else by the PV
-- identification.
DROP PROCEDURE IF EXISTS ProcesoTiendaVirtualClientes $$
CREATE PROCEDURE ProcesoTiendaVirtualClientes(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_nom_localizacion_origen VARCHAR(100), IN p_identificacion_cliente VARCHAR(30), IN p_id_cliente_virtual INT,
    IN p_nombre VARCHAR(200), IN p_apellido VARCHAR(200), IN p_empresa VARCHAR(300), IN p_email VARCHAR(200),
    IN p_contrasena VARCHAR(200), IN p_telefono VARCHAR(50), IN p_pais VARCHAR(100), IN p_codigo_postal VARCHAR(20),
    IN p_direccion VARCHAR(500), IN p_ciudad VARCHAR(100), IN p_estado VARCHAR(100), IN p_sincronizado TINYINT,
    IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_id INT DEFAULT NULL;
    IF IFNULL(p_nom_localizacion_virtual, '') = '' THEN
        SELECT 'Debe indicar la tienda virtual.' AS msg;
    ELSE
        IF IFNULL(p_id_cliente_virtual, 0) > 0 THEN
            SELECT id INTO v_id FROM tienda_virtual_clientes WHERE id_cliente_ws = p_id_cliente_ws
               AND nom_localizacion_virtual = p_nom_localizacion_virtual AND id_cliente_virtual = p_id_cliente_virtual LIMIT 1;
        END IF;
        IF v_id IS NULL AND IFNULL(p_identificacion_cliente, '') <> '' THEN
            SELECT id INTO v_id FROM tienda_virtual_clientes WHERE id_cliente_ws = p_id_cliente_ws
               AND nom_localizacion_virtual = p_nom_localizacion_virtual AND identificacion_cliente = p_identificacion_cliente LIMIT 1;
        END IF;
        IF v_id IS NULL THEN
            INSERT INTO tienda_virtual_clientes (id_cliente_ws, nom_localizacion_virtual) VALUES (p_id_cliente_ws, p_nom_localizacion_virtual);
            SET v_id = LAST_INSERT_ID();
        END IF;
        UPDATE tienda_virtual_clientes
           SET nom_localizacion_origen = IFNULL(p_nom_localizacion_origen, ''), identificacion_cliente = IFNULL(p_identificacion_cliente, ''),
               id_cliente_virtual = IFNULL(p_id_cliente_virtual, 0), nombre = IFNULL(p_nombre, ''), apellido = IFNULL(p_apellido, ''),
               empresa = IFNULL(p_empresa, ''), email = IFNULL(p_email, ''), contrasena = IFNULL(p_contrasena, ''),
               telefono = IFNULL(p_telefono, ''), pais = IFNULL(p_pais, ''), codigo_postal = IFNULL(p_codigo_postal, ''),
               direccion = IFNULL(p_direccion, ''), ciudad = IFNULL(p_ciudad, ''), estado = IFNULL(p_estado, ''),
               sincronizado = IFNULL(p_sincronizado, 0), usuario = IFNULL(p_Usuario, ''), fecha_modificacion = NOW()
         WHERE id = v_id;
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectTiendaVirtualClientes $$
CREATE PROCEDURE SelectTiendaVirtualClientes(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_identificacion_cliente VARCHAR(30), IN p_id_cliente_virtual INT, IN p_sincronizado TINYINT)
BEGIN
    SELECT r.id, r.sincronizado, r.identificacion_cliente AS identificacion_cliente_origen, r.nombre, r.apellido, r.empresa,
           r.email, r.contrasena AS contrasena_tienda, r.telefono, r.pais, r.codigo_postal, r.direccion, r.ciudad, r.estado,
           r.id_cliente_virtual, r.nom_localizacion_origen, r.nom_localizacion_virtual, r.id_cliente_ws
      FROM tienda_virtual_clientes r
     WHERE r.id_cliente_ws = p_id_cliente_ws AND r.nom_localizacion_virtual = p_nom_localizacion_virtual
       AND (IFNULL(p_identificacion_cliente, '') = '' OR r.identificacion_cliente = p_identificacion_cliente)
       AND (p_id_cliente_virtual IS NULL OR r.id_cliente_virtual = p_id_cliente_virtual)
       AND (p_sincronizado IS NULL OR r.sincronizado = p_sincronizado)
     ORDER BY r.nombre, r.apellido;
END $$

-- The store's customers; existe_en_pv tells whether the identification kept by the store is a PV
-- customer of the company.
DROP PROCEDURE IF EXISTS TiendaVirtualGetClientes $$
CREATE PROCEDURE TiendaVirtualGetClientes(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100))
BEGIN
    SELECT w.id AS `Id Cliente Virtual`, w.identificacion AS `Identificacion Cliente`, w.first_name AS Nombre, w.last_name AS Apellido,
           w.billing_company AS Empresa, w.email AS Email, w.billing_phone AS Telefono, w.billing_country AS Pais,
           w.billing_postcode AS `Codigo Postal`, w.billing_address_1 AS Direccion, w.billing_city AS Ciudad, w.billing_state AS Estado,
           IF(EXISTS(SELECT 1 FROM clientes c WHERE c.id_cliente_ws = w.id_cliente_ws AND c.identificacion_cliente = w.identificacion
                       AND w.identificacion <> ''), 1, 0) AS existe_en_pv
      FROM woo_clientes w
     WHERE w.id_cliente_ws = p_id_cliente_ws AND w.nom_localizacion_virtual = p_nombrevirtual
     ORDER BY w.first_name, w.last_name;
END $$

-- One store customer as the store's API answers it: billing and shipping as objects (JSON text).
DROP PROCEDURE IF EXISTS TiendaVirtualGetCliente $$
CREATE PROCEDURE TiendaVirtualGetCliente(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100), IN p_id INT)
BEGIN
    SELECT w.id, w.email, w.first_name, w.last_name,
           JSON_OBJECT('first_name', w.billing_first_name, 'last_name', w.billing_last_name, 'company', w.billing_company,
                       'address_1', w.billing_address_1, 'address_2', w.billing_address_2, 'city', w.billing_city,
                       'state', w.billing_state, 'postcode', w.billing_postcode, 'country', w.billing_country,
                       'email', w.billing_email, 'phone', w.billing_phone) AS billing,
           JSON_OBJECT('first_name', w.shipping_first_name, 'last_name', w.shipping_last_name, 'company', w.shipping_company,
                       'address_1', w.shipping_address_1, 'address_2', w.shipping_address_2, 'city', w.shipping_city,
                       'state', w.shipping_state, 'postcode', w.shipping_postcode, 'country', w.shipping_country) AS shipping
      FROM woo_clientes w
     WHERE w.id_cliente_ws = p_id_cliente_ws AND w.nom_localizacion_virtual = p_nombrevirtual AND w.id = p_id;
END $$

-- Sends a customer to the store: updates the store's customer (by its id, else by e-mail) or creates
-- it, marks the reservation as synchronised with the store's id and answers the store's customer.
DROP PROCEDURE IF EXISTS TiendaVirtualAgregarEditarClientes $$
CREATE PROCEDURE TiendaVirtualAgregarEditarClientes(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_nom_localizacion_origen VARCHAR(100), IN p_identificacion_cliente VARCHAR(30), IN p_id_cliente_virtual INT,
    IN p_nombre VARCHAR(200), IN p_apellido VARCHAR(200), IN p_empresa VARCHAR(300), IN p_email VARCHAR(200),
    IN p_contrasena VARCHAR(200), IN p_telefono VARCHAR(50), IN p_pais VARCHAR(100), IN p_codigo_postal VARCHAR(20),
    IN p_direccion VARCHAR(500), IN p_ciudad VARCHAR(100), IN p_estado VARCHAR(100), IN p_Usuario VARCHAR(50),
    IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_woo INT DEFAULT NULL;
    IF NOT EXISTS(SELECT 1 FROM tiendas_virtuales WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual) THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'La tienda virtual no está configurada.';
    END IF;
    IF IFNULL(p_email, '') = '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'La tienda exige un correo para el cliente.';
    END IF;
    IF IFNULL(p_id_cliente_virtual, 0) > 0 THEN
        SELECT id INTO v_woo FROM woo_clientes WHERE id = p_id_cliente_virtual
           AND id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual;
    END IF;
    IF v_woo IS NULL THEN
        SELECT id INTO v_woo FROM woo_clientes WHERE email = p_email
           AND id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual LIMIT 1;
    END IF;
    IF v_woo IS NULL THEN
        INSERT INTO woo_clientes (id_cliente_ws, nom_localizacion_virtual, email) VALUES (p_id_cliente_ws, p_nom_localizacion_virtual, p_email);
        SET v_woo = LAST_INSERT_ID();
    END IF;
    UPDATE woo_clientes
       SET identificacion = IFNULL(p_identificacion_cliente, ''), email = p_email, first_name = IFNULL(p_nombre, ''),
           last_name = IFNULL(p_apellido, ''), password = IF(IFNULL(p_contrasena, '') = '', password, p_contrasena),
           billing_first_name = IFNULL(p_nombre, ''), billing_last_name = IFNULL(p_apellido, ''), billing_company = IFNULL(p_empresa, ''),
           billing_address_1 = IFNULL(p_direccion, ''), billing_city = IFNULL(p_ciudad, ''), billing_state = IFNULL(p_estado, ''),
           billing_postcode = IFNULL(p_codigo_postal, ''), billing_country = IFNULL(p_pais, ''), billing_email = p_email,
           billing_phone = IFNULL(p_telefono, ''),
           shipping_first_name = IF(shipping_first_name = '', IFNULL(p_nombre, ''), shipping_first_name),
           shipping_last_name = IF(shipping_last_name = '', IFNULL(p_apellido, ''), shipping_last_name),
           shipping_address_1 = IF(shipping_address_1 = '', IFNULL(p_direccion, ''), shipping_address_1),
           shipping_city = IF(shipping_city = '', IFNULL(p_ciudad, ''), shipping_city),
           shipping_state = IF(shipping_state = '', IFNULL(p_estado, ''), shipping_state),
           shipping_postcode = IF(shipping_postcode = '', IFNULL(p_codigo_postal, ''), shipping_postcode),
           shipping_country = IF(shipping_country = '', IFNULL(p_pais, ''), shipping_country),
           fecha_modificacion = NOW()
     WHERE id = v_woo;
    UPDATE tienda_virtual_clientes SET sincronizado = 1, id_cliente_virtual = v_woo, usuario = IFNULL(p_Usuario, ''), fecha_modificacion = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual
       AND ((IFNULL(p_id_cliente_virtual, 0) > 0 AND id_cliente_virtual = p_id_cliente_virtual)
            OR (IFNULL(p_identificacion_cliente, '') <> '' AND identificacion_cliente = p_identificacion_cliente));
    SELECT w.id, w.identificacion, w.email, w.first_name, w.last_name FROM woo_clientes w WHERE w.id = v_woo;
END $$

-- Removes a customer from the store; a reservation that pointed to it is left unsynchronised.
DROP PROCEDURE IF EXISTS TiendaVirtualEliminarClientes $$
CREATE PROCEDURE TiendaVirtualEliminarClientes(IN p_id_cliente_ws INT, IN p_nombrevirtual VARCHAR(100),
    IN p_identificacion_cliente VARCHAR(30), IN p_id_cliente_tienda INT)
BEGIN
    DECLARE v_woo INT DEFAULT NULL;
    SELECT id INTO v_woo FROM woo_clientes
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual
       AND (id = IFNULL(p_id_cliente_tienda, 0)
            OR (IFNULL(p_id_cliente_tienda, 0) = 0 AND identificacion = IFNULL(p_identificacion_cliente, '') AND identificacion <> ''))
     LIMIT 1;
    IF v_woo IS NULL THEN
        SELECT 0 AS eliminado;
    ELSE
        DELETE FROM woo_clientes WHERE id = v_woo;
        UPDATE tienda_virtual_clientes SET sincronizado = 0, id_cliente_virtual = 0, fecha_modificacion = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nombrevirtual AND id_cliente_virtual = v_woo;
        SELECT 1 AS eliminado;
    END IF;
END $$

-- Keeps the billing and shipping data of a PV customer linked to a store customer, and links the
-- customer's file to that store customer.
DROP PROCEDURE IF EXISTS ProcesoTiendaVirtualClientesDatosEnvio $$
CREATE PROCEDURE ProcesoTiendaVirtualClientesDatosEnvio(IN p_id_cliente_ws INT, IN p_id_tienda_virtual INT,
    IN p_nom_localizacion_virtual VARCHAR(100), IN p_identificacion_cliente VARCHAR(30), IN p_id_tipo_identificacion VARCHAR(5),
    IN p_billing_first_name VARCHAR(200), IN p_billing_last_name VARCHAR(200), IN p_billing_company VARCHAR(300),
    IN p_billing_address1 VARCHAR(500), IN p_billing_address2 VARCHAR(500), IN p_billing_city VARCHAR(100),
    IN p_billing_state VARCHAR(100), IN p_billing_postcode VARCHAR(20), IN p_billing_country VARCHAR(100),
    IN p_billing_email VARCHAR(200), IN p_billing_phone VARCHAR(50), IN p_shipping_first_name VARCHAR(200),
    IN p_shipping_last_name VARCHAR(200), IN p_shipping_company VARCHAR(300), IN p_shipping_address1 VARCHAR(500),
    IN p_shipping_address2 VARCHAR(500), IN p_shipping_city VARCHAR(100), IN p_shipping_state VARCHAR(100),
    IN p_shipping_postcode VARCHAR(20), IN p_shipping_country VARCHAR(100), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF IFNULL(p_identificacion_cliente, '') = '' OR IFNULL(p_nom_localizacion_virtual, '') = '' THEN
        SELECT 'Debe indicar el cliente y la tienda virtual.' AS msg;
    ELSE
        REPLACE INTO tienda_virtual_clientes_datos_envio (id_cliente_ws, nom_localizacion_virtual, identificacion_cliente,
            id_tipo_identificacion, id_tienda_virtual, billing_first_name, billing_last_name, billing_company, billing_address1,
            billing_address2, billing_city, billing_state, billing_postcode, billing_country, billing_email, billing_phone,
            shipping_first_name, shipping_last_name, shipping_company, shipping_address1, shipping_address2, shipping_city,
            shipping_state, shipping_postcode, shipping_country, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, p_nom_localizacion_virtual, p_identificacion_cliente, IFNULL(p_id_tipo_identificacion, ''),
            IFNULL(p_id_tienda_virtual, 0), IFNULL(p_billing_first_name, ''), IFNULL(p_billing_last_name, ''), IFNULL(p_billing_company, ''),
            IFNULL(p_billing_address1, ''), IFNULL(p_billing_address2, ''), IFNULL(p_billing_city, ''), IFNULL(p_billing_state, ''),
            IFNULL(p_billing_postcode, ''), IFNULL(p_billing_country, ''), IFNULL(p_billing_email, ''), IFNULL(p_billing_phone, ''),
            IFNULL(p_shipping_first_name, ''), IFNULL(p_shipping_last_name, ''), IFNULL(p_shipping_company, ''),
            IFNULL(p_shipping_address1, ''), IFNULL(p_shipping_address2, ''), IFNULL(p_shipping_city, ''), IFNULL(p_shipping_state, ''),
            IFNULL(p_shipping_postcode, ''), IFNULL(p_shipping_country, ''), IFNULL(p_Usuario, ''), NOW());
        UPDATE clientes SET id_tienda_virtual = IFNULL(p_id_tienda_virtual, 0), nom_localizacion_virtual = p_nom_localizacion_virtual
         WHERE id_cliente_ws = p_id_cliente_ws AND identificacion_cliente = p_identificacion_cliente;
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

-- The store data of a PV customer (customer file, tab Tienda Virtual).
DROP PROCEDURE IF EXISTS SelectTiendaVirtualClienteDatosEnvio $$
CREATE PROCEDURE SelectTiendaVirtualClienteDatosEnvio(IN p_id_cliente_ws INT, IN p_id_cliente_virtual INT,
    IN p_nom_localizacion_virtual VARCHAR(100), IN p_identificacion_cliente VARCHAR(30), IN p_id_tipo_identificacion VARCHAR(5))
BEGIN
    SELECT d.* FROM tienda_virtual_clientes_datos_envio d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.identificacion_cliente = p_identificacion_cliente
       AND (IFNULL(p_nom_localizacion_virtual, '') = '' OR d.nom_localizacion_virtual = p_nom_localizacion_virtual)
       AND (IFNULL(p_id_cliente_virtual, 0) = 0 OR d.id_tienda_virtual = p_id_cliente_virtual);
END $$

-- ---------------------------------------------------------------------------------------------
-- Store locations and web payment options.
-- ---------------------------------------------------------------------------------------------

-- Every location of the company with what it shows in the store (activo '1'/'0' first, then the
-- location's name, as the store configuration tab reads them).
DROP PROCEDURE IF EXISTS SelectTiendaVirtualLocalizaciones $$
CREATE PROCEDURE SelectTiendaVirtualLocalizaciones(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT IFNULL(t.activo, '0') AS activo, l.nom_localizacion, IFNULL(t.nom_localizacion_mostrar, l.nom_localizacion) AS nom_localizacion_mostrar,
           IFNULL(t.descripcion, '') AS descripcion, IFNULL(t.url_logo, '') AS url_logo,
           IFNULL(t.url_facebook_cliente, '') AS url_facebook_cliente, IFNULL(t.url_Instagram_cliente, '') AS url_Instagram_cliente,
           IFNULL(t.url_linkedin_cliente, '') AS url_linkedin_cliente, IFNULL(t.url_youtube_cliente, '') AS url_youtube_cliente,
           IFNULL(t.numero_whatsapp, '') AS numero_whatsapp, IFNULL(t.url_condiciones_generales_cliente, '') AS url_condiciones_generales_cliente,
           IFNULL(t.color_primario, '') AS color_primario, IFNULL(t.color_secundario, '') AS color_secundario,
           IFNULL(t.url_imagen_background, '') AS url_imagen_background, IFNULL(t.correo_notificaciones, '') AS `Correo notificaciones`,
           IFNULL(t.act_efectivo, '0') AS act_efectivo, IFNULL(t.act_transferencia, '0') AS act_transferencia,
           IFNULL(t.act_tarjeta, '0') AS act_tarjeta, IFNULL(t.horas_eliminar_ordenes_incompletas, '0') AS tiempo_elimado_ordenes_en_horas
      FROM localizaciones l
      LEFT JOIN tienda_virtual_localizaciones t
        ON t.id_cliente_ws = l.id_cliente_ws AND t.nom_localizacion = l.nom_localizacion
       AND t.nom_localizacion_virtual = p_nom_localizacion_virtual
     WHERE l.id_cliente_ws = p_id_cliente_ws AND l.activo = 1
       AND (IFNULL(p_nom_localizacion, '') = '' OR l.nom_localizacion = p_nom_localizacion)
     ORDER BY l.nom_localizacion;
END $$

DROP PROCEDURE IF EXISTS ProcesoTiendaVirtualLocalizaciones $$
CREATE PROCEDURE ProcesoTiendaVirtualLocalizaciones(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_nom_localizacion VARCHAR(100), IN p_nom_localizacion_mostrar VARCHAR(200), IN p_activo VARCHAR(5),
    IN p_url_logo VARCHAR(500), IN p_descripcion VARCHAR(1000), IN p_url_facebook_cliente VARCHAR(500),
    IN p_url_Instagram_cliente VARCHAR(500), IN p_url_linkedin_cliente VARCHAR(500), IN p_url_youtube_cliente VARCHAR(500),
    IN p_url_whatsapp_cliente VARCHAR(500), IN p_url_condiciones_generales_cliente VARCHAR(500), IN p_color_primario VARCHAR(20),
    IN p_color_secundario VARCHAR(20), IN p_url_imagen_background VARCHAR(500), IN p_correo_notificaciones VARCHAR(500),
    IN p_act_efectivo VARCHAR(5), IN p_act_transferencia VARCHAR(5), IN p_act_tarjeta VARCHAR(5),
    IN p_horas_eliminar_ordenes_incompletas VARCHAR(10), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF NOT EXISTS(SELECT 1 FROM tiendas_virtuales WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual) THEN
        SELECT 'La tienda virtual no está configurada.' AS msg;
    ELSEIF NOT EXISTS(SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion) THEN
        SELECT 'La localización no existe.' AS msg;
    ELSEIF IFNULL(p_horas_eliminar_ordenes_incompletas, '') <> '' AND p_horas_eliminar_ordenes_incompletas NOT REGEXP '^[0-9]+$' THEN
        SELECT 'Las horas para limpiar órdenes incompletas deben ser un número entero.' AS msg;
    ELSE
        REPLACE INTO tienda_virtual_localizaciones (id_cliente_ws, nom_localizacion_virtual, nom_localizacion, nom_localizacion_mostrar,
            activo, url_logo, descripcion, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente, url_youtube_cliente,
            numero_whatsapp, url_condiciones_generales_cliente, color_primario, color_secundario, url_imagen_background,
            correo_notificaciones, act_efectivo, act_transferencia, act_tarjeta, horas_eliminar_ordenes_incompletas, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, p_nom_localizacion_virtual, p_nom_localizacion, IFNULL(p_nom_localizacion_mostrar, ''), IFNULL(p_activo, '0'),
            IFNULL(p_url_logo, ''), IFNULL(p_descripcion, ''), IFNULL(p_url_facebook_cliente, ''), IFNULL(p_url_Instagram_cliente, ''),
            IFNULL(p_url_linkedin_cliente, ''), IFNULL(p_url_youtube_cliente, ''), IFNULL(p_url_whatsapp_cliente, ''),
            IFNULL(p_url_condiciones_generales_cliente, ''), IFNULL(p_color_primario, ''), IFNULL(p_color_secundario, ''),
            IFNULL(p_url_imagen_background, ''), IFNULL(p_correo_notificaciones, ''), IFNULL(p_act_efectivo, '0'),
            IFNULL(p_act_transferencia, '0'), IFNULL(p_act_tarjeta, '0'), IFNULL(NULLIF(p_horas_eliminar_ordenes_incompletas, ''), '0'),
            IFNULL(p_Usuario, ''), NOW());
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectConfiguracionesOpcionesCobroPortalesWeb $$
CREATE PROCEDURE SelectConfiguracionesOpcionesCobroPortalesWeb(IN p_id_cliente_ws INT, IN p_tipo_portal_web VARCHAR(50),
    IN p_nombre_portal VARCHAR(300))
BEGIN
    SELECT * FROM opciones_cobro_portales_web
     WHERE id_cliente_ws = p_id_cliente_ws AND tipo_portal_web = p_tipo_portal_web AND nombre_portal = p_nombre_portal;
END $$

DROP PROCEDURE IF EXISTS ProcesoConfiguracionesOpcionesCobroPortalesWeb $$
CREATE PROCEDURE ProcesoConfiguracionesOpcionesCobroPortalesWeb(IN p_id_cliente_ws INT, IN p_tipo_portal_web VARCHAR(50),
    IN p_nombre_portal VARCHAR(300), IN p_indicaciones_act_efectivo_encabezado VARCHAR(2000),
    IN p_indicaciones_act_efectivo_contra_entrega VARCHAR(2000), IN p_indicaciones_act_efectivo_envio_al_cliente VARCHAR(2000),
    IN p_indicaciones_act_efectivo_adicinales VARCHAR(2000), IN p_indicaciones_act_transferencia_encabezado VARCHAR(2000),
    IN p_indicaciones_act_transferencia_contra_entrega VARCHAR(2000), IN p_indicaciones_act_transferencia_envio_al_cliente VARCHAR(2000),
    IN p_indicaciones_act_transferencia_adicinales VARCHAR(2000), IN p_indicaciones_act_tarjeta_encabezado VARCHAR(2000),
    IN p_indicaciones_act_tarjeta_contra_entrega VARCHAR(2000), IN p_indicaciones_act_tarjeta_envio_al_cliente VARCHAR(2000),
    IN p_indicaciones_act_tarjeta_adicinales VARCHAR(2000), IN p_activo VARCHAR(5), IN p_Usuario VARCHAR(50),
    IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF IFNULL(TRIM(p_tipo_portal_web), '') = '' OR IFNULL(p_nombre_portal, '') = '' THEN
        SELECT 'El tipo de portal y el nombre son requeridos.' AS msg;
    ELSE
        REPLACE INTO opciones_cobro_portales_web VALUES (p_id_cliente_ws, TRIM(p_tipo_portal_web), p_nombre_portal,
            IFNULL(p_indicaciones_act_efectivo_encabezado, ''), IFNULL(p_indicaciones_act_efectivo_contra_entrega, ''),
            IFNULL(p_indicaciones_act_efectivo_envio_al_cliente, ''), IFNULL(p_indicaciones_act_efectivo_adicinales, ''),
            IFNULL(p_indicaciones_act_transferencia_encabezado, ''), IFNULL(p_indicaciones_act_transferencia_contra_entrega, ''),
            IFNULL(p_indicaciones_act_transferencia_envio_al_cliente, ''), IFNULL(p_indicaciones_act_transferencia_adicinales, ''),
            IFNULL(p_indicaciones_act_tarjeta_encabezado, ''), IFNULL(p_indicaciones_act_tarjeta_contra_entrega, ''),
            IFNULL(p_indicaciones_act_tarjeta_envio_al_cliente, ''), IFNULL(p_indicaciones_act_tarjeta_adicinales, ''),
            IFNULL(p_activo, '1'), IFNULL(p_Usuario, ''), NOW());
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

DELIMITER ;
