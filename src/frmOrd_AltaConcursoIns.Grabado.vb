' Saves a document made of one OpeCon header row and its OpeMco line rows, and supports the form
' that captures it: it configures controls from the modVecCom flags, looks up items and IVA rates,
' converts amounts by the exchange rate, and computes totals. Values pass between methods through
' shared fields and form controls rather than return values. Calcula_total writes txtIva, and
' Leer_Iva writes lblIva. Grabar_Doc later reads both back, and Grabar_Doc sets strClave before
' Grabar_Cdx stamps it on every line. Each database method sets the connection string, opens the
' connection, and closes and disposes it in its Finally block.
Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_AltaConcursoIns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the parameterized Actualiza_datos: False before the command runs, True if it throws.
    ''' Grabar_Doc reads it to stop before the audit entry and the line save.
    ''' </summary>
    Private bolFallaDatos As Boolean

    Private Sub Grabar_Doc()

        ' Runs first so decTca holds the current rate. That rate is used for the dollar conversion
        ' of the IVA below and is stored as OpeCon_Tca.
        Tipo_de_Cambio()

        If radP.Checked = True Then
            strMon = "0"
        Else
            strMon = "1"
        End If

        Try
            ' lblIva holds the rate text written by Leer_Iva. If it is empty, for example after
            ' Exhibe_Parametros clears it when chkIva is checked, the conversion throws and decPiv
            ' becomes 0.
            decPiv = lblIva.Text
        Catch el As Exception
            decPiv = 0
        End Try

        Try
            ' txtIva holds the IVA total formatted by Calcula_total. If that text cannot be
            ' converted, the stored IVA is 0.
            decIva = txtIva.Text
        Catch er As Exception
            decIva = 0
        End Try

        If radD.Checked = True Then
            ' In dollar mode the IVA is stored in pesos. For example, 16.00 at a rate of 20 is
            ' saved as 320.
            decIva = decIva * decTca
        End If

        If bolExisteDoc = False Then
            ' Genera_folio is expected to set intFolio. A value of 0 means no folio was obtained,
            ' so nothing is saved.
            Genera_folio()
            If intFolio = 0 Then Exit Sub

            ' The folio is left-padded with zeros to six digits after the year prefix. For
            ' example, folio 42 gives modAno followed by "000042".
            strClave = modAno & StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString
        Else
            strClave = modAno + txtFac.Text.Trim              'Asigna clave a acumular
        End If

        ' The picker text is converted to a date and then to an eight-digit year-month-day string
        ' for OpeCon_Fec.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString

        Try
            If bolExisteDoc = True Then
                ' The rate, percentage, IVA, date and currency are built into the SQL text through
                ' PreparaStr. Only the IVA table key and the document key are sent as parameters.
                strCompras = "UPDATE OpeCon SET OpeCon_Fec = " & PreparaStr(strFechaG) &
                       " ,OpeCon_Tca = " & PreparaStr(CStr(decTca)) &
                       " ,OpeCon_Piv = " & PreparaStr(CStr(decPiv)) &
                       " ,OpeCon_Iva = " & PreparaStr(CStr(decIva)) &
                       " ,OpeCon_Mon = " & PreparaStr(strMon) &
                       " ,OpeCon_Tiv = @Tiv" &
                       " WHERE OpeCon_Cve = @Cve"
                ' This adapter command is not the one executed. Actualiza_datos builds its own
                ' command from strDatos and the parameter array passed to it.
                dapCompras.UpdateCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)

                strDatos = strCompras
                Actualiza_datos(New SqlParameter() {New SqlParameter("@Tiv", txtTabIva.Text.Trim), _
                                                    New SqlParameter("@Cve", strClave)})
                If bolFallaDatos Then Exit Sub

                strTipo = "M"
                strActividad = "Modificación: Concurso " + txtFac.Text.Trim + " " + dtpFec.Value.ToShortDateString
                ' Actualiza_datos shows its own errors and does not rethrow, so bolFallaDatos
                ' is checked above to skip this audit entry when the write failed.
                Registra_seguridad()
            Else
                ' The INSERT has no column list, so the value order must match OpeCon's column
                ' order. The trailing constants fill the cancellation, reversal and equivalence
                ' columns for a new, uncancelled document.
                strCompras = "INSERT INTO OpeCon VALUES (" & "@Cve" &
                      "," & PreparaStr(strFechaG) &
                      "," & PreparaStr(CStr(decTca)) &
                      "," & PreparaStr(CStr(decPiv)) &
                      "," & PreparaStr(CStr(decIva)) &
                      "," & PreparaStr(strMon) &
                      "," & "@Tiv" &
                      "," & "@Usu" &
                      "," & "@Nom" &
                      "," & PreparaStr("0") &        'cancelado
                      "," & PreparaStr(0) &        'reversa
                      "," & PreparaStr(0) &          'fecre
                      "," & PreparaStr("") &          'usucan
                      "," & PreparaStr("") &          'feccan
                      "," & PreparaStr(0) & ")"       'equivalente
                dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)

                strDatos = strCompras
                Actualiza_datos(New SqlParameter() {New SqlParameter("@Cve", strClave), _
                                                    New SqlParameter("@Tiv", txtTabIva.Text.Trim), _
                                                    New SqlParameter("@Usu", modClaveUsuarioAcceso), _
                                                    New SqlParameter("@Nom", modNombreUsuarioAcceso)})
                If bolFallaDatos Then Exit Sub
                strTipo = "A"
                strActividad = "Alta: Concurso, " + txtFac.Text.Trim + ", " + dtpFec.Value.ToShortDateString
                Registra_seguridad()
            End If
        Catch er As Exception
            ' An exception caught here does not stop the line save below. Only the two
            ' bolFallaDatos exits skip it.
            MessageBox.Show(er.Message.ToString)
        Finally
            dapCompras.Dispose()
        End Try


        ' Lines are saved after the header so they carry the same strClave. This is skipped when
        ' the header write reports a failure.
        Grabar_Cdx()


    End Sub


    ''' <summary>
    ''' Multiplies each line's unit price and tax by decTca in place. A second call scales again, e.g. 10
    ''' becomes 200, then 4000 at a rate of 20. Rows whose aIns or aUni cannot be read are left
    ''' unchanged.
    ''' </summary>
    Private Sub Convierte_a_Pesos()

        Tipo_de_Cambio()

        If davCdx.Count > 0 Then                            'Procesa el grid agrupado
            ' dr1 is the underlying DataRow of each view entry, so the scaled prices land in the
            ' tblCdx table. Grabar_Cdx later pushes that table as Modified rows.
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = davCdx(intI).Row
                    Try
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                        dr1("aIva") = dr1("aIva") * decTca
                    Catch er As Exception
                    End Try

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next                                            'Siguiente registro
        End If                                             'Registros a procesar

    End Sub
    Private Sub Grabar_Cdx()
        Try
            ' Every table row is saved against the header key strClave on this separate
            ' connection. It is opened explicitly, and the adapter leaves it open until the
            ' Finally block closes it.
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            Dim cmdCdxBor As SqlCommand
            Dim cmdCdxIns As SqlCommand
            Dim cmdCdxAct As SqlCommand
            Dim strFec As String

            strFec = Format(Today, "yyyyMMdd").ToString


            cmdCdxIns = New SqlClient.SqlCommand("Insert OpeMco " & _
"(OpeMco_Cve,OpeMco_Ins,OpeMco_Can,OpeMco_Uni,OpeMco_Iva,OpeMco_Txt) " & _
"values (@aClaveCon,@aIns,@aCan,@aUni,@aIva, @aTxt)")
            ' The header key is bound as a fixed value, not as a source column. Each inserted line
            ' therefore gets the strClave that Grabar_Doc just built.
            cmdCdxIns.Parameters.AddWithValue("@aClaveCon", strClave)
            ' The other parameters name source columns of tblCdx, so the adapter fills them from
            ' each row as it processes that row.
            cmdCdxIns.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdCdxIns.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdCdxIns.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmdCdxIns.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdCdxIns.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            cmdCdxIns.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand = cmdCdxIns

            cmdCdxAct = New SqlClient.SqlCommand("Update OpeMco Set OpeMco_Cve = @aClaveCon" & _
                                                    ", OpeMco_Ins = @aIns, OpeMco_Can = @aCan, OpeMco_Uni = @aUni" & _
                                                    ", OpeMco_Iva = @aIva, OpeMco_Txt = @aTxt" & _
                                                    " Where OpeMco_Con=@aCon")
            cmdCdxAct.Parameters.AddWithValue("@aClaveCon", strClave)
            ' Updates and deletes find the stored line by its OpeMco_Con identifier, which comes
            ' from the row's aCon column.
            cmdCdxAct.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdCdxAct.Parameters.Add("@aCve", SqlDbType.Char, 10, "aCve")
            cmdCdxAct.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdCdxAct.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdCdxAct.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmdCdxAct.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdCdxAct.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            cmdCdxAct.Connection = cnnBDOpeCdx
            dapCdx.UpdateCommand = cmdCdxAct


            cmdCdxBor = New SqlClient.SqlCommand("Delete OpeMco Where OpeMco_Con=@aCon")
            cmdCdxBor.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdCdxBor.Connection = cnnBDOpeCdx
            dapCdx.DeleteCommand = cmdCdxBor


            ' The adapter chooses the command per row state: added rows go through InsertCommand,
            ' modified rows through UpdateCommand and deleted rows through DeleteCommand.
            ' Unchanged rows are not sent.
            dapCdx.Update(dasCdx, "tblCdx")
        Catch er As Exception
            MessageBox.Show(er.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos with no parameters on cnnBDOpe. Errors are shown from the VB Err object, which
    ''' the Catch populates, and are not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch er As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, _
            "Error",
            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same as the unparameterized overload, but the caller's parameters are attached to the
    ''' command. Failure is reported through bolFallaDatos.
    ''' </summary>
    Private Sub Actualiza_datos(ByVal prmDatos As SqlParameter())
        bolFallaDatos = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Catch er As Exception
            bolFallaDatos = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, _
            "Error",
            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Neither opens nor closes cnnBDOpe, so the caller must already have it open and must close it
    ''' afterwards.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch er As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, _
            "Error",
            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Returns False at the first failing check and sets the error icon and focus on that control.
    ''' Passing checks clear their earlier error text.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False                        'Parar
        Else
            ErrorProv.SetError(txtFac, "")         'Aceptar
        End If

        If chkIva.Checked = False Then
            ' With chkIva unchecked a single rate from the table in txtTabIva applies, so that
            ' table must exist. With chkIva checked, rates come per item in Calcula_total and
            ' decPiv is zeroed.
            Leer_Iva()
            If bolExisteIva = False Then        'No hay tabla de iva
                Beep()
                ErrorProv.SetError(txtIva, "No existe la tabla de iva")
                txtIva.Focus()
                Return False                        'Parar
            Else
                ErrorProv.SetError(txtIva, "")         'Aceptar
            End If
        Else
            decPiv = 0
        End If
        Return True                         'Aceptar

    End Function


    Private Sub Exhibe_Parametros()

        ' Four decimals are shown. For example, a modTca of 19.5 is displayed as 19.5000.
        txtTca.Text = Format(modTca, "###0.0000")            'Tipo de cambio

        ' modVecCom is read as one character per flag by 1-based position: 2 is the default IVA
        ' table, 3 is chkIva and the IVA frame, 4 is the default currency, 5 through 7 are frames,
        ' and 8 is unit-price entry.
        If Mid(modVecCom, 3, 1) = "1" Then                  'Si usa iva
            chkIva.Checked = True
        Else                                                'No usa iva
            chkIva.Checked = False
        End If

        If chkIva.Checked Then
            txtTabIva.Text = ""              'Limpia en caso de que cambiaron de no usa iva a usa iva
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else                                             'No usa iva
            txtTabIva.Enabled = True
            ' If modVecCom is shorter than two characters, Mid returns an empty string and the
            ' table defaults to "1" below.
            txtTabIva.Text = Mid(modVecCom, 2, 1)           'Tabla de IVA
            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
            ' Leer_Iva sets decPiv from the table just chosen, and lblPorIva then shows it.
            Leer_Iva()
            lblPorIva.Text = Format(decPiv, "#0.0000")
        End If

        If Mid(modVecCom, 4, 1) = "0" Then                  'No usa tipo de moneada
            radP.Checked = True                           'El tipo es pesos
        Else
            radD.Checked = True                           'Es en dólares
        End If

        If Mid(modVecCom, 7, 1) = "0" Then              'No se usa moneda extrangera
            fraMon.Enabled = False
        Else
            fraMon.Enabled = True
        End If

        If Mid(modVecCom, 3, 1) = "0" Then              'No usa iva
            fraIva.Enabled = False
        Else
            fraIva.Enabled = True
        End If

        If Mid(modVecCom, 5, 1) = "0" Then              'No usa tabla de ivva
            fraTabIva.Enabled = False
        Else
            fraTabIva.Enabled = True
        End If

        If Mid(modVecCom, 6, 1) = "0" Then              'No usa tabla de tipo de cambio
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If

        If Mid(modVecCom, 8, 1) = "0" Then              'Cuando no usa el ultimo costo registrado se tiene que capturar a mano, sino, ya viene el costo del insumo
            txtUni.Enabled = False
        End If

        ' Leer_FolioConcurso supplies strFolio, which is shown in the locked folio box.
        Leer_FolioConcurso()                              'Extae siguiente folio
        txtFac.Text = strFolio
        txtFac.Enabled = False                                   'Folio no se captura, sino se actualiza en fata G
        txtFac.Focus()                                          'Enfoque

    End Sub

    Private Sub Leer_Doc()
        Try
            ' Cleared before the query, so the flag stays False on a missing row or an error.
            ' Grabar_Doc uses it to choose between UPDATE and INSERT.
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = @Cve"
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            cmdDoc.Parameters.AddWithValue("@Cve", strClave)
            dapDoc.SelectCommand = cmdDoc
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then                         'Hay datos
                If darDoc.Read Then                        'Si hay
                    bolExisteDoc = True
                End If
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString)
        Finally
            If cmdDoc IsNot Nothing Then cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    Private Sub Leer_Ins()
        strNomIns = ""                          'limpia 
        ' The item key is the type box text followed by the code box text. For example, "A" and
        ' "00012" give "A00012".
        strClaveIns = txtTipIns.Text & txtIns.Text      'Clave del insumo
        Tipo_de_Cambio()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = cmdIns
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then                      'Si hay datos
                If darIns.Read Then                        'Si hay
                    Try
                        ' Column ordinals are fixed: 1 is the name, 2 is the unit, 4 is the price
                        ' and 14 is the IVA table key. Each unreadable column falls back to a
                        ' blank or zero.
                        lblIns.Text = darIns.GetString(1).Trim  'Nombre
                    Catch er As Exception
                        lblIns.Text = ""
                    End Try
                    strNomIns = lblIns.Text
                    Try
                        lblUni.Text = darIns.GetString(2).Trim  'Unidad
                    Catch er As Exception
                        lblUni.Text = ""
                    End Try

                    txtUni.Enabled = True               'Habilita
                    Try
                        decUni = darIns.GetDecimal(4)         'Precio de lista
                        If radD.Checked = True Then 'Conviete a dólares
                            ' The list price is treated as pesos. At a rate of 20, a price of 200
                            ' is shown as 10.0000.
                            decUni = decUni / decTca
                        End If
                        txtUni.Text = Format(decUni, "#,##0.0000").ToString                ' Precio unitario
                    Catch er As Exception
                        decUni = 0
                        txtUni.Text = Format(0, "#,##0.0000").ToString                ' Precio unitario
                    End Try
                    ' Runs after txtUni was enabled, so modVecCom position 8 decides whether the
                    ' price stays editable.
                    Autoriza_Unitario()                   'Autoriza compras de precio unitario
                    Try                                         'Tabla de iva segun insumo
                        strTiv = darIns.GetString(14).Trim
                    Catch er As Exception
                        ' An item without a readable table key falls back to table "1".
                        strTiv = "1"
                    End Try
                    If Mid(modVecCom, 24, 1) = "1" Then                  'Existencia a la vista 
                        Exhibe_Existencia()
                    End If
                    bolExisteIns = True
                Else
                    ' The fields are cleared when the item is not found, and bolExisteIns stays
                    ' False.
                    lblIns.Text = ""
                    txtCan.Text = ""
                    lblExi.Text = ""
                    lblUni.Text = ""
                    txtUni.Text = ""
                End If
            Else
                lblIns.Text = ""
                txtCan.Text = ""
                lblExi.Text = ""
                lblUni.Text = ""
                txtUni.Text = ""
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString)
        Finally
            If cmdIns IsNot Nothing Then cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Tipo_de_Cambio()    'Obtiene tipo de cambio
        Try
            ' The text is converted implicitly. Unreadable text, and any rate below 1, becomes 1.
            ' For example, "0.5" gives 1, so amounts are never divided by zero.
            decTca = txtTca.Text                              'Obtiene al tipo de cambio
        Catch er As Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If

    End Sub

    Private Sub Leer_Costo_PorIva()
        ' Reset first so a missing item, or a failed table lookup, leaves a 0% rate for the line.
        decPorIva = 0
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            ' strClaveIns is the key last assigned by the caller. Calcula_total sets it from the
            ' row's aIns before calling.
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = cmdIns
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then                      'Si hay datos
                If darIns.Read Then                        'Si hay
                    Try
                        decCto = darIns.GetDecimal(4)         'Ultimo costo
                    Catch er As Exception
                        decCto = 0
                    End Try
                    Try                                         'Por aobtiene por iva segun índice de tabla
                        strTabIva = darIns.GetString(14)             'Clave de la tabla de iva
                        ' Called while darIns is still open on cnnBDOpe. Leer_PorIva uses its own
                        ' connection.
                        Leer_PorIva()
                    Catch er As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString)
        Finally
            If cmdIns IsNot Nothing Then cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            ' The table key comes from txtTabIva. The rate is written both to decPiv and to
            ' lblIva, and Grabar_Doc later reads lblIva back.
            cmdIva.Parameters.AddWithValue("@Clave", txtTabIva.Text)
            dapIva.SelectCommand = cmdIva
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then                      'Si hay datos
                If darIva.Read Then                        'Si hay
                    Try
                        decPiv = darIva.GetDecimal(1)         'Porcentaje de iva
                    Catch er As Exception
                        decPiv = 0
                    End Try
                    lblIva.Text = Format(decPiv, "###0.0000")
                    bolExisteIva = True
                End If
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString)
        Finally
            If cmdIva IsNot Nothing Then cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on its own connection because Leer_Costo_PorIva calls it while darIns is still open on
    ''' cnnBDOpe. Unless MARS is enabled, an open reader blocks further commands on that connection.
    ''' If the table row is missing, decPorIva keeps the 0 that Leer_Costo_PorIva set.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            cmdPorIva.Parameters.AddWithValue("@Clave", strTabIva)
            dapPorIva.SelectCommand = cmdPorIva
            darPorIva = cmdPorIva.ExecuteReader()
            If darPorIva.HasRows Then                      'Si hay datos
                If darPorIva.Read Then                        'Si hay
                    Try
                        decPorIva = darPorIva.GetDecimal(1)         'Porcentaje de iva
                    Catch er As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch er As Exception
            MessageBox.Show(er.Message.ToString)
        Finally
            If cmdPorIva IsNot Nothing Then cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub
    Private Sub Calcula_total()

        ' The count is converted through a string into intReg, which sets the number of loop
        ' passes.
        intReg = davCdx.Count.ToString()        ' Registros
        If intReg > 0 Then grdCdx.CurrentRowIndex = 0 'Comienza desde el primer registro (en Mono, con la lista vacía, lanza IndexOutOfRange)
        decTotSub = 0                           'Limpia total del subtotal
        decTotIva = 0                           'Tamlpa acumulador del iva
        ' grdCdx.CurrentRowIndex is the loop cursor. Each pass reads the row at the current index
        ' and then moves it to intI. With three rows, rows 0, 1 and 2 are read.
        For intI = 1 To intReg
            strClaveIns = davCdx(grdCdx.CurrentRowIndex).Item("aIns")
            decTem = davCdx(grdCdx.CurrentRowIndex).Item("aCan") * davCdx(grdCdx.CurrentRowIndex).Item("aUni")
            decTotSub = decTotSub + decTem        'Suma al subtotal
            If chkIva.Checked = False Then
                ' Each line adds quantity times price to the subtotal and that amount times the
                ' percentage over 100 to the IVA. For example, 5 × 12.50 = 62.50, and at 16% that
                ' adds 10.00.
                decTotIva = decTotIva + ((decTem * decPiv) / 100)
            Else
                ' If the item or its IVA table is not found, decPorIva is 0. Each line in this mode
                ' costs two queries.
                Leer_Costo_PorIva()

                decTotIva = decTotIva + ((decTem * decPorIva) / 100)
            End If
            grdCdx.CurrentRowIndex = intI
        Next
        lblReg.Text = davCdx.Count.ToString

        If davCdx.Count > 0 Then
            lblSub.Text = Format(decTotSub, "#,##0.00").ToString
            ' txtIva receives the IVA total as formatted text. Grabar_Doc converts this text back
            ' to decIva when saving.
            txtIva.Text = Format(decTotIva, "#,##0.00").ToString
            decTotTot = decTotSub + decTotIva           'Sgte de subtotal mas el iva
            ' Only the grand total is rounded to two decimals. The subtotal and IVA are rounded
            ' only in their displayed text.
            decTotTot = Math.Round(decTotTot, 2)
            lblTot.Text = Format(decTotTot, "#,##0.00").ToString
            ' Leaves the grid positioned on the last row after the cursor walk.
            grdCdx.CurrentRowIndex = intReg - 1
        End If


    End Sub

    Private Sub Calcula_TotalExt()
        ' The total and a currency letter ("P" when radP is checked, otherwise "D") are handed to
        ' claImpTxt, and the text it produces is read back from Clase_StrImporte.
        claImpTxt.Clase_DblImporte = decTotTot
        claImpTxt.Clase_StrImporte = ""
        If radP.Checked = True Then
            claImpTxt.Clase_StrMoneda = "P"
        Else
            claImpTxt.Clase_StrMoneda = "D"
        End If
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        ' The suffix follows strMon as last set by Grabar_Doc, not the current radio selection.
        If strMon = "0" Then
            modImptxt = modImptxt + " M.N.)"
        Else
            modImptxt = modImptxt + " DLLS)"
        End If

        lblImporteTexto.Text = modImptxt
    End Sub

    Private Sub Limpiar_Insumo()

        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        lblExi.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        ' Its result is overridden by the next lines, so txtUni ends disabled until Leer_Ins
        ' re-enables it for a found item.
        Autoriza_Unitario()
        lblIns.Enabled = False          'Deshabilita la captura del insumo
        txtCan.Enabled = False          'Deshabilita la captura de la cantidad
        txtUni.Enabled = False          'Deshabilita la captura de costo unitario
        btnLimpiar.Visible = False      'Boton para limpiar insumo ya editado
        txtTipIns.Focus()

    End Sub
    ''' <summary>
    ''' Same reset as Limpiar_Insumo except that lblExi is left as it is and focus is not moved.
    ''' </summary>
    Private Sub Inicializar_Insumo()

        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        txtUni.Enabled = True
        txtUni.Text = ""
        Autoriza_Unitario()
        lblIns.Enabled = False          'Deshabilita la captura del insumo
        txtCan.Enabled = False          'Deshabilita la captura de la cantidad
        txtUni.Enabled = False          'Deshabilita la captura de costo unitario
        btnLimpiar.Visible = False      'Boton para limpiar insumo ya editado
    End Sub
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        ' Save, new, print and IVA editing are switched together by one flag.
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
        txtIva.Enabled = bolValor
    End Sub
    Private Sub Autoriza_Unitario()
        ' Unit-price entry is allowed only when modVecCom position 8 is not "0".
        If Mid(modVecCom, 8, 1) = "0" Then
            txtUni.Enabled = False
        Else
            txtUni.Enabled = True
        End If
    End Sub

End Class
End Namespace
