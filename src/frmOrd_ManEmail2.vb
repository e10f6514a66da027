Imports System.Data.SqlClient

Namespace SelraRix
''' <summary>
''' Reenvía por correo electrónico el PDF de una orden de compra a un proveedor y lo anota en la
''' bitácora de correos (OpeEnv). Es la misma pantalla que frmOrd_ManEmailWA, su gemela de WhatsApp,
''' de la que hereda controles, carga (asunto y mensaje de OpePrm) y la rutina Enviar_Email.
''' </summary>
Public Class frmOrd_ManEmail2
    Inherits frmOrd_ManEmailWA

    ''' <summary>
    ''' cnnBDOpe is shared by Leer_NomPrv and Grabar_Mail. Each one sets its connection string,
    ''' opens it and closes it in Finally, so the same object can be opened again later.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cmdOpe As SqlCommand
    ''' <summary>
    ''' These are filled only when a provider is picked in btnCli_Click. Otherwise the log row gets
    ''' an empty provider key and name.
    ''' </summary>
    Private strCvePrv As String = ""
    Private strNomPrv As String = ""
    Private strMsgEnv As String

    Public Sub New()
        MyBase.New()
        Me.Label4.Text = "Para"
        Me.Label1.Text = "Copia"
        Me.Name = "frmOrd_ManEmail2"
        Me.Text = "Sistema Ordenes de Compra - ReEnviar Documentos a Proveedores por Correo Electrónico"
    End Sub

    ''' <summary>El proveedor elegido deja sus correos (no su teléfono) en Para y Copia.</summary>
    Protected Overrides Sub btnCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.btnCli_Click(sender, e)
        ' After the base handler runs, an empty modClavePrv leaves Para, Copia and the provider
        ' data as they were.
        If modClavePrv <> "" Then
            txtPara.Text = strEmail
            txtCopia.Text = strEmail2
            strCvePrv = modClavePrv.Trim
            Leer_NomPrv()
        End If
    End Sub

    Protected Overrides Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The address is trimmed first, so an address of only spaces counts as empty and just
        ' shows the error.
        If Len(txtPara.Text.Trim) > 0 Then
            ErrorProv.SetError(txtPara, "")

            Dim frmEnv As New frmOrd_ManEnviando
            frmEnv.Show("Enviando Email...")
            Enviar_Email()
            frmEnv.Hide()
            frmEnv.Dispose()

            ' bolInter is read after Enviar_Email returns and decides which message is shown and
            ' which text goes to the log.
            If bolInter = False Then
                Beep()
                MessageBox.Show("Hay problemas con el internet." + Chr(13) +
                                "No se envió el correo electrónico.", "Correo electrónico no enviado...",
                                 MessageBoxButtons.OK, MessageBoxIcon.Information)
                strMsgEnv = "No se envió correo.  Error en internet - Reenvío."
            Else
                MessageBox.Show("Correo enviado a " & txtPara.Text.Trim, "Correo Enviado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                strMsgEnv = "Documento PDF reenviado - Ord."
            End If

            ' The attempt is logged whether or not the mail went out. Only strMsgEnv tells the two
            ' cases apart.
            Grabar_Mail()
        Else
            ErrorProv.SetError(txtPara, "Debe indicar un correo electrónico")
        End If
        txtPara.Focus()
    End Sub

    Private Sub Leer_NomPrv()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdOpe = New SqlCommand("SELECT OpePrv_Nom FROM OpePrv WHERE OpePrv_Cve = @Cve", cnnBDOpe)
            cmdOpe.Parameters.AddWithValue("@Cve", strCvePrv)
            ' ExecuteScalar returns Nothing when no provider matches, so ToString throws and the
            ' Catch leaves the name empty.
            strNomPrv = cmdOpe.ExecuteScalar().ToString.Trim
        Catch ex As Exception
            strNomPrv = ""
        Finally
            cnnBDOpe.Close()
        End Try
    End Sub

    Private Sub Grabar_Mail()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdOpe = New SqlCommand("INSERT INTO OpeEnv (OpeEnv_Fec, OpeEnv_Sta, OpeEnv_Prv, OpeEnv_Nom, OpeEnv_Ema, OpeEnv_Asu, OpeEnv_Msg) " & _
                                    "VALUES (@Fec, @Sta, @Prv, @Nom, @Ema, @Asu, @Msg)", cnnBDOpe)
            ' Today.Date gives the date with no time part, so rows from the same day share one
            ' value.
            cmdOpe.Parameters.AddWithValue("@Fec", Today.Date)
            ' The status is "0" for both outcomes. Success or failure shows only in @Msg.
            cmdOpe.Parameters.AddWithValue("@Sta", "0")
            cmdOpe.Parameters.AddWithValue("@Prv", strCvePrv)
            cmdOpe.Parameters.AddWithValue("@Nom", strNomPrv)
            cmdOpe.Parameters.AddWithValue("@Ema", txtPara.Text.Trim)
            cmdOpe.Parameters.AddWithValue("@Asu", txtAsunto.Text.Trim)
            cmdOpe.Parameters.AddWithValue("@Msg", strMsgEnv)
            cmdOpe.ExecuteNonQuery()
        Catch exc As Exception
            ' A failed insert only shows a message. The mail was already sent or attempted by this
            ' point.
            MessageBox.Show("Error al actualizar datos: " & exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDOpe.Close()
        End Try
    End Sub

End Class
End Namespace
