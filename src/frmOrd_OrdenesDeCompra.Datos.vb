' Loads, checks and saves the line items of a document against the Ope tables, keeping every
' result in form fields, flags and shared connection, command and reader objects. Each routine
' opens a connection from Module1.modstrcnnBDOpe (or strcnnBDOpeSvrCorp), runs one query or
' command, and closes and disposes the connection in Finally; the strDatos runners ending in 2
' instead use a connection the caller has already opened. Exhibe_Doc and Carga_FormatoCdx fill
' table tblCdx of dasCdx from vwMoc and bind it to grdCdx, and Grabar_Cdx later inserts that
' table's added rows into OpeMoc under strClave. Lookups read the first matching row and copy its
' columns by ordinal position, falling back to defaults when a column cannot be read.
Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "
#End Region

#Region " Controles estándar dentro de esta forma "
#End Region

#Region " Procedimientos "
    ''' <summary>
    ''' Saves the grid lines to OpeMoc through dapCdx.Update, which runs the insert command once for
    ''' each row of tblCdx in the Added state. It needs dasCdx to hold the rows loaded by
    ''' Carga_FormatoCdx or Exhibe_Doc, and strClave to hold the document key.
    ''' </summary>
    Private Sub Grabar_Cdx() 'OpeMoc
        Dim cmdMoc As SqlCommand
        Dim strCveMi As String

        Try
            ' Each method assigns ConnectionString again before Open, so it does not depend on
            ' what an earlier method left on the shared connection object after Dispose.
            cnnBDOpeCdx.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            strCveMi = Format(Today(), "yyyyMMdd").ToString

            cmdMoc = New SqlCommand("Insert OpeMoc (OpeMoc_Cve,OpeMoc_Ins,OpeMoc_Can,OpeMoc_Uni,OpeMoc_Sur,OpeMoc_Iva,OpeMoc_Txt)" & " values " & "(@aCve,@aIns,@aCan,@aUni,@aSur,@aIva,@aTxt)")
            ' The key is a fixed value with no source column, so every inserted line gets the same
            ' OpeMoc_Cve; a Nothing key is sent as an empty string.
            cmdMoc.Parameters.AddWithValue("@aCve", If(strClave, ""))
            ' These parameters each name a source column of tblCdx, so Update fills them from the
            ' row being inserted.
            cmdMoc.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdMoc.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdMoc.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            cmdMoc.Parameters.Add("@aSur", SqlDbType.Decimal, 9, "aSur")
            cmdMoc.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdMoc.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aTxt")
            cmdMoc.Connection = cnnBDOpeCdx
            dapCdx.InsertCommand = cmdMoc
            dapCdx.Update(dasCdx, "tblCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up zone strZona in OpeZon. Afterwards bolExisteZon tells whether a row was found, and
    ''' strIvaZon holds the row's fifth column trimmed, or "" when it is absent or unreadable.
    ''' </summary>
    Private Sub Leer_Zona()
        Try
            ' Both results are reset first, so a failed query or a missing row leaves them at not
            ' found.
            bolExisteZon = False
            strIvaZon = ""

            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            strZon = "SELECT * FROM OpeZon" & " WHERE " & "OpeZon_Cve" & " = " & PreparaStr(strZona)
            cmdZon = New SqlCommand(strZon, cnnBDOpe)
            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDOpe)
            darZon = cmdZon.ExecuteReader()
            If darZon.HasRows Then
                If darZon.Read Then
                    Try
                        ' Ordinal 4 is the fifth column of SELECT *, so this depends on the column
                        ' order of OpeZon; a NULL makes GetString throw, which the inner Catch
                        ' turns into "".
                        strIvaZon = darZon.GetString(4).Trim()
                    Catch ex As Exception
                        strIvaZon = ""
                    End Try
                    bolExisteZon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            If darZon IsNot Nothing Then darZon.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever statement the caller put in strDatos on a freshly opened connection; a failure
    ''' is reported to the user and is not returned.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same as Actualiza_datos but against strcnnBDOpeSvrCorp and silent: a failure only sets
    ''' bolErrCnx, which is never cleared here, so the caller must reset it before a batch and check
    ''' it afterwards.
    ''' </summary>
    Private Sub Actualiza_datosSvrCorp()
        Try
            cnnBDOpe.ConnectionString = strcnnBDOpeSvrCorp
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrCnx = True
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Neither opens nor closes cnnBDOpe, so the caller must open it first and close it afterwards;
    ''' this lets several strDatos statements run on one open connection, with failures recorded
    ''' only in bolErrCnx.
    ''' </summary>
    Private Sub Actualiza_datosSvrCorp2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrCnx = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same body as Actualiza_datosSvrCorp2; which server it reaches depends only on the connection
    ''' string the caller gave cnnBDOpe before opening it.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrCnx = True
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwMoc rows for a key of eighteen zeros into a new dasCdx, exposes the table as
    ''' datCdx and its default view as davCdx, and binds the grid through Vista_Captura. strClave
    ''' keeps that key afterwards, so a later Grabar_Cdx inserts under it unless it is changed.
    ''' </summary>
    Private Sub Exhibe_Doc()
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMoc" & " WHERE " & "aCve" & " = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tblCdx").DefaultView

                Verifica_ExhibirCosto()

                grdCdx.DataSource = Vista_Captura(davCdx)
                ' CurrentRowIndex is -1 when the grid has no current row, so row 0 is selected
                ' only when the grid has one.
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Disposing dasCdx does not empty its tables, so the grid stays bound to the loaded
            ' rows.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Refills the existing dasCdx with the vwMoc rows for a key of ten zeros, on its own
    ''' connection cnnBDOpeCdx, and rebinds the grid. dasCdx must already exist, for example from
    ''' Exhibe_Doc, or Clear raises and the error is shown in a message box.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(10, "0")
        Try
            ' Fill appends to whatever the table holds, so clearing first keeps earlier lines from
            ' mixing with the new ones.
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMoc" & " WHERE " & "aCve " & " = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView()
            davCdx = dasCdx.Tables("tblCdx").DefaultView

            Verifica_ExhibirCosto()

            grdCdx.DataSource = Vista_Captura(davCdx)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, marking that control through
    ''' ErrorProv and moving focus to it; each check that passes clears its earlier mark. On success
    ''' decPiv holds the rate from Leer_Iva, or 0 when chkIva is checked, and bolExisteDoc is reset
    ''' to False.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        Leer_Prv()
        If Not bolExistePrv Then
            Beep()
            ErrorProv.SetError(txtPrv, "No existe el proveedor")
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(txtPrv, "")
        End If

        If Not chkIva.Checked Then
            Leer_Iva()
            If Not bolExisteIva Then
                Beep()
                ErrorProv.SetError(txtIva, "No existe la tabla de iva")
                txtIva.Focus()
                Return False
            Else
                ErrorProv.SetError(txtIva, "")
            End If
        Else
            decPiv = 0
        End If

        bolExisteDoc = False

        Return True
    End Function

    ''' <summary>
    ''' Applies the flag string modVecCom to the form, one character position per option. Mid
    ''' returns "" past the end, so with a short string no comparison with "1" or "0" matches.
    ''' Example: "01010000" selects table "1", leaves chkIva unchecked with fraIva disabled, selects
    ''' radD, and disables fraTabIva, fraTipCam, fraMon and txtUni.
    ''' </summary>
    Private Sub Exhibe_Parametros()


        txtTca.Text = Format(modTca, "###0.0000")
        txtAge.Text = modAge

        If Mid(modVecCom, 3, 1) = "1" Then
            chkIva.Checked = True
        Else
            chkIva.Checked = False
        End If

        If chkIva.Checked Then
            txtTabIva.Text = ""
            lblIva.Text = ""
            txtTabIva.Enabled = False
            lblPorIva.Text = ""
        Else
            txtTabIva.Enabled = True

            ' Position 2 is the default IVA table key; an empty result falls back to table "1"
            ' before Leer_Iva looks it up.
            txtTabIva.Text = Mid(modVecCom, 2, 1)
            If Len(txtTabIva.Text) = 0 Then
                txtTabIva.Text = "1"
            End If
            Leer_Iva()
            lblPorIva.Text = Format(decPiv, "#0.0000")
        End If

        If Mid(modVecCom, 4, 1) = "0" Then
            radP.Checked = True
        Else
            radD.Checked = True
        End If

        If Mid(modVecCom, 7, 1) = "0" Then
            fraMon.Enabled = False
        Else
            fraMon.Enabled = True
        End If

        ' Position 3 both checks chkIva and enables fraIva, so "1" gives a checked, editable box
        ' and "0" an unchecked, locked one.
        If Mid(modVecCom, 3, 1) = "0" Then
            fraIva.Enabled = False
        Else
            fraIva.Enabled = True
        End If

        If Mid(modVecCom, 5, 1) = "0" Then
            fraTabIva.Enabled = False
        Else
            fraTabIva.Enabled = True
        End If

        If Mid(modVecCom, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If

        ' This only disables; nothing here enables txtUni again, but Leer_Ins enables it whenever
        ' an item is found.
        If Mid(modVecCom, 8, 1) = "0" Then
            txtUni.Enabled = False
        End If

        Leer_OrdenDeCompra()

        ' The folio is locked once shown, so ValidaCampos's empty-folio check can fail only when
        ' strFolio is empty.
        txtFac.Text = strFolio
        txtFac.Enabled = False


        txtFac.Focus()
    End Sub
    ''' <summary>
    ''' Sets bolExisteDoc to whether OpeDoc has a row keyed strClave; no column is read.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False

            cnnBDOpeDoc.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc" & " WHERE " & "OpeDoc_Cve" & " = " & PreparaStr(strClave)
            cmdDoc = New SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    Private Sub Leer_Ins()
        ' The item key is the type code and the item code joined as text, e.g. "A" and "0012" give
        ' "A0012". The rate is read next because the unit price below may be divided by it.
        strClaveIns = txtTipIns.Text + txtIns.Text

        Tipo_de_Cambio()

        Try
            bolExisteIns = False

            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns" & " WHERE " & "OpeIns_Cve" & " = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then

                    Try
                        lblIns.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try

                    strNomIns = lblIns.Text


                    Try
                        ' Column 37 scales the price and chooses the unit label below; a missing,
                        ' unreadable or zero value becomes 1, so the multiplication leaves the
                        ' price unchanged.
                        decEmp = darIns.GetDecimal(37)
                    Catch ex As Exception
                        decEmp = 1
                    End Try

                    If decEmp = 0 Then
                        decEmp = 1
                    End If

                    decFem = decEmp

                    Try
                        strUco = darIns.GetString(2).Trim
                    Catch ex As Exception
                        strUco = ""
                    End Try

                    ' This must run before lblUni is overwritten below, because its fallback uses
                    ' the label's previous text.
                    Try
                        strUem = darIns.GetString(38).Trim
                    Catch ex As Exception
                        strUem = lblUni.Text.Trim
                    End Try

                    Try
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try
                    txtUni.Enabled = True
                    Try
                        ' Example: a price column of 100 with radD checked and txtTca "20" gives
                        ' 5; with decEmp 12 it becomes 60, shown as "60.0000" and labelled with
                        ' strUem.
                        decUni = darIns.GetDecimal(4)
                        If radD.Checked Then
                            decUni = decUni / decTca
                        End If
                        txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    Catch ex As Exception
                        decUni = 0
                        txtUni.Text = Format(0, "#,##0.0000").ToString
                    End Try

                    ' Runs while txtUni still shows the price from before the decEmp scaling.
                    Autoriza_Unitario()

                    If decEmp <> 1 Then
                        lblUni.Text = strUem
                        decUni = decUni * decEmp
                    Else
                        lblUni.Text = strUco
                    End If

                    txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    Try
                        ' Column 14 is the same column Leer_Costo_PorIva uses as the OpeIva key;
                        ' it defaults to "1".
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    ' Position 23 of modVecCom turns on the stock display for the item.
                    If Mid(modVecCom, 23, 1) = "1" Then
                        Exhibe_Existencia()
                    End If

                    bolExisteIns = True
                Else
                    ' A row that cannot be read and a missing row both clear the item fields and
                    ' leave bolExisteIns False.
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
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the rate from txtTca by implicit conversion; text that does not convert, or any value
    ''' below 1, becomes 1. For example "0.5" gives 1 and "17.25" stays 17.25, so decTca is never
    ''' below 1 and dividing by it cannot divide by zero.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = txtTca.Text
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then
            decTca = 1
        End If
    End Sub

    ''' <summary>
    ''' Multiplies the unit price of each line in davCdx by the rate, e.g. 10 at rate 20 becomes
    ''' 200; only aUni changes.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        Dim er As Exception
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            ' Rows are taken through the view, so a line deleted in the grid is skipped.
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = davCdx(intI).Row
                    ' A row whose aIns or aUni cannot be read or converted is skipped, and its
                    ' error is shown.
                    Try
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Catch er
                    MessageBox.Show(er.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works on dasCdxIns: each unit price is divided by the rate and aExt is recomputed as aCan
    ''' times the new price. Example: aUni 200, aCan 3 and rate 20 give aUni 10 and aExt 30.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        Dim er As Exception
        Tipo_de_Cambio()

        If davCdxIns.Count > 0 Then
            ' The count comes from the view davCdxIns but rows are taken by position from table
            ' tabCdxIns, so both must list the same rows in the same order.
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tabCdxIns").Rows(intI)
                    ' A row that fails here is skipped without a message.
                    Try
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") / decTca
                        decCan = dr1("aCan")
                        dr1("aExt") = decCan * dr1("aUni")
                    Catch ex As Exception
                    End Try
                Catch er
                    MessageBox.Show(er.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the cost of item strClaveIns from column 4 and its IVA table key from column 14, then
    ''' puts that table's rate into decPorIva. When no row matches, decCto and decPorIva keep their
    ''' previous values.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpeCto.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpeCto.Open()
            strIns = "SELECT * FROM OpeIns" & " WHERE " & "OpeIns_Cve" & " = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpeCto)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeCto)

            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14)
                        ' Leer_PorIva uses its own connection cnnBDOpePorIva because darIns is
                        ' still open on cnnBDOpeCto, and a SqlConnection without MARS allows only
                        ' one open reader at a time.
                        Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpeCto.Close()
            cnnBDOpeCto.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the table typed in txtTabIva. bolExisteIva is set whenever a row is found, even
    ''' when its rate cannot be read; decPiv and lblIva then keep their previous values.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False

            cnnBDOpe.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva" & " WHERE " & "OpeIva_Clave" & " = " & PreparaStr(txtTabIva.Text)
            cmdIva = New SqlCommand(strIva, cnnBDOpe)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpe)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                        lblIva.Text = Format(decPiv, "###0.0000")
                    Catch ex As Exception
                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Like Leer_Iva but keyed by strTabIva, writing only decPorIva and setting no flag, so a
    ''' missing table leaves decPorIva unchanged.
    ''' </summary>
    Private Sub Leer_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = Module1.modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva" & " WHERE " & "OpeIva_Clave" & " = " & PreparaStr(strTabIva)
            cmdPorIva = New SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand = New SqlCommand(strPorIva, cnnBDOpePorIva)
            darPorIva = cmdPorIva.ExecuteReader()
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub

#End Region

End Class
End Namespace
