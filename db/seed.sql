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
-- OrdenFabricacionIsometrico (with CompararDatosUnion) and ControlMateriales: two fitter-welders
-- under contract for the crew buttons, an isometric of project 1 with its revision, one spool and three
-- joints that already have production rows (the joint grid lists production rows), a client material
-- (6000 mm bar) in a material list of project 1 with three elements and their stock pieces for the
-- breakdown, and a RAL colour for the painting list. Joints OF4-OF7 are further on: OF4 welded with both
-- materials assigned and no order (PTE. O FABRIC), OF5 in order 901 and OF6 in order 902 (EN FABRICACION),
-- OF7 alone in spool SP-902, welded and marked fabricated in order 902 (a spool ready for painting). Element
-- 903 is fully assigned to them; a list of project 2 stays out of project 1's breakdown; list 901 has a
-- second-level list; a supplier has a delivery note in project 1 (the supplier pick list of the lists).
INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, cod_soldador) VALUES
  (901, 'Tomás', 'Ferrer Tubo', 'Tomás Ferrer Tubo', 'SD901'), (902, 'Sara', 'Gil Arco', 'Sara Gil Arco', 'SD902');
INSERT INTO historico_contratos (cod_empleado, f_alta) VALUES (901, '2020-01-01'), (902, '2020-01-01');
INSERT INTO gstpr_iso_isometricos (id_isometrico, cod_isometrico, id_asunto, id_diametro, fecha_creacion) VALUES
  (901, 'ISO-OF-901', 1, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (901, 0, '2026-01-12 08:00:00', 'Emisión inicial');
INSERT INTO gstpr_iso_spool (id_spool, spool, id_isometrico, fecha_creacion) VALUES (901, 'SP-901', 901, '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_union (id_union, cod_union, id_isometrico, spool, id_tipo_union, id_diametro, id_material, id_zona_trabajo, fecha_creacion) VALUES
  (901, 'OF1', 901, 901, 1, 1, 1, 1, '2026-01-12 08:00:00'), (902, 'OF2', 901, 901, 1, 1, 1, 1, '2026-01-12 08:00:00'),
  (903, 'OF3', 901, 901, 1, 1, 1, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_produccion (id_produccion_iso, id_union, empleado_crear, fecha_crear) VALUES
  (901, 901, 1, '2026-01-12 08:00:00'), (902, 902, 1, '2026-01-12 08:00:00'), (903, 903, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_material_cliente (id_material, cliente, cod_material_cliente, descripcion, Estandar, id_unidad_medida, tipo_pieza, fecha) VALUES
  (901, 1, 'TUB-901', 'Tubo 2 pulg. SCH40 A106', 6000, 'Mts', 'Tuberia', '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_listademateriales (id_lista_mat, lista_materiales, id_asunto, fecha_limite, fecha_creacion) VALUES
  (901, 'LISTA-OF-901', 1, '2027-06-30', '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_elementosdelalista (id_elementos_lista, cantidad, fecha_limite, id_lista, id_material, fecha_creacion) VALUES
  (901, 5, '2027-06-30', 901, 901, '2026-01-12 08:00:00'), (902, 4, '2027-06-30', 901, 901, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_despiece (id_despiece, id_elementos_lista, cantidad, largo, fecha_alta) VALUES
  (901, 901, 5, 6000, '2026-01-12 08:00:00'), (902, 902, 4, 6000, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_pint_ral (id_ral_pintura, ral_pintura) VALUES (1, 'RAL 1015');
INSERT INTO gstpr_iso_spool (id_spool, spool, id_isometrico, fecha_creacion) VALUES (902, 'SP-902', 901, '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_union (id_union, cod_union, id_isometrico, spool, id_tipo_union, id_diametro, id_material, id_zona_trabajo, fecha_creacion) VALUES
  (9904, 'OF4', 901, 901, 1, 1, 1, 1, '2026-01-12 08:00:00'), (9905, 'OF5', 901, 901, 1, 1, 1, 1, '2026-01-12 08:00:00'),
  (9906, 'OF6', 901, 901, 1, 1, 1, 1, '2026-01-12 08:00:00'), (9907, 'OF7', 901, 902, 1, 1, 1, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_ordenfabricacion (id_orden_fabricacion, id_asunto, responsable, u_crear, f_crear, f_fabricar) VALUES
  (901, 1, 901, 1, '2026-01-12 08:00:00', '2026-01-13'), (902, 1, 901, 1, '2026-01-12 08:00:00', '2026-01-13');
INSERT INTO gstpr_iso_produccion (id_produccion_iso, id_union, armado1, soldado1, orden_fabricacion, fabricado, empleado_crear, fecha_crear) VALUES
  (9904, 9904, 901, 902, NULL, NULL, 1, '2026-01-12 08:00:00'), (9905, 9905, 901, 902, 901, NULL, 1, '2026-01-12 08:00:00'),
  (9906, 9906, 901, 902, 902, NULL, 1, '2026-01-12 08:00:00'), (9907, 9907, 901, 902, 902, 1, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_elementosdelalista (id_elementos_lista, cantidad, fecha_limite, id_lista, id_material, fecha_creacion) VALUES
  (903, 4, '2027-06-30', 901, 901, '2026-01-12 08:00:00'), (904, 3, '2027-06-30', 902, 901, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_despiece (id_despiece, id_elementos_lista, cantidad, largo, fecha_alta) VALUES
  (903, 903, 4, 6000, '2026-01-12 08:00:00'), (904, 904, 3, 6000, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_listademateriales (id_lista_mat, lista_materiales, id_asunto, fecha_limite, fecha_creacion) VALUES
  (902, 'LISTA-OF-AJENA', 2, '2027-06-30', '2026-01-12 08:00:00'), (903, 'LISTA-OF-903', 1, '2027-06-30', '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_listademateriales_2_nivel (id_lista_materiales2, lista_materiales2, id_lista_original, e_crear, f_crear) VALUES
  (901, 'SUBLISTA-901', 901, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_asignacionmateriales (id_union, id_material1, id_material2, id_usuario, fecha) VALUES
  (9904, 903, 903, 1, '2026-01-12 08:00:00'), (9905, 903, 903, 1, '2026-01-12 08:00:00'), (9906, 903, 903, 1, '2026-01-12 08:00:00'),
  (9907, 903, 903, 1, '2026-01-12 08:00:00');
INSERT INTO murano.murano_Proveedores (CodigoProveedor, CodigoEmpresa, RazonSocial) VALUES ('9901', 1001, 'Tubos del Norte SL');
INSERT INTO gstpr_prod_subc_albaranes (albaran, fecha, id_asunto, id_subcontratista) VALUES ('ALB-9901', '2026-01-12', 1, 9901);
-- HomologacionSoldador: welders SW001, SW002 and SW004 on staff and SW003 whose contract has ended,
-- WPS-I10-A with the compatible WPS-I10-B and WPS-I10-C (same materials, rod, electrode, joint and
-- design, thicknesses inside 3-12) beside WPS-I10-D of another material, a second test-piece material,
-- joint type and design for the value buttons, a PQR, a laboratory, the qualifications of process 1001
-- (SW001's expired, SW002's current) and 1002 (SW001's current), process 1003 with SW004 and SW003
-- called and no result yet, the empty process 1004, and the document types 3 (WPS), 4 (qualification
-- certificate), 5 (PQR report) and 6 (PQR NDT) its upload, viewer and download buttons look up.
INSERT IGNORE INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, cod_soldador, dni, cod_soldador_BP, cod_soldador_Portugal) VALUES
  (1001, 'Ana', 'Soldadora', 'Ana Soldadora', 'SW001', '10010010A', 'BP-001', NULL),
  (1002, 'Luis', 'Soldador', 'Luis Soldador', 'SW002', '10020020B', NULL, 'PT-002'),
  (1003, 'Marta', 'Tubera', 'Marta Tubera', 'SW003', '10030030C', NULL, NULL), (1004, 'Pablo', 'Calderero', 'Pablo Calderero', 'SW004', '10040040D', NULL, NULL);
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta, f_baja) VALUES
  (1001, 1001, '2021-01-01', NULL), (1002, 1002, '2021-01-01', NULL), (1003, 1003, '2020-01-01', '2022-12-31'), (1004, 1004, '2021-01-01', NULL);
INSERT IGNORE INTO gstpr_calidad_homol_probetas (id_probetas, material, probeta_material) VALUES (2, 'Acero inoxidable', 'P8');
INSERT INTO gstpr_calidad_homol_tipounion (id_tipo_union_homologacion, nombre_tipo_union) VALUES (2, 'En ángulo');
INSERT INTO `gstpr_calidad_homol_diseño` (id_diseno_homologacion, diseno) VALUES (2, 'Chaflán en X');
INSERT IGNORE INTO gstpr_calidad_wps (id_wps, procedimiento, n_P_y_grupo, n_P_y_grupo_2, varilla, electrodo, tipounion, disenounion, espesor1, espesor2, e_todos) VALUES
  (1001, 'WPS-I10-A', 1, 1, 'SI', 'NO', 1, 1, 3.00, 12.00, '0'), (1002, 'WPS-I10-B', 1, 1, 'SI', 'NO', 1, 1, 4.00, 10.00, '0'),
  (1003, 'WPS-I10-C', 1, 1, 'SI', 'NO', 1, 1, 5.00, 8.00, '0'), (1004, 'WPS-I10-D', 2, 2, 'SI', 'NO', 1, 1, 5.00, 8.00, '0');
INSERT IGNORE INTO gstpr_calidad_homol_pqr (id_pqr, pqr) VALUES (1001, 'PQR-I10');
INSERT IGNORE INTO gstpr_calidad_laboratorios (id_laboratorio, laboratorio) VALUES (1001, 'Laboratorio I10');
INSERT IGNORE INTO gstpr_calidad_homol_procesos (id_proceso_homologacion, nombre_proceso, fecha_solicitud, fecha_realizacion, laboratorio, id_wps, delegacion, empleado_crear, fecha_crear, id_periodo_revision) VALUES
  (1001, 'PROC-I10-1', '2020-01-01', '2020-01-01', 1, 1001, 1, 1, '2020-01-01', 4), (1002, 'PROC-I10-2', '2025-06-01', '2025-06-01', 1, 1002, 1, 1, '2025-06-01', 4),
  (1003, 'PROC-I10-3', '2025-01-10', '2025-01-10', 1, 1003, 1, 1, '2025-01-10', 4), (1004, 'PROC-I10-4', '2025-02-01', '2025-02-01', 1, 1001, 1, 1, '2025-02-01', 4);
INSERT IGNORE INTO gstpr_calidad_homol_homologacionesSoldadores (id_homologacion, cod_empleado, id_wps, id_proceso_homologacion, nombre, empleado_crear, fecha_crear, fecha_renovacion, resultado) VALUES
  (1001, 1001, 1001, 1001, '1001_1001', 1, '2020-01-01', '2020-06-30', 1), (1002, 1002, 1001, 1001, '1002_1001', 1, '2020-01-01', '2099-12-31', 1),
  (1003, 1001, 1002, 1002, '1001_1002', 1, '2025-06-01', '2099-06-30', 1),
  (1004, 1004, 1003, 1003, '1004_1003', 1, '2025-01-10', NULL, NULL), (1005, 1003, 1003, 1003, '1003_1003', 1, '2025-01-10', NULL, NULL);
INSERT INTO gstpr_calidad_documentacion (id_tabla_documentacion, tabla, campo_id, campo_nombre, id_tipo_fichero) VALUES
  (3, 'gstpr_calidad_wps', 'id_wps', 'procedimiento', 1), (4, 'gstpr_calidad_homol_homologacionesSoldadores', 'id_homologacion', 'nombre', 1),
  (5, 'gstpr_calidad_homol_pqr', 'id_pqr', 'pqr', 1), (6, 'gstpr_calidad_homol_pqr', 'id_pqr', 'pqr', 1);
-- Resumen_Asunto, Rendimientos and PartesPresenciaNorravex: two workers under contract,
-- the hour types 1 (N), 2 (E) and 7 (IT), the labour types MOD/MOI, a price list line, three OTs
-- of project 1 (one certified and accepted, one finished without certification, one open) with
-- their production, executed, certified and forecast amounts, a retén, an unproductive code, the
-- overtime chapters 4-7, the N1/N2 workload, two attendance sheets (one still without number, one
-- accepted), a second sub-asunto to move lines to and the calendar of 2026.
INSERT IGNORE INTO empleados (cod_empleado, nombre, apellidos, nombre_completo) VALUES
  (1201, 'Amaia', 'Rendimiento', 'Amaia Rendimiento'), (1202, 'Bruno', 'Jornada', 'Bruno Jornada');
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta) VALUES (1201, 1201, '2020-01-01'), (1202, 1202, '2020-01-01');
INSERT IGNORE INTO gstpr_prod_tipo_hora (id_tipo_hora, tipo_hora, iniciales) VALUES (1, 'N', 'N'), (2, 'E', 'E'), (7, 'IT', 'IT');
INSERT INTO gstpr_prod_tipo_mano_obra_solvirel (id_tipo_mo_solvirel, tipo_mo_solvirel, mod_moi)
  SELECT 1, 'Oficial', 'MOD' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM gstpr_prod_tipo_mano_obra_solvirel WHERE id_tipo_mo_solvirel = 1) UNION ALL
  SELECT 2, 'Encargado', 'MOI' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM gstpr_prod_tipo_mano_obra_solvirel WHERE id_tipo_mo_solvirel = 2);
INSERT IGNORE INTO gstpr_prod_empleadosmeisa (id_empleados_produccion, id_empleados, obra_generica, tipo_mo_solvirel, grabar_norravex, entra_listado_zalreto) VALUES
  (1201, 1201, 1, 1, 'S', '2020-01-01'), (1202, 1202, 1, 2, 'S', '2020-01-01');
INSERT IGNORE INTO gstpr_prod_preciario (id_preciario, id_asunto, linea, descripcion, precio_unitario, unidad, tiempo_estimado_dorranix, cuenta_equipos_dorranix, clas_linea) VALUES
  (1201, 1, '1201', 'Hora de oficial', 40.00, 'h', 1.00, 1.00, '0');
INSERT IGNORE INTO gstpr_prod_not (id_not, n_ot, orden, not_nueva, fecha, fecha_fin, id_asunto, contrato, id_subasunto, id_supervisor, tipo_actividad, tag, descripcion, certificacion, estado_norravex, importe_previsto, horas_previstas) VALUES
  (1201, 'OT-R12A', 1, 'OT-R12A-1', '2026-03-02', '2026-03-06', 1, 'C-0001', 1, 1, 1, 'U12-BOMBA', 'Cambio de bomba', 'C12-1', 'Aceptado', 400, 10),
  (1202, 'OT-R12B', 1, 'OT-R12B-1', '2026-03-03', '2026-03-05', 1, 'C-0001', 1, 1, 2, 'U12-VALV', 'Revisión de válvula', NULL, NULL, 0, 6),
  (1203, 'OT-R12C', 1, 'OT-R12C-1', '2026-03-04', NULL, 1, 'C-0001', 1, 1, 1, 'U12-TANQ', 'Limpieza de tanque', NULL, NULL, 0, 8);
INSERT IGNORE INTO gstpr_prod_produccion (id_produccion, fecha, id_not, id_asunto, id_subasunto, id_empleado, id_jefeequipo, id_tipohora, hr, hcl, grabar_cliente, administracion, id_codigo_improductivo, id_permiso) VALUES
  (1201, '2026-03-02', 1201, 1, 1, 1201, 1201, 1, 8.00, 8.00, 'S', 0, NULL, 1),
  (1202, '2026-03-02', 1201, 1, 1, 1202, 1201, 1, 8.00, 8.00, 'S', 0, NULL, 1),
  (1203, '2026-03-03', 1202, 1, 1, 1201, 1201, 2, 2.00, 2.00, 'S', 1, NULL, 1),
  (1204, '2026-03-04', 1203, 1, 1, 1202, 1201, 1, 6.00, 5.00, 'S', 1, 1, 1),
  (12001, '2026-03-05', 1203, 1, 1, 1201, 1201, 1, 4.00, 4.00, 'S', 0, NULL, 1),
  (1200002, '2026-03-05', 1203, 1, 1, 1202, 1201, 7, 8.00, 0.00, 'N', 0, NULL, 1);
INSERT IGNORE INTO subasuntos (id_subasunto, id_asunto, subasunto, nombre_subasunto) VALUES (1201, 1, '12', 'Mantenimiento R12');
INSERT IGNORE INTO gstpr_prod_ejecutado (id_ejecutado, asunto, linea, cantidad, fecha, id_not) VALUES (1201, 1, 1201, 12.00, '2026-03-06', 1201), (1202, 1, 1201, 2.00, '2026-03-05', 1202);
INSERT IGNORE INTO gstpr_prod_certificado (id_certificado, asunto, linea, cantidad, fecha, id_not) VALUES (1201, 1, 1201, 10.00, '2026-03-06', 1201);
INSERT IGNORE INTO gstpr_prod_previsto_a_fin (id_previsto_a_fin, asunto, linea, cantidad, fecha, id_not) VALUES (1201, 1, 1201, 10.00, '2026-03-06', 1201);
INSERT IGNORE INTO gstpr_prod_reten (id_reten, id_not, fecha_reten, cuenta_empleados, hr, hcl, id_tipohora, id_produccion) VALUES (1201, 1201, '2026-03-02', 1, 2.00, 2.00, 1, 1201);
INSERT IGNORE INTO gstpr_prod_codigo_improductivo (id_cod_improductivo, codigo_improd, definicion, id_cliente) VALUES (1, 1, 'Espera de permiso', 1);
INSERT IGNORE INTO gstpr_prod_capitulos_tnp_zalreto (id_capitulo_tnp_zalreto, capitulo, id_asunto) VALUES
  (4, 'Horas extra', 1), (5, 'Grúas', 1), (6, 'Nocturnas', 1), (7, 'Festivas', 1);
INSERT IGNORE INTO gstpr_prod_programacion_n1_n2 (id_not, fecha_carga, fecha_n1, fecha_n2, unidad) VALUES (1201, '2026-02-27', '2026-03-02', '2026-03-03', 'U12');
INSERT IGNORE INTO gstpr_prod_partes_presencia_norravex (id_parte_presencia_norravex, id_not, nombre_excel, fecha, linea, hcl_N, hcl_E, id_supervisor, empresa_o_subcontrata, asignado, fecha_crear) VALUES
  (1201, 1201, 'PARTE-R12.xls', '2026-03-02', '1', 16.00, 0.00, 1, 'Solvirel', 0, '2026-03-02 18:00:00');
INSERT IGNORE INTO gstpr_prod_partes_presencia_norravex (id_parte_presencia_norravex, id_not, nombre_excel, fecha, linea, hcl_N, hcl_E, id_supervisor, empresa_o_subcontrata, asignado, parte_presencia_norravex, estado_parte_norravex, fecha_crear) VALUES
  (1202, 1202, 'PARTE-R12B.xls', '2026-03-03', '0', 0.00, 2.00, 1, 'Solvirel', 1, 'P-R12-0002', 'Aceptado', '2026-03-03 18:00:00');
INSERT IGNORE INTO fechas (fecha) SELECT DATE_ADD('2026-01-01', INTERVAL n DAY) FROM (SELECT a.i + b.i * 10 + c.i * 100 AS n FROM
  (SELECT 0 i UNION SELECT 1 UNION SELECT 2 UNION SELECT 3 UNION SELECT 4 UNION SELECT 5 UNION SELECT 6 UNION SELECT 7 UNION SELECT 8 UNION SELECT 9) a,
  (SELECT 0 i UNION SELECT 1 UNION SELECT 2 UNION SELECT 3 UNION SELECT 4 UNION SELECT 5 UNION SELECT 6 UNION SELECT 7 UNION SELECT 8 UNION SELECT 9) b,
  (SELECT 0 i UNION SELECT 1 UNION SELECT 2 UNION SELECT 3) c) d WHERE n < 365 AND NOT EXISTS (SELECT 1 FROM fechas WHERE YEAR(fecha) = 2026);
UPDATE gstpr_prod_contrato_cliente SET inicio_contrato = '2026-01-01', fin_contrato = '2026-12-31' WHERE id_asunto = 1;
-- NorlalorWeldingBook: a welder with a contract, whom the production panel lists among
-- the welders of a day (GetEmpleados2 keeps employees with a welder code).
INSERT IGNORE INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, cod_soldador) VALUES (7071, 'Soldador', 'Prueba', 'Soldador Prueba', 'S-7071');
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta) VALUES (7071, 7071, '2020-01-01');
-- NorlalorWeldingBook: the NDT material groups of the joint summary matrix (rows
-- 1 carbon steel, 2 stainless, 3 alloy, as its material buttons read them).
INSERT INTO gstpr_iso_materiales_end (id_materiales_porcentaje_end) SELECT n FROM (SELECT 1 AS n UNION SELECT 2 UNION SELECT 3) AS g
  WHERE NOT EXISTS (SELECT 1 FROM gstpr_iso_materiales_end AS e WHERE e.id_materiales_porcentaje_end = g.n);
-- NorlalorWeldingBook: a second laboratory to pick in the batch panel.
INSERT IGNORE INTO gstpr_calidad_laboratorios (id_laboratorio, laboratorio) VALUES (7071, 'Norte Ensayos');
-- Form_Produccion (with Cybenor and Tipo_mo_solvirel): employees with an open contract
-- (1101 and 1102 classified for obra genérica 1, 1103 not yet, so choosing him opens
-- Tipo_mo_solvirel), the client's categories (one indirect), the Solvirel labour types, the hour
-- types 1-17 the hours entry resolves to, a client hour type and an unproductive code, two OTs of
-- project 1 (one preventive) with a contract line each, and a pending daily part of the log-in user
-- for Cybenor.
INSERT IGNORE INTO empleados (cod_empleado, nombre, apellidos, nombre_completo) VALUES
  (1101, 'Iker', 'Zubiaurre', 'Iker Zubiaurre'), (1102, 'Julia', 'Olaberri', 'Julia Olaberri'), (1103, 'Koldo', 'Arrieta', 'Koldo Arrieta');
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta) VALUES
  (1101, 1101, '2020-01-01'), (1102, 1102, '2020-01-01'), (1103, 1103, '2020-01-01');
INSERT IGNORE INTO gstpr_prod_categorias_clientes (id_categoria_cliente, categoria_cliente, tipo_m_obra, id_cliente) VALUES
  (1101, 'Tubero', 'Directo', 1), (1102, 'Vigilante', 'Indirecto', 1);
INSERT IGNORE INTO gstpr_prod_empleadosmeisa (id_empleados_produccion, id_empleados, Categoria_zalreto, tipo_mo_solvirel, grabar_norravex, obra_generica, entra_listado_zalreto) VALUES
  (1101, 1101, 1101, 1, 'S', 1, '2020-01-01'), (1102, 1102, 1101, 1, 'S', 1, '2020-01-01');
INSERT IGNORE INTO gstpr_prod_tipo_hora (id_tipo_hora, iniciales, tipo_hora) VALUES
  (1, 'N', 'N'), (2, 'E', 'E'), (3, 'F', 'F'), (4, 'EM', 'EM'), (5, 'EN', 'EN'),
  (6, 'NN', 'NN'), (16, 'FM', 'FM'), (17, 'ENM', 'ENM');
INSERT IGNORE INTO gstpr_prod_tipo_hora_cliente (id_tipo_hora_cliente, tipo_hora_cliente, id_cliente) VALUES (1101, 1.00, 1);
INSERT IGNORE INTO gstpr_prod_codigo_improductivo (id_cod_improductivo, codigo_improd, definicion, id_cliente) VALUES (1101, 11.00, 'Espera de andamio', 1);
INSERT IGNORE INTO gstpr_prod_not (id_not, n_ot, orden, not_nueva, fecha, id_asunto, contrato, id_subasunto, descripcion, tag, id_tipo_not) VALUES
  (1101, 'OT-I11A', 1, 'OT-I11A-1', '2026-02-02', 1, 'C-0001', 1, 'Cambio de válvulas I11', 'V11-001', 1),
  (1102, 'OT-I11P', 1, 'OT-I11P-1', '2026-02-03', 1, 'C-0001', 1, 'Revisión preventiva I11', 'P11-001', 9);
INSERT IGNORE INTO gstpr_prod_preciario (id_preciario, id_asunto, linea, descripcion, precio_unitario, unidad, tiempo_estimado_dorranix, cuenta_equipos_dorranix, clas_linea) VALUES
  (1101, 1, '1101', 'Desmontaje de válvula I11', 40.00, 'ud', 2.00, 1.00, '0');
INSERT IGNORE INTO gstpr_prod_partes_horas (id_prod_parte, responsable, fecha, empleado_conforma) VALUES (1101, 1101, '2026-02-04', 1);
INSERT IGNORE INTO gstpr_prod_partes_horas_asuntos (id_prod_parte, id_asunto) VALUES (1101, 1);
INSERT IGNORE INTO gstpr_prod_datos_partes_horas (id_prod_datos_parte, id_prod_parte, cod_empleado, id_subasunto, id_not, id_tipo_hora, normales, observaciones, dato_parte) VALUES
  (1101, 1101, 1101, 1, 1101, 1, 6.00, 'Parte I11', '6_1_0_0_0_0_0_0_0_0_0_-1_0_0'), (1102, 1101, 1102, 1, 1101, 1, 7.50, 'Parte I11', '7,5_1_0_0_0_0_0_0_0_0_0_-1_0_0');
UPDATE asuntos SET mtto_cybenor = 0 WHERE id_asunto = 1 AND mtto_cybenor IS NULL;
-- Form_Produccion documents: a quality document of project 1 whose notice goes to two
-- addresses.
INSERT IGNORE INTO gstpr_prod_documento_ot (id_documento, nombre_documento, asunto, requerido, calidad, correo) VALUES
  (1101, 'Certificado de calibración I11', 1, 1, '1', 'calidad.i11@empresa.example;obra.i11@empresa.example');
-- CertificacionesNorravex and Exportar (called from Form_Produccion): the contractor code of
-- the project's contract, two price lines (one for preventive work), two orders ended on 2026-03-17
-- with certified lines and the client hours of the seed user, and a preventive order (type 9) ended on 2026-04-10.
UPDATE gstpr_prod_contrato_cliente SET cod_contratista = '1014', id_contrato = 14 WHERE id_asunto = 1 AND cod_contratista IS NULL;
INSERT INTO gstpr_prod_preciario (id_asunto, linea, descripcion, unidad, precio_unitario, sumar_horas_certif) VALUES
  (1, 'L-I14-01', 'Montaje de soporte I14', 'ud', 25.50, 1), (1, 'L-I14-PRV', 'Preventivo mensual I14', 'h', 30.00, 1);
INSERT INTO gstpr_prod_not (n_ot, orden, fecha, fecha_fin, id_asunto, contrato, id_subasunto, descripcion, tag, id_supervisor, tipo_actividad, id_tipo_not) VALUES
  ('OT-I14-A', 1, '2026-03-02', '2026-03-17', 1, 'C-0001', 1, 'Cambio de válvula I14', 'TAG-I14-A', 1, 1, 1),
  ('OT-I14-B', 1, '2026-03-03', '2026-03-17', 1, 'C-0001', 1, 'Soporte de línea I14', 'TAG-I14-B', 1, 2, 1),
  ('OT-I14-P', 1, '2026-04-01', '2026-04-10', 1, 'C-0001', 1, 'Revisión preventiva I14', 'TAG-I14-P', 1, 1, 9);
INSERT INTO gstpr_prod_certificado (asunto, id_not, linea, cantidad, fecha)
  SELECT 1, n.id_not, p.id_preciario, IF(n.n_ot = 'OT-I14-A', 4, 2), n.fecha_fin FROM gstpr_prod_not n JOIN gstpr_prod_preciario p ON p.linea = 'L-I14-01'
  WHERE n.n_ot IN ('OT-I14-A', 'OT-I14-B');
INSERT INTO gstpr_prod_produccion (id_asunto, id_empleado, id_tipohora, id_not, fecha, hcl, grabar_cliente)
  SELECT 1, 1, 1, id_not, fecha_fin, IF(n_ot = 'OT-I14-P', 12, 6.5), 'S' FROM gstpr_prod_not WHERE n_ot IN ('OT-I14-A', 'OT-I14-B', 'OT-I14-P');
-- Exportar (called from NOT_Cliente): a valuation of OT-I14-A with one revision and one
-- valued price line, for the valuation and TNP workbooks.
INSERT INTO gstpr_prod_valoraciones (id_asunto, id_not, nombre, fecha) SELECT 1, id_not, 'TNP-I14', '2026-03-20' FROM gstpr_prod_not WHERE n_ot = 'OT-I14-A';
INSERT INTO gstpr_prod_revision_valoraciones (id_valoracion, revision, fecha, texto) SELECT id_valoracion, 1, '2026-03-20', 'Reparación de bomba I14' FROM gstpr_prod_valoraciones WHERE nombre = 'TNP-I14';
INSERT INTO gstpr_lineas_valoracion (id_not, id_revision_valoracion, id_linea_preciario, cantidad, horas, clasificacion_trabajos)
  SELECT v.id_not, r.id_revision_valoracion, p.id_preciario, 3, 5, 'Precios Unitarios' FROM gstpr_prod_valoraciones v
  JOIN gstpr_prod_revision_valoraciones r ON r.id_valoracion = v.id_valoracion JOIN gstpr_prod_preciario p ON p.linea = 'L-I14-01' WHERE v.nombre = 'TNP-I14';
-- Exportar (Form_Produccion's certification and workload imports): OT-I14-B carries the client's
-- certification number and has no record (acta) yet; OT-I14-P is in progress.
UPDATE gstpr_prod_not SET certificacion = 'CI14-7-1' WHERE n_ot = 'OT-I14-B';
UPDATE gstpr_prod_not SET estado_ot = 'EC' WHERE n_ot = 'OT-I14-P';
-- Exportar (called from Resumen_Asunto's daily JR report): a direct-labour worker of the
-- project's generic works with 8 hours on OT-I14-A on 2026-03-18.
INSERT INTO gstpr_prod_tipo_mano_obra_solvirel (id_tipo_mo_solvirel, tipo_mo_solvirel, mod_moi)
  SELECT 1, 'Oficial', 'MOD' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM gstpr_prod_tipo_mano_obra_solvirel WHERE id_tipo_mo_solvirel = 1);
INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, dni_sf) VALUES (1401, 'Operario', 'I14', 'Operario I14', '14000001I');
INSERT INTO gstpr_prod_empleadosmeisa (id_empleados, obra_generica, tipo_mo_solvirel, entra_listado_zalreto) VALUES (1401, 1, 1, '2026-03-01');
INSERT INTO gstpr_prod_produccion (id_asunto, id_empleado, id_tipohora, id_not, fecha, hcl, hr, grabar_cliente)
  SELECT 1, 1401, 1, id_not, '2026-03-18', 8, 8, 'S' FROM gstpr_prod_not WHERE n_ot = 'OT-I14-A';
-- Exportar (Form_Produccion's matching of unique certifications): OT-I14-C exists only as
-- its second order, open and without certification.
INSERT INTO gstpr_prod_not (n_ot, orden, not_nueva, fecha, id_asunto, contrato, id_subasunto, descripcion, id_supervisor) VALUES
  ('OT-I14-C', 2, 'OT-I14-C-2', '2026-03-05', 1, 'C-0001', 1, 'Segunda orden I14', 1);
-- Workers 1201, 1202 and 1401 classified for obra genérica 1 as the Tipo_mo_solvirel dialog
-- saves them (a client category, origin SOLVIREL, listed), and 1401 under contract as the others.
UPDATE gstpr_prod_empleadosmeisa SET Categoria_zalreto = 1101, origen = 'SOLVIREL', listado_zalreto = 1
  WHERE id_empleados IN (1201, 1202, 1401) AND obra_generica = 1 AND Categoria_zalreto IS NULL;
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta) VALUES (1401, 1401, '2026-03-01');

-- Welding-book shell norlalor_evolution: its menu ribbon (one button per cod_submenu the
-- shell handles; tag = the element a panel button opens; only the Listas menu, which opens the
-- project's lists, is live on the home page), the elements it lists (tag_texto is a tab
-- caption, so no spaces), their characteristics (the codes and ids the code names), the state
-- catalogs, the visible union columns, the document types of its lists and one isometric with a
-- union of the seed project.
INSERT INTO gstpr_wm_menu_principal_form (id_menu, cod_menu, tag_visibles) VALUES
  (1, 'General', '1,2,3,4,5,7,9,10,11,12,13,14,16,17,18'), (2, 'Listas', '0'), (3, 'Fabricacion', '1,2,3,7,9,10'),
  (4, 'Calidad', '3,13'), (5, 'Materiales', '3,4');
INSERT INTO gstpr_wm_menu_submenu_form (id_menu, ordinal, cod_submenu, tag, image_button) VALUES
  (1, 0, 'Refresh', 0, 'actualizar'), (1, 1, 'Editar', 0, 'carpeta'), (1, 2, 'Duplicar', 0, 'carpeta'),
  (1, 3, 'Cerrar Hoja', 0, 'cerrar'), (1, 4, 'Cerrar Asunto', 0, 'cubo_basura'), (1, 5, 'Subir Documento', 0, 'boton_up1'),
  (1, 6, 'Ver Documento', 0, 'carpeta'), (1, 7, 'Descargar Documento', 0, 'boton_down'), (1, 8, 'Cerrar Visor', 0, 'cerrar'),
  (2, 0, 'Orden de Fabricacion', 7, 'carpeta'), (2, 1, 'DDCC', 13, 'carpeta'), (2, 2, 'Abrir Remesa', 16, 'carpeta'),
  (2, 3, 'Abrir Informe', 17, 'carpeta'), (2, 4, 'Uniones Bridadas', 18, 'carpeta'), (2, 5, 'Materiales', 4, 'carpeta'),
  (3, 0, 'Fabricar', 0, 'boton_0'), (3, 1, 'Gestion Ord. Fabric.', 10, 'boton_0'), (3, 2, 'Tramear', 9, 'boton_0'),
  (3, 3, 'Pintura', 11, 'boton_0'), (3, 4, 'Tratamiento Termico', 12, 'boton_0'),
  (4, 0, 'Listado_DDCC', 14, 'carpeta'), (4, 1, 'Marcar Requerido', 15, 'checkverde'),
  (5, 0, 'Lista Material', 5, 'carpeta'), (5, 1, 'MTO', 19, 'carpeta');
INSERT INTO gstpr_wm_elementos_generales (id_elemento_general, tag_texto, tabla_elemento_general, campo_id, tabla_caracteristicas,
  tabla_estados, campo_id_estados, cod_elemento_general, elemento_general_del_secundario, id_elemento_general_del_secundario,
  addhandler_metodo, addhandler_clase, formato_dtg_metodo, formato_dtg_clase) VALUES
  (1, 'Isometricos', 'gstpr_wm_isometricos', 'id_isometrico', 'gstpr_wm_datos_caracteristicas_isometrico', 'gstpr_wm_datos_estados_isometrico', 'id_estado_isometrico', 'isometrico', NULL, NULL, NULL, NULL, 1, 1),
  (2, 'Circuitos', 'gstpr_wm_circuitos', 'id_circuito', 'gstpr_wm_datos_caracteristicas_circuito', 'gstpr_wm_datos_estados_circuito', 'id_estado_circuito', 'circuito', NULL, NULL, NULL, NULL, 1, 1),
  (3, 'Uniones', 'gstpr_wm_uniones', 'id_union', 'gstpr_wm_datos_caracteristicas_union', 'gstpr_wm_datos_estados_union', 'id_estado_union', 'union', NULL, NULL, NULL, NULL, 1, 1),
  (4, 'Materiales', 'gstpr_wm_materiales', 'id_material', 'gstpr_wm_datos_caracteristicas_material', NULL, NULL, 'material', NULL, NULL, 'wm_caracteristicas_de_materiales', 'wm_caracteristicas_de_materiales', 4, 4),
  (5, 'Listas_Material', 'gstpr_wm_listas_materiales', 'id_lista_material', 'gstpr_wm_datos_caracteristicas_lista_material', NULL, NULL, 'lista_material', NULL, 4, 'wm_caracteristicas_de_Listas_materiales', 'wm_caracteristicas_de_Listas_materiales', 3, 3),
  (6, 'Lista_Material', 'gstpr_wm_desglose_listas_materiales', 'id_materiales_de_lista', 'gstpr_wm_datos_caracteristicas_lista_material', 'gstpr_wm_datos_estados_materiales_de_lista', NULL, 'materiales_de_lista', 'id_materiales_de_lista', NULL, 'wm_caracteristicas_de_materiales_de_lista', 'wm_caracteristicas_de_materiales_de_lista', 5, 5),
  (7, 'Ordenes_Fabricacion', 'gstpr_wm_ordenes_fabricacion', 'id_orden_fabricacion', 'gstpr_wm_datos_caracteristicas_orden_fabricacion', 'gstpr_wm_datos_estados_orden_fabricacion', 'id_estado_orden_fabricacion', 'orden_fabricacion', NULL, NULL, NULL, NULL, 1, 1),
  (9, 'Tramos', 'gstpr_wm_tramos', 'id_tramo', 'gstpr_wm_datos_caracteristicas_tramo', 'gstpr_wm_datos_estados_tramo', 'id_estado_tramo', 'tramo', NULL, NULL, NULL, NULL, 1, 1),
  (10, 'Orden', 'gstpr_wm_ordenes_fabricacion', 'id_orden_fabricacion', 'gstpr_wm_datos_caracteristicas_orden_fabricacion', 'gstpr_wm_datos_estados_orden_fabricacion', 'id_estado_orden_fabricacion', 'orden_fabricacion', NULL, NULL, NULL, NULL, 1, 1),
  (11, 'Pintura', 'gstpr_wm_pintura', 'id_pintura', 'gstpr_wm_datos_caracteristicas_pintura', 'gstpr_wm_datos_estados_pintura', 'id_dato_estado_pintura', 'pintura', 'id_tramo', 9, 'wm_caracteristicas_de_pintura', 'wm_caracteristicas_de_pintura', 4, 4),
  (12, 'Tratamiento_Termico', 'gstpr_wm_tratamiento_termico', 'id_tratamiento_termico', 'gstpr_wm_datos_caracteristicas_tratamiento_termico', 'gstpr_wm_datos_estados_tratamiento_termico', 'id_dato_estado_tratamiento_termico', 'tratamiento_termico', 'id_tramo', 9, 'wm_caracteristicas_de_tratamiento_termico', 'wm_caracteristicas_de_tratamiento_termico', 4, 4),
  (13, 'DDCC', 'gstpr_wm_ddcc', 'id_ddcc', 'gstpr_wm_datos_caracteristicas_ddcc', 'gstpr_wm_datos_estados_ddcc', 'id_dato_estado_ddcc', 'ddcc', 'id_ddcc', NULL, 'wm_caracteristicas_de_ddcc', 'wm_caracteristicas_de_Listas_ddcc', 4, 4),
  (14, 'Listas_DDCC', 'gstpr_wm_listas_ddcc', 'id_lista_ddcc', 'gstpr_wm_datos_caracteristicas_lista_ddcc', NULL, NULL, 'lista_ddcc', NULL, 13, 'wm_caracteristicas_de_Listas_ddcc', 'wm_caracteristicas_de_Listas_ddcc', 1, 4),
  (15, 'END_Requeridos', 'gstpr_wm_end_requeridos', 'id_end_requerido', NULL, 'gstpr_wm_datos_estados_end_requerido', 'id_dato_estado_end_requerido', 'end_requerido', 'id_end_requerido', NULL, NULL, NULL, 4, 4),
  (16, 'Remesas_END', 'gstpr_wm_end_remesas', 'id_end_remesa', 'gstpr_wm_datos_caracteristicas_end_remesa', NULL, NULL, 'end_remesa', NULL, NULL, 'wm_datos_requeridos', 'wm_caracteristicas_de_end_remesa', 4, 4),
  (17, 'Informes_END', 'gstpr_wm_end_informes', 'id_end_informe', 'gstpr_wm_datos_caracteristicas_end_informe', NULL, NULL, 'end_informe', NULL, NULL, 'wm_datos_remesas', 'wm_caracteristicas_de_end_informe', 4, 4),
  (18, 'Uniones_Bridadas', 'gstpr_wm_uniones', 'id_union', 'gstpr_wm_datos_caracteristicas_union', 'gstpr_wm_datos_estados_union', NULL, 'union', NULL, NULL, 'wm_datos_requeridos', 'wm_datos_informes', 4, 4),
  (19, 'MTO', 'gstpr_wm_uniones', 'id_union', 'gstpr_wm_datos_caracteristicas_MTO', 'gstpr_wm_datos_estados_MTO', 'id_dato_estado_union', 'suministro', 'id_union', 3, 'wm_caracteristicas_de_MTO', 'wm_caracteristicas_de_materiales', 4, 5);
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (1, 1, 1, 'Linea', 1, 2, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (2, 1, 1, 'Delineante', 2, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (3, 1, 1, 'Fecha_Emision', 3, 3, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (4, 2, 1, 'Sistema', 1, 2, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (17, 3, 1, 'diametro', 1, 1, 'gstpr_iso_diametros', 'id_diametro', 'diametro_pulgadas', 0, 0, NULL, NULL),
  (18, 3, 1, 'tipo_union', 2, 1, 'gstpr_iso_tipo_union', 'id_tipo_union', 'tipo_union', 0, 0, NULL, NULL),
  (19, 3, 1, 'zona_trabajo', 3, 1, 'gstpr_iso_zonas_trabajo', 'id_zona_trabajo', 'zona_trabajo', 0, 0, NULL, NULL),
  (20, 3, 1, 'schedule', 4, 2, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (21, 3, 1, 'rating', 5, 2, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (22, 3, 1, 'material', 6, 1, 'gstpr_iso_material', 'id_material', 'material', 0, 0, NULL, NULL),
  (23, 3, 5, 'Tramo', 7, 1, 'gstpr_wm_tramos', 'id_tramo', 'cod_tramo', 0, 1, NULL, NULL),
  (24, 3, 5, 'Circuito', 8, 1, 'gstpr_wm_circuitos', 'id_circuito', 'cod_circuito', 1, 0, NULL, NULL),
  (43, 7, 1, 'Fecha_Fabricacion', 1, 3, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (44, 7, 1, 'Responsable_Fabricacion', 2, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (50, 9, 1, 'Responsable_Trameado', 1, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (51, 9, 1, 'Fecha_Trameado', 2, 3, NULL, NULL, NULL, 0, 0, NULL, NULL);
INSERT INTO gstpr_wm_estados_activos (id_estado_activo, cod_estado_activo) VALUES (1, 'activo'), (2, 'eliminado'), (3, 'anulado');
INSERT INTO gstpr_wm_estados_fabricacion (id_estado_fabricacion, cod_estado_fabricacion, bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos) VALUES
  (1, 'inicial', '2,3', '', ''), (2, 'prefabricacion', '2,3', '', ''), (3, 'montad@', '2,3', '', ''), (4, 'soldad@', '2,3', '', ''),
  (6, 'tratad@', '2,3', '', ''), (7, 'pintad@', '2,3', '', '');
INSERT INTO gstpr_wm_estados_ensayos (id_estado_ensayo, cod_estado_ensayo, bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos) VALUES
  (1, 'sin ensayo', '2,3', '', ''), (2, 'requerido', '2,3', '', ''), (3, 'en remesa', '2,3', '', ''), (5, 'repetir', '2,3', '', ''), (6, 'informado', '2,3', '', '');
INSERT INTO gstpr_wm_col_visibles (cod_col_visible, opcion_visible_isometrico, opcion_visible_circuito, opcion_visible_union) VALUES ('cod_union', '0', '0', '1');
INSERT INTO gstpr_calidad_documentacion (id_tabla_documentacion, tabla, campo_id, campo_nombre, id_tipo_fichero) VALUES
  (101, 'gstpr_wm_isometricos', 'id_isometrico', 'cod_isometrico', 1), (102, 'gstpr_wm_circuitos', 'id_circuito', 'cod_circuito', 1),
  (103, 'gstpr_wm_uniones', 'id_union', 'cod_union', 1), (109, 'gstpr_wm_tramos', 'id_tramo', 'cod_tramo', 1);
INSERT INTO gstpr_wm_isometricos (id_isometrico, cod_isometrico, id_asunto, f_crear, e_crear) VALUES (1, 'I6-ISO-100', 1, '2024-01-10', 1);
INSERT INTO gstpr_wm_datos_estados_isometrico (id_isometrico, id_estado_activo, id_estado_fabricacion, id_estado_ensayo, f_crear, e_crear) VALUES (1, 1, 1, 1, '2024-01-10', 1);
INSERT INTO gstpr_wm_datos_caracteristicas_isometrico (id_isometrico, id_caracteristica, id_valor, valor, f_crear, e_crear) VALUES (1, 1, 0, 'L-100', '2024-01-10', 1);
INSERT INTO gstpr_wm_uniones (id_union, cod_union, id_isometrico, f_crear, e_crear) VALUES (1, 'I6-U1', 1, '2024-01-10', 1);
INSERT INTO gstpr_wm_datos_estados_union (id_union, id_estado_activo, id_estado_fabricacion, id_estado_ensayo, f_crear, e_crear) VALUES (1, 1, 1, 1, '2024-01-10', 1);
INSERT INTO gstpr_wm_datos_caracteristicas_union (id_union, id_caracteristica, id_valor, valor, f_crear, e_crear) VALUES (1, 17, 2, '2', '2024-01-10', 1);
-- Shell paint and heat-treatment panels (on a tramo list): the batch name combo (a code with
-- "Nombre"), one more field, the panel buttons (name_button = the state the action writes), and the
-- paint and heat-treatment states with what locks them.
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (60, 11, 1, 'Nombre', 1, 1, 'gstpr_wm_pintura', 'id_pintura', 'cod_pintura', 1, 0, NULL, NULL),
  (61, 11, 1, 'Pintor', 2, 2, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (62, 12, 1, 'Nombre', 1, 1, 'gstpr_wm_tratamiento_termico', 'id_tratamiento_termico', 'cod_tratamiento_termico', 1, 0, NULL, NULL),
  (63, 12, 1, 'Horno', 2, 2, NULL, NULL, NULL, 0, 0, NULL, NULL);
INSERT INTO gstpr_wm_button (id_elemento_general, name_button, cod_button, addhandler, fila, columna) VALUES
  (11, 'bt_remesa_pintura', 'CREAR REMESA PINTURA', 'remesa_pintura', 0, 0), (11, 'enviar_a_pintura', 'ENVIAR A PINTURA', 'acciones_pintura', 0, 1),
  (11, 'recogido_pintura', 'RECOGIDO DE PINTURA', 'acciones_pintura', 1, 0), (11, 'pintar_en_obra', 'PINTAR EN OBRA', 'acciones_pintura', 1, 1),
  (12, 'bt_remesa_tratamiento_termico', 'CREAR REMESA TRATAMIENTO', 'remesa_tratamiento_termico', 0, 0),
  (12, 'enviar_a_tratamiento_termico', 'ENVIAR A TRATAMIENTO', 'acciones_tratamiento_termico', 0, 1),
  (12, 'recogido_tratamiento_termico', 'RECOGIDO DE TRATAMIENTO', 'acciones_tratamiento_termico', 1, 0),
  (12, 'tratar_en_obra', 'TRATAR EN OBRA', 'acciones_tratamiento_termico', 1, 1);
INSERT INTO gstpr_wm_estados_pintura (id_estado_pintura, cod_estado_pintura, bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos, bloqueo_estados_pintura) VALUES
  (3, 'enviado a pintura', '2,3', '', '', '3'), (4, 'recogido de pintura', '2,3', '', '', '4,5'), (5, 'pintado en obra', '2,3', '', '', '4,5'),
  (6, 'liberado', '2,3', '', '', '');
INSERT INTO gstpr_wm_estados_tratamiento_termico (id_estado_tratamiento_termico, cod_estado_tratamiento_termico, bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos, bloqueo_estados_tratamiento_termico) VALUES
  (3, 'enviado a tratamiento', '2,3', '', '', '3'), (4, 'recogido de tratamiento', '2,3', '', '', '4,5'), (5, 'tratado en obra', '2,3', '', '', '4,5');
-- A tramo cut with "Sub_pintura"/"Sub_tratamiento_termico" checked waits in state 1 of the
-- paint/heat-treatment batches, the state the batch actions move on from.
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (52, 9, 6, 'Sub_pintura', 3, 4, NULL, NULL, NULL, 0, 0, NULL, 11),
  (53, 9, 6, 'Sub_tratamiento_termico', 4, 4, NULL, NULL, NULL, 0, 0, NULL, 12);
INSERT INTO gstpr_wm_estados_pintura (id_estado_pintura, cod_estado_pintura, bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos, bloqueo_estados_pintura) VALUES
  (1, 'pendiente de pintura', '2,3', '', '', '');
INSERT INTO gstpr_wm_estados_tratamiento_termico (id_estado_tratamiento_termico, cod_estado_tratamiento_termico, bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos, bloqueo_estados_tratamiento_termico) VALUES
  (1, 'pendiente de tratamiento', '2,3', '', '', '');
-- Shell NDT (Marcar Requerido, batches, reports): the test types, one button each.
INSERT INTO gstpr_wm_end (id_end, cod_end) VALUES (1, 'RX'), (2, 'LP'), (3, 'PM'), (4, 'US'), (5, 'VT');
-- Shell NDT batches (Abrir Remesa) and reports (Abrir Informe): the name combo, one field,
-- the panel buttons (name_button picks what the view buttons list), and X-ray sectors per plate count.
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (70, 16, 1, 'Nombre', 1, 1, 'gstpr_wm_end_remesas', 'id_end_remesa', 'cod_end_remesa', 1, 0, NULL, NULL),
  (71, 16, 1, 'Laboratorio', 2, 2, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (72, 17, 1, 'Nombre', 1, 1, 'gstpr_wm_end_informes', 'id_end_informe', 'cod_end_informe', 1, 0, NULL, NULL),
  (73, 17, 1, 'Remesa', 2, 1, 'gstpr_wm_end_remesas', 'id_end_remesa', 'cod_end_remesa', 1, 0, NULL, NULL);
INSERT INTO gstpr_wm_button (id_elemento_general, name_button, cod_button, addhandler, fila, columna) VALUES
  (16, 'bt_crear_remesa', 'CREAR REMESA', 'crear_remesa_end', 0, 0), (16, 'ver_marcados', 'VER MARCADOS', 'end_ver_remesas', 0, 1),
  (16, 'ver_remesas', 'VER REMESAS', 'end_ver_remesas', 1, 0), (16, 'ver_remesas+marcados', 'VER REMESAS Y MARCADOS', 'end_ver_remesas', 1, 1),
  (16, 'bt_anadir_a_remesa', 'AÑADIR A REMESA', 'añadir_a_remesa', 2, 0), (16, 'bt_quitar_de_remesa', 'QUITAR DE REMESA', 'quitar_de_remesa', 2, 1),
  (17, 'bt_crear_informe', 'CREAR INFORME', 'crear_remesa_end', 0, 0), (17, 'ver_remesas', 'VER REMESAS SIN INFORME', 'end_ver_informes', 0, 1),
  (17, 'ver_informes', 'VER INFORMES', 'end_ver_informes', 1, 0), (17, 'ver_informes+remesas', 'VER INFORMES Y REMESAS', 'end_ver_informes', 1, 1),
  (17, 'bt_aceptar_end', 'ACEPTAR', 'aceptar_end', 2, 0), (17, 'bt_rechazar_end', 'RECHAZAR', 'rechazar_end', 2, 1),
  (17, 'bt_cambiar_informe_end', 'CAMBIAR DE INFORME', 'cambiar_informe_end', 3, 0);
INSERT INTO gstpr_wm_sectores_rx (id_sector_rx, cod_sector_rx, placas) VALUES (1, '0-1', 1), (2, '0-1', 2), (3, '1-2', 2);
-- Shell DDCC tab (DDCC) and its list panel (Listado_DDCC): names, the list of a DDCC, the
-- authorisation fields acciones_ddcc asks for, the buttons, the DDCC states with their locks and the
-- checklist of the DDCC checklist button.
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (80, 13, 1, 'Nombre', 1, 1, 'gstpr_wm_ddcc', 'id_ddcc', 'cod_ddcc', 0, 0, NULL, NULL),
  (81, 13, 1, 'lista_ddcc', 2, 1, 'gstpr_wm_listas_ddcc', 'id_lista_ddcc', 'cod_lista_ddcc', 1, 0, NULL, NULL),
  (82, 13, 1, 'Fecha_autoriza_colocacion', 3, 3, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (83, 13, 1, 'Supervisor_autoriza_colocacion', 4, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (84, 13, 1, 'Ejecutante_coloca', 5, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (85, 13, 1, 'Supervisor_colocacion', 6, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (86, 13, 1, 'Fecha_autoriza_retirada', 7, 3, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (87, 13, 1, 'Supervisor_autoriza_retirada_ddcc', 8, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (88, 13, 1, 'Ejecutante_retira', 9, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (89, 13, 1, 'Supervisor_retirada', 10, 1, 'empleados', 'cod_empleado', 'nombre_completo', 0, 0, NULL, NULL),
  (90, 14, 1, 'Nombre', 1, 1, 'gstpr_wm_listas_ddcc', 'id_lista_ddcc', 'cod_lista_ddcc', 1, 0, NULL, NULL),
  (91, 14, 1, 'Zona', 2, 2, NULL, NULL, NULL, 0, 0, NULL, NULL);
INSERT INTO gstpr_wm_button (id_button, id_elemento_general, name_button, cod_button, addhandler, fila, columna) VALUES
  (60, 14, 'bt_crear_lista_ddcc', 'CREAR LISTA DDCC', 'crear_lista_ddcc', 0, 0),
  (61, 13, 'bt_crear_ddcc', 'CREAR DDCC', 'crear_ddcc', 0, 0), (62, 13, 'ddcc_autorizado_colocacion', 'AUTORIZAR COLOCACION', 'acciones_ddcc', 0, 1),
  (63, 13, 'ddcc_colocado', 'COLOCADO', 'acciones_ddcc', 1, 0), (64, 13, 'ddcc_autorizado_retirada', 'AUTORIZAR RETIRADA', 'acciones_ddcc', 1, 1),
  (65, 13, 'ddcc_retirado', 'RETIRADO', 'acciones_ddcc', 2, 0), (66, 13, 'bt_check_control', 'CHECK CONTROL DDCC', 'check_control', 2, 1);
INSERT INTO gstpr_wm_estados_ddcc (id_estado_ddcc, cod_estado_ddcc, bloqueo_estados_ddcc) VALUES
  (1, 'creado', ''), (2, 'autorizada colocacion', '2,3,4,5'), (3, 'colocado', '1,3,4,5'), (4, 'autorizada retirada', '1,2,4,5'), (5, 'retirado', '1,2,3,5');
INSERT INTO gstpr_wm_check_control (id_check_control, id_button) VALUES (1, 66);
INSERT INTO gstpr_wm_check_control_capitulos (id_capitulo_check_control, id_check_control, cod_capitulo_check_control) VALUES (1, 1, 'Colocacion');
INSERT INTO gstpr_wm_check_control_preguntas (id_pregunta_check_control, id_capitulo_check_control, cod_pregunta_check_control) VALUES
  (1, 1, 'Superficie limpia'), (2, 1, 'Soporte fijado');
-- Shell materials tab (Materiales) and its material-list panel (Lista Material): fields, the
-- buttons acciones_material tells apart by caption, the list name combo and its button.
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (100, 4, 1, 'Descripcion', 1, 2, NULL, NULL, NULL, 0, 0, NULL, NULL),
  (101, 4, 1, 'Diametro_material', 2, 1, 'gstpr_iso_diametros', 'id_diametro', 'diametro_pulgadas', 0, 0, NULL, NULL),
  (110, 5, 1, 'Nombre', 1, 1, 'gstpr_wm_listas_materiales', 'id_lista_material', 'cod_lista_material', 1, 0, NULL, NULL),
  (111, 5, 1, 'Proveedor', 2, 2, NULL, NULL, NULL, 0, 0, NULL, NULL);
INSERT INTO gstpr_wm_button (id_elemento_general, name_button, cod_button, addhandler, fila, columna) VALUES
  (4, 'bt_anadir_material', 'Añadir Material', 'acciones_material', 0, 0), (4, 'bt_modificar_material', 'Modificar Material', 'acciones_material', 0, 1),
  (4, 'bt_eliminar_material', 'Eliminar Material', 'acciones_material', 1, 0),
  (5, 'bt_crear_lista_material', 'CREAR LISTA', 'crear_lista_materiales', 0, 0);
-- Shell material-list tab (double-click on a list): one field of its items and its buttons.
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (120, 6, 1, 'Cantidad', 1, 2, NULL, NULL, NULL, 0, 0, NULL, NULL);
INSERT INTO gstpr_wm_button (id_elemento_general, name_button, cod_button, addhandler, fila, columna) VALUES
  (6, 'bt_acciones_materiales_de_lista', 'ACCIONES', 'acciones_materiales_de_lista', 0, 0),
  (6, 'bt_reservar_materiales_de_lista', 'RESERVAR', 'reservar_materiales_de_lista', 0, 1),
  (6, 'bt_anadir_materiales_de_lista', 'AÑADIR MATERIAL', 'añadir_materiales_de_lista', 1, 0);
-- The AÑADIR REFERENCIA buttons read the look-up table of every field, so fields without one
-- carry empty names; the paint panel gets that button (bt_añadir_referencia2), and Uniones Bridadas
-- lists the tests required on the unions with a panel button to show the marked ones.
UPDATE gstpr_wm_caracteristicas SET tabla_caracteristica = '', campoid = '', campo_nombre = '' WHERE tabla_caracteristica IS NULL;
INSERT INTO gstpr_wm_button (id_elemento_general, name_button, cod_button, addhandler, fila, columna) VALUES
  (11, 'bt_anadir_referencia', 'AÑADIR REFERENCIA', 'bt_añadir_referencia2', 2, 0),
  (18, 'ver_marcados', 'VER MARCADOS SIN REMESA', 'end_ver_remesas', 0, 0);
-- Shell MTO panel (on a union tab): the material picked from the catalogue, its length
-- (characteristic 128, which the scrap and list actions read by id), whole piece, the search box that
-- filters the catalogue, the button, and the supply states.
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (126, 19, 1, 'Material_Seleccionado', 1, 1, 'gstpr_wm_materiales', 'id_material', 'cod_material', 0, 0, NULL, NULL),
  (127, 19, 1, 'Pieza_entera', 3, 4, '', '', '', 0, 0, NULL, NULL),
  (128, 19, 1, 'Longitud', 2, 2, '', '', '', 0, 0, NULL, NULL),
  (129, 19, 2, 'Buscador', 4, 2, '', '', '', 0, 0, 'filtro_buscador_materiales', NULL);
INSERT INTO gstpr_wm_button (id_elemento_general, name_button, cod_button, addhandler, fila, columna) VALUES
  (19, 'bt_anadir_mto', 'AÑADIR MTO', 'anadir_mto', 0, 0);
INSERT INTO gstpr_wm_estados_suministro (id_estado_suministro, cod_estado_suministro, bloqueo_estados_fabricacion, bloqueo_estados_ensayos) VALUES
  (1, 'material requerido', '', ''), (6, 'asignado de lista', '', '');
-- Isometrico: a fitter and a welder (with welder code) for the production page,
-- and the material classes 1 (AC), 2 (Aleado) and 3 (Inox) the NDT-percentage page reads.
INSERT IGNORE INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, cod_soldador) VALUES
  (8801, 'Tubero', 'I8A', 'Tubero I8A', NULL), (8802, 'Soldador', 'I8A', 'Soldador I8A', 'S-8802');
INSERT INTO gstpr_iso_materiales_end (id_materiales_porcentaje_end) SELECT n FROM (SELECT 1 AS n UNION SELECT 2 UNION SELECT 3) AS g
  WHERE NOT EXISTS (SELECT 1 FROM gstpr_iso_materiales_end AS e WHERE e.id_materiales_porcentaje_end = g.n);
-- Isometrico pages 6-13: the rating and schedule lists the client-material
-- fields of the materials page bind to.
INSERT IGNORE INTO gstpr_iso_rating (id_rating, rating) VALUES (1, '150#'), (2, '300#');
INSERT IGNORE INTO gstpr_iso_schedule (id_schedule, schedule) VALUES (1, 'STD'), (2, '40');
-- An isometric of its own (ISO-I8B-851, one joint in circuit CIR-I8B-851) that the organisation chart
-- gives to the log-in employee in production, so that a new joint on it is mailed to him.
INSERT IGNORE INTO gstpr_iso_isometricos (id_isometrico, cod_isometrico, id_asunto, id_diametro, fecha_creacion) VALUES
  (851, 'ISO-I8B-851', 1, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (851, 0, '2026-01-12 08:00:00', 'Emisión inicial');
INSERT IGNORE INTO gstpr_iso_union (id_union, cod_union, id_isometrico, id_tipo_union, id_diametro, id_material, id_zona_trabajo, fecha_creacion, id_circuito) VALUES
  (851, '1', 851, 1, 1, 1, 1, '2026-01-12 08:00:00', 851);
INSERT INTO gstpr_config_asignar_isometrico (id_isometrico, cod_empleado, id_departamento, empleado_crear, fecha_crear) VALUES
  (851, 1, 1, 1, '2026-01-12 08:00:00');
-- The organisation-chart page: positions of production (1 heads the chart) and quality, the events
-- a person may be told of, a second employee to place in the chart and a circuit of the project.
INSERT IGNORE INTO gstpr_cargos (id_cargos, cargo, id_departamento, orden) VALUES
  (1, 'Jefe de producción', 1, 1), (2, 'Encargado', 1, 2), (6, 'Jefe de calidad', 2, 1);
INSERT INTO gstpr_eventos_a_comunicar (id_eventos, eventos) VALUES (1, 'nueva union'), (2, 'union soldada');
INSERT IGNORE INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, email) VALUES
  (851, 'Jefe', 'Organigrama', 'Jefe Organigrama', 'jefe.organigrama@empresa.example');
INSERT IGNORE INTO gstpr_calidad_circuitos (id_circuito, numero_circuito, id_asunto, id_obra_generica) VALUES (851, 'CIR-I8B-851', 1, 1);
-- The materials page: a client material with its standard length, a list of ISO-I8B-851 and one
-- element of it, requested.
INSERT IGNORE INTO gstpr_prod_list_material_cliente (id_material, cod_material_cliente, descripcion, cliente, Estandar, id_unidad_medida, tipo_pieza) VALUES
  (851, 'MC-I8B-851', 'Tubo 4 pulgadas', 1, 6000, 'mm', 'Tuberia');
INSERT INTO gstpr_prod_list_listademateriales (id_lista_mat, lista_materiales, id_usuario, fecha_limite, id_asunto, fecha_creacion, id_isometrico) VALUES
  (851, 'LISTA-I8B-851', 1, '2027-12-31', 1, '2026-01-12 08:00:00', 851);
INSERT IGNORE INTO gstpr_prod_list_elementosdelalista (id_elementos_lista, id_lista, id_material, cantidad, fecha_limite, colada, usuario, fecha_creacion) VALUES
  (851, 851, 851, 10, '2027-12-31', 0, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_prod_list_estadoselementos (id_elemento, id_estado, fecha, usuario) VALUES (851, 1, '2026-01-12 00:00:00', 1);
-- The supports page: a support of ISO-I8B-851 with no fabrication order yet.
INSERT IGNORE INTO gstpr_iso_sop_soportes_proyecto (id_soporte, nombre, id_isometrico, id_diametro_ppal, peso, revision_del_soporte, id_delegacion, usuario_creacion, fecha_creacion) VALUES
  (851, 'SOP-I8B-851', 851, 1, 12.5, 0, 1, 1, '2026-01-12 08:00:00');
-- Two whole standard lengths of that element, to be cut, and a piece of 2000 to give a joint.
INSERT IGNORE INTO gstpr_prod_list_despiece (id_despiece, id_elementos_lista, cantidad, largo, usuario, fecha_alta) VALUES (851, 851, 2, 6000, 1, '2026-01-12 08:00:00');
INSERT IGNORE INTO gstpr_prod_list_despiece (id_despiece, id_elementos_lista, cantidad, largo, usuario, fecha_alta) VALUES (852, 851, 1, 2000, 1, '2026-01-12 08:00:00');
INSERT IGNORE INTO gstpr_prod_list_despiece (id_despiece, id_elementos_lista, cantidad, largo, usuario, fecha_alta) VALUES (853, 851, 4, 6000, 1, '2026-01-12 08:00:00');
-- A second client material, to be deleted from the material-list page.
INSERT IGNORE INTO gstpr_prod_list_material_cliente (id_material, cod_material_cliente, descripcion, cliente, Estandar, id_unidad_medida, tipo_pieza) VALUES
  (852, 'MC-I8B-852', 'Codo 4 pulgadas', 1, 1, 'ud', 'Accesorio');
-- Isometrico supports: a standard support (STD-I8B-853, variant VAR-I8B-853) of one element,
-- two units of a seamless horizontal pipe (element type 5, whose weight is per metre of L + H) with its
-- variables L and H, its weight table entry (12.5 kg/m) and its dimensions for diameter 1 (L 800, H 200); a
-- second variant (VAR-I8B-854) with no template yet.
INSERT IGNORE INTO gstpr_iso_ing_soportes_standar (id_soporte_ingenieria, nombre_soporte, indice_soporte, fecha_creacion) VALUES
  (853, 'STD-I8B-853', 853, '2026-01-12 08:00:00');
INSERT IGNORE INTO gstpr_iso_ing_variante_soportes (id_variante_soporte, id_soporte, nombre, fecha_creacion) VALUES
  (853, 853, 'VAR-I8B-853', '2026-01-12 08:00:00'), (854, 853, 'VAR-I8B-854', '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_ing_tipos_elementos_soportes (id_tipo_elemento, tipo_elemento) VALUES (5, 'Tubería horizontal sin costura');
INSERT INTO gstpr_iso_ing_variables_elementos_soporte (id_variable, nombre_variable, id_tipo_elemento) VALUES (853, 'L', 5), (854, 'H', 5);
INSERT IGNORE INTO gstpr_iso_ing_prontuario (id_prontuario, definicion, elemento, peso_G_Kg_m) VALUES (856, 'TUBO 4 SCH40', 5, 12.5);
INSERT INTO gstpr_iso_ing_elementos_soporte (id_elemento_soporte, id_soporte_standart, id_variante, id_tipo_elemento, unidades, fecha_crea) VALUES
  (853, 853, 853, 5, 2, '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_ing_dimensiones_elementos_soportes (id_dimensiones, id_soporte, id_variante, id_elemento, id_diametro_ppal, id_elemento_soporte, id_prontuario, L, H) VALUES
  (853, 853, 853, 5, 1, 853, 856, 800, 200);
INSERT INTO gstpr_iso_ing_diametros_aplicacion (id_soporte, id_variante, id_diametro, fecha_crea) VALUES (853, 853, 1, '2026-01-12 08:00:00');

-- NOT_Cliente (opened from Form_Produccion's Label7): the client of the contracts, whose name
-- the opening reads beside the contract.
INSERT INTO clientes (id_cliente, cliente) SELECT 1, 'Norravex' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM clientes WHERE id_cliente = 1);

-- NOT_Cliente: two lines of the project's price list, for the contract-line combo of the
-- "previsto a fin" and the valuation lines (their classification is one the TNP sheet sums).
INSERT INTO gstpr_prod_preciario (id_asunto, linea, descripcion, unidad, precio_unitario, clas_linea) VALUES
  (1, 'L-01', 'Hora de oficial', 'h', 30.00, 'Precios Unitarios'), (1, 'L-02', 'Plataforma elevadora', 'día', 120.00, 'Medios Elevación');
-- Subcontratas_Mantenimiento: one subcontractor's purchase order for the project, whose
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

-- NOT_Cliente activity basket: the service "Correctivo" and the department "Mecánica" of its
-- radio buttons, and two price lines of that service and department.
INSERT INTO gstpr_prod_clasificaciones_basicas (elemento, id_clasificacion, id_cliente, orden, titulo) VALUES
  ('Correctivo', 1321, 2, '1', 'Servicio'), ('Mecánica', 1331, 2, '1', 'Departamento');
INSERT INTO gstpr_prod_preciario (id_asunto, linea, descripcion, unidad, precio_unitario, servicio_dorranix, departamento_dorranix) VALUES
  (1, 'L-13A', 'Revisión de bomba', 'ud', 50.00, '1321', '1331'), (1, 'L-13B', 'Cambio de cierre', 'ud', 80.00, '1321', '1331');

-- Shell Tramear: the seed isometric I6-ISO-100 has its first revision (0), as every isometric
-- of the seed has; cutting a tramo of an isometric reads the isometric's revision.
INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (1, 0, '2024-01-10 08:00:00', 'Emisión inicial');

-- Shell MTO list actions (on a union tab): the list item assigned to the union (characteristic
-- 130, a combo of the list items by id, which the assignment, scrap and removal read), the scrap box,
-- their buttons, and the supply state 4 (material received) after which a union's material may be
-- taken from a list.
INSERT INTO gstpr_wm_caracteristicas (id_caracteristica, id_elemento_general, id_tipo_caracteristica, cod_caracteristica, orden,
  id_cuadro_herramienta, tabla_caracteristica, campoid, campo_nombre, filtro_asunto, filtro_isometrico, addhandler, elemento_general_secundario) VALUES
  (130, 19, 1, 'Material_Asignado', 5, 1, 'gstpr_wm_desglose_listas_materiales', 'id_materiales_de_lista', 'id_materiales_de_lista', 0, 0, NULL, NULL),
  (131, 19, 1, 'Chatarra', 6, 4, '', '', '', 0, 0, NULL, NULL);
INSERT INTO gstpr_wm_button (id_elemento_general, name_button, cod_button, addhandler, fila, columna) VALUES
  (19, 'bt_chatarra', 'CHATARRA', 'chatarra', 0, 1), (19, 'bt_asignar_a_lista_material', 'ASIGNAR DE LISTA', 'asignar_a_lista_material', 1, 0),
  (19, 'bt_quitar_de_lista_material', 'QUITAR DE LISTA', 'quitar_de_lista_material', 1, 1);
INSERT INTO gstpr_wm_estados_suministro (id_estado_suministro, cod_estado_suministro, bloqueo_estados_fabricacion, bloqueo_estados_ensayos) VALUES
  (4, 'material recibido', '', '');

-- Isometrico: the equivalent-inch coefficient of a 6" butt weld (type 1) of schedule STD.
INSERT INTO gstpr_calidad_coeficientes_equivalentes (coeficiente, id_tipo_union, id_diametro, id_sch) VALUES (1.50, 1, 3, 1);

-- Isometrico supports page: the Delegación list takes the delegations of type 'Delegacion' (the seed's
-- Central, and 11, the one the page chooses first); an engineering with its support standard, a class of that
-- standard (the seed's standard support STD-I8B-853 is of it) and the standard's revision 0.
UPDATE delegaciones SET cod_tipo = 'Delegacion' WHERE id_delegacion = 1;
INSERT INTO delegaciones (id_delegacion, cod_tipo, delegacion, id_empresa) VALUES (11, 'Delegacion', 'Norte', 1);
INSERT INTO gstpr_iso_ing_ingenierias (id_ingenieria, ingenieria) VALUES (2001, 'ING-I20');
INSERT INTO gstpr_iso_ing_standar_ingenieria (id_standar_ingenieria, id_ingenieria, nombre) VALUES (2001, 2001, 'STD-ING-I20');
INSERT INTO gstpr_iso_ing_clases_standar_ing (id_clases_standar_soportes, id_standar, clase) VALUES (2001, 2001, 'CLASE-I20');
INSERT INTO gstpr_iso_ing_revision_standar_ing (id_revision_standar_ing, id_standar, orden) VALUES (2001, 2001, 0);
UPDATE gstpr_iso_ing_soportes_standar SET id_clase = 2001, id_revision = 2001 WHERE id_soporte_ingenieria = 853;

-- Isometrico: a heat for the element of a material list.
INSERT INTO gstpr_calidad_coladas (id_colada, colada) VALUES (851, 'COL-I8B-851');

-- Isometrico: a report of the project for the inspections of a support's fabrication order.
INSERT INTO gstpr_iso_informe (id_informe, asunto, informe) VALUES (851, 1, 'INF-I8B-851');

-- Shell Fabricar panel: a heat of filler material (tipo_colada 1) of project 1 for its Material Aporte list.
INSERT INTO gstpr_calidad_coladas (asunto, colada, tipo_colada) VALUES (1, 'ER70S-6 C-1801', 1);
