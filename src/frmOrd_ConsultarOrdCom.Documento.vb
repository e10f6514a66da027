' Lets a supervisor flip the authorization flag or the supplied flag of a purchase order or
' requisition shown in grdDoc, saves the change to OpeOco and records an audit entry. It also
' loads the selected document's header, supplier, city and detail lines into the form. A
' double-click copies the row's values into form-level fields, Actualizar_Sfa or Actualizar_Sta
' puts an UPDATE into strDatos, and Actualiza_datos runs it and reports success through
' bolDatosActualizados. Display runs Exhibe_Factura, then Leer_OrdenCompra (which calls Leer_Prv,
' which calls Leer_Ciudad), then Leer_Cdx, all keyed by the shared strClave, so strClave must hold
' the right key before any of them runs. Each reader opens its own connection and closes and
' disposes it in Finally.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Math
Imports System.Windows.Forms

Namespace SelraRix
Partial Public Class frmOrd_ConsultarOrdCom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to False at the start of Actualiza_datos and to True only once ExecuteNonQuery returns.
    ''' The double-click handler reads it right after the update to choose between undoing the grid
    ''' change and refreshing and logging.
    ''' </summary>
    Private bolDatosActualizados As Boolean

    ''' <summary>
    ''' When chkSur is unchecked it toggles aSfa (authorization); when checked it toggles aSta
    ''' (supplied). Each flag flips between "0" and "1" after a Yes confirmation, and any other
    ''' stored value ends the handler silently.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        Dim bolSel As Boolean = True

        ' With no current row (-1) or an empty view, the handler stops before any field is read.
        If grdDoc.CurrentRowIndex = -1 Or davDoc.Count = 0 Then Exit Sub

        ' Only mSuperv = 1 goes on; 0 gets a beep and an error box, and any other value exits with
        ' no message.
        Select Case mSuperv
            Case 0
                Beep()
                MessageBox.Show("No autorizado...", "Sólo supervisores...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            Case 1
                'Continua
            Case Else
                Exit Sub
        End Select

        Try
            strFol = davDoc.Item(grdDoc.CurrentRowIndex).Item("aFac").ToString.Trim
        Catch ex As Exception
            strFol = ""
        End Try

        ' If aNum can't be read, strNum keeps the value it held before, while the other fields
        ' fall back to defaults.
        Try
            strNum = davDoc.Item(grdDoc.CurrentRowIndex).Item("aNum").ToString.Trim
        Catch ex As Exception
        End Try

        Try
            strNom = davDoc.Item(grdDoc.CurrentRowIndex).Item("aNom").ToString.Trim
        Catch ex As Exception
            strNom = ""
        End Try

        Try
            strSfa = davDoc.Item(grdDoc.CurrentRowIndex).Item("aSfa").ToString.Trim
        Catch ex As Exception
            strSfa = ""
        End Try

        ' Defaulting to "0" treats an unreadable supplied flag as not supplied, so the "Surtido"
        ' confirmation is offered.
        Try
            strSta = davDoc.Item(grdDoc.CurrentRowIndex).Item("aSta").ToString.Trim
        Catch ex As Exception
            strSta = "0"
        End Try

        ' If aFec is not a date, today's date appears in the messages and the audit text, and
        ' strAno is taken from that date.
        Try
            datFecha = davDoc.Item(grdDoc.CurrentRowIndex).Item("aFec")
            strAno = datFecha.Year.ToString
        Catch ex As Exception
            datFecha = Today.Date
        End Try
        strAno = datFecha.Year.ToString

        ' The row's own key (its year, then the folio), for the UPDATE below.
        strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
        ' The row itself: changing its flag can take it out of the filtered view.
        Dim drDoc As DataRow = davDoc.Item(grdDoc.CurrentRowIndex).Row

        Beep()

        ' Case bolSel compares against True, so this Select works as an If/Else on the check box.
        Select Case chkSur.Checked
            Case False
                Select Case strSfa
                    Case "0"
                        Respuesta = MessageBox.Show("Autorizar Folio " & strFol & "  " & datFecha.ToShortDateString & Chr(13) & "        " & strNum & "  " & strNom, "Confirmar autorizar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Case "1"
                        Respuesta = MessageBox.Show("No autorizar Folio " & strFol & "  " & datFecha.ToShortDateString & Chr(13) & "        " & strNum & "  " & strNom, "Confirmar no autorizar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Case Else
                        Exit Sub
                End Select
                ' DialogResult.Yes and MsgBoxResult.Yes both have the value 6, so the comparison
                ' matches the Yes button.
                If Respuesta <> MsgBoxResult.Yes Then Exit Sub

                ' The new value goes into the view row so the grid shows it. strSfa is changed as
                ' well because Actualizar_Sfa builds the SQL from it.
                Select Case strSfa
                    Case "0"
                        davDoc.Item(grdDoc.CurrentRowIndex).Item("aSfa") = "1"
                        strSfa = "1"
                    Case "1"
                        davDoc.Item(grdDoc.CurrentRowIndex).Item("aSfa") = "0"
                        strSfa = "0"
                End Select
                ' Actualiza_datos reports a failed update in a message box without rethrowing; on
                ' failure the view row is restored and the refresh and audit entry are skipped.
                Actualizar_Sfa()
                If Not bolDatosActualizados Then
                    ' Example: the original value "0" becomes "1" in both the row and strSfa; if
                    ' the update fails, IIf gives "0" and the row goes back to its old value.
                    drDoc("aSfa") = IIf(strSfa = "1", "0", "1")
                    Exit Sub
                End If
                ' These refreshes run only after a successful update. Exhibe_Factura reloads the
                ' header and lines for whatever row of grdDoc is current afterward.
                Call Procesa_grid()
                Call Exhibe_Factura()
                strTipo = "M"
                ' This is a text comparison: "99012" counts as a requisition and "12345" as a
                ' purchase order, and a value such as "A100" also counts as a requisition because
                ' letters sort after digits.
                If strNum >= "99000" Then
                    strActividad = "Modificación: Requisición, Aut:" & strSfa & "   " & strFol & ", " & datFecha.ToShortDateString & ", " & strNum & "  " & strNom
                Else
                    strActividad = "Modificación: Orden de Compra, Aut:" & strSfa & "   " & strFol & ", " & datFecha.ToShortDateString & ", " & strNum & "  " & strNom
                End If
                ' strTipo "M" and strActividad are set just before this call so that the entry
                ' describes this change.
                Registra_seguridad()

            ' Same flow as the authorization branch, applied to aSta with the "Surtido"
            ' confirmation.
            Case bolSel
                Select Case strSta
                    Case "0"
                        Respuesta = MessageBox.Show("Surtido Folio " & strFol & "  " & datFecha.ToShortDateString & Chr(13) & "        " & strNum & "  " & strNom, "Confirmar surtido...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Case "1"
                        Respuesta = MessageBox.Show("No Surtido Folio " & strFol & "  " & datFecha.ToShortDateString & Chr(13) & "        " & strNum & "  " & strNom, "Confirmar no surtido...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Case Else
                        Exit Sub
                End Select
                If Respuesta <> MsgBoxResult.Yes Then Exit Sub

                Select Case strSta
                    Case "0"
                        davDoc.Item(grdDoc.CurrentRowIndex).Item("aSta") = "1"
                        strSta = "1"
                    Case "1"
                        davDoc.Item(grdDoc.CurrentRowIndex).Item("aSta") = "0"
                        strSta = "0"
                End Select
                Actualizar_Sta()
                If Not bolDatosActualizados Then
                    ' Undoes the grid change through drDoc, restoring the value the row had before
                    ' the toggle.
                    drDoc("aSta") = IIf(strSta = "1", "0", "1")
                    Exit Sub
                End If
                Call Procesa_grid()
                Call Exhibe_Factura()
                strTipo = "M"
                If strNum >= "99000" Then
                    strActividad = "Modificación: Requisición, Aut:" & strSta & "   " & strFol & ", " & datFecha.ToShortDateString & ", " & strNum & "  " & strNom
                Else
                    strActividad = "Modificación: Orden de Compra, Aut:" & strSta & "   " & strFol & ", " & datFecha.ToShortDateString & ", " & strNum & "  " & strNom
                End If
                Registra_seguridad()
        End Select

    End Sub

    ''' <summary>
    ''' Puts the UPDATE into the shared strDatos, built from strSfa and strClave, so both must
    ''' already hold the new flag and the row's key. Actualiza_datos runs the text in strDatos.
    ''' </summary>
    Private Sub Actualizar_Sfa()
        strDatos = "UPDATE OpeOco" & " SET " & _
           "OpeOco_Sfa = " & PreparaStr(strSfa) & " WHERE OpeOco_Cve = " & PreparaStr(strClave)

        'Reemplaza los comandos de actualización del DataAdapter por nuestro comando
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDOpe)

        ' Actualiza_datos runs strDatos on its own command, and dapDatos is disposed whether or
        ' not it succeeded.
        Actualiza_datos()
        dapDatos.Dispose()
    End Sub

    ''' <summary>
    ''' Same as Actualizar_Sfa, but it writes OpeOco_Sta from strSta.
    ''' </summary>
    Private Sub Actualizar_Sta()
        strDatos = "UPDATE OpeOco" & " SET " & _
           "OpeOco_Sta = " & PreparaStr(strSta) & " WHERE OpeOco_Cve = " & PreparaStr(strClave)

        'Reemplaza los comandos de actualización del DataAdapter por nuestro comando
        dapDatos.UpdateCommand = New SqlCommand(strDatos, cnnBDOpe)

        Actualiza_datos()
        dapDatos.Dispose()
    End Sub

    ''' <summary>
    ''' On a click or double-click, highlights the whole current row, but only when a row is current
    ''' and davCdxIns has rows.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick

        If grdCdx.CurrentRowIndex <> -1 And davCdxIns.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Expects a current row in grdDoc; index -1 would make the view lookup throw.
    ''' </summary>
    Private Sub Asigna_campos()

        modClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
        mPrv = txtPrv.Text
    End Sub


    ''' <summary>
    ''' Shows the document for grdDoc's current row: header and supplier, the order or requisition
    ''' picture, the detail lines, conversion to dollars when that currency is chosen, and totals.
    ''' </summary>
    Private Sub Exhibe_Factura()
        Dim ex As Exception = New Exception

        ' Any exception in the chain, such as having no current row, is caught silently and the
        ' remaining steps are skipped.
        Try
            ' Reset from the current row because every reader below builds its SQL from strClave.
            strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim

            Call Leer_OrdenCompra()
            ' Uses the same "99000" text rule as the audit entry to choose the requisition picture
            ' or the purchase-order picture.
            If txtPrv.Text >= "99000" Then
                picOrdCom.Visible = False
                picReq.Visible = True
            Else
                picOrdCom.Visible = True
                picReq.Visible = False
            End If
            Call Leer_Cdx()
            ' The order matters: lines are loaded, converted if dollars are selected, and only
            ' then totaled.
            If radD.Checked Then
                Call Convierte_a_Dolares()
            End If
            Call Calcula_total()
        Catch ex

        End Try

    End Sub

    ''' <summary>
    ''' Multiplies each line's aUni by decTca; for example, 10 × 17.25 gives 172.5. It takes the
    ''' count from davCdx but reads rows from tblCdx by index, so it follows table order rather than
    ''' view order.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Dim ex1 As Exception = New Exception
        Dim ex2 As Exception = New Exception

        If davCdx.Count <= 0 Then Exit Sub

        For intI = 0 To davCdx.Count - 1

            Try
                dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                ' A failure on one row, such as a null aUni, is skipped and the loop goes on; the
                ' outer Catch shows the message for other errors, such as an index past the end of
                ' the table.
                Try
                    ' strClaveIns is overwritten on each pass and ends holding the last row's
                    ' aIns.
                    strClaveIns = dr1.Item("aIns")

                    dr1.Item("aUni") = dr1.Item("aUni") * decTca
                Catch ex1
                End Try

            Catch ex2
                MessageBox.Show(ex2.Message.ToString)
            End Try

        Next intI
    End Sub

    ''' <summary>
    ''' Runs strDatos against OpeOco. A statement that matches no rows still counts as success.
    ''' </summary>
    Private Sub Actualiza_datos()

        bolDatosActualizados = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)

            cmdDatos.ExecuteNonQuery()
            bolDatosActualizados = True
        Catch ex As Exception

            ' Reports the failure through the Err object and does not rethrow, so
            ' bolDatosActualizados stays False for the caller.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed and disposed each time; every method here sets
            ' ConnectionString again before it calls Open.
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the vwMoc rows whose key is ten "0" characters into tblCdx and binds them to grdCdx
    ''' through davCdx. Because strClave is shared, the readers and the update builders use this key
    ''' until something sets it again.
    ''' </summary>
    Private Sub Exhibe_Doc()
        Dim ex As Exception = New Exception

        strClave = StrDup(10, "0")

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strCdx = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)

            dasCdx = New DataSet()

            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then

                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView

                ' Verifica_ExhibirCosto runs after the view is built and before the grid is bound
                ' to it.
                Call Verifica_ExhibirCosto()
                grdCdx.DataSource = davCdx

            End If
        Catch ex
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only checks whether OpeOco has a row for strClave. bolExisteDoc becomes True when the reader
    ''' returns a row, and no values are copied out.
    ''' </summary>
    Private Sub Leer_Doc()
        Dim ex As Exception = New Exception

        bolExisteDoc = False

        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()

            strDoc = "SELECT * FROM OpeOco WHERE OpeOco_Cve = " & PreparaStr(strClave)

            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)

            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the supplier whose code is in txtPrv and fills the name, address and city labels.
    ''' bolExistePrv is True only when a row was read.
    ''' </summary>
    Private Sub Leer_Prv()
        Dim ex1 As Exception = New Exception
        Dim ex2 As Exception = New Exception
        Dim ex3 As Exception = New Exception
        Dim ex As Exception = New Exception

        bolExistePrv = False

        Try
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()

            strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text.ToString)

            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)

            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()

            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        ' GetString throws on DBNull or a column that isn't a string; each field
                        ' catches that on its own and is left blank.
                        lblPrv.Text = darProveedores.GetString(2).Trim
                    Catch ex1
                        lblPrv.Text = ""
                    End Try
                    Try
                        lblDom.Text = darProveedores.GetString(3).Trim
                    Catch ex2
                        lblDom.Text = ""
                    End Try
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch ex3
                        strCiu = ""
                    End Try
                    ' Leer_Ciudad fills lblCiu and strEdo. If the city is not found, both stay
                    ' empty, and the line below appends the state after a comma.
                    lblCiu.Text = ""
                    strEdo = ""
                    ' Leer_Ciudad uses its own connection, cnnBDOpeCiu, while this reader is still
                    ' open on cnnBDOpePrv. Without MARS, one SqlConnection allows only one open
                    ' reader.
                    Call Leer_Ciudad()
                    lblCiu.Text = lblCiu.Text.Trim & ", " & strEdo
                    ' For city "X" and state "Y", modCiu becomes "X, Y", replacing the plain city
                    ' name that Leer_Ciudad stored.
                    modCiu = lblCiu.Text.Trim

                    bolExistePrv = True
                End If
            End If
        Catch ex
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up strCiu in OpeCiu: column 1 gives lblCiu and column 2 gives strEdo. bolExisteCiu is
    ''' True only when a row was read.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Dim ex1 As Exception = New Exception
        Dim ex2 As Exception = New Exception
        Dim ex As Exception = New Exception

        bolExisteCiu = False

        Try
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()

            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(strCiu)

            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)

            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader()

            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch ex1
                        lblCiu.Text = ""
                    End Try
                    Try
                        strEdo = darCiudades.GetString(2).Trim
                    Catch ex2
                        strEdo = ""
                    End Try

                    modCiu = lblCiu.Text

                    bolExisteCiu = True
                End If
            End If
        Catch ex
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the OpeOco header for strClave by column position into the form controls and into
    ''' decTca and decTotIva. It also loads the supplier while its own reader is still open.
    ''' </summary>
    Private Sub Leer_OrdenCompra()
        Dim ex1 As Exception = New Exception
        Dim ex2 As Exception = New Exception
        Dim ex3 As Exception = New Exception
        Dim ex4 As Exception = New Exception
        Dim ex5 As Exception = New Exception
        Dim ex6 As Exception = New Exception
        Dim ex7 As Exception = New Exception
        Dim ex8 As Exception = New Exception
        Dim ex9 As Exception = New Exception
        Dim ex10 As Exception = New Exception
        Dim ex11 As Exception = New Exception
        Dim ex12 As Exception = New Exception
        Dim ex As Exception = New Exception

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strDoc = "SELECT * FROM OpeOco WHERE OpeOco_Cve = " & PreparaStr(strClave)

            cmdDoc = New SqlCommand(strDoc, cnnBDOpe)

            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpe)
            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows Then
                If darDoc.Read Then

                    Try
                        ' Leer_Prv runs while darDoc is open on cnnBDOpe, using its own
                        ' connection. If column 2 can't be read, Leer_Prv is skipped and the
                        ' supplier labels keep their earlier text.
                        txtPrv.Text = darDoc.GetString(2).Trim
                        Call Leer_Prv()
                    Catch ex1
                        txtPrv.Text = ""
                    End Try
                    Try
                        ' Takes characters 5 to 10 of the trimmed key: "ABCD012345" gives
                        ' "012345". A shorter key gives whatever characters remain.
                        txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                    Catch ex2
                        txtFac.Text = ""
                    End Try
                    Try
                        strFecOco = darDoc.GetDateTime(3).ToShortDateString
                    Catch ex3
                        strFecOco = Today.ToShortDateString
                    End Try
                    Try
                        txtTca.Text = darDoc.GetDecimal(4)
                    Catch ex4
                        txtTca.Text = "1"
                    End Try
                    ' Converted implicitly from the text box. Values below 1, including 0, are
                    ' raised to 1, so the division below never divides by zero; 0 shows as
                    ' "1.0000" and 17.25 as "17.2500".
                    decTca = txtTca.Text
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    txtTca.Text = Format(decTca, "###0.0000")
                    Try
                        lblIva.Text = darDoc.GetDecimal(5)
                    Catch ex5
                        lblIva.Text = "0"
                    End Try
                    lblIva.Text = Format(CDec(lblIva.Text), "###0.0000")

                    fraMon.Enabled = True
                    Try
                        strMon = darDoc.GetString(7)
                        ' A currency of "0" means pesos, any other value means dollars, and an
                        ' unreadable value falls back to pesos.
                        Select Case strMon
                            Case "0"
                                radP.Checked = True
                            Case Else
                                radD.Checked = True
                        End Select
                    Catch ex6
                        radP.Checked = True
                    End Try
                    fraMon.Visible = False

                    Try
                        txtIva.Text = darDoc.GetDecimal(6)
                    Catch ex7
                        txtIva.Text = "0"
                    End Try
                    decTotIva = txtIva.Text
                    ' For dollar documents the stored IVA total is divided by decTca: 1725 / 17.25
                    ' gives "100.00". This relies on decTca having been set above.
                    If radD.Checked Then
                        decTotIva = decTotIva / decTca
                    End If
                    txtIva.Text = Format(decTotIva, "#,##0.00")
                    Try
                        txtTabIva.Text = darDoc.GetString(8)
                    Catch ex8
                        txtTabIva.Text = ""
                    End Try
                    Try
                        ' Cut out the same way as txtFac: characters 5 to 10.
                        lblConc.Text = Mid(darDoc.GetString(10), 5, 6)
                    Catch ex9
                        lblConc.Text = ""
                    End Try
                    Try
                        dtpFec.Text = darDoc.GetDateTime(11).ToShortDateString
                    Catch ex10
                        dtpFec.Text = ""
                    End Try
                    Try
                        lblAlm.Text = darDoc.GetString(13)
                    Catch ex11
                        lblAlm.Text = ""
                    End Try
                    Try
                        lblAge.Text = darDoc.GetString(14)
                    Catch ex12
                        lblAge.Text = ""
                    End Try
                    chkIva.Enabled = False

                    bolExisteCiu = True
                End If
            End If
        Catch ex
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the vwMoc lines for strClave and shows them in grdCdx through Vista_Rejilla.
    ''' </summary>
    Private Sub Leer_Cdx()
        Dim ex As Exception = New Exception

        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)

            dasCdxIns = New DataSet()

            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")

            If Not dasCdxIns Is Nothing Then

                ' Called with the old view, before davCdxIns is replaced.
                Desmarcar_Renglones(grdCdx, davCdxIns)
                davCdxIns = New DataView
                ' The table was filled as "tblcdxIns"; DataSet name lookup ignores case when only
                ' one table matches, so this finds it.
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView

                Call Verifica_ExhibirCosto()
                Call Verifica_Empaque()

                ' The grid is bound to what Vista_Rejilla returns, not to davCdxIns itself.
                grdCdx.DataSource = Vista_Rejilla(davCdxIns)

            End If
        Catch ex
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try

    End Sub


End Class
End Namespace
