' Fills a form for comparing a union between two sources with side-by-side text boxes, one column
' taken from the first DataTable and one from the second. After both tables are shown, a lookup
' keyed by the union id read from the first table fills a third group of boxes with isometric,
' diameter, schedule and related data. The form-level fields id_union and id_produccion_iso are
' shared state: they are set here, and the lookup depends on the first loop having run before it.
Imports System.Net.Sockets
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Partial Public Class CompararDatosUnion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The function has no Return statement, so it returns Nothing; callers use it only for its
    ''' effect on the text boxes and the two form-level fields.
    ''' </summary>
    Function actualizar_union_bbdd_datos_seleccionados(ByVal dt As DataTable, ByVal dt1 As DataTable)



        ' Each row overwrites the same boxes, so with several rows only the last one stays on
        ' screen. With zero rows, the boxes and fields keep whatever they held before.
        For Each row_bbdd In dt.Rows


            ' IIf evaluates both branches, but reading a null column only yields DBNull and does
            ' not throw. The Object result is converted to text when it is assigned to Text, so a
            ' null shows as an empty box.
            TextBox2.Text = IIf(IsDBNull(row_bbdd("cod_union")) = True, "", row_bbdd("cod_union"))
            TextBox3.Text = IIf(IsDBNull(row_bbdd("tubero1")) = True, "", row_bbdd("tubero1"))
            TextBox4.Text = IIf(IsDBNull(row_bbdd("tubero2")) = True, "", row_bbdd("tubero2"))
            TextBox5.Text = IIf(IsDBNull(row_bbdd("soldador1")) = True, "", row_bbdd("soldador1"))
            TextBox6.Text = IIf(IsDBNull(row_bbdd("soldador2")) = True, "", row_bbdd("soldador2"))
            TextBox7.Text = IIf(IsDBNull(row_bbdd("material1")) = True, "", row_bbdd("material1"))
            TextBox8.Text = IIf(IsDBNull(row_bbdd("material2")) = True, "", row_bbdd("material2"))
            TextBox9.Text = IIf(IsDBNull(row_bbdd("material_aporte")) = True, "", row_bbdd("material_aporte"))
            ' TextBox10 takes the same material_aporte column as TextBox9, so both boxes always
            ' show the same value.
            TextBox10.Text = IIf(IsDBNull(row_bbdd("material_aporte")) = True, "", row_bbdd("material_aporte"))
            TextBox11.Text = IIf(IsDBNull(row_bbdd("id_wps")) = True, "", row_bbdd("id_wps"))
            TextBox36.Text = IIf(IsDBNull(row_bbdd("orden_fabricacion")) = True, "", row_bbdd("orden_fabricacion"))
            TextBox1.Text = IIf(IsDBNull(row_bbdd("id_union")) = True, "", row_bbdd("id_union"))

            TextBox12.Text = IIf(IsDBNull(row_bbdd("id_tubero1")) = True, "", row_bbdd("id_tubero1"))
            TextBox13.Text = IIf(IsDBNull(row_bbdd("id_tubero2")) = True, "", row_bbdd("id_tubero2"))
            TextBox14.Text = IIf(IsDBNull(row_bbdd("id_material1")) = True, "", row_bbdd("id_material1"))
            TextBox15.Text = IIf(IsDBNull(row_bbdd("id_soldador1")) = True, "", row_bbdd("id_soldador1"))
            TextBox16.Text = IIf(IsDBNull(row_bbdd("id_soldador2")) = True, "", row_bbdd("id_soldador2"))
            TextBox17.Text = IIf(IsDBNull(row_bbdd("id_material2")) = True, "", row_bbdd("id_material2"))
            ' id_union keys the lookup below. If dt is empty, that lookup runs with the id left
            ' from an earlier call.
            id_union = IIf(IsDBNull(row_bbdd("id_union")) = True, "", row_bbdd("id_union"))
            id_produccion_iso = IIf(IsDBNull(row_bbdd("id_produccion_iso")) = True, "", row_bbdd("id_produccion_iso"))

        Next

        ' Only these columns are read from dt1. It needs no cod_union, id_union or
        ' id_produccion_iso columns, and it never changes the form-level fields.
        For Each row In dt1.Rows

            TextBox19.Text = IIf(IsDBNull(row("tubero1")) = True, "", row("tubero1"))
            TextBox20.Text = IIf(IsDBNull(row("tubero2")) = True, "", row("tubero2"))
            TextBox21.Text = IIf(IsDBNull(row("soldador1")) = True, "", row("soldador1"))
            TextBox22.Text = IIf(IsDBNull(row("soldador2")) = True, "", row("soldador2"))
            TextBox23.Text = IIf(IsDBNull(row("material1")) = True, "", row("material1"))
            TextBox24.Text = IIf(IsDBNull(row("material2")) = True, "", row("material2"))
            TextBox32.Text = IIf(IsDBNull(row("material_aporte")) = True, "", row("material_aporte"))
            ' Like the first column, TextBox32 and TextBox33 both receive material_aporte.
            TextBox33.Text = IIf(IsDBNull(row("material_aporte")) = True, "", row("material_aporte"))
            TextBox34.Text = IIf(IsDBNull(row("id_wps")) = True, "", row("id_wps"))
            TextBox47.Text = IIf(IsDBNull(row("orden_fabricacion")) = True, "", row("orden_fabricacion"))

            TextBox26.Text = IIf(IsDBNull(row("id_tubero1")) = True, "", row("id_tubero1"))
            TextBox27.Text = IIf(IsDBNull(row("id_tubero2")) = True, "", row("id_tubero2"))
            TextBox28.Text = IIf(IsDBNull(row("id_material1")) = True, "", row("id_material1"))
            TextBox29.Text = IIf(IsDBNull(row("id_soldador1")) = True, "", row("id_soldador1"))
            TextBox30.Text = IIf(IsDBNull(row("id_soldador2")) = True, "", row("id_soldador2"))
            TextBox31.Text = IIf(IsDBNull(row("id_material2")) = True, "", row("id_material2"))

        Next


        ' The rows from datos_union fill a shared group of boxes rather than one column per
        ' source. As in the other loops, the last row wins.
        Dim Dt_nom_y_diam As DataTable = datos_union(id_union)

        For Each row_bbdd In Dt_nom_y_diam.Rows

            TextBox35.Text = IIf(IsDBNull(row_bbdd("cod_isometrico")) = True, "", row_bbdd("cod_isometrico"))
            TextBox37.Text = IIf(IsDBNull(row_bbdd("diametro_pulgadas")) = True, "", row_bbdd("diametro_pulgadas"))
            TextBox38.Text = IIf(IsDBNull(row_bbdd("zona_trabajo")) = True, "", row_bbdd("zona_trabajo"))
            TextBox39.Text = IIf(IsDBNull(row_bbdd("schedule")) = True, "", row_bbdd("schedule"))
            TextBox40.Text = IIf(IsDBNull(row_bbdd("spool")) = True, "", row_bbdd("spool"))
            TextBox41.Text = IIf(IsDBNull(row_bbdd("pulgadas_equivalentes")) = True, "", row_bbdd("pulgadas_equivalentes"))
            TextBox42.Text = IIf(IsDBNull(row_bbdd("tie_in")) = True, "", row_bbdd("tie_in"))
            TextBox43.Text = IIf(IsDBNull(row_bbdd("rating")) = True, "", row_bbdd("rating"))
            TextBox45.Text = IIf(IsDBNull(row_bbdd("numero_circuito")) = True, "", row_bbdd("numero_circuito"))
            ' The union type comes from this lookup and not from either compared table.
            TextBox18.Text = IIf(IsDBNull(row_bbdd("tipo_union")) = True, "", row_bbdd("tipo_union"))

        Next


    End Function

End Class
