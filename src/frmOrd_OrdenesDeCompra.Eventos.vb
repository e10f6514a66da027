' Builds the purchase-order form and handles its events: on load it reads flag characters from
' modOpciones and modVecCom to decide which buttons and features are active, then prepares an
' empty order. When mMet is 1 the form runs unattended: it walks the rows of davOct, fills
' provider, warehouse, restock method and grouping from each row, generates and saves one order
' per complete row through Grabar_Oc, and then closes itself. Grabar_Oc validates, saves locally,
' optionally copies to the corporate server, and resets the form for the next order. The audit
' path compares the day's local orders with the corporate database and writes the missing ones to
' a text report opened in Notepad.
Imports System.Management 'Libreria para acceder al Administrador de Windows
Imports System.Data.SqlClient

Imports dllMensajeria.ModCorreo
Imports dllMensajeria.NotCorreo
Imports dllMensajeria.ModMsgSvc
Imports ServiceReference1
Imports dllActualizaBDOpe.ModActualizaBDOpe
Imports dllActualizaSsDat.ModActualizaSsDat
Imports dllActualizaSsKey.ModActualizaSsKey
Imports dllInstServSierra.ModInstalaSvr
Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    Private Sub frmCom_Compras_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A process reporting AMD64 uses the 32-bit Program Files folder; strPF is later joined
        ' with strDirUti to find notepad.exe in Exhibe_reporte.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""

        Msg_Error()

        ' modOpciones is a string of flags read by 1-based position; a "1" at position 37 turns
        ' supervisor mode on.
        If Mid(modOpciones, 37, 1) = "1" Then
            mSuperv = 1
        Else
            mSuperv = 0
        End If

        Inicializar_Campos()
        Exhibe_Parametros()
        Carga_FormatoCdx()

        ' The message type follows the state of chkMaxInv, which is checked here, so the form
        ' starts in maximum-inventory restock mode.
        chkMaxInv.Checked = True
        modMsgTipoTra = "RESURTIR INVENTARIOS"
        If chkMaxInv.Checked Then
            modMsgTipoTra = "MAXIMO INVENTARIO"
        Else
            modMsgTipoTra = "MAXIMOS Y MINIMOS"
        End If
        ToolTip1.SetToolTip(chkMaxInv, "Resurtir de acuerdo al criterio de máximo inventario (Agrupación)." & Chr(13) & "Resurtir hasta el máximo (Resurtir = Máximo - Existencia)." & Chr(13) & "Nota: Existencia = 0, si es negativa." & Chr(13) & "Opcionalmente puede definir, no registrar insumos con existencia negativa.")
        ToolTip1.SetToolTip(chkMinMax, "Resurtir de acuerdo al criterio de máximos y mínimos." & Chr(13) & "** Sólo se incluyen insumos con existencia, menor o igual al mínimo. **" & Chr(13) & "Resurtir hasta el máximo (Resurtir = Máximo - Existencia)." & Chr(13) & "Nota: Existencia = 0, si es negativa." & Chr(13) & "Opcionalmente puede definir, no registrar insumos con existencia negativa.")
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False

        lblNomMes.Text = modNomMes
        ' Pads the month to two digits, e.g. "3" becomes "03", while a two-character month gets no
        ' padding.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim

        cmbTip.SelectedIndex = 0
        cmbTip.Enabled = False
        fraTipo.Visible = False

        Inicializar_Orden()
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()

        If modSistema = 14 Then
            mnuOrdCom.Visible = False
            ConsultarToolStripButton.Enabled = False
        Else
            mnuOrdCom.Visible = True
            ConsultarToolStripButton.Enabled = True
        End If

        ' modVecCom is another flag string: position 21 shows the second print button, 102 enables
        ' auditing and the corporate-server copy, and 142 locks the date.
        If Mid(modVecCom, 21, 1) = "1" Then
            Imprimir2ToolStripButton.Visible = True
        Else
            Imprimir2ToolStripButton.Visible = False
        End If

        txtTipIns.Enabled = False
        txtIns.Enabled = False

        ' The corporate database name is built from the license key and the year, e.g. license L1
        ' and year 2024 give BDOpe_L1_2024; pooling is off, so each Open makes a new physical
        ' connection.
        modstrBDOpe = "BDOpe_" & mLicSvrCorp & "_" & modAno
        strcnnBDOpeSvrCorp = "Data Source=" & mUrlSvrCorp & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        If Mid(modVecCom, 102, 1) = "1" Then
            AuditarToolStripButton1.Enabled = True
        Else
            AuditarToolStripButton1.Enabled = False
        End If
        bLoad = False
        Inicia_Pendientes()
        Verificar_PedidosPendientes()
        Exhibir_Requisiciones()

        If Mid(modVecCom, 142, 1) = "1" Then
            dtpFec.Enabled = False
        Else
            dtpFec.Enabled = True
        End If
        strCveIdeCliOri = mCveIdeCli
        txtIdeCli.Text = strCveIdeCliOri

        txtPrv.Focus()
        ' Mode 1 is the unattended batch. For each davOct row, a missing column leaves the field
        ' empty (or the method at 0) instead of failing, and only rows with provider, warehouse
        ' and group all filled produce an order.
        Select Case mMet
            Case 1
                Cargar_TablaOct()

                For intA = 0 To davOct.Count - 1
                    Try

                        txtPrv.Text = davOct(intA)("aPrv")
                    Catch ex As Exception
                        txtPrv.Text = ""
                    End Try

                    Try
                        txtAlm.Text = davOct(intA)("aAlm")
                    Catch ex As Exception
                        txtAlm.Text = ""
                    End Try


                    Try
                        intMet = davOct(intA)("aMet")
                    Catch ex As Exception
                        intMet = 0
                    End Try
                    ' Method 0 selects maximum-inventory restocking; any other value selects the
                    ' maximum/minimum criterion.
                    Select Case intMet
                        Case 0
                            chkMaxInv.Checked = True
                        Case Else
                            chkMinMax.Checked = True
                    End Select

                    Try
                        modClaveGpo = davOct(intA)("aAgr").Trim
                    Catch ex As Exception
                        modClaveGpo = ""
                    End Try

                    If txtPrv.Text <> "" And txtAlm.Text <> "" And modClaveGpo <> "" Then
                        Cargar_Agrupacion()
                        Grabar_Oc()
                    End If


                Next
                ' The batch closes the form once every row is processed, so the resize and logo
                ' steps below only take effect in interactive mode.
                Me.Close()
        End Select

        Dim redimensionArbol As New claseResizeForm()
        redimensionArbol.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        redimensionArbol.ResizeGrid()
        Me.CenterToScreen()

        Dim oClas As New claseLogoSierra
        oClas.clase_ExhibeLogo()
        ' Logo and icon load failures are ignored so the form still opens without them.
        Try
            PicLogo.Image = oClas.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = oClas.clase_icon
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Grabar_Oc overwrites the shared mCveIdeCli with the client typed on the form, so the value
    ''' captured at load is put back when the form closes.
    ''' </summary>
    Private Sub frmCom_Compras_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        mCveIdeCli = strCveIdeCliOri

    End Sub
    ''' <summary>
    ''' Saves the current order: connection check, optional removal of zero-quantity lines,
    ''' zero-total rule, field validation, local save, optional corporate copy, then a reset for the
    ''' next order.
    ''' </summary>
    Private Sub Grabar_Oc()
        mCveIdeCli = txtIdeCli.Text
        ' A non-empty result from PruebaConexion_BDOpeSvrCorp stops the save before anything is
        ' written.
        If Mid(modVecCom, 102, 1) = "1" Then
            'Verificar si hay conexión con el Servidor corporativo....

            If PruebaConexion_BDOpeSvrCorp("", "", "") <> "" Then
                Exit Sub
            End If
        End If

        If Mid(modVecCom, 114, 1) = "1" Then
            Eliminar_InsumosCero()
        End If

        ' With flag 15 set to "0", a zero total blocks the save interactively. In batch mode the
        ' error is only logged and the save continues, because that branch does not exit.
        If Mid(modVecCom, 15, 1) = "0" Then
            If decTotTot = 0 Then
                Select Case mMet
                    Case 0
                        ErrorProv.SetError(lblTot, "No se permite registrar órdenes de compra en cero.")
                        Exit Sub
                    Case 1
                        strMsgLog = "No se permite registrar órdenes de compra en cero."
                        Grabar_ErrLog()
                End Select
            End If
        End If
        If ValidaCampos() = False Then
            Exit Sub
        End If
        Proceso_Grabar()
        ' The corporate copy is made only when the provider equals mCveIdePrv. bolErrCnx is
        ' cleared first so that after Grabar_PresupEnSvrCorp it reflects this attempt alone; the
        ' local save already done is kept either way.
        If Mid(modVecCom, 102, 1) = "1" Then
            If txtPrv.Text = mCveIdePrv Then
                bolErrCnx = False
                Grabar_PresupEnSvrCorp()
                If bolErrCnx = True Then
                    Select Case mMet
                        Case 0
                            MessageBox.Show("No se grabó orden de compra " & txtFac.Text.Trim & " en Servidor Corporativo " & mUrlSvrCorp & Chr(13) & "Falla de internet, o no hay conexión a la Base de Datos." & Chr(13) & Chr(13) & "Verifique y registre la orden de compra.", "Error al registrar en Servidor Corporativo....", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Case 1
                            strMsgLog = "No se grabó orden de compra " & txtFac.Text.Trim & " en Servidor Corporativo " & mUrlSvrCorp
                            Grabar_ErrLog()
                    End Select
                End If

            End If
        End If
        ' The reset order matters: totals and order controls are cleared before the requisitions
        ' are shown again, so the next order starts empty.
        Finalizar_grabar()
        Inicializar_Totales()
        Inicializar_Orden()
        Exhibir_Requisiciones()
        txtIva.Text = ""
        ErrorProv.SetError(txtAlm, "")
        ErrorProv.SetError(txtPrv, "")
        txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Removes lines with zero quantity, except lines whose aIns equals modComent, which stay even
    ''' at zero.
    ''' </summary>
    Private Sub Eliminar_InsumosCero()
        'Eliminar insumos existentes en la requisción, pero que no se van a comprar...

        Cursor.Current = Cursors.WaitCursor
        ' Each deletion exits the For and rescans from row 0. A full pass with no deletion leaves
        ' intI equal to Count, which ends the Do. Example with quantities 0, 5, 0: pass one
        ' deletes row 0 (intI 0, Count 2), pass two deletes the new row 1 (intI 1, Count 1), and
        ' the loop stops.
        intI = 0
        Do Until intI = davCdx.Count
            For intI = 0 To davCdx.Count - 1
                Try
                    decCan = davCdx(intI)("aCan")
                Catch ex As Exception
                    decCan = 0
                End Try
                If decCan = 0 Then
                    Try
                        strIns = davCdx(intI)("aIns")
                    Catch ex As Exception
                        strIns = ""
                    End Try
                    If strIns <> modComent Then
                        davCdx.Delete(intI)
                        Exit For
                    End If
                End If
            Next
        Loop
        grdCdx.DataSource = Nothing : grdCdx.DataSource = Vista_Captura(davCdx) ' como tras Borrar: en Mono, la rejilla ligada a la que se le borra su último renglón lanza IndexOutOfRange, y vacía con renglón nuevo se cae al tomar el foco
        Beep()
        ' Totals and print availability are recomputed after deletions because the removed lines
        ' no longer count.
        Calcula_total()
        Calcula_TotalExt()
        Verificar_Impresion()
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Hides the pending-order and pending-budget indicators and clears their texts.
    ''' </summary>
    Private Sub Inicia_Pendientes()
        fraOc.Visible = False
        lblOc.Text = ""

        FraPenFac.Visible = False
        lblOcPen.Text = ""
        lblHs.Visible = False
        lblPre.Visible = False
        lblPrePen.Visible = False
        lblPrePen.Text = ""

        lblPre.Visible = False
        lblPrePen.Visible = False
        lblPrePen.Text = ""

    End Sub
    ''' <summary>
    ''' Audit flow: Leer_Aud loads the selected date's orders from the local database. Each order is
    ''' then looked up on the corporate server, and every one not found there is written as a line
    ''' of ErrorPed.txt.
    ''' </summary>
    Private Sub Auditar_Pedidos()
        'Grabar para audtitar los pedidos... 

        Leer_Aud()

        Try
            cnnBDOpeAud.ConnectionString = strcnnBDOpeSvrCorp
            cnnBDOpeAud.Open()
            strArch = strPathDocs & "\" & "ErrorPed.txt"
            ' An earlier report is deleted first, and the error raised when no such file exists is
            ' ignored.
            Try
                Kill(strArch)
            Catch ex As Exception

            End Try
            ' File number 1 stays open through the loop because Grabar_ErrorPed writes to the same
            ' number; the file is closed on success and in the Catch.
            FileOpen(1, strArch, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            ' Writes the two header lines, a title and then a blank line followed by the column
            ' captions.
            For intJ = 1 To 2
                Select Case intJ

                    Case 1
                        strLinea = "PEDIDOS NO REGISTRADOS EN SERVIDOR CORPORATVO"
                    Case 2
                        PrintLine(1)
                        strLinea = "Folio    Fecha     Prv   Cli"
                End Select
                Try
                    Print(1, strLinea)
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
                PrintLine(1)
            Next
            bolError = False
            intMax = davAud.Count
            Parametros_ProgressBar()

            ' Rows are read by index from the tabAud table while the count comes from davAud, and
            ' one progress step is taken per order.
            For intJ = 0 To davAud.Count - 1
                PBar1.PerformStep()
                dr1 = dasAud.Tables("tabAud").Rows(intJ)
                Try
                    strClave = dr1.Item("aFac").Trim
                Catch ex As Exception
                    strClave = ""
                End Try
                Try
                    strNum = dr1.Item("aNum").Trim
                Catch ex As Exception
                    strNum = ""
                End Try

                ' Leer_Pedido sets bolExistePed; any missing order sets bolError so the report is
                ' shown at the end.
                Leer_Pedido()
                If bolExistePed = False Then
                    Grabar_ErrorPed()
                    bolError = True
                End If
            Next
            FileClose(1)

            PBar1.Visible = False

            cnnBDOpeAud.Close()
            cnnBDOpeAud.Dispose()
            ' The report opens only when at least one order is missing; otherwise a message
            ' reports how many orders were found, or that the date had none.
            If bolError = True Then
                Beep()
                Exhibe_reporte()
            Else
                If davAud.Count > 0 Then
                    MessageBox.Show("Los " & davAud.Count.ToString & " pedidos del " & dtpFec.Value.ToShortDateString & " fueron registrados correctamente.", "Pedidos registrados...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("No hay pedidos registrados el " & dtpFec.Value.ToShortDateString, "No hay pedidos...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            ' Any failure inside the audit, including the corporate connection failing to open,
            ' closes the report file and is reported as a lack of connection.
            Try
                FileClose(1)
            Catch ex2 As Exception
            End Try
            cnnBDOpeAud.Close()
            Beep()
            MessageBox.Show("No hay conexión al Servidor Corporativo " & mUrlSvrCorp & Chr(13) & "Falla de internet, o no hay conexión a la Base de Datos." & Chr(13) & Chr(13) & "Verifique, o intentar mas tarde.", "No se permite auditar....", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the audit report in Notepad and blocks the form until Notepad is closed; a missing
    ''' report is reported instead.
    ''' </summary>
    Private Sub Exhibe_reporte()

        ChDir(strPathDocs)
        strRep = strArch
        If Dir(strArch) = "" Then
            MessageBox.Show("No existe el reporte.." & strArch, "Ordenes de compra...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Try
                proLoc = New Process
                proLoc.StartInfo.FileName = strPF & strDirUti & "\notepad.exe"
                proLoc.StartInfo.Arguments = strRep
                proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proLoc.Start()
                proLoc.WaitForExit()
                proLoc.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Writes one report line: folio, date as dd-MM-yyyy, provider and client, separated by spaces,
    ''' e.g. "A100 05-03-2024 P01 C07".
    ''' </summary>
    Private Sub Grabar_ErrorPed()

        strFechaG = Format((CDate(dtpFec.Text)), "dd-MM-yyyy").ToString
        'Grabar los datos en el archivo de texto. 
        strLinea = ""
        strLinea += strClave & " "
        strLinea += strFechaG & " "
        strLinea += mCveIdePrv & " "
        strLinea += mCveIdeCli

        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(1)

    End Sub
    ''' <summary>
    ''' Looks up one order on the corporate connection that Auditar_Pedidos has opened, matching
    ''' OpePre_Hoj to the folio and OpePre_Num to mCveIdeCli.
    ''' </summary>
    Private Sub Leer_Pedido()
        Try
            ' Cleared before the query, so a failed lookup counts as a missing order.
            bolExistePed = False
            strAud = "SELECT * " & _
                     "FROM OpePre " & _
                     "WHERE OpePre_Hoj = " & PreparaStr(strClave) & " AND OpePre_Num = " & PreparaStr(mCveIdeCli)

            cmdAud = New SqlCommand(strAud, cnnBDOpeAud)
            dapAud.SelectCommand = New SqlCommand(strAud, cnnBDOpeAud)
            darAud = cmdAud.ExecuteReader
            If darAud.HasRows Then
                If darAud.Read Then
                    bolExistePed = True
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader is disposed after each lookup; a SqlConnection allows one open reader at
            ' a time by default, and the next order's ExecuteReader needs it closed.
            dapAud.Dispose()
            dasAud.Dispose()
            darAud.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills davAud with the local orders whose date matches dtpFec. The connection closes right
    ''' after Fill because the DataSet keeps the rows without it.
    ''' </summary>
    Private Sub Leer_Aud()
        Try
            cnnBDOpeAud.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAud.Open()

            ' The date is formatted as yyyyMMdd, e.g. 5 March 2024 becomes "20240305", to match
            ' aFec.
            strFechaG = Format((CDate(dtpFec.Text)), "yyyyMMdd").ToString
            strAud = "SELECT * FROM vwOco WHERE aFec = " & PreparaStr(strFechaG)
            dapAud.SelectCommand = New SqlCommand(strAud, cnnBDOpeAud)
            dasAud = New DataSet
            dapAud.Fill(dasAud, "tabAud")
            If Not dasAud Is Nothing Then
                davAud = New DataView
                davAud = dasAud.Tables("tabAud").DefaultView

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapAud.Dispose()
            dasAud.Dispose()
            cnnBDOpeAud.Close()
            cnnBDOpeAud.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the order header from OpeOco and then its lines from OpeMoc; Actualiza_datos runs
    ''' the SQL passed to it through strDatos.
    ''' </summary>
    Private Sub Borrar_Movimiento()
        'No se borran documentos que indiquen que si son Requisiciones.
        strDoc = "DELETE OpeOco " & _
                  "WHERE OpeOco_Cve = " & PreparaStr(strClave)
        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
        strDatos = strDoc
        Actualiza_datos()
        strMov = "DELETE OpeMoc " & _
                 "WHERE OpeMoc_Cve = " & PreparaStr(strClave)
        dapMov.DeleteCommand = New SqlCommand(strMov, cnnBDOpe)
        strDatos = strMov
        Actualiza_datos()

    End Sub
    ''' <summary>
    ''' Resets the controls for a new order; saving is enabled only when davCdx already holds lines,
    ''' such as those kept after a previous save.
    ''' </summary>
    Private Sub Inicializar_Orden()
        ActivarInactivar_controles(True) '(boleano,true = habilita, false deshabilita controles)
        ActivarInactivar_Insumo(True)
        ActivarInactivar_BotonesInsumo(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        lblOc.Text = ""
        txtFac.Enabled = False
        txtPrv.Focus()
    End Sub
    ''' <summary>
    ''' Loads the lines of order strClave from vwMoc into davCdxIns, and opens and closes its own
    ''' connection.
    ''' </summary>
    Private Sub Carga_RegsFactura()

        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            strCdxIns = "SELECT * " & _
                         "From vwMoc WHERE aCve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try

    End Sub
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' CurrentRowIndex is -1 when no row is selected, and then nothing is deleted.
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            grdCdx.DataSource = Nothing : grdCdx.DataSource = Vista_Captura(davCdx) ' en Mono, la rejilla ligada a la que se le borra su último renglón lanza IndexOutOfRange y deja de seguir CurrentRowIndex
            Calcula_total()
            Calcula_TotalExt()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            ActivarInactivar_Grabar(True)
            txtTipIns.Focus()
        End If
        Verificar_Impresion()
        ' bolNuevoCdx is set even when no row was deleted.
        bolNuevoCdx = True
    End Sub
    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()

    End Sub
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Text that does not convert to a number becomes 0 instead of raising an error, and
        ' Proceso_BorraModifica then applies these values to the selected line.
        Try
            decCan = txtCan.Text
        Catch ex As Exception
            decCan = 0
        End Try
        Try
            decUni = txtUni.Text
        Catch ex As Exception
            decUni = 0
        End Try
        Proceso_BorraModifica()
        ActivarInactivar_Grabar(True)
        Verificar_Impresion()
        txtTipIns.Focus()
    End Sub
    ''' <summary>
    ''' Checking chkIva clears and disables the tax table. Unchecking it restores the default table
    ''' from modVecCom position 2, or "1" when that is empty. Leer_Iva then sets decPiv, shown with
    ''' four decimals, e.g. 16 shows as 16.0000.
    ''' </summary>
    Private Sub chkIva_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIva.CheckedChanged
        If chkIva.Checked Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else
            txtTabIva.Enabled = True
            txtTabIva.Text = Mid(modVecCom, 2, 1)

            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
        End If
        Leer_Iva()
        lblPorIva.Text = Format(decPiv, "#0.0000")

        ' Totals are recomputed only when there are lines to total.
        If davCdx.Count > 0 Then
            Calcula_total()
            Calcula_TotalExt()
        End If
    End Sub


    ''' <summary>
    ''' Leaving the field empty restores table "1" so a tax rate can always be looked up.
    ''' </summary>
    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
    End Sub

    Private Sub txtTabIva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.TextChanged
        ' The lookup runs only once the code fills the field to MaxLength, e.g. one character when
        ' MaxLength is 1. Focus then moves on to the exchange-rate field.
        If Len(txtTabIva.Text) = txtTabIva.MaxLength Then
            Leer_Iva()
            lblPorIva.Text = Format(decPiv, "#0.0000")
            If davCdx.Count > 0 Then
                Calcula_total()
                Calcula_TotalExt()
            End If
            txtTca.Focus()
        End If
    End Sub

    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtTipIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed here, while moving between fields is handled by KeyDown.
    ''' Only digits, control characters, "." and "-" are accepted.
    ''' </summary>
    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down moves from the warehouse to the input-type field.
    ''' </summary>
    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtTipIns.Focus()
        End If
    End Sub

End Class
End Namespace
