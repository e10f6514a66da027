Imports System.Data.SqlClient

Namespace SelraRix
''' <summary>
''' Escribe un renglón de la bitácora de seguridad (BDSeg.SegBitacora) con el usuario, su nombre,
''' el tipo de movimiento y la actividad; frmOrd_ConsultaSeguridad lo lista.
''' </summary>
Public Class claseRegistraSeguridad
    Public NumeroUsuario As String
    Public NombreUsuario As String
    Public Tipo As String
    Public Actividad As String

    Public Sub Registra_Seguridad()
        Dim cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
        Dim cmdSeg As New SqlCommand("INSERT INTO SegBitacora (SegBitacora_Fec, SegBitacora_Usr, SegBitacora_Nom, SegBitacora_Sis, SegBitacora_Tip, SegBitacora_Act) " & _
            "VALUES (@Fec, @Usr, @Nom, @Sis, @Tip, @Act)", cnnBDSeg)
        cmdSeg.Parameters.AddWithValue("@Fec", Now)
        cmdSeg.Parameters.AddWithValue("@Usr", If(NumeroUsuario, ""))
        cmdSeg.Parameters.AddWithValue("@Nom", If(NombreUsuario, ""))
        cmdSeg.Parameters.AddWithValue("@Sis", modSistema)
        cmdSeg.Parameters.AddWithValue("@Tip", If(Tipo, ""))
        cmdSeg.Parameters.AddWithValue("@Act", If(Actividad, ""))
        Try
            cnnBDSeg.Open()
            cmdSeg.ExecuteNonQuery()
        Finally
            cnnBDSeg.Close()
        End Try
    End Sub
End Class
End Namespace
