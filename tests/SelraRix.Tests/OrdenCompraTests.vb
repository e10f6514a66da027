Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports SelraRix

''' <summary>
''' frmOrd_OrdenesDeCompra abierta como la abre el menú (mStaReq 0, mMet 0) con Show, sobre el
''' catálogo de la licencia 000015, y frmOrd_ManEmailWA como la abre su botón de reenvío.
''' </summary>
Public Class OrdenCompraTests
    Implements IDisposable

    Private ReadOnly avi As New Avisos
    Private ReadOnly strAno As String
    ''' <summary>
    ''' The folder is unique to each instance and ends in "/" because the program builds paths by
    ''' appending names to it.
    ''' </summary>
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), "oc" & Guid.NewGuid.ToString("N").Substring(0, 8)) & "/"

    Public Sub New()
        Entorno.Preparar("000015")
        ' This is the year of the folios: order keys are this year followed by six digits.
        strAno = modAno
        ' The vectors start as all "0", so only the positions each test sets are enabled.
        modSistema = "13" : modVecFac = StrDup(250, "0") : modVecCom = StrDup(250, "0")
        Mid(modVecCom, 2, 1) = "1" : Mid(modVecCom, 8, 1) = "1" : Mid(modVecCom, 21, 1) = "1" ' tabla de iva 1, pide unitario, "Exhibir"
        modMesOpe = Format(Today, "MM") : modNomMes = "MES" : modTca = 1 : modAge = "0001" : modComent = "000000"
        ' mMet 0 and mStaReq 0 match how the menu opens the orders form.
        mMet = 0 : mStaReq = 0 : modTip = 0 : mCveIdeCli = "" : mVecAutPdv = ""
        mPathOrdCom = strDir : mPathDocTrf = strDir
        ' The CSV mailed on save lands in this subfolder. It is created in advance because the
        ' tests list its files.
        Directory.CreateDirectory(strDir & "Emisor")
        ' The SMTP settings mirror CorreoTests. The alternate-account test replaces the port with
        ' its own server.
        mSvrSmtp = "127.0.0.1" : mPtoSmtp = If(Environment.GetEnvironmentVariable("SELRARIX_SMTP_PORT"), "2525") : mSegSmtp = "1"
        mDeEmi = "compras@selrarix.test" : mPswEmi = "clave" : mDeEmiAlt = "" : mPswEmiAlt = "" : mAsuEmi = " Orden de compra" : mMsgEmi = "Se adjunta orden de compra" : mCopia = "" : modNombreEmpresa = "EMPRESA DE PRUEBA"
        ' Every test starts from the same data: orders, the send log and the folio counters are
        ' cleared, then one city, three suppliers, two items, one warehouse, one agent and a 16%
        ' tax rate are inserted.
        For Each strSql As String In {"DELETE FROM OpeOco", "DELETE FROM OpeMoc", "DELETE FROM OpeEnv", "UPDATE OpeFol SET OpeFol_Oco = 0, OpeFol_Imp = 0",
                "DELETE FROM OpeCiu", "INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu) VALUES ('0001', 'MONTERREY')",
                "DELETE FROM OpePrv",
                "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Ciu, OpePrv_Ema) VALUES ('00010', 'BBB020202BB1', 'ACEROS SA', '0001', 'ventas@aceros.test')",
                "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Ciu) VALUES ('00020', 'AAA010101AAA', 'FACTURERA SA', '0001')",
                "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu) VALUES ('99001', 'MANTENIMIENTO', '0001')",
                "DELETE FROM OpeIns", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100001', 'TORNILLO', 'PZA', '1')",
                "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100002', 'TUERCA', 'PZA', '1')",
                "DELETE FROM OpeAlm", "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc) VALUES ('001', 'CENTRAL')",
                "DELETE FROM OpeAge", "INSERT INTO OpeAge VALUES ('0001', 'JUAN COMPRAS')",
                "DELETE FROM OpeIva", "INSERT INTO OpeIva (OpeIva_Clave, OpeIva_Por) VALUES ('1', 16)"}
            ' Each statement runs through ExecuteScalar, and its result is ignored.
            Entorno.Consulta(modstrcnnBDOpe, strSql)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the shared Avisos ends its capture after each test.
        avi.Dispose()
    End Sub

    ''' <summary>Hace clic y, en el diálogo de tipo T que abre, hace accion (que lo cierra).</summary>
    Private Shared Sub EnDialogo(Of T As Form)(ByVal clic As Action, ByVal accion As Action(Of T))
        ' A Windows Forms timer, so Tick runs on the UI thread inside the modal loop that
        ' ShowDialog starts while clic is blocked.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 ' Every 200 ms, scans OpenForms for a modal form of exactly type
                                 ' T.
                                 For Each frm As Form In Application.OpenForms
                                     If frm.GetType Is GetType(T) AndAlso frm.Modal Then
                                         ' The timer is stopped before the action runs, so it
                                         ' cannot fire again during accion or after the dialog
                                         ' closes.
                                         tmr.Stop()
                                         ' accion must close the dialog; otherwise clic never
                                         ' returns and the test hangs.
                                         accion(CType(frm, T))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        ' Blocks while the dialog is modal. If no dialog of type T opens, clic returns and accion
        ' never runs.
        clic()
        ' The timer is disposed once clic returns, whether or not the dialog appeared.
        tmr.Dispose()
    End Sub

    ''' <summary>La orden abierta como la abre el menú, con proveedor, almacén y dos renglones capturados.</summary>
    Private Function Orden(ByVal strPrv As String) As frmOrd_OrdenesDeCompra
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        ' Setting Text triggers the form's own supplier lookup, just as typing would.
        frm.txtPrv.Text = strPrv
        frm.txtAlm.Text = "001"
        ' The two lines are 10 × 2.50 = 25 and 4 × 1.25 = 5, a subtotal of 30. At the 16% rate of
        ' tax key 1 that gives 4.80 tax and a 34.80 total.
        Linea(frm, "00001", "10", "2.50")
        Linea(frm, "00002", "4", "1.25")
        Return frm
    End Function

    Private Shared Sub Linea(ByVal frm As frmOrd_OrdenesDeCompra, ByVal strIns As String, ByVal strCan As String, ByVal strUni As String)
        ' Type "1" followed by the five-digit key is stored as item 100001, as Lineas later shows.
        frm.txtTipIns.Text = "1" : frm.txtIns.Text = strIns
        ' Enter on quantity and unit price goes through OnKeyDown, which is how the form accepts
        ' each field and adds the line.
        frm.txtCan.Text = strCan : Tecla(frm.txtCan, Keys.Enter)
        frm.txtUni.Text = strUni : Tecla(frm.txtUni, Keys.Enter)
    End Sub

    Private Function Imprime(ByVal btn As ToolStripItem) As String
        Dim strTitulo As String = Nothing
        EnDialogo(Of frmOrd_ImpReportes)(AddressOf btn.PerformClick, Sub(f)
                                                  ' Appending modRep to the title lets a test tell
                                                  ' which report the button chose.
                                                  strTitulo = f.Text & " " & modRep
                                                  ' Closing the report form is what lets the click
                                                  ' return.
                                                  f.Close()
                                              End Sub)
        Return strTitulo
    End Function

    Private Function Lineas(ByVal strClave As String) As String()
        Using cnn As New SqlClient.SqlConnection(modstrcnnBDOpe)
            Dim tab As New DataTable
            ' Ordering by item keeps the returned array in a fixed order for comparison.
            Call New SqlClient.SqlDataAdapter("SELECT aIns, aCan, aUni, aNum FROM vwMoc WHERE aCve = '" & strClave & "' ORDER BY aIns", cnn).Fill(tab)
            ' "0.##" drops trailing zeros, so 10.0000 becomes "10" and 2.50 becomes "2.5". aNum
            ' carries the supplier key.
            Return tab.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString.Trim & " " & CDec(r(1)).ToString("0.##") & " " & CDec(r(2)).ToString("0.##") & " " & r(3).ToString).ToArray
        End Using
    End Function

    <Fact>
    Public Sub Orden_grabada_con_folio_e_impresa_en_pdf()
        Dim frm = Orden("00010")
        ' An empty result means no notice came up while the order was captured.
        Assert.Equal("", avi.Todos())
        Assert.Equal({"30.00", "4.80", "34.80"}, {frm.lblSub.Text, frm.txtIva.Text, frm.lblTot.Text})
        ' Printing also saves the order, which is why folio 1 and its lines exist below.
        Assert.Equal("ORDEN DE COMPRA 37", Imprime(frm.ImprimirToolStripButton))
        Dim strClave = strAno & "000001"
        ' The constructor set the counter to 0, so the first printed order takes folio 1 and the
        ' key year plus 000001.
        Assert.Equal(1, CInt(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpeFol_Oco FROM OpeFol")))
        Assert.Equal({"100001 10 2.5 00010", "100002 4 1.25 00010"}, Lineas(strClave))
        Assert.Equal("001", CStr(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpeOco_Alm FROM OpeOco WHERE OpeOco_Cve = '" & strClave & "'")))
        ' The PDF is written under the year folder, named by folio, date in dd-MM-yyyy and
        ' supplier name.
        Assert.True(File.Exists(strDir & Today.Year & "/000001 " & Format(Today, "dd-MM-yyyy") & " ACEROS SA.pdf"))
        ' Guardar toma el siguiente folio de sp_FolioOco.
        frm.Close()
        frm = Orden("00010")
        ' A second order saved through Guardar must take the next folio, 000002.
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal(2, Lineas(strAno & "000002").Length)
        frm.Close()
    End Sub

    Private Shared Function Correos(ByVal strPara As String) As String()
        ' Uses the same mail folder as CorreoTests and matches messages on their To header.
        Dim strDirCorreo As String = Path.Combine(If(Environment.GetEnvironmentVariable("SELRARIX_CORREO_DIR"), "/tmp/selrarix-correo"), "new")
        Return Directory.GetFiles(strDirCorreo).Select(Function(f) File.ReadAllText(f)).Where(Function(t) t.Contains("To: " & strPara)).ToArray
    End Function

    ' Un proveedor con una ciudad que no está en el catálogo no se queda con la del proveedor anterior.
    <Fact>
    Public Sub Proveedor_con_ciudad_inexistente_no_toma_la_del_anterior()
        ' City 0099 is not in OpeCiu, which holds only 0001.
        Entorno.Consulta(modstrcnnBDOpe, "UPDATE OpePrv SET OpePrv_Ciu = '0099' WHERE OpePrv_Cve = '00020'")
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        frm.txtPrv.Text = "00010"
        ' Switching away from a supplier with a valid city must leave lblCiu empty rather than
        ' keep MONTERREY.
        frm.txtPrv.Text = "00020"
        Assert.Equal("", frm.lblCiu.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Orden_con_correo_llega_con_su_pdf_y_queda_en_OpeEnv()
        Mid(modVecCom, 103, 1) = "1" : Mid(modVecFac, 91, 1) = "1" ' correo al imprimir (PDF) y al grabar (CSV)
        Mid(modVecCom, 171, 1) = "1" : mVecAutPdv = StrDup(39, "0") & "1" ' y WhatsApp del PDF
        Dim strBuzon As String = Path.Combine(Path.GetTempPath(), "buzon" & Guid.NewGuid.ToString("N"))
        ' The WhatsApp send writes into this mailbox. It is unique per run, so Single below finds
        ' exactly one file.
        Environment.SetEnvironmentVariable("MENSAJERIA_BUZON", strBuzon)
        Dim strPara = "prv" & Guid.NewGuid.ToString("N").Substring(0, 8) & "@example.test"
        mCopia = "copia." & strPara ' la copia de OpePrm va en los dos correos
        ' Supplier 00010 gets this run's address and a phone, so both the mail and the WhatsApp
        ' have a target.
        Entorno.Consulta(modstrcnnBDOpe, "UPDATE OpePrv SET OpePrv_Ema = '" & strPara & "', OpePrv_Tel = '5215550001111' WHERE OpePrv_Cve = '00010'")
        Dim frm = Orden("00010")
        ' With these flags, printing sends the PDF by mail and by WhatsApp, and saving sends the
        ' CSV by mail.
        Imprime(frm.ImprimirToolStripButton)
        Assert.Equal("", avi.Todos())
        Dim strMsgs = Correos(strPara)
        ' Exactly two messages are expected: one with the CSV and one with the PDF.
        Assert.Equal(2, strMsgs.Length)
        Assert.All(strMsgs, Sub(m) Assert.Contains("copia." & strPara, m))
        ' The CSV message's subject names the order with folio F000001.
        Assert.Contains(strMsgs, Function(m) m.Contains(".csv") AndAlso m.Contains("Subject: Orden de Compra OC F000001"))
        ' The first CSV row holds folio, date and supplier, and each following row holds an item
        ' key and its quantity with two decimals.
        Assert.Equal({"000001," & Format(Today, "dd-MM-yyyy") & ",00010,", "100001,10.00", "100002,4.00"}, File.ReadAllLines(Directory.GetFiles(strDir & "Emisor").Single()))
        Dim strPdf = strMsgs.Single(Function(m) m.Contains(".pdf"))
        ' Line breaks are stripped because the Base64 attachment is wrapped across lines. Only the
        ' first 60 characters are compared.
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(strDir & Today.Year & "/000001 " & Format(Today, "dd-MM-yyyy") & " ACEROS SA.pdf")).Substring(0, 60), strPdf.Replace(vbCrLf, ""))
        ' Both sends are logged in OpeEnv with the PDF text.
        Assert.Equal(2, CInt(Entorno.Consulta(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeEnv WHERE OpeEnv_Ema = '" & strPara & "' AND OpeEnv_Msg = 'Documento PDF enviado - Ord.'")))
        Assert.Contains("Para: +5215550001111", File.ReadAllText(Directory.GetFiles(strBuzon).Single()))
        ' La bitácora de correos de la barra los lista.
        Dim intEnv As Integer
        ' The toolbar's mail log opens as a modal dialog, which is read through davEnv and then
        ' closed.
        EnDialogo(Of frmOrd_ConEnv)(AddressOf frm.CorreosToolStripButton.PerformClick, Sub(f)
                                                                                          intEnv = f.davEnv.Cast(Of DataRowView).Count(Function(r) r("aEma").ToString.Trim = strPara)
                                                                                          f.Close()
                                                                                      End Sub)
        Assert.Equal(2, intEnv)
        frm.Close()
    End Sub
    Private Shared Function Oco(ByVal strCol As String, ByVal strClave As String) As String
        ' Reads one OpeOco column for one order key.
        Return CStr(Entorno.Consulta(modstrcnnBDOpe, "SELECT " & strCol & " FROM OpeOco WHERE OpeOco_Cve = '" & strClave & "'"))
    End Function

    <Fact>
    Public Sub Requisicion_autorizada_se_carga_en_una_orden()
        ' Supplier 99001 puts the form in requisition mode, as the relabeled Label2 and Label4
        ' show.
        Dim frm = Orden("99001")
        Assert.Equal({"Requisición", "Depto"}, {frm.Label2.Text, frm.Label4.Text})
        ' With chkFac checked, the requisition is saved with OpeOco_Sfa "1", and lblOcPen counts
        ' it as pending.
        frm.chkFac.Checked = True
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal("1", Oco("OpeOco_Sfa", strAno & "000001"))
        Assert.Equal("1", frm.lblOcPen.Text)
        ' La requisición pendiente se elige en la consulta de órdenes y sus renglones pasan a la orden.
        frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001"
        ' The query's Insert button carries the pending requisition's lines into the form.
        EnDialogo(Of frmOrd_ConsultarOrdCom)(AddressOf frm.ConsultarRequisicionesToolStripMenuItem.PerformClick, Sub(f) f.InsertarToolStripButton.PerformClick())
        Assert.Equal("000001", frm.lblOc.Text)
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal({"100001 10 2.5 00010", "100002 4 1.25 00010"}, Lineas(strAno & "000002"))
        ' Saving the order clears Sfa on requisition 000001, so it is no longer pending.
        Assert.Equal("0", Oco("OpeOco_Sfa", strAno & "000001"))
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Exhibir_imprime_no_registrado_y_no_deja_la_orden()
        Mid(modVecFac, 91, 1) = "1" ' CSV por correo al grabar: sólo la orden registrada
        Dim frm = Orden("00010")
        ' Exhibir opens a preview whose title and modRep read "ORDEN DE COMPRA 20", and it marks
        ' the document NO REGISTRADO without saving.
        Assert.Equal("ORDEN DE COMPRA 20", Imprime(frm.Imprimir2ToolStripButton))
        Assert.Equal("NO REGISTRADO", modMsgTra)
        ' The preview data uses a key of the year followed by 100001, not a saved folio.
        Assert.Equal({"100001", "100002"}, modDataView.Cast(Of DataRowView).Select(Function(r) r("aIns").ToString.Trim).ToArray)
        Assert.Equal(strAno & "100001", modDataView(0)("aCve").ToString)
        ' Nothing is saved and nothing is mailed, even though CSV mail on save is enabled.
        Assert.Equal(0, CInt(Entorno.Consulta(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeOco")) + CInt(Entorno.Consulta(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeMoc")))
        Assert.Equal(0, CInt(Entorno.Consulta(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeEnv")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Proveedor_e_insumo_de_la_consulta_y_de_la_alta_llegan_al_campo()
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        EnDialogo(Of frmOrd_ConsultaProveedores)(AddressOf frm.mncPrv.PerformClick, Sub(f)
                                                                 ' Row 1 is the second supplier in the list, 00020.
                                                                 f.grdCat.CurrentRowIndex = 1
                                                                 f.InsertarToolStripButton.PerformClick()
                                                             End Sub)
        Assert.Equal({"00020", "FACTURERA SA"}, {frm.txtPrv.Text, frm.lblPrv.Text})
        EnDialogo(Of frmOrd_AltaProv)(AddressOf frm.mnuAltPrv.PerformClick, Sub(f)
                                                         ' A new supplier, 00305, is saved through the
                                                         ' quick-add dialog and then read back by typing its
                                                         ' key.
                                                         f.txtPrv.Text = "00305" : f.txtNom.Text = "DISTRIBUIDORA DEL MAR" : f.txtCiu.Text = "0001"
                                                         f.GuardarToolStripButton.PerformClick()
                                                         f.Close()
                                                     End Sub)
        frm.txtPrv.Text = "00305"
        Assert.Equal("DISTRIBUIDORA DEL MAR", frm.lblPrv.Text)
        ' The item field becomes enabled once a valid supplier is set.
        Assert.True(frm.txtIns.Enabled)
        EnDialogo(Of frmOrd_ConsultaInsumos)(AddressOf frm.mnuConIns.PerformClick, Sub(f)
                                                                                   ' Row 1 is item 100002, which arrives split into
                                                                                   ' type "1" and key "00002".
                                                                                   f.grdCat.CurrentRowIndex = 1
                                                                                   f.InsertarToolStripButton.PerformClick()
                                                                               End Sub)
        Assert.Equal({"1", "00002", "TUERCA"}, {frm.txtTipIns.Text, frm.txtIns.Text, frm.lblIns.Text})
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub
    <Fact>
    Public Sub Proveedor_sin_nombre_deja_su_clave_y_limpia_el_nombre_anterior()
        ' El Catch del nombre limpiaba la clave (txtPrv) y dejaba el nombre del proveedor anterior.
        Entorno.Consulta(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Ciu) VALUES ('00030', '0001')")
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        frm.txtPrv.Text = "00010"
        ' Supplier 00030 has no name, so its key must stay and the previous supplier's name must
        ' be cleared.
        frm.txtPrv.Text = "00030"
        Assert.Equal({"00030", ""}, {frm.txtPrv.Text, frm.lblPrv.Text})
        frm.Close()
    End Sub

    <Fact>
    Public Sub Proveedor_bloqueado_con_nombre_de_cuenta_se_rechaza()
        ' La prueba del "*" leía strNomPrv, que Leer_Prv sobrescribe con el nombre de la cuenta (ordinal 17).
        Entorno.Consulta(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu, OpePrv_NomCta) VALUES ('00040', '*BLOQUEADO', '0001', 'BANCO DEL NORTE')")
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        frm.txtPrv.Text = "00040"
        ' A name starting with "*" blocks the supplier, so both fields clear even though an
        ' account name exists.
        Assert.Equal({"", ""}, {frm.txtPrv.Text, frm.lblPrv.Text})
        frm.Close()
    End Sub

    <Fact>
    Public Sub Exhibir_rechazado_no_cambia_el_folio_de_la_siguiente_orden()
        ' Las salidas de "Exhibir" dejaban bolImp en True y Guardar tomaba el folio de sp_FolioImp.
        Mid(modVecCom, 15, 1) = "0" ' no se permiten órdenes en cero
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001"
        ' A unit price of 0 makes the order total zero.
        Linea(frm, "00001", "10", "0")
        frm.Imprimir2ToolStripButton.PerformClick()
        ' Exhibir refuses the order and flags lblTot through ErrorProv.
        Assert.Equal("No se permite registrar órdenes de compra en cero.", frm.ErrorProv.GetError(frm.lblTot))
        Linea(frm, "00002", "4", "1.25")
        frm.GuardarToolStripButton.PerformClick()
        ' The refused preview must not affect the next save, which still takes folio 000001 with
        ' both lines.
        Assert.Equal(2, Lineas(strAno & "000001").Length)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Baja_de_ordenes_abre_despues_de_la_consulta_de_insumos()
        ' La consulta de insumos deja modTip en 4 y frmOrd_ManBorOrdCom lo usa como índice de cmbTipo.
        Dim frm = Orden("00010")
        ' The order is saved first, so there is something to delete.
        frm.GuardarToolStripButton.PerformClick()
        ' The item query is only opened and closed, to leave its state behind before the delete
        ' form opens.
        EnDialogo(Of frmOrd_ConsultaInsumos)(AddressOf frm.mnuConIns.PerformClick, Sub(f) f.Close())
        Dim bolAbrio As Boolean
        EnDialogo(Of frmOrd_ManBorOrdCom)(AddressOf frm.mnuBorrar.PerformClick, Sub(f)
                                                                                      bolAbrio = True
                                                                                      f.Close()
                                                                                  End Sub)
        ' The flag is set only if the delete dialog opened and reached accion.
        Assert.True(bolAbrio)
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Reenvio_por_WhatsApp_va_al_numero_escrito()
        ' El WhatsApp iba a strTel (último proveedor leído), no al número de txtPara.
        Dim strBuzon As String = Path.Combine(Path.GetTempPath(), "buzon" & Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("MENSAJERIA_BUZON", strBuzon)
        mVecAutPdv = StrDup(39, "0") & "1"
        ' Any readable file works as the attachment here; the test checks only the number the
        ' message goes to.
        File.WriteAllText(strDir & "000001.pdf", "%PDF-1.4 prueba")
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        ' The resend dialog opens with its own value in txtPara, which is replaced by the number
        ' typed here.
        EnDialogo(Of frmOrd_ManEmailWA)(AddressOf frm.ReenviarWhatsAppToolStripButton1.PerformClick, Sub(f)
                                                                                                          f.txtPara.Text = "5215550002222"
                                                                                                          f.lblPdf.Text = strDir & "000001.pdf"
                                                                                                          f.btnEnviar.PerformClick()
                                                                                                          f.Close()
                                                                                                      End Sub)
        Assert.Contains("WhatsApp enviado a 5215550002222", avi.Todos())
        ' The message must go to the typed number, prefixed with "+".
        Assert.Contains("Para: +5215550002222", File.ReadAllText(Directory.GetFiles(strBuzon).Single()))
        frm.Close()
    End Sub
    ''' <summary>Servidor SMTP mínimo que pide AUTH LOGIN, anota usuario/clave y sólo acepta la clave "claveAlt".</summary>
    Private Shared Function ServidorConClave(ByVal lstLogin As List(Of String)) As String
        ' Port 0 lets the operating system pick a free port, which is returned at the end for
        ' mPtoSmtp.
        Dim lsn As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lsn.Start()
        ' Runs on a background thread so it does not keep the test process alive. The outer loop
        ' accepts one client at a time, forever.
        Dim th As New Threading.Thread(
            Sub()
                Do
                    ' Each connection gets a reader and a CRLF writer with AutoFlush, so every
                    ' reply is sent at once.
                    Using cli = lsn.AcceptTcpClient(), st = cli.GetStream(), rd As New StreamReader(st), wr As New StreamWriter(st) With {.AutoFlush = True, .NewLine = vbCrLf}
                        wr.WriteLine("220 prueba")
                        Dim strLin As String = rd.ReadLine()
                        ' Commands are read until QUIT arrives or the client disconnects, at which
                        ' point ReadLine returns Nothing.
                        Do While strLin IsNot Nothing AndAlso Not strLin.StartsWith("QUIT")
                            Dim strPartes = strLin.Split(" "c)
                            If strPartes(0) = "EHLO" Then
                                ' Only AUTH LOGIN is advertised, so the client has to log in.
                                wr.WriteLine("250-prueba") : wr.WriteLine("250 AUTH LOGIN")
                            ElseIf strPartes(0) = "AUTH" Then
                                ' When the AUTH line carries no username, the server sends the 334
                                ' prompt and reads the username from the next line; otherwise it
                                ' takes the third token.
                                If strPartes.Length < 3 Then wr.WriteLine("334 VXNlcm5hbWU6")
                                Dim strUsr = Text.Encoding.UTF8.GetString(Convert.FromBase64String(If(strPartes.Length > 2, strPartes(2), rd.ReadLine())))
                                wr.WriteLine("334 UGFzc3dvcmQ6")
                                ' The password line is Base64 as well, and the pair is recorded as
                                ' "user/password".
                                Dim strPsw = Text.Encoding.UTF8.GetString(Convert.FromBase64String(rd.ReadLine()))
                                lstLogin.Add(strUsr & "/" & strPsw)
                                ' Only claveAlt gets 235; any other password gets 535. The login
                                ' list therefore shows which account each send used.
                                wr.WriteLine(If(strPsw = "claveAlt", "235 ok", "535 clave incorrecta"))
                            ElseIf strPartes(0) = "DATA" Then
                                wr.WriteLine("354 ok")
                                ' The message body is skipped up to the lone "." that ends it.
                                Do Until rd.ReadLine() = "." : Loop
                                wr.WriteLine("250 ok")
                            Else
                                ' Every other command, such as MAIL or RCPT, simply gets 250.
                                wr.WriteLine("250 ok")
                            End If
                            strLin = rd.ReadLine()
                        Loop
                        ' The closing reply is sent only when the loop stopped on QUIT, not on a
                        ' disconnect.
                        If strLin IsNot Nothing Then wr.WriteLine("221 adios")
                    End Using
                Loop
            End Sub) With {.IsBackground = True}
        th.Start()
        ' The port is read after Start, once the listener is bound.
        Return CType(lsn.LocalEndpoint, Net.IPEndPoint).Port.ToString
    End Function

    <Fact>
    Public Sub Correo_con_cuenta_alterna_entra_con_su_propia_clave()
        ' Con la cuenta alterna (Correo_ord.txt) el correo al grabar y el reenvío entraban con la clave de OpePrm.
        Dim lstLogin As New List(Of String)
        ' The local server's port replaces the one set in the constructor.
        mPtoSmtp = ServidorConClave(lstLogin)
        mDeEmiAlt = "alterno@selrarix.test" : mPswEmiAlt = "claveAlt"
        ' With CSV mail on save enabled, Guardar sends the first of the two mails.
        Mid(modVecFac, 91, 1) = "1"
        Dim frm = Orden("00010")
        frm.GuardarToolStripButton.PerformClick()
        EnDialogo(Of frmOrd_ManEmail2)(AddressOf frm.ReenviarToolStripButton.PerformClick, Sub(f)
                                                                                              f.txtPara.Text = "ventas@aceros.test"
                                                                                              ' The only file in Emisor is the CSV just saved.
                                                                                              f.lblPdf.Text = Directory.GetFiles(strDir & "Emisor").Single()
                                                                                              f.btnEnviar.PerformClick()
                                                                                              f.Close()
                                                                                          End Sub)
        ' Two logins, both with the alternate account: one for the save and one for the resend.
        Assert.Equal({"alterno@selrarix.test/claveAlt", "alterno@selrarix.test/claveAlt"}, lstLogin)
        ' Exact equality means the resend notice was the only message shown.
        Assert.Equal("Correo Enviado...: Correo enviado a ventas@aceros.test", avi.Todos())
        frm.Close()
    End Sub
    <Fact>
    Public Sub Proveedor_en_la_lista_de_Norretix_se_rechaza()
        ' modVecCom 163: el RFC se consulta en Norretix (su reemplazo lista XEXX010101ZZZ). Sobre el catálogo
        ' de NorretixTests: el programa revisa sus tablas de Norretix una sola vez por proceso.
        Mid(modVecCom, 163, 1) = "1"
        ' Preparar changes only the connection globals, so the flag set above stays in force on
        ' license 000010's catalog.
        Entorno.Preparar("000010")
        For Each strSql As String In {"DELETE FROM OpeCiu", "INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu) VALUES ('0001', 'MONTERREY')", "DELETE FROM OpePrv",
                "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Ciu) VALUES ('00010', 'DDD040404DD4', 'ACEROS SA', '0001')",
                "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Ciu) VALUES ('00020', 'XEXX010101ZZZ', 'FACTURERA SA', '0001')"}
            Entorno.Consulta(modstrcnnBDOpe, strSql)
        Next
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        frm.txtPrv.Text = "00010"
        ' A supplier whose RFC is not listed is accepted.
        Assert.Equal({"00010", "ACEROS SA"}, {frm.txtPrv.Text, frm.lblPrv.Text})
        frm.txtPrv.Text = "00020"
        ' XEXX010101ZZZ is listed by the service, so both fields are cleared.
        Assert.Equal({"", ""}, {frm.txtPrv.Text, frm.lblPrv.Text})
        frm.Close()
    End Sub

    <Fact>
    Public Sub Segundo_renglon_elegido_se_cambia()
        Dim frm = Orden("00010")
        ' ClicRenglon clicks a cell in row 1, so the form loads the second line into the edit
        ' fields.
        ClicRenglon(frm.grdCdx, 1)
        ' The quantity comes back formatted with four decimals.
        Assert.Equal({"00002", "4.0000"}, {frm.txtIns.Text, frm.txtCan.Text})
        frm.txtCan.Text = "6"
        ' btnGrabar replaces the chosen line before Guardar saves the order.
        frm.btnGrabar.PerformClick()
        frm.GuardarToolStripButton.PerformClick()
        ' Only the second line changes, from 4 to 6.
        Assert.Equal({"100001 10 2.5 00010", "100002 6 1.25 00010"}, Lineas(strAno & "000001"))
        frm.Close()
    End Sub

    ' Borrar el último renglón: Mono lanzaba IndexOutOfRange al volver la rejilla al renglón 0 y luego
    ' ya no la seguía (totales viejos, el clic cargaba el primer renglón); borrado el único, lanzaba
    ' con la rejilla vacía.
    <Fact>
    Public Sub Ultimo_renglon_borrado_deja_totales_y_clic_al_dia()
        Entorno.Consulta(modstrcnnBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100003', 'ARANDELA', 'PZA', '1')")
        Dim frm = Orden("00010")
        ' A third line of 2 × 5 = 10 raises the subtotal to 40 before the delete.
        Linea(frm, "00003", "2", "5")
        ClicRenglon(frm.grdCdx, 2)
        ' Deleting row 2 restores the two-line figures: subtotal 30.00 and total 34.80.
        frm.btnBorrar.PerformClick()
        Assert.Equal({"2", "30.00", "34.80"}, {frm.lblReg.Text, frm.lblSub.Text, frm.lblTot.Text})
        ClicRenglon(frm.grdCdx, 1)
        ' After the delete, a click still loads the row that was clicked.
        Assert.Equal({"00002", "4.0000"}, {frm.txtIns.Text, frm.txtCan.Text})
        frm.btnBorrar.PerformClick()
        ClicRenglon(frm.grdCdx, 0)
        frm.btnBorrar.PerformClick()
        ' All three lines have now been deleted.
        Assert.Equal("0", frm.lblReg.Text)
        ' La rejilla ya vacía toma y deja el foco (en Mono cerraba el programa), y admite otro renglón.
        frm.grdCdx.Focus() : Evento(frm.grdCdx, "OnClick") : frm.txtTipIns.Focus()
        Linea(frm, "00003", "2", "5")
        ' The new 2 × 5 line is the only one, so the subtotal is 10.00.
        Assert.Equal({"1", "10.00"}, {frm.lblReg.Text, frm.lblSub.Text})
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    ' Renglones en cero (bandera 114): Eliminar_InsumosCero los borraba de la vista ligada; en Mono,
    ' borrado el último renglón, Calcula_total lanzaba al mover la rejilla, y vacía con renglón nuevo
    ' se caía al tomar el foco.
    <Fact>
    Public Sub Renglones_en_cero_se_quitan_y_la_rejilla_sigue()
        Mid(modVecCom, 114, 1) = "1"
        Entorno.Consulta(modstrcnnBDOpe, "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100003', 'ARANDELA', 'PZA', '1')")
        Dim frm = Orden("00010")
        ' A quantity of 0.00001 is treated as zero by the removal.
        Linea(frm, "00003", "0.00001", "5")
        ' The remove-zero button drops the third line, bringing the totals back to 30.00 and
        ' 34.80.
        frm.EliminarToolStripButton1.PerformClick()
        Assert.Equal({"2", "30.00", "34.80"}, {frm.lblReg.Text, frm.lblSub.Text, frm.lblTot.Text})
        Linea(frm, "00003", "0.00001", "5")
        ' Guardar drops the zero line again before saving.
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal({"100001 10 2.5 00010", "100002 4 1.25 00010"}, Lineas(strAno & "000001"))
        ' The saved lines' extended amounts sum to 30, so the zero line left no amount behind.
        Assert.Equal(30D, CDec(Entorno.Consulta(modstrcnnBDOpe, "SELECT SUM(aExt) FROM vwMoc WHERE aCve = '" & strAno & "000001'")))
        frm.Close()
        ' Todos en cero: Guardar los quita y no graba; la rejilla vacía toma el foco y admite otro renglón.
        frm = New frmOrd_OrdenesDeCompra
        frm.Show()
        frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001"
        Linea(frm, "00001", "0.00001", "2.5")
        frm.GuardarToolStripButton.PerformClick()
        ' The counter still reads 1, so the all-zero save took no folio.
        Assert.Equal({"0", "1"}, {frm.lblReg.Text, CStr(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpeFol_Oco FROM OpeFol"))})
        frm.grdCdx.Focus() : Application.DoEvents() : frm.txtTipIns.Focus()
        Linea(frm, "00001", "10", "2.5")
        frm.GuardarToolStripButton.PerformClick()
        ' The next save takes folio 000002 with its single line.
        Assert.Equal({"100001 10 2.5 00010"}, Lineas(strAno & "000002"))
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Orden_cargada_por_agrupacion_elige_el_segundo_renglon()
        ' Group 010 sets maximums of 5 and 7 for the two items.
        For Each strSql As String In {"DELETE FROM OpeGpo", "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES ('010', 'FERRETERIA')", "DELETE FROM OpeStk",
                "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max) VALUES ('010', '100001', 5)", "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max) VALUES ('010', '100002', 7)"}
            Entorno.Consulta(modstrcnnBDOpe, strSql)
        Next
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        ' With chkMaxInv checked, the group's maximum stock is loaded as each line's quantity.
        frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001" : frm.chkMaxInv.Checked = True
        EnDialogo(Of frmOrd_ConsultarAgrupaciones)(AddressOf frm.mnuConAgr.PerformClick, Sub(f) f.InsertarToolStripButton.PerformClick())
        ClicRenglon(frm.grdCdx, 1)
        ' The second row gets 7, the maximum for item 100002.
        Assert.Equal({"00002", "7.0000"}, {frm.txtIns.Text, frm.txtCan.Text})
        frm.Close()
    End Sub

    <Fact>
    Public Sub Copia_corporativa_lleva_cada_renglon()
        ' Position 102 together with mCveIdePrv "00010" makes saving copy the order lines into
        ' another license's catalog.
        Mid(modVecCom, 102, 1) = "1" : mCveIdePrv = "00010"
        ' The corporate server is the same local SQL server, on license 000025.
        mUrlSvrCorp = modSvrSql : mLicSvrCorp = "000025"
        Dim strCorp As String = Entorno.Cadena("BDOpe_000025_" & modAno)
        ' The table is emptied so that only this save's lines are read back.
        Entorno.Consulta(strCorp, "DELETE FROM OpeMpr")
        Dim frm = Orden("00010")
        frm.GuardarToolStripButton.PerformClick()
        Using cnn As New SqlClient.SqlConnection(strCorp)
            Dim tab As New DataTable
            Call New SqlClient.SqlDataAdapter("SELECT OpeMpr_Ins, OpeMpr_Can, OpeMpr_Uni FROM OpeMpr ORDER BY OpeMpr_Con", cnn).Fill(tab)
            ' Rows are ordered by OpeMpr_Con, one per order line.
            Assert.Equal({"100001 10 2.5", "100002 4 1.25"}, tab.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString.Trim & " " & CDec(r(1)).ToString("0.##") & " " & CDec(r(2)).ToString("0.##")).ToArray)
        End Using
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Orden_copiada_de_otra_con_empaque_lleva_su_cantidad_y_precio()
        ' Insumo en cajas de 12: 2 cajas a 120 se graban como 24 a 10; la copia (menú Consultar órdenes) no
        ' aplica el factor otra vez, ni con la posición 173 (Verifica_Empaque2 ya la pasa a cajas).
        Entorno.Consulta(modstrcnnBDOpe, "UPDATE OpeIns SET OpeIns_Emp = 12, OpeIns_Uem = 'CAJA' WHERE OpeIns_Cve = '100001'")
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001"
        ' Two boxes of 12 at 120 each are saved as 24 units at 120 / 12 = 10.
        Linea(frm, "00001", "2", "120")
        frm.GuardarToolStripButton.PerformClick()
        For Each strCve In {"000002", "000003"}
            ' The second copy runs with position 173 on, and its result must still match.
            If strCve = "000003" Then Mid(modVecCom, 173, 1) = "1"
            frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001"
            ' Copies the previously saved order through the order query.
            EnDialogo(Of frmOrd_ConsultarOrdCom)(AddressOf frm.mnuConOrdCom.PerformClick, Sub(f) f.InsertarToolStripButton.PerformClick())
            frm.GuardarToolStripButton.PerformClick()
            ' Every copy keeps 24 at 10, with no second application of the factor.
            Assert.Equal({"100001 24 10 00010"}, Lineas(strAno & strCve))
        Next
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub

    <Fact>
    Public Sub Presupuesto_con_renglon_surtido_de_mas_lo_carga_en_cero()
        For Each strSql As String In {"DELETE FROM OpePre", "DELETE FROM OpeMpr", "DELETE FROM OpeCli", "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Ciu) VALUES ('00001', 'CLIENTE SA', '0001')"}
            Entorno.Consulta(modstrcnnBDOpe, strSql)
        Next
        ' Budget 000001 for client 00001, saved as pending with Sfa "1".
        Ejecuta("INSERT INTO OpePre (OpePre_Cve, OpePre_Num, OpePre_Fec, OpePre_Mon, OpePre_Tiv, OpePre_Sfa, OpePre_Sta) VALUES (@p0, '00001', @p1, '0', '1', '1', '0')", strAno & "000001", Today)
        ' Item 100001 has 7 delivered against 5 ordered, and item 100002 has 2 delivered.
        For Each v In {({"100001", 7}), ({"100002", 2})}
            Ejecuta("INSERT INTO OpeMpr (OpeMpr_Cve, OpeMpr_Ins, OpeMpr_Can, OpeMpr_Uni, OpeMpr_Sur, OpeMpr_Iva, OpeMpr_Txt) VALUES (@p0, @p1, 5, 10, @p2, 16, 'PIEZA')", strAno & "000001", v(0), v(1))
        Next
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        ' Insert loads the first budget's lines into grdCdx.
        EnDialogo(Of frmOrd_ConsultarPresupuestos)(AddressOf frm.ConsultarPreupuestosToolStripMenuItem.PerformClick, Sub(f) f.InsertarToolStripButton.PerformClick())
        ' Pendiente = pedido - surtido: 5 - 7 queda en 0, no en -2.
        Assert.Equal({"0", "3"}, CType(frm.grdCdx.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CDec(r("aCan")).ToString("0.##")).ToArray)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Presupuesto_elegido_tras_un_filtro_sin_presupuestos_se_carga()
        For Each strSql As String In {"DELETE FROM OpePre", "DELETE FROM OpeMpr", "DELETE FROM OpeCli", "INSERT INTO OpeCli (OpeCli_Cve, OpeCli_Nom, OpeCli_Ciu) VALUES ('00001', 'CLIENTE SA', '0001')"}
            Entorno.Consulta(modstrcnnBDOpe, strSql)
        Next
        ' Two budgets with one line each and nothing delivered.
        For Each strPre In {"000001,100001", "000002,100002"}
            Dim v = strPre.Split(","c)
            Ejecuta("INSERT INTO OpePre (OpePre_Cve, OpePre_Num, OpePre_Fec, OpePre_Mon, OpePre_Tiv, OpePre_Sfa, OpePre_Sta) VALUES (@p0, '00001', @p1, '0', '1', '1', '0')", strAno & v(0), Today)
            Ejecuta("INSERT INTO OpeMpr (OpeMpr_Cve, OpeMpr_Ins, OpeMpr_Can, OpeMpr_Uni, OpeMpr_Sur, OpeMpr_Iva, OpeMpr_Txt) VALUES (@p0, @p1, 5, 10, 0, 16, 'PIEZA')", strAno & v(0), v(1))
        Next
        Dim frm As New frmOrd_OrdenesDeCompra
        frm.Show()
        EnDialogo(Of frmOrd_ConsultarPresupuestos)(AddressOf frm.ConsultarPreupuestosToolStripMenuItem.PerformClick, Sub(f)
                                                                                                                       ' A filter that matches nothing is typed and then
                                                                                                                       ' cleared before row 1 is chosen.
                                                                                                                       f.txtFactura.Text = "9"
                                                                                                                       f.txtFactura.Text = ""
                                                                                                                       f.grdDoc.CurrentRowIndex = 1
                                                                                                                       f.InsertarToolStripButton.PerformClick()
                                                                                                                   End Sub)
        ' Budget 000002 is loaded, with only item 100002.
        Assert.Equal("000002", frm.lblOc.Text)
        Assert.Equal({"100002"}, CType(frm.grdCdx.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("aIns").ToString.Trim).ToArray)
        ' Grabado, el presupuesto queda surtido en OpePre y no toca la requisición autorizada de la misma clave;
        ' los renglones cargados del presupuesto y luego de esa requisición llevan su IVA (16 %).
        Ejecuta("INSERT INTO OpeOco (OpeOco_Cve, OpeOco_Num, OpeOco_Fec, OpeOco_Sta, OpeOco_Sfa, OpeOco_Alm) VALUES (@p0, '99001', @p1, '0', '1', '001')", strAno & "000002", Today)
        ' Requisition 000002 shares the budget's key and has one line whose tax is 2 × 10 × 16% =
        ' 3.2.
        Ejecuta("INSERT INTO OpeMoc (OpeMoc_Cve, OpeMoc_Ins, OpeMoc_Can, OpeMoc_Uni, OpeMoc_Sur, OpeMoc_Iva, OpeMoc_Txt) VALUES (@p0, '100001', 2, 10, 0, 3.2, 'TORNILLO')", strAno & "000002")
        ' The counter is set to 2, so the next saved order takes folio 000003 instead of reusing
        ' key 000002.
        Entorno.Consulta(modstrcnnBDOpe, "UPDATE OpeFol SET OpeFol_Oco = 2")
        frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001"
        frm.GuardarToolStripButton.PerformClick()
        ' Budget 000002 is marked delivered with Sfa 0, while the requisition keeps 1.
        Assert.Equal({"0", "1"}, {CStr(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpePre_Sfa FROM OpePre WHERE OpePre_Cve = '" & strAno & "000002'")), Oco("OpeOco_Sfa", strAno & "000002")})
        frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001"
        EnDialogo(Of frmOrd_ConsultarOrdCom)(AddressOf frm.ConsultarRequisicionesToolStripMenuItem.PerformClick, Sub(f) f.InsertarToolStripButton.PerformClick())
        ' Exhibir previews the order after the requisition has been loaded.
        Imprime(frm.Imprimir2ToolStripButton)
        Assert.Equal("1", Oco("OpeOco_Sfa", strAno & "000002")) ' la vista previa (Exhibir) no surte la requisición
        frm.txtPrv.Text = "00010" : frm.txtAlm.Text = "001"
        EnDialogo(Of frmOrd_ConsultarOrdCom)(AddressOf frm.ConsultarRequisicionesToolStripMenuItem.PerformClick, Sub(f) f.InsertarToolStripButton.PerformClick())
        ' This save takes folio 000004 and marks the requisition delivered.
        frm.GuardarToolStripButton.PerformClick()
        Assert.Equal("0", Oco("OpeOco_Sfa", strAno & "000002"))
        ' Folio 000003 came from the budget: 5 × 10 = 50, so 8 tax. Folio 000004 came from the
        ' requisition: 2 × 10 = 20, so 3.2 tax.
        Assert.Equal({"8", "3.2"}, {strAno & "000003", strAno & "000004"}.Select(Function(c) CDec(Entorno.Consulta(modstrcnnBDOpe, "SELECT OpeMoc_Iva FROM OpeMoc WHERE OpeMoc_Cve = '" & c & "'")).ToString("0.##")).ToArray)
        Assert.Equal("", avi.Todos())
        frm.Close()
    End Sub
End Class
