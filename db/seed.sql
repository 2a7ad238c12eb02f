-- Seed rows the start needs: the log-in user (LDAP uid tecnico, see ldap.ldif), his permissions
-- and one project he may see beside one he may not.
INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, email) VALUES
  (1, 'Tecnico', 'Prueba', 'Tecnico Prueba', 'tecnico@empresa.example');
INSERT INTO gstpr_permisos_empleado (usuario, permiso) VALUES (1, 'accesos_datos_restringidos_produccion');
INSERT INTO asuntos (id_asunto, asunto, estado_asunto_libro, id_delegacion_libro_asuntos) VALUES (1, 'OBRA-PRUEBA', 'Abierto', 1), (2, 'OBRA-AJENA', 'Abierto', 1);
INSERT INTO gstpr_prod_contrato_cliente (id_asunto, id_cliente, obra_generica, contrato) VALUES (1, 1, 1, 'C-0001'), (2, 1, 1, 'C-0002');
INSERT INTO gstpr_permisos_asunto (usuario, delegacion, asunto) VALUES (1, 0, 1);

-- NOT_Cliente and Subcontratas_Mantenimiento: look-up rows their Load binds to its combos (subasunto,
-- classification, OT type, supervisor with its executor code, activity type, OT; position, with
-- 5 = scaffold assembly and 7 = crane as FormatoDatosAlbaran reads them, and expense identifier).
INSERT INTO subasuntos (id_asunto, subasunto, nombre_subasunto) VALUES (1, '01', 'General');
INSERT INTO gstpr_prod_clasificaciones_basicas (elemento, id_clasificacion, id_cliente, orden, titulo) VALUES
  ('Mantenimiento', 14, NULL, '1', 'Clasificacion'), ('Obra', 15, NULL, '2', 'Clasificacion');
INSERT INTO gstpr_prod_tipo_not (id_cliente, tipo_not) VALUES (1, 'Correctivo'), (1, 'Preventivo');
INSERT INTO gstpr_prod_supervisores (cod_empleado, cod_supervisor, ejecutante, id_cliente, supervisor) VALUES
  (1, 'SUP-01', 'M40', 1, 'Tecnico Prueba');
INSERT INTO gstpr_prod_tipo_actividad_cliente (id_cliente, num_linea, tipo_Actividad_cliente) VALUES
  (1, '1', 'Mecánica'), (1, '2', 'Eléctrica');
INSERT INTO gstpr_prod_not (n_ot, orden, not_nueva, fecha, id_asunto, contrato, id_subasunto, descripcion) VALUES
  ('OT-001', 1, 'OT-001-1', '2026-01-12', 1, 'C-0001', 1, 'Revisión de líneas');
INSERT IGNORE INTO murano.murano_agrupaciones (id_agrupacion, nombre) VALUES (1, 'Transportes'), (5, 'Montaje de andamios'), (7, 'Grúa');
INSERT INTO gstpr_mnto_posicion_gastos (id_identificador, identificador, fecha_crear) VALUES (1, 'ID-001', '2026-01-12 08:00:00');
-- HomologacionSoldador and ControlMateriales: look-up rows their Load binds to its combos (branch,
-- WPS with its test-piece material, joint type and design, PQR, laboratory) and the contract that
-- lists the log-in employee among the welders and requesters of the day.
INSERT IGNORE INTO delegaciones (id_delegacion, delegacion, id_empresa) VALUES (1, 'Central', 1);
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta) VALUES (1, 1, '2020-01-01');
INSERT IGNORE INTO gstpr_calidad_homol_probetas (id_probetas, material, probeta_material) VALUES (1, 'Acero al carbono', 'P1');
INSERT INTO gstpr_calidad_homol_tipounion (id_tipo_union_homologacion, nombre_tipo_union) VALUES (1, 'A tope');
INSERT INTO `gstpr_calidad_homol_diseño` (id_diseno_homologacion, diseno) VALUES (1, 'Chaflán en V');
INSERT IGNORE INTO gstpr_calidad_wps (id_wps, procedimiento, n_P_y_grupo, n_P_y_grupo_2, varilla, electrodo, tipounion, disenounion, espesor1, espesor2, e_todos) VALUES
  (1, 'WPS-001', 1, 1, 'SI', 'SI', 1, 1, 3.00, 12.00, '0');
INSERT IGNORE INTO gstpr_calidad_homol_pqr (id_pqr, pqr) VALUES (1, 'PQR-001');
INSERT IGNORE INTO gstpr_calidad_laboratorios (id_laboratorio, laboratorio) VALUES (1, 'Laboratorio de ensayos');
-- NorlalorWeldingBook and ParDeApriete: one isometric of project 1 with three joints (the third
-- flanged, joint type 15, the type ParDeApriete lists), the test types its quality buttons and grid
-- read (11 = Par de apriete), a work zone and a material, and the document types 1 (isometric),
-- 2 (laboratory report) and 7 (heat) its upload, viewer and download buttons look up.
INSERT INTO gstpr_calidad_documentacion (id_tabla_documentacion, tabla, campo_id, campo_nombre, id_tipo_fichero) VALUES
  (1, 'gstpr_iso_isometricos', 'id_isometrico', 'cod_isometrico', 1), (2, 'gstpr_iso_informe', 'id_informe', 'informe', 1),
  (7, 'gstpr_calidad_coladas', 'id_colada', 'colada', 1);
INSERT INTO gstpr_calidad_tipos_ensayos (id_ensayo, nombre_ensayo, mostrar_siempre, orden) VALUES
  (1, 'RxATT', 1, 1), (2, 'L.P. Final', 1, 2), (3, 'US', 1, 3), (4, 'P.M.', 1, 4), (5, 'Trat. Term.', 0, 5), (6, 'Durezas', 0, 6),
  (7, 'I.P.M.', 0, 7), (8, 'Ferrita', 0, 8), (9, 'Ens. de Fugas', 0, 9), (10, 'Prueba Hidraulica', 0, 10), (11, 'Par de apriete', 1, 11),
  (12, 'Prueba Neumatica', 0, 12), (13, 'Espesores', 0, 13), (14, 'Rech.', 0, 14), (15, 'RxDTT', 0, 15), (16, 'Visual', 0, 16),
  (17, 'L.P. Bisel', 0, 17), (18, 'L.P. Raiz', 0, 18);
INSERT INTO gstpr_iso_zonas_trabajo (id_zona_trabajo, zona_trabajo) VALUES (1, 'Taller');
INSERT IGNORE INTO gstpr_iso_material (id_material, id_material_end, material) VALUES (1, 1, 'Acero al carbono');
INSERT IGNORE INTO gstpr_iso_isometricos (id_isometrico, cod_isometrico, id_asunto, id_diametro, fecha_creacion) VALUES
  (501, 'ISO-001', 1, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (501, 0, '2026-01-12 08:00:00', 'Emisión inicial');
INSERT IGNORE INTO gstpr_iso_union (id_union, cod_union, id_isometrico, id_tipo_union, id_diametro, id_material, id_zona_trabajo, fecha_creacion) VALUES
  (501, '1', 501, 1, 1, 1, 1, '2026-01-12 08:00:00'), (502, '2', 501, 1, 1, 1, 1, '2026-01-12 08:00:00'),
  (503, '3', 501, 15, 2, 1, 1, '2026-01-12 08:00:00');
-- Isometrico: look-up rows its Load and first tab visits read. Load copies the first diameter into
-- ComboBox19 (an empty list throws) and selects obra 1 of the contracts above; the organisation-chart
-- page pre-checks department 1 (production) beside 2 (quality); joint types 1-9 and 11-15 carry the
-- captions of the group boxes of the NDT-percentage page, which the code matches by text.
INSERT IGNORE INTO gstpr_prod_obra_generica (id_obra_generica, obra_generica) VALUES (1, 'OBRA GENERICA PRUEBA');
INSERT IGNORE INTO gstpr_iso_diametros (id_diametro, diametro_centesimal, diametro_pulgadas, placas) VALUES
  (1, 2.00, 2.00, '1'), (2, 4.00, 4.00, '2'), (3, 6.00, 6.00, '3');
INSERT IGNORE INTO gstpr_departamentos (id_departamento, departamento) VALUES (1, 'Producción'), (2, 'Calidad');
INSERT IGNORE INTO gstpr_iso_tipo_union (id_tipo_union, tipo_union) VALUES
  (1, 'Unión tipo 1'), (2, 'Unión tipo 2'), (3, 'Unión tipo 3'), (4, 'Unión tipo 4'), (5, 'Unión tipo 5'),
  (6, 'Unión tipo 6'), (7, 'Unión tipo 7'), (8, 'Unión tipo 8'), (9, 'Unión tipo 9'), (11, 'Unión tipo 11'),
  (12, 'Unión tipo 12'), (13, 'Unión tipo 13'), (14, 'Unión tipo 14'), (15, 'Unión tipo 15');

-- Issue 13, NOT_Cliente (opened from Form_Produccion's Label7): the client of the contracts, whose name
-- the opening reads beside the contract.
INSERT INTO clientes (id_cliente, cliente) SELECT 1, 'Norravex' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM clientes WHERE id_cliente = 1);

-- Issue 13, NOT_Cliente: two lines of the project's price list, for the contract-line combo of the
-- "previsto a fin" and the valuation lines (their classification is one the TNP sheet sums).
INSERT INTO gstpr_prod_preciario (id_asunto, linea, descripcion, unidad, precio_unitario, clas_linea) VALUES
  (1, 'L-01', 'Hora de oficial', 'h', 30.00, 'Precios Unitarios'), (1, 'L-02', 'Plataforma elevadora', 'día', 120.00, 'Medios Elevación');
-- Issue 13, Subcontratas_Mantenimiento: one subcontractor's purchase order for the project, whose
-- article falls in position 5 (scaffold assembly) through its subfamily.
INSERT INTO murano.murano_Articulos (CodigoArticulo, CodigoEmpresa, CodigoFamilia, CodigoSubfamilia, DescripcionArticulo) VALUES
  ('AND-001', 1001, 'AND', 'TUB', 'Montaje andamio tubular');
INSERT INTO murano.murano_Familias (Codigofamilia, CodigoEmpresa, CodigoSubfamilia, Descripcion, idFamilia) VALUES ('AND', '1001', 'TUB', 'Andamio tubular', 2);
INSERT INTO murano.murano_productos_agrupados (id_agrupacion, idfamilia, idSubfamilia) VALUES (5, NULL, 2);
INSERT INTO murano.murano_Proveedores (CodigoProveedor, CodigoEmpresa, RazonSocial) VALUES ('4301', 1001, 'Andamios Subcontrata SL');
INSERT INTO murano.murano_CabeceraPedidoProveedor (CodigoEmpresa, CodigoProveedor, EjercicioPedido, NumeroPedido, RazonSocial, SeriePedido) VALUES
  ('1001', 4301, 2026, 77, 'Andamios Subcontrata SL', 1);
INSERT INTO murano.murano_LineasPedidoProveedor (CodigoArticulo, CodigoEmpresa, CodigoProyecto, EjercicioPedido, NumeroPedido, SeriePedido) VALUES
  ('AND-001', 1001, 'OBRA-PRUEBA', '2026', '77', '1');

-- Issue 13, NOT_Cliente activity basket: the service "Correctivo" and the department "Mecánica" of its
-- radio buttons, and two price lines of that service and department.
INSERT INTO gstpr_prod_clasificaciones_basicas (elemento, id_clasificacion, id_cliente, orden, titulo) VALUES
  ('Correctivo', 1321, 2, '1', 'Servicio'), ('Mecánica', 1331, 2, '1', 'Departamento');
INSERT INTO gstpr_prod_preciario (id_asunto, linea, descripcion, unidad, precio_unitario, servicio_dorranix, departamento_dorranix) VALUES
  (1, 'L-13A', 'Revisión de bomba', 'ud', 50.00, '1321', '1331'), (1, 'L-13B', 'Cambio de cierre', 'ud', 80.00, '1321', '1331');
