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
-- Issue 9, OrdenFabricacionIsometrico (with CompararDatosUnion) and ControlMateriales: two fitter-welders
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
-- Issue 10, HomologacionSoldador: welders SW001, SW002 and SW004 on staff and SW003 whose contract has ended,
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
-- Issue 12, Resumen_Asunto, Rendimientos and PartesPresenciaNorravex: two workers under contract,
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
-- NorlalorWeldingBook (issue 7): a welder with a contract, whom the production panel lists among
-- the welders of a day (GetEmpleados2 keeps employees with a welder code).
INSERT IGNORE INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, cod_soldador) VALUES (7071, 'Soldador', 'Prueba', 'Soldador Prueba', 'S-7071');
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta) VALUES (7071, 7071, '2020-01-01');
-- NorlalorWeldingBook (issue 7): the NDT material groups of the joint summary matrix (rows
-- 1 carbon steel, 2 stainless, 3 alloy, as its material buttons read them).
INSERT INTO gstpr_iso_materiales_end (id_materiales_porcentaje_end) SELECT n FROM (SELECT 1 AS n UNION SELECT 2 UNION SELECT 3) AS g
  WHERE NOT EXISTS (SELECT 1 FROM gstpr_iso_materiales_end AS e WHERE e.id_materiales_porcentaje_end = g.n);
-- NorlalorWeldingBook (issue 7): a second laboratory to pick in the batch panel.
INSERT IGNORE INTO gstpr_calidad_laboratorios (id_laboratorio, laboratorio) VALUES (7071, 'Norte Ensayos');
-- Issue 11, Form_Produccion (with Cybenor and Tipo_mo_solvirel): employees with an open contract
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
-- Issue 11, Form_Produccion documents: a quality document of project 1 whose notice goes to two
-- addresses.
INSERT IGNORE INTO gstpr_prod_documento_ot (id_documento, nombre_documento, asunto, requerido, calidad, correo) VALUES
  (1101, 'Certificado de calibración I11', 1, 1, '1', 'calidad.i11@empresa.example;obra.i11@empresa.example');
-- Issue 14, CertificacionesNorravex and Exportar (called from Form_Produccion): the contractor code of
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
-- Issue 14, Exportar (called from NOT_Cliente): a valuation of OT-I14-A with one revision and one
-- valued price line, for the valuation and TNP workbooks.
INSERT INTO gstpr_prod_valoraciones (id_asunto, id_not, nombre, fecha) SELECT 1, id_not, 'TNP-I14', '2026-03-20' FROM gstpr_prod_not WHERE n_ot = 'OT-I14-A';
INSERT INTO gstpr_prod_revision_valoraciones (id_valoracion, revision, fecha, texto) SELECT id_valoracion, 1, '2026-03-20', 'Reparación de bomba I14' FROM gstpr_prod_valoraciones WHERE nombre = 'TNP-I14';
INSERT INTO gstpr_lineas_valoracion (id_not, id_revision_valoracion, id_linea_preciario, cantidad, horas, clasificacion_trabajos)
  SELECT v.id_not, r.id_revision_valoracion, p.id_preciario, 3, 5, 'Precios Unitarios' FROM gstpr_prod_valoraciones v
  JOIN gstpr_prod_revision_valoraciones r ON r.id_valoracion = v.id_valoracion JOIN gstpr_prod_preciario p ON p.linea = 'L-I14-01' WHERE v.nombre = 'TNP-I14';
-- Issue 14, Exportar (Form_Produccion's certification and workload imports): OT-I14-B carries the client's
-- certification number and has no record (acta) yet; OT-I14-P is in progress.
UPDATE gstpr_prod_not SET certificacion = 'CI14-7-1' WHERE n_ot = 'OT-I14-B';
UPDATE gstpr_prod_not SET estado_ot = 'EC' WHERE n_ot = 'OT-I14-P';
-- Issue 14, Exportar (called from Resumen_Asunto's daily JR report): a direct-labour worker of the
-- project's generic works with 8 hours on OT-I14-A on 2026-03-18.
INSERT INTO gstpr_prod_tipo_mano_obra_solvirel (id_tipo_mo_solvirel, tipo_mo_solvirel, mod_moi)
  SELECT 1, 'Oficial', 'MOD' FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM gstpr_prod_tipo_mano_obra_solvirel WHERE id_tipo_mo_solvirel = 1);
INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, dni_sf) VALUES (1401, 'Operario', 'I14', 'Operario I14', '14000001I');
INSERT INTO gstpr_prod_empleadosmeisa (id_empleados, obra_generica, tipo_mo_solvirel, entra_listado_zalreto) VALUES (1401, 1, 1, '2026-03-01');
INSERT INTO gstpr_prod_produccion (id_asunto, id_empleado, id_tipohora, id_not, fecha, hcl, hr, grabar_cliente)
  SELECT 1, 1401, 1, id_not, '2026-03-18', 8, 8, 'S' FROM gstpr_prod_not WHERE n_ot = 'OT-I14-A';
-- Issue 14, Exportar (Form_Produccion's matching of unique certifications): OT-I14-C exists only as
-- its second order, open and without certification.
INSERT INTO gstpr_prod_not (n_ot, orden, not_nueva, fecha, id_asunto, contrato, id_subasunto, descripcion, id_supervisor) VALUES
  ('OT-I14-C', 2, 'OT-I14-C-2', '2026-03-05', 1, 'C-0001', 1, 'Segunda orden I14', 1);
