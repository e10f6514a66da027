Imports System.Data.SqlClient
Imports SelraRix

''' <summary>
''' El esquema de src/Sql servido por el reemplazo de SQL Server: la bitácora de seguridad, los
''' procedimientos de folios y un INSERT sin lista de columnas leído de vuelta por su vista.
''' </summary>
Public Class BaseDatosTests
    ''' <summary>
    ''' Each test gets a new instance, so this preparation with "000003" runs before every Fact
    ''' here.
    ''' </summary>
    Public Sub New()
        Entorno.Preparar("000003")
    End Sub

    ''' <summary>Como Genera_folio (frmOrd_OrdenesDeCompra.Utilerias.vb): EXEC sin parámetros y ExecuteScalar a Integer.</summary>
    Private Function Folio(ByVal strIncFolio As String) As Integer
        Dim intFolio As Integer
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            cnn.Open()
            Dim cmdFolio As New SqlCommand(strIncFolio, cnn)
            ' ExecuteScalar returns Object, and the assignment converts it to Integer implicitly,
            ' the same conversion Genera_folio relies on.
            intFolio = cmdFolio.ExecuteScalar
        End Using
        Return intFolio
    End Function

    ''' <summary>Lee un ordinal de OpeFol "0001" como Leer_OrdenDeCompra (frmOrd_OrdenesDeCompra.Utilerias.vb).</summary>
    Private Function Contador(ByVal intOrdinal As Integer) As Integer
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            cnn.Open()
            ' The result of Read is not checked, so GetInt32 throws if row '0001' is missing.
            ' Ordinals are zero-based.
            Using dar As SqlDataReader = New SqlCommand("SELECT * FROM OpeFol WHERE OpeFol_Cve = '0001'", cnn).ExecuteReader()
                dar.Read()
                ' Returning inside both Using blocks still disposes the reader and the connection.
                Return dar.GetInt32(intOrdinal)
            End Using
        End Using
    End Function

    <Fact>
    Public Sub Registra_seguridad_deja_su_renglon_en_la_bitacora()
        strTipo = "E"
        ' The GUID in "N" format adds 32 hex digits, so the query below finds only this run's row.
        ' The lookup uses the trimmed text.
        strActividad = "Entrada al sistema " & Guid.NewGuid.ToString("N") & "  "
        Registra_seguridad()

        Using cnn As New SqlConnection(modstrCnnBDSEG)
            cnn.Open()
            Dim cmd As New SqlCommand("SELECT SegBitacora_Usr, SegBitacora_Nom, SegBitacora_Sis, SegBitacora_Tip, SegBitacora_Fec FROM SegBitacora WHERE SegBitacora_Act = @Act", cnn)
            cmd.Parameters.AddWithValue("@Act", strActividad.Trim)
            Using dar As SqlDataReader = cmd.ExecuteReader()
                Assert.True(dar.Read())
                Assert.Equal("0001", dar.GetString(0).Trim)
                Assert.Equal("SUPERVISOR", dar.GetString(1).Trim)
                Assert.Equal("13", dar.GetString(2).Trim)
                Assert.Equal("E", dar.GetString(3).Trim)
                ' Only the day is compared, so the time of the logged entry does not matter.
                Assert.Equal(Today, dar.GetDateTime(4).Date)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Cada_procedimiento_de_folios_da_folios_seguidos()
        ' Each statement keeps the trailing space, as Genera_folio builds it. Two calls in a row
        ' must return consecutive numbers.
        For Each strIncFolio As String In {"EXEC dbo.sp_FolioOco ", "EXEC dbo.sp_FolioImp ", "EXEC dbo.sp_FolioCon ", "EXEC dbo.sp_FolioPre "}
            Dim intPrimero As Integer = Folio(strIncFolio)
            Assert.True(intPrimero >= 1, strIncFolio)
            Assert.Equal(intPrimero + 1, Folio(strIncFolio))
        Next
        ' La vista previa del folio lee el último entregado en el ordinal 9 (órdenes) y el 15
        ' (concursos) de OpeFol y le suma uno: debe ser el que el procedimiento da después.
        Assert.Equal(Contador(9) + 1, Folio("EXEC dbo.sp_FolioOco "))
        Assert.Equal(Contador(15) + 1, Folio("EXEC dbo.sp_FolioCon "))
    End Sub

    <Fact>
    Public Sub La_orden_grabada_sin_lista_de_columnas_se_lee_igual_por_vwMoc_y_por_ordinal()
        ' Each DELETE runs before its INSERT so the fixed keys can be inserted again on a rerun.
        Ejecuta("DELETE FROM OpeCiu WHERE OpeCiu_Cve = '0003'")
        Ejecuta("INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu, OpeCiu_Edo) VALUES ('0003', 'MONTERREY', 'NUEVO LEON')")
        Ejecuta("DELETE FROM OpePrv WHERE OpePrv_Cve = '00003'")
        Ejecuta("INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Ciu) VALUES ('00003', 'AAA010101AAA', 'ACEROS DEL NORTE', '0003')")
        Ejecuta("DELETE FROM OpeIns WHERE OpeIns_Cve = '100003'")
        Ejecuta("INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Iva) VALUES ('100003', 'VARILLA 3/8', 'PZA', '0')")

        ' Como Grabar_Doc de frmOrd_OrdenesDeCompra.Grabado.vb: folio, clave y el INSERT de 14 valores.
        Dim intFolio As Integer = Folio("EXEC dbo.sp_FolioOco ")
        ' The key is the year followed by the folio padded to six digits, e.g. folio 57 gives
        ' modAno & "000057". StrDup throws on a negative count, so a folio of more than six digits
        ' fails here.
        Dim strClave As String = modAno + StrDup(6 - Len(intFolio.ToString), "0") + intFolio.ToString
        Dim strFechaG As String = Format(Today, "yyyyMMdd")
        ' Without a column list, the 14 values must follow the table's own column order and cover
        ' every column that needs a value.
        Ejecuta("INSERT INTO OpeOco VALUES ('" + strClave + "','00003','" + strFechaG + "','1','16','32','0','0','0','__________','" + strFechaG + "','1','001','0001')")

        ' Sus renglones, como el InsertCommand de Grabar_Cdx (frmOrd_OrdenesDeCompra.Datos.vb).
        Using cnn As New SqlConnection(modstrcnnBDOpe)
            cnn.Open()
            Dim cmdMoc As New SqlCommand("Insert OpeMoc (OpeMoc_Cve,OpeMoc_Ins,OpeMoc_Can,OpeMoc_Uni,OpeMoc_Sur,OpeMoc_Iva,OpeMoc_Txt)" & " values " & "(@aCve,@aIns,@aCan,@aUni,@aSur,@aIva,@aTxt)", cnn)
            cmdMoc.Parameters.AddWithValue("@aCve", strClave)
            cmdMoc.Parameters.Add("@aIns", SqlDbType.Char, 6).Value = "100003"
            cmdMoc.Parameters.Add("@aCan", SqlDbType.Decimal, 9).Value = 4D
            cmdMoc.Parameters.Add("@aUni", SqlDbType.Decimal, 9).Value = 50.25D
            cmdMoc.Parameters.Add("@aSur", SqlDbType.Decimal, 9).Value = 0D
            ' 32.16 is 16% of 201, the line total of 4 × 50.25.
            cmdMoc.Parameters.Add("@aIva", SqlDbType.Decimal, 9).Value = 32.16D
            cmdMoc.Parameters.Add("@aTxt", SqlDbType.Char, 250).Value = "VARILLA 3/8 CORRUGADA"
            cmdMoc.ExecuteNonQuery()

            ' Leída de vuelta por vwMoc, como Exhibe_Cdx lo llena para imprimir y modificar.
            Dim dasCdx As New DataSet
            Dim dapCdx As New SqlDataAdapter("SELECT * FROM vwMoc WHERE aCve = '" & strClave & "'", cnn)
            dapCdx.Fill(dasCdx, "tblCdx")
            Assert.Equal(1, dasCdx.Tables("tblCdx").Rows.Count)
            Dim dr As DataRow = dasCdx.Tables("tblCdx").Rows(0)
            ' Mid(strClave, 5, 6) skips the four year characters and keeps the six-digit folio.
            Assert.Equal(Mid(strClave, 5, 6), dr("aOco").ToString)
            Assert.Equal("00003", dr("aNum").ToString.Trim)
            Assert.Equal("ACEROS DEL NORTE", dr("aNom").ToString.Trim)
            Assert.Equal("MONTERREY", dr("aCiu").ToString.Trim)
            Assert.Equal("VARILLA 3/8", dr("aDes").ToString.Trim)
            Assert.Equal("VARILLA 3/8 CORRUGADA", dr("aTxt").ToString.Trim)
            ' 201 is 4 × 50.25 with a surcharge of 0.
            Assert.Equal(201D, CDec(dr("aExt")))
            Assert.Equal("1", dr("aSfa").ToString)
            Assert.Equal("001", dr("aAlm").ToString)
            Assert.Equal("0001", dr("aAge").ToString)
            Assert.Equal(Today, CDate(dr("aFec")).Date)

            ' Y por ordinal, como Leer_Documento de frmOrd_ConsultarOrdCom.Documento.vb.
            Using darDoc As SqlDataReader = New SqlCommand("SELECT * FROM OpeOco WHERE OpeOco_Cve = '" & strClave & "'", cnn).ExecuteReader()
                Assert.True(darDoc.Read())
                ' Ordinals follow the column order Leer_Documento reads, not the position in the
                ' VALUES list. '00003' is the second value yet is read at ordinal 2.
                Assert.Equal("00003", darDoc.GetString(2).Trim)
                Assert.Equal(1D, darDoc.GetDecimal(4))
                Assert.Equal(16D, darDoc.GetDecimal(5))
                Assert.Equal(32D, darDoc.GetDecimal(6))
                Assert.Equal("0", darDoc.GetString(7))
                Assert.Equal("__________", darDoc.GetString(10))
                Assert.Equal("1", darDoc.GetString(12))
                Assert.Equal("0001", darDoc.GetString(14))
            End Using
        End Using
    End Sub
End Class
