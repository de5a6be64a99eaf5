-- Stand-in for the remote service FentabexToolsService, area A03 (products, categories and units of
-- measure): the product file of a company (a product lives per location, with its stock and three
-- price lists), its taxes and discounts, composite products made of other products, the CABYS code
-- of the tax authority, the products' data for the company's own (Fentabex) web store, the price
-- changes of each product, the categories (with a parent) and the internal units of measure, and
-- the tax authority's catalogues the product screen lists (units, code types, taxes, VAT rates,
-- CABYS). Idempotent; loaded by FentabexWS.
USE fentabexws;

-- ---------------------------------------------------------------------------------------------
-- Products. a03 loads before a07_ventas.sql and a20_tienda.sql, which define the same tables with
-- CREATE TABLE IF NOT EXISTS: the definitions below carry their columns and defaults, so whichever
-- file creates a table the others find what they read. Yes/no columns hold '1'/'0' as the program
-- sends them (CheckState); rows written by others may hold 'S'/'N', so reads test IN ('1', 'S').
-- id_tipo_producto is the tax authority's code type (01..99), cod_tipo_producto Mercancia or
-- Servicio, id_unidadmedida the tax authority's unit (unidades_medida_hacienda) and
-- id_unidadmedidapv the company's internal unit (unidades_medida).
-- ---------------------------------------------------------------------------------------------

CREATE TABLE IF NOT EXISTS productos_pv (
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    nom_producto VARCHAR(300) NOT NULL,
    id_tipo_producto VARCHAR(5) NOT NULL DEFAULT '',
    cod_proveedor VARCHAR(50) NOT NULL DEFAULT '',
    cod_tipo_producto VARCHAR(20) NOT NULL DEFAULT '',
    codigo_categoria VARCHAR(50) NOT NULL DEFAULT '',
    id_unidadmedida INT NOT NULL DEFAULT 0,
    id_unidadmedidapv VARCHAR(20) NOT NULL DEFAULT 'Unid',
    tamano VARCHAR(50) NOT NULL DEFAULT '',
    existencia_actual DECIMAL(18,3) NOT NULL DEFAULT 0,
    existencia_min DECIMAL(18,3) NOT NULL DEFAULT 0,
    unidades_reponer DECIMAL(18,3) NOT NULL DEFAULT 0,
    precio_compra DECIMAL(18,5) NOT NULL DEFAULT 0,
    utilidad_porcentual DECIMAL(9,3) NOT NULL DEFAULT 0,
    precio_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_venta2 DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_venta3 DECIMAL(18,5) NOT NULL DEFAULT 0,
    actualizar_precioconcompra VARCHAR(1) NOT NULL DEFAULT 'N',
    codigo_cabys VARCHAR(20) NOT NULL DEFAULT '',
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    compuesto VARCHAR(5) NOT NULL DEFAULT '0',
    porcentaje_impuesto DECIMAL(5,2) NOT NULL DEFAULT 13,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, codigo_producto, nom_localizacion)
);
-- Columns this file writes, whichever file created the table (an older definition had a narrower
-- internal unit and no user/date).
ALTER TABLE productos_pv ADD COLUMN IF NOT EXISTS codigo_cabys VARCHAR(20) NOT NULL DEFAULT '';
ALTER TABLE productos_pv ADD COLUMN IF NOT EXISTS usuario VARCHAR(50) NOT NULL DEFAULT '';
ALTER TABLE productos_pv ADD COLUMN IF NOT EXISTS fecha DATETIME NULL;
ALTER TABLE productos_pv MODIFY COLUMN id_unidadmedidapv VARCHAR(20) NOT NULL DEFAULT 'Unid';

-- The VAT rates of the tax authority (CodigoTarifa of the electronic documents).
CREATE TABLE IF NOT EXISTS tarifas_iva (
    codigo_tarifa_iva VARCHAR(2) PRIMARY KEY,
    descripcion VARCHAR(100) NOT NULL,
    porcentaje DECIMAL(9,3) NOT NULL
);
INSERT IGNORE INTO tarifas_iva VALUES
    ('01', 'Tarifa 0% (Exento)', 0), ('02', 'Tarifa reducida 1%', 1), ('03', 'Tarifa reducida 2%', 2),
    ('04', 'Tarifa reducida 4%', 4), ('05', 'Transitorio 0%', 0), ('06', 'Transitorio 4%', 4),
    ('07', 'Transitorio 8%', 8), ('08', 'Tarifa general 13%', 13);

-- The taxes of a product (id_impuesto of impuestos_hacienda; for VAT its rate code of tarifas_iva,
-- '' when the tax has none) and its own discounts (id_descuento is the discount's name).
CREATE TABLE IF NOT EXISTS productos_pv_impuestos (
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    id_impuesto VARCHAR(2) NOT NULL,
    codigo_tarifa_iva VARCHAR(2) NOT NULL,
    activo VARCHAR(1) NOT NULL DEFAULT 'S',
    PRIMARY KEY (id_cliente_ws, codigo_producto, id_impuesto)
);

CREATE TABLE IF NOT EXISTS productos_pv_descuentos (
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    id_descuento VARCHAR(100) NOT NULL,
    tarifa_descuento DECIMAL(9,3) NOT NULL DEFAULT 0,
    activo VARCHAR(1) NOT NULL DEFAULT 'S',
    PRIMARY KEY (id_cliente_ws, codigo_producto, id_descuento)
);
-- A discount is named by the user: wider than the first definition had it.
ALTER TABLE productos_pv_descuentos MODIFY COLUMN id_descuento VARCHAR(100) NOT NULL;

-- The parts of a composite product: cantidad units of a product of a location go into one unit of
-- the composite product of its location.
CREATE TABLE IF NOT EXISTS productos_compuestos_detalle (
    id_cliente_ws INT NOT NULL,
    codigo_producto_padre VARCHAR(50) NOT NULL,
    nom_localizacion_padre VARCHAR(100) NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    cantidad DECIMAL(18,3) NOT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, codigo_producto)
);

-- Every change of the prices of a product at a location, with the prices before and after.
CREATE TABLE IF NOT EXISTS hist_cambios_precio (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    precio_compra_anterior DECIMAL(18,5) NOT NULL,
    precio_compra DECIMAL(18,5) NOT NULL,
    precio_venta_anterior DECIMAL(18,5) NOT NULL,
    precio_venta DECIMAL(18,5) NOT NULL,
    precio_venta2_anterior DECIMAL(18,5) NOT NULL,
    precio_venta2 DECIMAL(18,5) NOT NULL,
    precio_venta3_anterior DECIMAL(18,5) NOT NULL,
    precio_venta3 DECIMAL(18,5) NOT NULL,
    origen VARCHAR(50) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    KEY (id_cliente_ws, codigo_producto, nom_localizacion),
    KEY (id_cliente_ws, fecha)
);

-- A product's data in one of the company's Fentabex web stores (tiendas_virtuales of a20).
CREATE TABLE IF NOT EXISTS productos_tienda_virtual_fentabex (
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nombre_producto VARCHAR(300) NOT NULL DEFAULT '',
    descripcion VARCHAR(2000) NOT NULL DEFAULT '',
    precio_tienda DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_tienda_descuento DECIMAL(18,5) NOT NULL DEFAULT 0,
    porcentaje_descuento DECIMAL(9,3) NOT NULL DEFAULT 0,
    activo VARCHAR(1) NOT NULL DEFAULT '1',
    url_imagen VARCHAR(1000) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, nom_localizacion_virtual, nom_localizacion, codigo_producto)
);

-- ---------------------------------------------------------------------------------------------
-- Categories (a parent '0' is none; the same table a20 reads) and internal units of measure.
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
ALTER TABLE categorias ADD COLUMN IF NOT EXISTS usuario VARCHAR(50) NOT NULL DEFAULT '';
ALTER TABLE categorias ADD COLUMN IF NOT EXISTS fecha DATETIME NULL;

CREATE TABLE IF NOT EXISTS unidades_medida (
    id_cliente_ws INT NOT NULL,
    codigo VARCHAR(20) NOT NULL,
    nom_unidadmedida VARCHAR(150) NOT NULL,
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    activo VARCHAR(1) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, codigo)
);

-- ---------------------------------------------------------------------------------------------
-- The tax authority's catalogues (electronic documents 4.3).
-- ---------------------------------------------------------------------------------------------

-- Units of measure. Ids 1 to 8 and 26 are the units of services: the product screen refuses them
-- for goods and asks one of them for a service.
CREATE TABLE IF NOT EXISTS unidades_medida_hacienda (
    id_unidad_medida INT PRIMARY KEY,
    simbolo VARCHAR(10) NOT NULL,
    descripcion VARCHAR(100) NOT NULL
);
INSERT IGNORE INTO unidades_medida_hacienda VALUES
    (1, 'Sp', 'Servicios Profesionales'), (2, 'Spe', 'Servicios personales'), (3, 'St', 'Servicios técnicos'),
    (4, 'Os', 'Otro tipo de servicio'), (5, 'Al', 'Alquiler de uso habitacional'), (6, 'Alc', 'Alquiler de uso comercial'),
    (7, 'Cm', 'Comisiones'), (8, 'I', 'Intereses'), (9, 'Unid', 'Unidad'), (10, 'kg', 'Kilogramo'), (11, 'g', 'Gramo'),
    (12, 'L', 'Litro'), (13, 'mL', 'Mililitro'), (14, 'm', 'Metro'), (15, 'cm', 'Centímetro'), (16, 'mm', 'Milímetro'),
    (17, 'Gal', 'Galón'), (18, 'Oz', 'Onzas'), (19, 't', 'Tonelada'), (20, 'm²', 'Metro cuadrado'),
    (21, 'm³', 'Metro cúbico'), (22, 'Km', 'Kilómetro'), (23, 'Kw', 'Kilovatios'), (24, 'min', 'Minuto'),
    (25, 'd', 'Día'), (26, 'h', 'Hora'), (27, 'Otros', 'Otros');

-- Types of code of a product (CodigoComercial/Tipo).
CREATE TABLE IF NOT EXISTS codigos_productos_servicios (
    id_tipo_codigo VARCHAR(2) PRIMARY KEY,
    descripcion_tipo_codigo VARCHAR(150) NOT NULL
);
INSERT IGNORE INTO codigos_productos_servicios VALUES
    ('01', 'Código del producto del vendedor'), ('02', 'Código del producto del comprador'),
    ('03', 'Código del producto asignado por la industria'), ('04', 'Código uso interno'), ('99', 'Otros');

-- Taxes (Impuesto/Codigo) with the rate a product takes by default.
CREATE TABLE IF NOT EXISTS impuestos_hacienda (
    codigo VARCHAR(2) PRIMARY KEY,
    descripcion VARCHAR(200) NOT NULL,
    tarifa DECIMAL(9,3) NOT NULL DEFAULT 0
);
INSERT IGNORE INTO impuestos_hacienda VALUES
    ('01', 'Impuesto al Valor Agregado', 13), ('02', 'Impuesto Selectivo de Consumo', 0),
    ('03', 'Impuesto Único a los Combustibles', 0), ('04', 'Impuesto específico de Bebidas Alcohólicas', 0),
    ('05', 'Impuesto Específico sobre las bebidas envasadas sin contenido alcohólico y jabones de tocador', 0),
    ('06', 'Impuesto a los Productos de Tabaco', 0), ('07', 'IVA (cálculo especial)', 13),
    ('08', 'IVA Régimen de Bienes Usados (Factor)', 13), ('12', 'Impuesto Específico al Cemento', 0),
    ('99', 'Otros', 0);

-- CABYS, the tax authority's catalogue of goods and services (an excerpt: the stand-in keeps the
-- codes its screens are tried with). The 13-digit code starts with the 5-digit subclass of the UN's
-- Central Product Classification; cabys_categorias names each level of it (1 to 5 digits).
CREATE TABLE IF NOT EXISTS cabys (
    codigo_cabys VARCHAR(13) PRIMARY KEY,
    descripcion VARCHAR(500) NOT NULL,
    impuesto DECIMAL(5,2) NOT NULL
);
INSERT IGNORE INTO cabys VALUES
    ('2111100000100', 'Carne de ganado bovino, fresca o refrigerada', 1),
    ('2211000000100', 'Leche líquida entera, pasteurizada', 1),
    ('2316100000100', 'Arroz pilado, blanqueado o pulido', 1),
    ('2341000000100', 'Pan corriente fresco', 1),
    ('2391100000100', 'Café tostado en grano', 1),
    ('2391100000200', 'Café tostado y molido', 1),
    ('2441000000100', 'Agua mineral envasada, sin gasificar', 13),
    ('2449000000100', 'Bebidas gaseosas azucaradas', 13),
    ('3526000000100', 'Medicamentos para uso humano', 2),
    ('3260000000100', 'Cuadernos escolares', 13),
    ('4299901000000', 'Martillos y otras herramientas de mano', 13),
    ('4299902000000', 'Clavos de hierro o acero', 13),
    ('3691100000100', 'Artículos de plástico para el servicio de mesa y la cocina', 13),
    ('4521000000100', 'Computadoras portátiles', 13),
    ('6331000000100', 'Servicios de restaurante con servicio completo', 13),
    ('6340000000100', 'Servicios de suministro de bebidas para su consumo en el local', 13),
    ('8311100000100', 'Servicios de consultoría en gestión empresarial', 13),
    ('8713000000100', 'Servicios de mantenimiento y reparación de computadoras', 13);

CREATE TABLE IF NOT EXISTS cabys_categorias (
    codigo VARCHAR(5) PRIMARY KEY,
    descripcion VARCHAR(300) NOT NULL
);
INSERT IGNORE INTO cabys_categorias VALUES
    ('2', 'Productos alimenticios, bebidas y tabaco; textiles, prendas de vestir y productos de cuero'),
    ('21', 'Carne, pescado, frutas, hortalizas, aceites y grasas'),
    ('211', 'Carne y productos de carne'), ('2111', 'Carne de mamíferos, fresca o refrigerada'),
    ('21111', 'Carne de ganado bovino, fresca o refrigerada'),
    ('22', 'Productos lácteos y ovoproductos'), ('221', 'Leche elaborada líquida, crema y leche en polvo'),
    ('2211', 'Leche elaborada líquida'), ('22110', 'Leche líquida elaborada'),
    ('23', 'Productos de molinería, almidones y productos derivados del almidón; otros productos alimenticios'),
    ('231', 'Productos de molinería'), ('2316', 'Arroz semielaborado o elaborado'), ('23161', 'Arroz elaborado'),
    ('234', 'Productos de panadería'), ('2341', 'Pan y otros productos de panadería'), ('23410', 'Pan y productos de panadería frescos'),
    ('239', 'Otros productos alimenticios n.c.p.'), ('2391', 'Café y té elaborados'), ('23911', 'Café descafeinado o tostado'),
    ('24', 'Bebidas'), ('244', 'Bebidas no alcohólicas'), ('2441', 'Aguas minerales y aguas gaseosas'),
    ('24410', 'Aguas minerales y gaseosas sin edulcorar'), ('2449', 'Otras bebidas no alcohólicas'),
    ('24490', 'Otras bebidas no alcohólicas n.c.p.'),
    ('3', 'Otros bienes transportables, excepto productos metálicos, maquinaria y equipo'),
    ('32', 'Pasta o pulpa, papel y productos de papel; impresos y artículos relacionados'),
    ('326', 'Libros de registro, cuadernos y artículos de papelería'), ('3260', 'Artículos de papelería de papel'),
    ('32600', 'Cuadernos, libros de registro y artículos similares'),
    ('35', 'Otros productos químicos; fibras artificiales'), ('352', 'Productos farmacéuticos'),
    ('3526', 'Medicamentos'), ('35260', 'Medicamentos para uso terapéutico o profiláctico'),
    ('36', 'Productos de caucho y plástico'), ('369', 'Otros productos de plástico'),
    ('3691', 'Artículos de plástico para el hogar'), ('36911', 'Vajilla y artículos de cocina de plástico'),
    ('4', 'Productos metálicos, maquinaria y equipo'), ('42', 'Productos metálicos elaborados, excepto maquinaria y equipo'),
    ('429', 'Otros productos metálicos elaborados'),
    ('4299', 'Otros productos metálicos elaborados n.c.p.'), ('42999', 'Herramientas, clavos, tornillos y artículos similares'),
    ('45', 'Maquinaria de oficina, contabilidad e informática'), ('452', 'Máquinas de procesamiento de datos'),
    ('4521', 'Máquinas de procesamiento de datos portátiles'), ('45210', 'Computadoras portátiles'),
    ('6', 'Servicios de distribución; alojamiento; servicios de suministro de comidas y bebidas; transporte'),
    ('63', 'Servicios de alojamiento; servicios de suministro de comidas y bebidas'),
    ('633', 'Servicios de suministro de comidas'), ('6331', 'Servicios de restaurante con servicio completo'),
    ('63310', 'Servicios de suministro de comidas con servicio completo de restaurante'),
    ('634', 'Servicios de suministro de bebidas'), ('6340', 'Servicios de suministro de bebidas'),
    ('63400', 'Servicios de suministro de bebidas para su consumo en el local'),
    ('8', 'Servicios prestados a las empresas y servicios de producción'),
    ('83', 'Otros servicios profesionales, científicos y técnicos'), ('831', 'Servicios de consultoría en gestión'),
    ('8311', 'Servicios de consultoría en gestión'), ('83111', 'Servicios de consultoría en gestión estratégica'),
    ('87', 'Servicios de mantenimiento, reparación e instalación'), ('871', 'Servicios de mantenimiento y reparación'),
    ('8713', 'Mantenimiento y reparación de computadoras'), ('87130', 'Servicios de mantenimiento y reparación de computadoras');

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Helpers.
-- ---------------------------------------------------------------------------------------------

-- '1' for the yes-values the columns hold ('1', 'S'), else '0'.
DROP FUNCTION IF EXISTS a03_si $$
CREATE FUNCTION a03_si(p_valor VARCHAR(10)) RETURNS VARCHAR(1) DETERMINISTIC
BEGIN
    RETURN IF(UPPER(TRIM(IFNULL(p_valor, ''))) IN ('1', 'S', 'SI', 'TRUE', 'CHECKED'), '1', '0');
END $$

-- Mercancia or Servicio as the product screen's type list names them (with or without accent).
DROP FUNCTION IF EXISTS a03_tipo_producto $$
CREATE FUNCTION a03_tipo_producto(p_tipo VARCHAR(20)) RETURNS VARCHAR(20) DETERMINISTIC
BEGIN
    IF LOWER(TRIM(IFNULL(p_tipo, ''))) LIKE 'servic%' THEN
        RETURN 'Servicio';
    ELSEIF LOWER(TRIM(IFNULL(p_tipo, ''))) LIKE 'mercanc%' THEN
        RETURN 'Mercancia';
    END IF;
    RETURN TRIM(IFNULL(p_tipo, ''));
END $$

-- The units of a composite product its parts allow at its location (the part that runs out first);
-- NULL when it has no parts.
DROP FUNCTION IF EXISTS a03_existencia_compuesta $$
CREATE FUNCTION a03_existencia_compuesta(p_id_cliente_ws INT, p_codigo VARCHAR(50), p_localizacion VARCHAR(100)) RETURNS DECIMAL(18,3)
    READS SQL DATA
BEGIN
    RETURN (SELECT GREATEST(MIN(FLOOR(IFNULL(h.existencia_actual, 0) / d.cantidad)), 0)
              FROM productos_compuestos_detalle d
              LEFT JOIN productos_pv h ON h.id_cliente_ws = d.id_cliente_ws AND h.codigo_producto = d.codigo_producto
                                      AND h.nom_localizacion = d.nom_localizacion
             WHERE d.id_cliente_ws = p_id_cliente_ws AND d.codigo_producto_padre = p_codigo
               AND d.nom_localizacion_padre = p_localizacion AND d.cantidad > 0);
END $$

-- The stock of a product: a composite one has what its parts allow.
DROP FUNCTION IF EXISTS a03_existencia $$
CREATE FUNCTION a03_existencia(p_id_cliente_ws INT, p_codigo VARCHAR(50), p_localizacion VARCHAR(100), p_compuesto VARCHAR(5),
    p_existencia DECIMAL(18,3)) RETURNS DECIMAL(18,3)
    READS SQL DATA
BEGIN
    IF a03_si(p_compuesto) = '1' THEN
        RETURN IFNULL(a03_existencia_compuesta(p_id_cliente_ws, p_codigo, p_localizacion), p_existencia);
    END IF;
    RETURN p_existencia;
END $$

-- The VAT percentage of a product: its active VAT tax (01, 07 or 08) by its rate code, else 0.
DROP FUNCTION IF EXISTS a03_porcentaje_iva $$
CREATE FUNCTION a03_porcentaje_iva(p_id_cliente_ws INT, p_codigo VARCHAR(50)) RETURNS DECIMAL(9,3)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT MAX(t.porcentaje) FROM productos_pv_impuestos i
                     JOIN tarifas_iva t ON t.codigo_tarifa_iva = i.codigo_tarifa_iva
                    WHERE i.id_cliente_ws = p_id_cliente_ws AND i.codigo_producto = p_codigo
                      AND i.id_impuesto IN ('01', '07', '08') AND i.activo IN ('1', 'S')), 0);
END $$

-- The tax authority's symbol of a unit (UnidadMedida of the electronic documents), 'Unid' if unknown.
DROP FUNCTION IF EXISTS a03_unidad_hacienda $$
CREATE FUNCTION a03_unidad_hacienda(p_id_unidad INT) RETURNS VARCHAR(10)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT simbolo FROM unidades_medida_hacienda WHERE id_unidad_medida = p_id_unidad), 'Unid');
END $$

-- Records a change of the prices of a product at a location (nothing when none changed).
DROP PROCEDURE IF EXISTS a03_registrar_cambio_precio $$
CREATE PROCEDURE a03_registrar_cambio_precio(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(50), IN p_localizacion VARCHAR(100),
    IN p_compra_ant DECIMAL(18,5), IN p_compra DECIMAL(18,5), IN p_venta_ant DECIMAL(18,5), IN p_venta DECIMAL(18,5),
    IN p_venta2_ant DECIMAL(18,5), IN p_venta2 DECIMAL(18,5), IN p_venta3_ant DECIMAL(18,5), IN p_venta3 DECIMAL(18,5),
    IN p_origen VARCHAR(50), IN p_usuario VARCHAR(50))
BEGIN
    IF p_compra_ant <> p_compra OR p_venta_ant <> p_venta OR p_venta2_ant <> p_venta2 OR p_venta3_ant <> p_venta3 THEN
        INSERT INTO hist_cambios_precio (id_cliente_ws, codigo_producto, nom_localizacion, precio_compra_anterior, precio_compra,
            precio_venta_anterior, precio_venta, precio_venta2_anterior, precio_venta2, precio_venta3_anterior, precio_venta3,
            origen, usuario, fecha)
        VALUES (p_id_cliente_ws, p_codigo, p_localizacion, p_compra_ant, p_compra, p_venta_ant, p_venta, p_venta2_ant, p_venta2,
            p_venta3_ant, p_venta3, IFNULL(p_origen, ''), IFNULL(p_usuario, ''), NOW());
    END IF;
END $$

-- Moves the stock of the parts of a composite product by p_cantidad units of it (negative = out),
-- for the sales that take a composite product.
DROP PROCEDURE IF EXISTS a03_mover_existencia_compuesto $$
CREATE PROCEDURE a03_mover_existencia_compuesto(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(50), IN p_localizacion VARCHAR(100),
    IN p_cantidad DECIMAL(18,3))
BEGIN
    UPDATE productos_pv h
      JOIN productos_compuestos_detalle d ON d.id_cliente_ws = h.id_cliente_ws AND d.codigo_producto = h.codigo_producto
                                         AND d.nom_localizacion = h.nom_localizacion
       SET h.existencia_actual = h.existencia_actual + d.cantidad * p_cantidad
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.codigo_producto_padre = p_codigo AND d.nom_localizacion_padre = p_localizacion;
END $$

-- The product list of the inventory screens and of the product's other locations: table 0 the
-- products (read by position: 1 code, 2 code type, 3 type, 4 name, 5 supplier, 6 category, 7
-- location, 8 unit, 9 internal unit, 10 size, 11 stock, 12 minimum, 13 to reorder, 14 purchase
-- price, 15 margin, 16 price; and by name), then the totals: 1 Existencia, 2 CompraAprox (stock at
-- purchase price), 3 VentasAprox (stock at sale price), 4 PorAcabar, 5 lineas. The search matches
-- code, name, category or location; p_ubicacion '' is every location. The exact code comes first.
DROP PROCEDURE IF EXISTS a03_listar_productos $$
CREATE PROCEDURE a03_listar_productos(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300), IN p_ubicacion VARCHAR(100))
BEGIN
    DECLARE v_busqueda VARCHAR(300) DEFAULT TRIM(IFNULL(p_busqueda, ''));
    DROP TEMPORARY TABLE IF EXISTS a03_lista;
    CREATE TEMPORARY TABLE a03_lista AS
    SELECT p.codigo_cabys AS `Código Cabys`, p.codigo_producto AS `Código Producto`,
           IFNULL(cp.descripcion_tipo_codigo, p.id_tipo_producto) AS `Tipo Código`,
           IF(a03_tipo_producto(p.cod_tipo_producto) = 'Mercancia', 'Mercancía', a03_tipo_producto(p.cod_tipo_producto)) AS `Tipo Producto`,
           p.nom_producto AS `Nombre Producto`, p.cod_proveedor AS `Códigp Proveedor`,
           IFNULL(c.categoria, p.codigo_categoria) AS `Categoría`, p.nom_localizacion AS `Localización`,
           IFNULL(CONCAT(u.simbolo, ' - ', u.descripcion), '') AS `Unidad Medida`, p.id_unidadmedidapv AS `Unidad Medida Interna`,
           p.tamano AS `Tamaño`,
           a03_existencia(p.id_cliente_ws, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual) AS `Existencia`,
           p.existencia_min AS `Existencia Minima`, p.unidades_reponer AS `Unidades a Reponer`,
           p.precio_compra AS `Precio Compra`, p.utilidad_porcentual AS `Utilidad %`, p.precio_venta AS `Precio Venta`,
           p.precio_venta2 AS `Precio Venta 2`, p.precio_venta3 AS `Precio Venta 3`,
           a03_si(p.actualizar_precioconcompra) AS `Precio por Última compra`, p.observaciones AS `Observaciones`,
           a03_si(p.activo) AS `Activo`, a03_si(p.compuesto) AS `Producto Compuesto`,
           IFNULL(pr.proveedor, '') AS `Proveedor`,
           p.codigo_producto = v_busqueda AS exacto
      FROM productos_pv p
      LEFT JOIN codigos_productos_servicios cp ON cp.id_tipo_codigo = p.id_tipo_producto
      LEFT JOIN categorias c ON c.id_cliente_ws = p.id_cliente_ws AND c.codigo = p.codigo_categoria
      LEFT JOIN unidades_medida_hacienda u ON u.id_unidad_medida = p.id_unidadmedida
      LEFT JOIN proveedores pr ON pr.id_cliente_ws = p.id_cliente_ws AND pr.cod_proveedor = p.cod_proveedor
     WHERE p.id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_ubicacion, '') = '' OR p.nom_localizacion = p_ubicacion)
       AND (v_busqueda = '' OR p.codigo_producto LIKE CONCAT('%', v_busqueda, '%') OR p.nom_producto LIKE CONCAT('%', v_busqueda, '%')
            OR c.categoria LIKE CONCAT('%', v_busqueda, '%') OR (IFNULL(p_ubicacion, '') = '' AND p.nom_localizacion LIKE CONCAT('%', v_busqueda, '%')));

    SELECT `Código Cabys`, `Código Producto`, `Tipo Código`, `Tipo Producto`, `Nombre Producto`, `Códigp Proveedor`, `Categoría`,
           `Localización`, `Unidad Medida`, `Unidad Medida Interna`, `Tamaño`, `Existencia`, `Existencia Minima`, `Unidades a Reponer`,
           `Precio Compra`, `Utilidad %`, `Precio Venta`, `Precio Venta 2`, `Precio Venta 3`, `Precio por Última compra`,
           `Observaciones`, `Activo`, `Producto Compuesto`, `Proveedor`
      FROM a03_lista ORDER BY exacto DESC, `Nombre Producto`, `Localización`;
    SELECT IFNULL(SUM(`Existencia`), 0) AS Existencia FROM a03_lista;
    SELECT IFNULL(SUM(`Existencia` * `Precio Compra`), 0) AS CompraAprox FROM a03_lista;
    SELECT IFNULL(SUM(`Existencia` * `Precio Venta`), 0) AS VentasAprox FROM a03_lista;
    SELECT COUNT(*) AS PorAcabar FROM a03_lista WHERE `Existencia` <= `Existencia Minima` AND `Existencia Minima` > 0;
    SELECT CAST(COUNT(*) AS CHAR) AS lineas FROM a03_lista;
    DROP TEMPORARY TABLE IF EXISTS a03_lista;
END $$

-- The search lists of products (frmBusquedaProdu, frmBusquedaProduCompuesto): 1 code, 2 name, 3
-- location, 14 purchase price by position; active products, only composite ones with p_compuestos.
DROP PROCEDURE IF EXISTS a03_buscar_productos $$
CREATE PROCEDURE a03_buscar_productos(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300), IN p_compuestos TINYINT)
BEGIN
    DECLARE v_busqueda VARCHAR(300) DEFAULT TRIM(IFNULL(p_busqueda, ''));
    SELECT ROW_NUMBER() OVER (ORDER BY p.codigo_producto = v_busqueda DESC, p.nom_producto, p.nom_localizacion) AS id,
           p.codigo_producto AS `Código`, p.nom_producto AS `Producto`, p.nom_localizacion AS `Localización`,
           p.id_tipo_producto AS `Tipo Código`, p.cod_proveedor AS `Código Proveedor`, IFNULL(c.categoria, p.codigo_categoria) AS `Categoría`,
           IF(a03_tipo_producto(p.cod_tipo_producto) = 'Mercancia', 'Mercancía', a03_tipo_producto(p.cod_tipo_producto)) AS `Tipo Producto`,
           p.id_unidadmedida AS `Unidad Medida Hacienda`, p.id_unidadmedidapv AS `Unidad Medida Interna`, p.tamano AS `Tamaño`,
           a03_existencia(p.id_cliente_ws, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual) AS `Existencia`,
           p.existencia_min AS `Existencia Minima`, p.unidades_reponer AS `Unidades a Reponer`, p.precio_compra AS `Precio Compra`,
           p.precio_venta AS `Precio Venta`,
           ROUND(p.precio_venta * (1 + a03_porcentaje_iva(p.id_cliente_ws, p.codigo_producto) / 100), 2) AS `Precio Final`,
           a03_si(p.compuesto) AS `Producto Compuesto`
      FROM productos_pv p
      LEFT JOIN categorias c ON c.id_cliente_ws = p.id_cliente_ws AND c.codigo = p.codigo_categoria
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.activo IN ('1', 'S')
       AND (p_compuestos = 0 OR p.compuesto IN ('1', 'S'))
       AND (v_busqueda = '' OR p.codigo_producto LIKE CONCAT('%', v_busqueda, '%') OR p.nom_producto LIKE CONCAT('%', v_busqueda, '%')
            OR c.categoria LIKE CONCAT('%', v_busqueda, '%'))
     ORDER BY id;
END $$

-- ---------------------------------------------------------------------------------------------
-- The product file.
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectProductosPV $$
CREATE PROCEDURE SelectProductosPV(IN p_id_cliente_ws INT)
BEGIN
    CALL a03_listar_productos(p_id_cliente_ws, '', '');
END $$

DROP PROCEDURE IF EXISTS SelectProductosPVFiltro $$
CREATE PROCEDURE SelectProductosPVFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    CALL a03_listar_productos(p_id_cliente_ws, p_busqueda, '');
END $$

DROP PROCEDURE IF EXISTS SelectProductosPVFiltroUbicacion $$
CREATE PROCEDURE SelectProductosPVFiltroUbicacion(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300), IN p_nom_localizacion VARCHAR(100))
BEGIN
    CALL a03_listar_productos(p_id_cliente_ws, p_busqueda, IFNULL(p_nom_localizacion, ''));
END $$

DROP PROCEDURE IF EXISTS SelectProductosPVXES $$
CREATE PROCEDURE SelectProductosPVXES(IN p_id_cliente_ws INT)
BEGIN
    CALL a03_buscar_productos(p_id_cliente_ws, '', 0);
END $$

DROP PROCEDURE IF EXISTS SelectProductosPVXESFiltro $$
CREATE PROCEDURE SelectProductosPVXESFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    CALL a03_buscar_productos(p_id_cliente_ws, p_busqueda, 0);
END $$

DROP PROCEDURE IF EXISTS SelectProductosCompuestosPVXES $$
CREATE PROCEDURE SelectProductosCompuestosPVXES(IN p_id_cliente_ws INT)
BEGIN
    CALL a03_buscar_productos(p_id_cliente_ws, '', 1);
END $$

DROP PROCEDURE IF EXISTS SelectProductosCompuestosPVXESFiltro $$
CREATE PROCEDURE SelectProductosCompuestosPVXESFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    CALL a03_buscar_productos(p_id_cliente_ws, p_busqueda, 1);
END $$

-- 1 when the code exists at the location, else 0.
DROP PROCEDURE IF EXISTS VerificarExistenciaProducto $$
CREATE PROCEDURE VerificarExistenciaProducto(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(50), IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT IF(EXISTS(SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = TRIM(p_codigo)
                      AND nom_localizacion = p_nom_localizacion), 1, 0) AS existe;
END $$

-- The company's active locations as warehouses (frmInventarioBode).
DROP PROCEDURE IF EXISTS SelectbodegasUbicaciones $$
CREATE PROCEDURE SelectbodegasUbicaciones(IN p_id_cliente_ws INT)
BEGIN
    SELECT nom_localizacion AS Ubicacion, nom_localizacion
      FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1 ORDER BY nom_localizacion;
END $$

-- Creates the product at the location or updates it. Refused (FALSE) without a code, a name or an
-- existing location. A change of any price is kept in hist_cambios_precio. The stock is the one
-- the screen sends: an entry or exit order (numDocumentoOrdenES) already recorded its movement.
DROP PROCEDURE IF EXISTS ProcesoProductosPV $$
CREATE PROCEDURE ProcesoProductosPV(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_nom_producto VARCHAR(300),
    IN p_id_tipo_producto VARCHAR(5), IN p_cod_proveedor VARCHAR(50), IN p_cod_tipo_producto VARCHAR(20), IN p_CodigoCategoria VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_id_unidadmedida INT, IN p_id_unidadmedidapv VARCHAR(20), IN p_tamano VARCHAR(50),
    IN p_existencia_actual DECIMAL(18,3), IN p_existencia_min DECIMAL(18,3), IN p_unidades_reponer DECIMAL(18,3),
    IN p_precio_compra DECIMAL(18,5), IN p_utilidad_porcentual DECIMAL(18,5), IN p_precio_venta DECIMAL(18,5),
    IN p_precio_venta2 DECIMAL(18,5), IN p_precio_venta3 DECIMAL(18,5), IN p_actualizar_precioconcompra VARCHAR(10),
    IN p_Observaciones VARCHAR(1000), IN p_Activo VARCHAR(10), IN p_Compuesto VARCHAR(10), IN p_numDocumentoOrdenES INT,
    IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_compra DECIMAL(18,5);
    DECLARE v_venta DECIMAL(18,5);
    DECLARE v_venta2 DECIMAL(18,5);
    DECLARE v_venta3 DECIMAL(18,5);
    DECLARE v_existe INT DEFAULT 0;

    IF TRIM(IFNULL(p_codigo_producto, '')) = '' OR TRIM(IFNULL(p_nom_producto, '')) = ''
       OR NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion) THEN
        SELECT FALSE AS procesado;
    ELSE
        SELECT COUNT(*), MAX(precio_compra), MAX(precio_venta), MAX(precio_venta2), MAX(precio_venta3)
          INTO v_existe, v_compra, v_venta, v_venta2, v_venta3
          FROM productos_pv
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = TRIM(p_codigo_producto) AND nom_localizacion = p_nom_localizacion;
        IF v_existe = 0 THEN
            INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, id_tipo_producto, cod_proveedor,
                cod_tipo_producto, codigo_categoria, id_unidadmedida, id_unidadmedidapv, tamano, existencia_actual, existencia_min,
                unidades_reponer, precio_compra, utilidad_porcentual, precio_venta, precio_venta2, precio_venta3,
                actualizar_precioconcompra, observaciones, activo, compuesto, usuario, fecha)
            VALUES (p_id_cliente_ws, TRIM(p_codigo_producto), p_nom_localizacion, TRIM(p_nom_producto), IFNULL(p_id_tipo_producto, ''),
                IFNULL(p_cod_proveedor, ''), a03_tipo_producto(p_cod_tipo_producto), IFNULL(p_CodigoCategoria, ''), IFNULL(p_id_unidadmedida, 0),
                IFNULL(p_id_unidadmedidapv, ''), IFNULL(p_tamano, ''), IFNULL(p_existencia_actual, 0), IFNULL(p_existencia_min, 0),
                IFNULL(p_unidades_reponer, 0), IFNULL(p_precio_compra, 0), IFNULL(p_utilidad_porcentual, 0), IFNULL(p_precio_venta, 0),
                IFNULL(p_precio_venta2, 0), IFNULL(p_precio_venta3, 0), a03_si(p_actualizar_precioconcompra), IFNULL(p_Observaciones, ''),
                a03_si(p_Activo), a03_si(p_Compuesto), IFNULL(p_Usuario, ''), NOW());
        ELSE
            UPDATE productos_pv
               SET nom_producto = TRIM(p_nom_producto), id_tipo_producto = IFNULL(p_id_tipo_producto, ''), cod_proveedor = IFNULL(p_cod_proveedor, ''),
                   cod_tipo_producto = a03_tipo_producto(p_cod_tipo_producto), codigo_categoria = IFNULL(p_CodigoCategoria, ''),
                   id_unidadmedida = IFNULL(p_id_unidadmedida, 0), id_unidadmedidapv = IFNULL(p_id_unidadmedidapv, ''),
                   tamano = IFNULL(p_tamano, ''), existencia_actual = IFNULL(p_existencia_actual, existencia_actual),
                   existencia_min = IFNULL(p_existencia_min, 0), unidades_reponer = IFNULL(p_unidades_reponer, 0),
                   precio_compra = IFNULL(p_precio_compra, 0), utilidad_porcentual = IFNULL(p_utilidad_porcentual, 0),
                   precio_venta = IFNULL(p_precio_venta, 0), precio_venta2 = IFNULL(p_precio_venta2, 0), precio_venta3 = IFNULL(p_precio_venta3, 0),
                   actualizar_precioconcompra = a03_si(p_actualizar_precioconcompra), observaciones = IFNULL(p_Observaciones, ''),
                   activo = a03_si(p_Activo), compuesto = a03_si(p_Compuesto), usuario = IFNULL(p_Usuario, ''), fecha = NOW()
             WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = TRIM(p_codigo_producto) AND nom_localizacion = p_nom_localizacion;
            CALL a03_registrar_cambio_precio(p_id_cliente_ws, TRIM(p_codigo_producto), p_nom_localizacion,
                v_compra, IFNULL(p_precio_compra, 0), v_venta, IFNULL(p_precio_venta, 0), v_venta2, IFNULL(p_precio_venta2, 0),
                v_venta3, IFNULL(p_precio_venta3, 0), 'Ficha del producto', p_Usuario);
        END IF;
        SELECT TRUE AS procesado;
    END IF;
END $$

-- The price changes of a product at a location, the latest first.
DROP PROCEDURE IF EXISTS SelectHistCambiosPrecioProducto $$
CREATE PROCEDURE SelectHistCambiosPrecioProducto(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT DATE_FORMAT(h.fecha, '%d/%m/%Y %H:%i:%s') AS `Fecha`, h.usuario AS `Usuario`,
           h.precio_compra_anterior AS `Precio Compra Anterior`, h.precio_compra AS `Precio Compra`,
           h.precio_venta_anterior AS `Precio Venta Anterior`, h.precio_venta AS `Precio Venta`,
           h.precio_venta2_anterior AS `Precio Venta 2 Anterior`, h.precio_venta2 AS `Precio Venta 2`,
           h.precio_venta3_anterior AS `Precio Venta 3 Anterior`, h.precio_venta3 AS `Precio Venta 3`, h.origen AS `Origen`
      FROM hist_cambios_precio h
     WHERE h.id_cliente_ws = p_id_cliente_ws AND h.codigo_producto = p_codigo_producto AND h.nom_localizacion = p_nom_localizacion
     ORDER BY h.id DESC;
END $$

-- ---------------------------------------------------------------------------------------------
-- Lists of the product screen. Each starts with the row the screen reads as "nothing chosen".
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectCodigosProductosServicios $$
CREATE PROCEDURE SelectCodigosProductosServicios()
BEGIN
    SELECT '' AS id_tipo_codigo, 'Seleccionar...' AS descripcion_tipo_codigo
    UNION ALL
    SELECT id_tipo_codigo, descripcion_tipo_codigo FROM codigos_productos_servicios;
END $$

DROP PROCEDURE IF EXISTS SelectUnidadMedidasHacienda $$
CREATE PROCEDURE SelectUnidadMedidasHacienda()
BEGIN
    SELECT 0 AS id_unidad_medida, 'Seleccionar...' AS descripcion_unidad_medida
    UNION ALL
    SELECT id_unidad_medida, CONCAT(simbolo, ' - ', descripcion) FROM unidades_medida_hacienda;
END $$

DROP PROCEDURE IF EXISTS SelectImpuestosExcepciones $$
CREATE PROCEDURE SelectImpuestosExcepciones()
BEGIN
    SELECT '-' AS codigo, 'Seleccionar...' AS ImpuestoNombre, 0 AS tarifa
    UNION ALL
    SELECT codigo, CONCAT(codigo, ' - ', descripcion), tarifa FROM impuestos_hacienda;
END $$

DROP PROCEDURE IF EXISTS SelectImpuestosFactoresIVA $$
CREATE PROCEDURE SelectImpuestosFactoresIVA()
BEGIN
    SELECT '0' AS codigo, 'No aplica' AS descripcion, 0 AS porcentaje
    UNION ALL
    SELECT codigo_tarifa_iva, descripcion, porcentaje FROM tarifas_iva;
END $$

-- The default rate of a tax.
DROP PROCEDURE IF EXISTS SelecttarifasImpuestos $$
CREATE PROCEDURE SelecttarifasImpuestos(IN p_codigo VARCHAR(2))
BEGIN
    SELECT codigo, tarifa FROM impuestos_hacienda WHERE codigo = p_codigo;
END $$

-- The company's active suppliers (Codigo for the product, cedula for the movement filters).
DROP PROCEDURE IF EXISTS SelectProveedoresActivos $$
CREATE PROCEDURE SelectProveedoresActivos(IN p_id_cliente_ws INT)
BEGIN
    SELECT Codigo, proveedor, cedula
      FROM (SELECT 0 AS orden, '' AS Codigo, 'Seleccionar...' AS proveedor, '' AS cedula
            UNION ALL
            SELECT 1, cod_proveedor, proveedor, cedula FROM proveedores
             WHERE id_cliente_ws = p_id_cliente_ws AND activo IN ('1', 'S')) x
     ORDER BY orden, proveedor;
END $$

-- ---------------------------------------------------------------------------------------------
-- Taxes and discounts of a product (the same for all its locations).
-- ---------------------------------------------------------------------------------------------

-- Read by position: 1 tax code, 2 tax (as the tax list shows it), 3 its rate, 4 active '1'/'0',
-- 6 the VAT rate's percentage and 7 its code (empty for a tax without one).
DROP PROCEDURE IF EXISTS SelectImpuestoPV $$
CREATE PROCEDURE SelectImpuestoPV(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50))
BEGIN
    SELECT i.codigo_producto AS `Código Producto`, i.id_impuesto AS `Código Impuesto`,
           IFNULL(CONCAT(h.codigo, ' - ', h.descripcion), i.id_impuesto) AS `Impuesto`, IFNULL(h.tarifa, 0) AS `Tarifa`,
           a03_si(i.activo) AS `Activo`, IFNULL(t.descripcion, '') AS `Factor IVA`, t.porcentaje AS `% Factor IVA`,
           IFNULL(t.codigo_tarifa_iva, '') AS `Código Factor IVA`
      FROM productos_pv_impuestos i
      LEFT JOIN impuestos_hacienda h ON h.codigo = i.id_impuesto
      LEFT JOIN tarifas_iva t ON t.codigo_tarifa_iva = i.codigo_tarifa_iva
     WHERE i.id_cliente_ws = p_id_cliente_ws AND i.codigo_producto = p_codigo_producto
     ORDER BY i.id_impuesto;
END $$

-- Adds or changes a tax of the product; FALSE for an unknown product or tax.
DROP PROCEDURE IF EXISTS ProcesoImpuestoPV $$
CREATE PROCEDURE ProcesoImpuestoPV(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_id_impuesto VARCHAR(2),
    IN p_codigo_TarifaIVA VARCHAR(2), IN p_Activo VARCHAR(10), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto)
       OR NOT EXISTS (SELECT 1 FROM impuestos_hacienda WHERE codigo = p_id_impuesto) THEN
        SELECT FALSE AS procesado;
    ELSE
        INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo)
        VALUES (p_id_cliente_ws, p_codigo_producto, p_id_impuesto,
                IF(EXISTS(SELECT 1 FROM tarifas_iva WHERE codigo_tarifa_iva = p_codigo_TarifaIVA), p_codigo_TarifaIVA, ''), a03_si(p_Activo))
        ON DUPLICATE KEY UPDATE codigo_tarifa_iva = VALUES(codigo_tarifa_iva), activo = VALUES(activo);
        SELECT TRUE AS procesado;
    END IF;
END $$

-- 0 the discount's name, 1 its percentage, 2 active '1'/'0'.
DROP PROCEDURE IF EXISTS SelectDescuentoPV $$
CREATE PROCEDURE SelectDescuentoPV(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50))
BEGIN
    SELECT id_descuento AS `Descuento`, tarifa_descuento AS `Tarifa`, a03_si(activo) AS `Activo`
      FROM productos_pv_descuentos
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto
     ORDER BY id_descuento;
END $$

-- Adds or changes a discount of the product; FALSE without a name, outside 0-100 % or for an unknown
-- product.
DROP PROCEDURE IF EXISTS ProcesoDescuentoPV $$
CREATE PROCEDURE ProcesoDescuentoPV(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_id_descuento VARCHAR(100),
    IN p_tarifadescuento DECIMAL(9,3), IN p_Activo VARCHAR(10), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF TRIM(IFNULL(p_id_descuento, '')) = '' OR IFNULL(p_tarifadescuento, -1) < 0 OR p_tarifadescuento > 100
       OR NOT EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto) THEN
        SELECT FALSE AS procesado;
    ELSE
        INSERT INTO productos_pv_descuentos (id_cliente_ws, codigo_producto, id_descuento, tarifa_descuento, activo)
        VALUES (p_id_cliente_ws, p_codigo_producto, TRIM(p_id_descuento), p_tarifadescuento, a03_si(p_Activo))
        ON DUPLICATE KEY UPDATE tarifa_descuento = VALUES(tarifa_descuento), activo = VALUES(activo);
        SELECT TRUE AS procesado;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Composite products.
-- ---------------------------------------------------------------------------------------------

-- The parts of a composite product: 1 code, 3 quantity, 4 unit purchase price and 6 stock by position.
DROP PROCEDURE IF EXISTS SelectProductosProductosCompuestosUbicaGrid $$
CREATE PROCEDURE SelectProductosProductosCompuestosUbicaGrid(IN p_id_cliente_ws INT, IN p_codigo_producto_padre VARCHAR(50),
    IN p_nom_localizacion_padre VARCHAR(100))
BEGIN
    SELECT d.codigo_producto_padre AS `Producto Compuesto`, d.codigo_producto AS `Código`, IFNULL(h.nom_producto, '') AS `Producto`,
           d.cantidad AS `Cantidad`, IFNULL(h.precio_compra, 0) AS `Precio Compra`,
           ROUND(d.cantidad * IFNULL(h.precio_compra, 0), 5) AS `Costo`, IFNULL(h.existencia_actual, 0) AS `Existencia`,
           d.nom_localizacion AS `Localización`
      FROM productos_compuestos_detalle d
      LEFT JOIN productos_pv h ON h.id_cliente_ws = d.id_cliente_ws AND h.codigo_producto = d.codigo_producto
                              AND h.nom_localizacion = d.nom_localizacion
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.codigo_producto_padre = p_codigo_producto_padre
       AND d.nom_localizacion_padre = p_nom_localizacion_padre
     ORDER BY h.nom_producto;
END $$

-- Adds a part (or sets its quantity): EXITO, or why not.
DROP PROCEDURE IF EXISTS ProcesoDetalleProductoCompuesto $$
CREATE PROCEDURE ProcesoDetalleProductoCompuesto(IN p_id_cliente_ws INT, IN p_codigo_producto_padre VARCHAR(50),
    IN p_nom_localizacion_padre VARCHAR(100), IN p_codigo_producto VARCHAR(50), IN p_nom_localizacion VARCHAR(100),
    IN p_cant DECIMAL(18,3), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_compuesto VARCHAR(5);
    SELECT compuesto INTO v_compuesto FROM productos_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto_padre AND nom_localizacion = p_nom_localizacion_padre;
    IF v_compuesto IS NULL THEN
        SELECT CONCAT('El producto compuesto ', p_codigo_producto_padre, ' no existe en la localización ', p_nom_localizacion_padre) AS msg;
    ELSEIF a03_si(v_compuesto) = '0' THEN
        SELECT CONCAT('El producto ', p_codigo_producto_padre, ' no está marcado como producto compuesto') AS msg;
    ELSEIF TRIM(IFNULL(p_codigo_producto, '')) = p_codigo_producto_padre THEN
        SELECT 'No se puede asignar el producto actual como hijo de si mismo.' AS msg;
    ELSEIF IFNULL(p_cant, 0) <= 0 THEN
        SELECT 'La cantidad debe ser mayor que cero' AS msg;
    ELSEIF NOT EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = TRIM(p_codigo_producto)
                        AND nom_localizacion = p_nom_localizacion) THEN
        SELECT CONCAT('El producto ', TRIM(p_codigo_producto), ' no existe en la localización ', p_nom_localizacion) AS msg;
    ELSEIF EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = TRIM(p_codigo_producto)
                    AND nom_localizacion = p_nom_localizacion AND compuesto IN ('1', 'S')) THEN
        SELECT 'Un producto compuesto no puede formar parte de otro producto compuesto' AS msg;
    ELSE
        INSERT INTO productos_compuestos_detalle (id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, codigo_producto,
            nom_localizacion, cantidad, usuario, fecha)
        VALUES (p_id_cliente_ws, p_codigo_producto_padre, p_nom_localizacion_padre, TRIM(p_codigo_producto), p_nom_localizacion,
            p_cant, IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE cantidad = VALUES(cantidad), nom_localizacion = VALUES(nom_localizacion), usuario = VALUES(usuario),
            fecha = VALUES(fecha);
        SELECT 'EXITO' AS msg;
    END IF;
END $$

DROP PROCEDURE IF EXISTS EliminarDetalleProductoCompuesto $$
CREATE PROCEDURE EliminarDetalleProductoCompuesto(IN p_id_cliente_ws INT, IN p_codigo_producto_padre VARCHAR(50),
    IN p_nom_localizacion_padre VARCHAR(100), IN p_codigo_producto VARCHAR(50), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DELETE FROM productos_compuestos_detalle
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto_padre = p_codigo_producto_padre
       AND nom_localizacion_padre = p_nom_localizacion_padre AND codigo_producto = TRIM(p_codigo_producto);
    IF ROW_COUNT() > 0 THEN
        SELECT 'EXITO' AS msg;
    ELSE
        SELECT CONCAT('El producto ', IFNULL(p_codigo_producto, ''), ' no forma parte del producto compuesto') AS msg;
    END IF;
END $$

-- Copies the parts of a composite product to the same product at another location, each part taken
-- from that location. TRUE when every part exists there.
DROP PROCEDURE IF EXISTS ProcesoReplicaProductosCompuestosPV $$
CREATE PROCEDURE ProcesoReplicaProductosCompuestosPV(IN p_id_cliente_ws INT, IN p_codigo_producto_padre VARCHAR(50),
    IN p_nom_localizacion_padre VARCHAR(100), IN p_nom_localizacion VARCHAR(100), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_faltan INT;
    INSERT INTO productos_compuestos_detalle (id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, codigo_producto,
        nom_localizacion, cantidad, usuario, fecha)
    SELECT d.id_cliente_ws, d.codigo_producto_padre, p_nom_localizacion, d.codigo_producto, p_nom_localizacion, d.cantidad,
           IFNULL(p_Usuario, ''), NOW()
      FROM productos_compuestos_detalle d
      JOIN productos_pv h ON h.id_cliente_ws = d.id_cliente_ws AND h.codigo_producto = d.codigo_producto AND h.nom_localizacion = p_nom_localizacion
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.codigo_producto_padre = p_codigo_producto_padre
       AND d.nom_localizacion_padre = p_nom_localizacion_padre
       AND EXISTS (SELECT 1 FROM productos_pv x WHERE x.id_cliente_ws = d.id_cliente_ws AND x.codigo_producto = d.codigo_producto_padre
                    AND x.nom_localizacion = p_nom_localizacion)
    ON DUPLICATE KEY UPDATE cantidad = VALUES(cantidad), usuario = VALUES(usuario), fecha = VALUES(fecha);
    SELECT COUNT(*) INTO v_faltan
      FROM productos_compuestos_detalle d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.codigo_producto_padre = p_codigo_producto_padre
       AND d.nom_localizacion_padre = p_nom_localizacion_padre
       AND NOT EXISTS (SELECT 1 FROM productos_compuestos_detalle r WHERE r.id_cliente_ws = d.id_cliente_ws
                        AND r.codigo_producto_padre = d.codigo_producto_padre AND r.nom_localizacion_padre = p_nom_localizacion
                        AND r.codigo_producto = d.codigo_producto);
    SELECT v_faltan = 0 AS procesado;
END $$

-- ---------------------------------------------------------------------------------------------
-- CABYS code.
-- ---------------------------------------------------------------------------------------------

-- Table 0: codes (0 code, 1 description, 2 VAT %) matching p_codigo exactly, else the words of
-- p_busqueda in the description or code; table 1: the levels of each code found (codigo_cabys is
-- numeric: the screens filter it with "codigo_cabys=<code>").
DROP PROCEDURE IF EXISTS ObtenerCodigosCabys $$
CREATE PROCEDURE ObtenerCodigosCabys(IN p_busqueda VARCHAR(300), IN p_codigo VARCHAR(20))
BEGIN
    DECLARE v_busqueda VARCHAR(300) DEFAULT TRIM(IFNULL(p_busqueda, ''));
    DROP TEMPORARY TABLE IF EXISTS a03_cabys;
    CREATE TEMPORARY TABLE a03_cabys AS
    SELECT c.codigo_cabys, c.descripcion, c.impuesto
      FROM cabys c
     WHERE (TRIM(IFNULL(p_codigo, '')) <> '' AND c.codigo_cabys = TRIM(p_codigo))
        OR (TRIM(IFNULL(p_codigo, '')) = '' AND (v_busqueda = '' OR c.codigo_cabys LIKE CONCAT(v_busqueda, '%')
            OR c.descripcion LIKE CONCAT('%', REPLACE(v_busqueda, ' ', '%'), '%')
            OR EXISTS (SELECT 1 FROM cabys_categorias k WHERE c.codigo_cabys LIKE CONCAT(k.codigo, '%') AND LENGTH(k.codigo) >= 3
                        AND k.descripcion LIKE CONCAT('%', REPLACE(v_busqueda, ' ', '%'), '%'))));
    SELECT codigo_cabys AS `Código Cabys`, descripcion AS `Descripción`, impuesto AS `Impuesto` FROM a03_cabys ORDER BY codigo_cabys;
    SELECT CAST(a.codigo_cabys AS UNSIGNED) AS codigo_cabys, CONCAT('Categoría ', LENGTH(k.codigo)) AS `Nivel`, k.codigo AS `Código`,
           k.descripcion AS `Descripción`
      FROM a03_cabys a JOIN cabys_categorias k ON a.codigo_cabys LIKE CONCAT(k.codigo, '%')
     ORDER BY a.codigo_cabys, LENGTH(k.codigo);
    DROP TEMPORARY TABLE IF EXISTS a03_cabys;
END $$

-- Sets the CABYS code of the product at all its locations: EXITO, or why not.
DROP PROCEDURE IF EXISTS UpdateCodigoCabysProducto $$
CREATE PROCEDURE UpdateCodigoCabysProducto(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_codigo_cabys VARCHAR(20),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM cabys WHERE codigo_cabys = TRIM(p_codigo_cabys)) THEN
        SELECT CONCAT('El código CABYS ', IFNULL(p_codigo_cabys, ''), ' no existe en el catálogo de Hacienda') AS msg;
    ELSEIF NOT EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto) THEN
        SELECT CONCAT('El producto ', IFNULL(p_codigo_producto, ''), ' no existe') AS msg;
    ELSE
        UPDATE productos_pv SET codigo_cabys = TRIM(p_codigo_cabys), usuario = IFNULL(p_usuario, ''), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto;
        SELECT 'EXITO' AS msg;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Suppliers' codes matched to the product (the reception's homologations, a19's table).
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectProductosHomologacionPorProducto $$
CREATE PROCEDURE SelectProductosHomologacionPorProducto(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100),
    IN p_cod_producto_original VARCHAR(50))
BEGIN
    SELECT id AS Id, codigo_producto_original AS `Código Prod Interno`, nombre_producto_original AS `Nombre Prod Interno`,
           codigo_producto_proveedor AS `Código Prod Proveedor`, nombre_producto_proveedor AS `Nombre Prod Proveedor`,
           nom_localizacion AS `Localización`, nombre_proveedor AS `Nombre Proveedor`,
           tipo_identificacion_proveedor AS `Id Tipo Idenficación`, identificacion_proveedor AS `Identificación Proveedor`
      FROM recepcion_homologaciones
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto_original = p_cod_producto_original
       AND (IFNULL(p_nom_localizacion, '') = '' OR nom_localizacion = p_nom_localizacion)
     ORDER BY nombre_proveedor, codigo_producto_proveedor;
END $$

-- Existe '1' when the supplier's code is already matched to the product at the location, else '0'.
DROP PROCEDURE IF EXISTS VerificarExistenciaHomologacion $$
CREATE PROCEDURE VerificarExistenciaHomologacion(IN p_id_cliente_ws INT, IN p_codigo_producto_original VARCHAR(50),
    IN p_codigo_producto_proveedor VARCHAR(50), IN p_identificacion_tipo_proveedor VARCHAR(2), IN p_identificacion_numero_proveedor VARCHAR(20),
    IN p_nombre_proveedor VARCHAR(300), IN p_nom_localizacion VARCHAR(100), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    SELECT IF(EXISTS(SELECT 1 FROM recepcion_homologaciones
                      WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion
                        AND identificacion_proveedor = TRIM(p_identificacion_numero_proveedor)
                        AND codigo_producto_proveedor = TRIM(p_codigo_producto_proveedor)
                        AND codigo_producto_original = TRIM(p_codigo_producto_original)), '1', '0') AS Existe;
END $$

-- ---------------------------------------------------------------------------------------------
-- The product in the company's Fentabex web stores.
-- ---------------------------------------------------------------------------------------------

-- Table 0: the company's active Fentabex stores (type 3 of a20's tiendas_virtuales); table 1: the
-- product's data in store p_nom_localizacion_virtual (no row when it has none), its price with the
-- product's VAT in precio_tienda_IVA.
DROP PROCEDURE IF EXISTS SelectDatosTiendaVirtualFentabexParaProductoPV $$
CREATE PROCEDURE SelectDatosTiendaVirtualFentabexParaProductoPV(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100),
    IN p_nom_localizacion_virtual VARCHAR(100), IN p_codigo_producto VARCHAR(50))
BEGIN
    SELECT nom_localizacion_virtual, descripcion
      FROM (SELECT 0 AS orden, '' AS nom_localizacion_virtual, 'Seleccionar...' AS descripcion
            UNION ALL
            SELECT 1, nom_localizacion_virtual, CONCAT(nom_localizacion_virtual, ' (', id_moneda, ')')
              FROM tiendas_virtuales WHERE id_cliente_ws = p_id_cliente_ws AND id_tipo_tienda = '3' AND activo IN ('1', 'S')) x
     ORDER BY orden, nom_localizacion_virtual;
    SELECT t.precio_tienda, t.precio_tienda_descuento, t.porcentaje_descuento,
           ROUND(t.precio_tienda_descuento * (1 + a03_porcentaje_iva(t.id_cliente_ws, t.codigo_producto) / 100), 2) AS precio_tienda_IVA,
           t.nombre_producto, t.descripcion, t.activo, t.url_imagen
      FROM productos_tienda_virtual_fentabex t
     WHERE t.id_cliente_ws = p_id_cliente_ws AND t.nom_localizacion_virtual = p_nom_localizacion_virtual
       AND t.nom_localizacion = p_nom_localizacion AND t.codigo_producto = p_codigo_producto;
END $$

-- Saves the product's data in a Fentabex store: "Transacción Exitosa DB", or why not.
DROP PROCEDURE IF EXISTS ProcesoProductosPVTiendaVirtualFentabex $$
CREATE PROCEDURE ProcesoProductosPVTiendaVirtualFentabex(IN p_id_cliente_ws INT, IN p_nom_localizacion_virtual VARCHAR(100),
    IN p_nom_localizacion VARCHAR(100), IN p_codigo_producto VARCHAR(50), IN p_nombre_producto VARCHAR(300), IN p_descripcion VARCHAR(2000),
    IN p_precio_tienda DECIMAL(18,5), IN p_precio_tienda_descuento DECIMAL(18,5), IN p_porcentaje_descuento DECIMAL(9,3),
    IN p_activo VARCHAR(10), IN p_url_imagen VARCHAR(1000), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM tiendas_virtuales WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion_virtual = p_nom_localizacion_virtual) THEN
        SELECT CONCAT('La tienda virtual ', IFNULL(p_nom_localizacion_virtual, ''), ' no existe') AS msg;
    ELSEIF NOT EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto
                        AND nom_localizacion = p_nom_localizacion) THEN
        SELECT CONCAT('El producto ', IFNULL(p_codigo_producto, ''), ' no existe en la localización ', IFNULL(p_nom_localizacion, '')) AS msg;
    ELSE
        INSERT INTO productos_tienda_virtual_fentabex (id_cliente_ws, nom_localizacion_virtual, nom_localizacion, codigo_producto,
            nombre_producto, descripcion, precio_tienda, precio_tienda_descuento, porcentaje_descuento, activo, url_imagen, usuario, fecha)
        VALUES (p_id_cliente_ws, p_nom_localizacion_virtual, p_nom_localizacion, p_codigo_producto, IFNULL(p_nombre_producto, ''),
            IFNULL(p_descripcion, ''), IFNULL(p_precio_tienda, 0), IFNULL(p_precio_tienda_descuento, 0), IFNULL(p_porcentaje_descuento, 0),
            a03_si(p_activo), IFNULL(p_url_imagen, ''), IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE nombre_producto = VALUES(nombre_producto), descripcion = VALUES(descripcion),
            precio_tienda = VALUES(precio_tienda), precio_tienda_descuento = VALUES(precio_tienda_descuento),
            porcentaje_descuento = VALUES(porcentaje_descuento), activo = VALUES(activo), url_imagen = VALUES(url_imagen),
            usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Categories.
-- ---------------------------------------------------------------------------------------------

-- 0 code, 1 name, 2 parent (as the parent list shows it), 3 notes, 4 active '1'/'0'.
DROP PROCEDURE IF EXISTS SelectCategoriasFiltro $$
CREATE PROCEDURE SelectCategoriasFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200))
BEGIN
    DECLARE v_busqueda VARCHAR(200) DEFAULT TRIM(IFNULL(p_busqueda, ''));
    SELECT c.codigo AS codigo, c.categoria AS Categoria, IFNULL(p.categoria, 'SIN CATEGORIA PADRE') AS Padre,
           c.observaciones AS Observaciones, a03_si(c.activo) AS Activo
      FROM categorias c
      LEFT JOIN categorias p ON p.id_cliente_ws = c.id_cliente_ws AND p.codigo = c.padre AND c.padre NOT IN ('', '0')
     WHERE c.id_cliente_ws = p_id_cliente_ws
       AND (v_busqueda = '' OR c.codigo LIKE CONCAT('%', v_busqueda, '%') OR c.categoria LIKE CONCAT('%', v_busqueda, '%')
            OR p.categoria LIKE CONCAT('%', v_busqueda, '%'))
     ORDER BY IFNULL(p.categoria, c.categoria), c.padre NOT IN ('', '0'), c.categoria;
END $$

DROP PROCEDURE IF EXISTS SelectCategorias $$
CREATE PROCEDURE SelectCategorias(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectCategoriasFiltro(p_id_cliente_ws, '');
END $$

-- The categories that can be a parent (PadreS shown, codigo kept), after "no parent".
DROP PROCEDURE IF EXISTS SelectCategoriasPadres $$
CREATE PROCEDURE SelectCategoriasPadres(IN p_id_cliente_ws INT)
BEGIN
    SELECT PadreS, codigo
      FROM (SELECT 0 AS orden, 'SIN CATEGORIA PADRE' AS PadreS, '0' AS codigo
            UNION ALL
            SELECT 1, categoria, codigo FROM categorias WHERE id_cliente_ws = p_id_cliente_ws AND activo IN ('1', 'S')) x
     ORDER BY orden, PadreS;
END $$

DROP PROCEDURE IF EXISTS SelectCategoriasActivas $$
CREATE PROCEDURE SelectCategoriasActivas(IN p_id_cliente_ws INT)
BEGIN
    SELECT Codigo, Categoria
      FROM (SELECT 0 AS orden, '' AS Codigo, 'Seleccionar...' AS Categoria
            UNION ALL
            SELECT 1, codigo, categoria FROM categorias WHERE id_cliente_ws = p_id_cliente_ws AND activo IN ('1', 'S')) x
     ORDER BY orden, Categoria;
END $$

-- The category search: 0 parent, 1 code, 2 name.
DROP PROCEDURE IF EXISTS SelectListadoCategoriasActivas $$
CREATE PROCEDURE SelectListadoCategoriasActivas(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200))
BEGIN
    DECLARE v_busqueda VARCHAR(200) DEFAULT TRIM(IFNULL(p_busqueda, ''));
    SELECT IFNULL(p.categoria, '') AS Padre, c.codigo AS Codigo, c.categoria AS Categoria
      FROM categorias c
      LEFT JOIN categorias p ON p.id_cliente_ws = c.id_cliente_ws AND p.codigo = c.padre AND c.padre NOT IN ('', '0')
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.activo IN ('1', 'S')
       AND (v_busqueda = '' OR c.codigo LIKE CONCAT('%', v_busqueda, '%') OR c.categoria LIKE CONCAT('%', v_busqueda, '%'))
     ORDER BY c.categoria;
END $$

-- Creates or updates a category. FALSE without code or name, or with a parent that does not exist
-- or lies under the category itself.
DROP PROCEDURE IF EXISTS ProcesoCategoria $$
CREATE PROCEDURE ProcesoCategoria(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(50), IN p_Categoria VARCHAR(200), IN p_Padre VARCHAR(50),
    IN p_Observaciones VARCHAR(1000), IN p_Activo VARCHAR(10), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_padre VARCHAR(50) DEFAULT IF(TRIM(IFNULL(p_Padre, '')) IN ('', '0'), '0', TRIM(p_Padre));
    DECLARE v_actual VARCHAR(50);
    DECLARE v_ciclo INT DEFAULT 0;
    DECLARE v_pasos INT DEFAULT 0;
    SET v_actual = v_padre;
    WHILE v_actual <> '0' AND v_pasos < 50 AND v_ciclo = 0 DO
        IF v_actual = TRIM(p_codigo) THEN
            SET v_ciclo = 1;
        END IF;
        SET v_actual = IFNULL((SELECT padre FROM categorias WHERE id_cliente_ws = p_id_cliente_ws AND codigo = v_actual), '0');
        SET v_pasos = v_pasos + 1;
    END WHILE;
    IF TRIM(IFNULL(p_codigo, '')) = '' OR TRIM(IFNULL(p_Categoria, '')) = '' OR v_ciclo = 1
       OR (v_padre <> '0' AND NOT EXISTS (SELECT 1 FROM categorias WHERE id_cliente_ws = p_id_cliente_ws AND codigo = v_padre)) THEN
        SELECT FALSE AS procesado;
    ELSE
        INSERT INTO categorias (id_cliente_ws, codigo, categoria, padre, observaciones, activo, usuario, fecha)
        VALUES (p_id_cliente_ws, TRIM(p_codigo), TRIM(p_Categoria), v_padre, IFNULL(p_Observaciones, ''), a03_si(p_Activo),
                IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE categoria = VALUES(categoria), padre = VALUES(padre), observaciones = VALUES(observaciones),
            activo = VALUES(activo), usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT TRUE AS procesado;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Internal units of measure.
-- ---------------------------------------------------------------------------------------------

-- 0 code, 1 name, 2 notes, 3 active '1'/'0'.
DROP PROCEDURE IF EXISTS SelectUnidadMedidasFiltro $$
CREATE PROCEDURE SelectUnidadMedidasFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200))
BEGIN
    DECLARE v_busqueda VARCHAR(200) DEFAULT TRIM(IFNULL(p_busqueda, ''));
    SELECT codigo, nom_unidadmedida AS `Unidad de Medida`, observaciones AS Observaciones, a03_si(activo) AS Activo
      FROM unidades_medida
     WHERE id_cliente_ws = p_id_cliente_ws
       AND (v_busqueda = '' OR codigo LIKE CONCAT('%', v_busqueda, '%') OR nom_unidadmedida LIKE CONCAT('%', v_busqueda, '%'))
     ORDER BY nom_unidadmedida;
END $$

DROP PROCEDURE IF EXISTS SelectUnidadMedidas $$
CREATE PROCEDURE SelectUnidadMedidas(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectUnidadMedidasFiltro(p_id_cliente_ws, '');
END $$

DROP PROCEDURE IF EXISTS SelectUnidadMedidasintActivas $$
CREATE PROCEDURE SelectUnidadMedidasintActivas(IN p_id_cliente_ws INT)
BEGIN
    SELECT Codigo, NombreUnidadMedidaInterna
      FROM (SELECT 0 AS orden, '' AS Codigo, 'Seleccionar...' AS NombreUnidadMedidaInterna
            UNION ALL
            SELECT 1, codigo, nom_unidadmedida FROM unidades_medida WHERE id_cliente_ws = p_id_cliente_ws AND activo IN ('1', 'S')) x
     ORDER BY orden, NombreUnidadMedidaInterna;
END $$

-- Creates or updates a unit (p_unidad is its code); FALSE without code or name.
DROP PROCEDURE IF EXISTS ProcesoUnidadMedida $$
CREATE PROCEDURE ProcesoUnidadMedida(IN p_id_cliente_ws INT, IN p_nom_unidadmedida VARCHAR(150), IN p_unidad VARCHAR(20),
    IN p_Observaciones VARCHAR(1000), IN p_Activo VARCHAR(10), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF TRIM(IFNULL(p_unidad, '')) = '' OR TRIM(IFNULL(p_nom_unidadmedida, '')) = '' THEN
        SELECT FALSE AS procesado;
    ELSE
        INSERT INTO unidades_medida (id_cliente_ws, codigo, nom_unidadmedida, observaciones, activo, usuario, fecha)
        VALUES (p_id_cliente_ws, TRIM(p_unidad), TRIM(p_nom_unidadmedida), IFNULL(p_Observaciones, ''), a03_si(p_Activo),
                IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE nom_unidadmedida = VALUES(nom_unidadmedida), observaciones = VALUES(observaciones),
            activo = VALUES(activo), usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT TRUE AS procesado;
    END IF;
END $$

DELIMITER ;
