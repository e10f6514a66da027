' Keeps the operations database schema and session settings of the main menu form current.
' Actualizar_TablaOC and Verifica_Version each put one DDL statement in the shared strVersion
' field and then call Actualiza_BDOpeTip or Actualiza_BDOpe to run it. Each statement must
' therefore be assigned before its call, and errors from statements that no longer apply are
' ignored. The other routines write the current month into OpePrm, read the first command-line
' argument into mMet, append to a log file, keep a one-line user file in step with today's date,
' and load license and server values from PdvPrm.
Imports System.Data.SqlClient
Imports System.Management
Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds a free-text column to OpeMco and OpeMct and rebuilds the views that expose it as aTxt.
    ''' Each ALTER must run before the matching CREATE VIEW, because the view refers to the new
    ''' column. The whole sequence can be run again: on a second run the ALTER fails because the
    ''' column exists and the error is ignored, while DROP and CREATE still succeed and leave the
    ''' view current.
    ''' </summary>
    Private Sub Actualizar_TablaOC()
        ' *****************************************************************
        ' alter Table OpeMco ----------------------------------------------
        strVersion = "ALTER TABLE OpeMco ADD OpeMco_Txt char(250)"
        Actualiza_BDOpeTip()
        ' drop vwMco
        strVersion = "DROP VIEW vwMco"
        ' A view cannot be created while one of the same name exists, so it is dropped first; if
        ' it is absent, the DROP error is ignored and the CREATE still runs.
        Actualiza_BDOpeTip()
        ' Crea vista vwMco
        strVersion = "CREATE VIEW vwMco AS SELECT OpeMco.OpeMco_Con AS aCon, OpeCon.OpeCon_Cve AS aCve, OpeMco.OpeMco_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMco.OpeMco_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, OpeMco.OpeMco_Uni AS aUni, OpeMco.OpeMco_Can * OpeMco.OpeMco_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, OpeMco.OpeMco_Iva AS aIva, SUBSTRING(OpeMco.OpeMco_Cve, 5, 6) AS aFol, OpeCon.OpeCon_Fec AS aFec, OpeMco.OpeMco_Txt AS aTxt FROM     OpeCon INNER JOIN OpeMco ON OpeCon.OpeCon_Cve = OpeMco.OpeMco_Cve INNER JOIN OpeIns ON OpeMco.OpeMco_Ins = OpeIns.OpeIns_Cve GROUP BY OpeCon.OpeCon_Cve, OpeMco.OpeMco_Ins, OpeIns.OpeIns_Des, OpeMco.OpeMco_Can, OpeIns.OpeIns_Uco, OpeMco.OpeMco_Uni, OpeMco.OpeMco_Can * OpeMco.OpeMco_Uni, OpeIns.OpeIns_Iva, OpeMco.OpeMco_Iva, SUBSTRING(OpeMco.OpeMco_Cve, 5, 6), OpeCon.OpeCon_Fec, OpeMco.OpeMco_Con, OpeMco.OpeMco_Txt"
        ' aFol is characters 5 to 10 of OpeMco_Cve, and aExt is quantity times unit price, e.g. 4
        ' × 12.50 = 50.00. The GROUP BY lists every selected expression, so fully identical rows
        ' collapse into one.
        Actualiza_BDOpeTip()
        ' *****************************************************************
        ' alter Table OpeMct ----------------------------------------------
        strVersion = "ALTER TABLE OpeMct ADD OpeMct_Txt char(250)"
        ' Same pattern for OpeMct: the column is added before vwMct is rebuilt to read it.
        Actualiza_BDOpeTip()
        ' drop vwMct
        strVersion = "DROP VIEW vwMct"
        Actualiza_BDOpeTip()
        ' Crea vista vwMct
        strVersion = "CREATE VIEW vwMct AS SELECT dbo.OpeMct.OpeMct_Con AS aCon, dbo.OpeMct.OpeMct_Cve AS aCve, dbo.OpeMct.OpeMct_Ins AS aIns, dbo.OpeIns.OpeIns_Des AS aDes, dbo.OpeMct.OpeMct_Can AS aCan, dbo.OpeIns.OpeIns_Uco AS aUco, dbo.OpeMct.OpeMct_Uni AS aUni, dbo.OpeMct.OpeMct_Can * dbo.OpeMct.OpeMct_Uni AS aExt, dbo.OpeCot.OpeCot_Tiv AS aTiv, dbo.OpeMct.OpeMct_Iva AS aIva, dbo.OpeCot.OpeCot_Prv AS aNum, dbo.OpePrv.OpePrv_Rfc AS aRfc, dbo.OpePrv.OpePrv_Nom AS aNom, dbo.OpePrv.OpePrv_Dom AS aDom, dbo.OpePrv.OpePrv_Col AS aCol, dbo.OpeCiu.OpeCiu_Ciu AS aCiu, dbo.OpePrv.OpePrv_Cp AS aCp, dbo.OpePrv.OpePrv_Fol AS aFol, dbo.OpePrv.OpePrv_Cur AS aCur, dbo.OpePrv.OpePrv_Gpo AS aGpo, dbo.OpePrv.OpePrv_Sel AS aSel, dbo.OpeCot.OpeCot_Cot AS aCot, dbo.OpeCot.OpeCot_FecCot AS aFco, dbo.OpeCot.OpeCot_FecEnt AS aFen, dbo.OpeCot.OpeCot_Dia AS aDia, dbo.OpeCot.OpeCot_Conf AS aCnf, dbo.OpeCot.OpeCot_Conc AS aConc, dbo.OpeCot.OpeCot_Tca AS aTca, dbo.OpeCot.OpeCot_Mon AS aMon, dbo.OpeMct.OpeMct_Txt AS aTxt FROM     dbo.OpeMct INNER JOIN dbo.OpeIns ON dbo.OpeMct.OpeMct_Ins = dbo.OpeIns.OpeIns_Cve INNER JOIN dbo.OpeCot ON dbo.OpeMct.OpeMct_Cve = dbo.OpeCot.OpeCot_CveCot INNER JOIN dbo.OpePrv ON dbo.OpeCot.OpeCot_Prv = dbo.OpePrv.OpePrv_Cve INNER JOIN dbo.OpeCiu ON dbo.OpePrv.OpePrv_Ciu = dbo.OpeCiu.OpeCiu_Cve"
        ' vwMct links each line to OpeCot, OpePrv and OpeCiu through inner joins, so a line
        ' missing any of those matches is left out of the view.
        Actualiza_BDOpeTip()
        ' *****************************************************************
        ' Drop vwComparativo
        strVersion = "DROP VIEW vwComparativo"
        Actualiza_BDOpeTip()
        ' aP01 to aP10 are constant 0.0000 columns and aPos is a constant 0 in every row; aConc is
        ' characters 5 to 10 of OpeMco_Cve.
        strVersion = "CREATE VIEW vwComparativo AS SELECT OpeMco.OpeMco_Cve AS aCve, SUBSTRING(OpeMco.OpeMco_Cve, 5, 6) AS aConc, OpeMco.OpeMco_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMco.OpeMco_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, 0.0000 AS aP01, 0.0000 AS aP02, 0.0000 AS aP03, 0.0000 AS aP04, 0.0000 AS aP05, 0.0000 AS aP06, 0.0000 AS aP07, 0.0000 AS aP08, 0.0000 AS aP09, 0.0000 AS aP10, 0 AS aPos, OpeCon.OpeCon_Fec AS aFec, OpeMco.OpeMco_Txt AS aTxt FROM OpeIns INNER JOIN OpeMco ON OpeIns.OpeIns_Cve = OpeMco.OpeMco_Ins INNER JOIN OpeCon ON OpeMco.OpeMco_Cve = OpeCon.OpeCon_Cve"
        Actualiza_BDOpeTip()
    End Sub

    ''' <summary>
    ''' Runs the statement held in strVersion against the operations database on a connection opened
    ''' and closed just for it. Any exception is caught and dropped without a message, so callers
    ''' can issue ALTER and DROP statements that may already have been applied. bolError is set to
    ''' False only after the statement executes; on failure it keeps whatever value it had.
    ''' </summary>
    Private Sub Actualiza_BDOpeTip()
        Try
            ' The connection string is set before every Open, because the Finally block disposes
            ' the connection at the end of each call.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDOpe)
            dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDOpe)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch exc As Exception
        Finally
            ' Cleanup runs on success and failure alike, so the connection is closed after every
            ' statement.
            dapVersion.Dispose()
            If cmdVersion IsNot Nothing Then cmdVersion.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Stores the current month as a two-digit text period in the OpePrm row with key 0001.
    ''' </summary>
    Private Sub Actualizar_Periodo()
        modMesOpe = Today.Month.ToString
        Dim bytLar As Byte = Len(modMesOpe)
        ' Left-pads to two characters. March gives "3", length 1, so one zero is added to give
        ' "03"; November gives "11", length 2, and StrDup(0) adds nothing.
        modMesOpe = StrDup(2 - bytLar, "0") + modMesOpe
        Try
            ' Actualiza Tabla Parametros
            strPrm = "UPDATE OpePrm SET OpePrm_Per = " & PreparaStr(modMesOpe) & " WHERE OpePrm_Cve = " & PreparaStr("0001")
            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            ' The inner Try reports database failures with the error number and description and
            ' still closes the connection. The outer Try only catches what escapes it, so Beep
            ' sounds after the update whether or not it succeeded.
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
                cmdOpe.ExecuteNonQuery()
            Catch exc As Exception
                MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cnnBDOpe.Close()
                If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            End Try
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows each database name with the SQL instance it uses. The CxP entry uses strSvrCxp, filled
    ''' by Leer_Instancias, while the other three use modSvrSql.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show(modstrBDOpe & "  -  " & modSvrSql & vbCr & vbCr _
                        & modstrBDCxp & "  -  " & strSvrCxp & vbCr & vbCr _
                        & modstrBDCnt & "  -  " & modSvrSql & vbCr & vbCr _
                        & modstrBDDot & "  -  " & modSvrSql _
                        , "Conexiones. BD e Instancia")

    End Sub

    ''' <summary>
    ''' Sets mMet from the first argument after the program path. Argument 0 is the executable, so a
    ''' count of 1 means no arguments were passed and mMet becomes 0.
    ''' </summary>
    Private Sub Leer_mMet()
        Select Case Environment.GetCommandLineArgs.Count
            Case 1
                ' Solo se recibio el primer parametro, el programa
                mMet = 0
            Case Else
                ' Only index 1 is used; later arguments fall into the empty Case Else and are
                ' passed over.
                For idx As Integer = 1 To Environment.GetCommandLineArgs.Count - 1
                    Select Case idx
                        Case 1
                            Try
                                ' PadLeft(1, "0") turns an empty argument into "0" and leaves a
                                ' non-empty one unchanged; if the assignment to mMet raises an
                                ' exception, the catch sets mMet to 0.
                                mMet = Environment.GetCommandLineArgs(idx).PadLeft(1, "0")
                            Catch exc As Exception
                                mMet = 0
                            End Try
                        Case Else
                    End Select
                Next idx
        End Select
    End Sub

    ''' <summary>
    ''' Appends strMsgLog, prefixed with an upper-cased timestamp, to the order log on the same
    ''' drive as the current directory; the caller must set strMsgLog first.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        ' Abre archivo error log
        Dim objErrLog As IO.StreamWriter
        ' Mid(CurDir(), 1, 2) keeps only the drive, e.g. "D:" from "D:\Apps\Bin", and True opens
        ' the file for appending so earlier entries are kept.
        objErrLog = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) + "\SierraDocs\Bitacoras\Bitacora_Ord.log", True)
        ' ToUpper only changes the month abbreviation from MMM, so each entry starts with
        ' day-MONTH-year, two spaces, a 24-hour time and two more spaces before the message.
        objErrLog.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper() + strMsgLog)
        objErrLog.Close()
    End Sub

    ''' <summary>
    ''' Brings the operations schema up to the version this code expects: it creates OpeOct, adds
    ''' columns to OpeOct and OpePrm, and rebuilds vwMov, vwMoc, vwStk and vwMpr. Every statement
    ''' goes through Actualiza_BDOpe, so where a table or column already exists the failing CREATE
    ''' TABLE or ALTER is ignored and the next statement still runs.
    ''' </summary>
    Private Sub Verifica_Version()
        ' OpeOct_Con is an identity primary key, so the database numbers rows itself; the
        ' following ALTER adds OpeOct_VecDia and has to come after this CREATE.
        strVersion = "CREATE TABLE OpeOct (OpeOct_Con int PRIMARY KEY IDENTITY, OpeOct_Id char(5), OpeOct_Prv char(5), OpeOct_Alm char(3), OpeOct_Agr char(250), OpeOct_Met int)"
        Actualiza_BDOpe()
        strVersion = "ALTER TABLE OpeOct ADD OpeOct_VecDia char(7)"
        Actualiza_BDOpe()
        ' drop vwMov
        strVersion = "DROP VIEW vwMov"
        Actualiza_BDOpe()
        ' crear vwMov
        strVersion = "CREATE VIEW vwMov AS SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeMov.OpeMov_Iva AS aIva, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, OpePrv.OpePrv_Cur AS aCur, OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpeDoc.OpeDoc_Ped AS aDPed, OpeDoc.OpeDoc_Fei AS aDFei, OpeDoc.OpeDoc_Adu AS aDAdu, OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, OpePed.OpePed_Adu AS aIAdu, OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, OpeIns.OpeIns_CatSat AS aCveSat, OpeIns.OpeIns_UniSat AS aUniSat, '-' AS aDesCveSat, '-' AS aDesUniSat, '-' AS aTraslados, '-' AS aBase, '-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, 0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, 0.00 AS aIsrRet, 0.00 AS aIvaRet, OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, 0.0000 AS aIeps, OpeDoc.OpeDoc_Ies AS aIepsDoc, OpeIns.OpeIns_Uem AS aUem, OpeIns.OpeIns_Emp AS aFem FROM   OpePrv RIGHT OUTER JOIN OpeMov LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN OpePed ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN OpeCc RIGHT OUTER JOIN OpeDoc ON OpeCc.OpeCc_Cve = OpeDoc.OpeDoc_Cc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve ON OpePrv.OpePrv_Cve = OpeDoc.OpeDoc_Num LEFT OUTER JOIN OpeCiu ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve"
        Actualiza_BDOpe()
        ' drop vwMoc
        strVersion = "DROP VIEW vwMoc"
        Actualiza_BDOpe()
        ' crear vwMoc
        strVersion = "CREATE VIEW vwMoc AS SELECT OpeMoc.OpeMoc_Con AS aCon, OpeMoc.OpeMoc_Cve AS aCve, OpeMoc.OpeMoc_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMoc.OpeMoc_Can AS aCan, OpeMoc.OpeMoc_Sur AS aSur, OpeIns.OpeIns_Uco AS aUco, OpeMoc.OpeMoc_Uni AS aUni, OpeMoc.OpeMoc_Can * OpeMoc.OpeMoc_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, OpeMoc.OpeMoc_Iva AS aIva, OpeOco.OpeOco_Num AS aNum, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Nom AS aNom, OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, OpePrv.OpePrv_Cur AS aCur, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, OpeIns.OpeIns_Tip AS aTii, OpeOco.OpeOco_Fec AS aFec, OpeOco.OpeOco_Tca AS aTca, OpeOco.OpeOco_Mon AS aMon, SUBSTRING(OpeOco.OpeOco_Cve, 1, 4) AS aAno, SUBSTRING(OpeOco.OpeOco_Cve, 5, 6) AS aOco, OpeOco.OpeOco_Sta AS aSta, SUBSTRING(OpeOco.OpeOco_Conc, 5, 6) AS aConc, OpeOco.OpeOco_FecConc AS aFecConc, OpeOco.OpeOco_Sfa AS aSfa, OpeMoc.OpeMoc_Txt AS aTxt, OpeOco.OpeOco_Alm AS aAlm, OpeOco.OpeOco_Age AS aAge, OpeIns.OpeIns_Uem AS aUem, OpeIns.OpeIns_Emp AS aFem FROM    OpeMoc INNER JOIN OpeIns ON OpeMoc.OpeMoc_Ins = OpeIns.OpeIns_Cve INNER JOIN OpeOco ON OpeMoc.OpeMoc_Cve = OpeOco.OpeOco_Cve INNER JOIN OpeCiu INNER JOIN OpePrv ON OpeCiu.OpeCiu_Cve = OpePrv.OpePrv_Ciu ON OpeOco.OpeOco_Num = OpePrv.OpePrv_Cve "
        Actualiza_BDOpe()
        ' Update OpePrm add OpePrm_TelRem
        strVersion = "ALTER TABLE OpePrm ADD OpePrm_TelRem char(30)"

        Actualiza_BDOpe()
        ' Update OpePrm add OpePrm_EmaRem
        strVersion = "ALTER TABLE OpePrm ADD OpePrm_EmaRem char(100)"

        Actualiza_BDOpe()
        ' drop vwStk
        strVersion = "DROP VIEW vwStk"
        Actualiza_BDOpe()
        ' Create vwStk
        strVersion = "CREATE VIEW vwStk AS SELECT OpeStk.OpeStk_Con AS aCon, OpeStk.OpeStk_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDgp, OpeStk.OpeStk_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUni, OpeIns.OpeIns_Pco AS aPco, OpeStk.OpeStk_Max AS aCan, OpeIns.OpeIns_Uan AS aUan, OpeIns.OpeIns_Prv AS aPrv, OpeIns.OpeIns_Upc AS aUpc, OpeIns.OpeIns_Fco AS aFco, 0.0000 AS aEnt, 0.0000 AS aSue, 0.0000 AS aInv, OpeStk.OpeStk_Pes AS aPes, OpeGpo.OpeGpo_Ins AS aInsGpo, OpeGpo.OpeGpo_Can AS aCanGpo, OpeIns.OpeIns_Emp AS aFem, OpeIns.OpeIns_Uem AS aUem FROM OpeStk INNER JOIN OpeGpo ON OpeStk.OpeStk_Gpo = OpeGpo.OpeGpo_Clave INNER JOIN OpeIns ON OpeStk.OpeStk_Ins = OpeIns.OpeIns_Cve"
        Actualiza_BDOpe()
        ' drop vwMpr
        strVersion = "DROP VIEW vwMpr"
        Actualiza_BDOpe()
        ' crear vwMpr
        strVersion = "CREATE VIEW vwMpr AS SELECT TOP (100) PERCENT OpeMpr.OpeMpr_Con AS aCon, OpeMpr.OpeMpr_Cve AS aCve, OpeMpr.OpeMpr_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMpr.OpeMpr_Can AS aCan, OpeMpr.OpeMpr_Sur AS aSur, OpeIns.OpeIns_Uco AS aUco, OpeMpr.OpeMpr_Uni AS aUni, OpeMpr.OpeMpr_Can * OpeMpr.OpeMpr_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, OpeMpr.OpeMpr_Iva AS aIva, OpePre.OpePre_Num AS aNum, OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpeCli.OpeCli_Cp AS aCp, OpeCli.OpeCli_Fol AS aFol, OpeCli.OpeCli_Cur AS aCur, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, OpeIns.OpeIns_Tip AS aTii, OpePre.OpePre_Fec AS aFec, OpePre.OpePre_Tca AS aTca, OpePre.OpePre_Mon AS aMon, SUBSTRING(OpePre.OpePre_Cve, 1, 4) AS aAno, SUBSTRING(OpePre.OpePre_Cve, 5, 6) AS aOco, OpePre.OpePre_Sta AS aSta, OpePre.OpePre_Hoj AS aHoj, OpePre.OpePre_Ord AS aOrd, OpePre.OpePre_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpePre.OpePre_Sfa AS aSfa, OpeMpr.OpeMpr_Txt AS aTxt, OpeIns.OpeIns_Emp AS aFem, OpeIns.OpeIns_Uem AS aUem FROM    OpePre INNER JOIN OpeMpr INNER JOIN OpeIns ON OpeMpr.OpeMpr_Ins = OpeIns.OpeIns_Cve ON OpePre.OpePre_Cve = OpeMpr.OpeMpr_Cve INNER JOIN OpeCli INNER JOIN OpeCiu ON OpeCli.OpeCli_Ciu = OpeCiu.OpeCiu_Cve ON OpePre.OpePre_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeCc ON OpePre.OpePre_Cc = OpeCc.OpeCc_Cve ORDER BY aCon"
        Actualiza_BDOpe()
    End Sub

    ''' <summary>
    ''' Follows the same steps as Actualiza_BDOpeTip: it runs strVersion on a fresh cnnBDOpe
    ''' connection, swallows any exception, and closes and disposes the connection afterwards.
    ''' </summary>
    Private Sub Actualiza_BDOpe()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDOpe)
            dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDOpe)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch exc As Exception
        Finally
            dapVersion.Dispose()
            If cmdVersion IsNot Nothing Then cmdVersion.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a saved login is valid for today. intUsr ends at 1 only when User.dat is
    ''' read and the date stored in it equals today's date; a missing file, an unconvertible date or
    ''' a date from another day leaves intUsr at 0.
    ''' </summary>
    Private Sub Verifica_Usr()
        ' Busca Usuario
        intUsr = 0
        Try
            ' The file sits on the drive of the current directory, and only its first line is
            ' read.
            strLinea = Mid(CurDir(), 1, 2) + "\SierraDocs\User.dat"
            objStreamReader = New System.IO.StreamReader(strLinea)
            strLinea2 = objStreamReader.ReadLine
            objStreamReader.Close()
            Try
                ' The line is fixed-width: characters 1 to 4 are the user key, 5 to 14 the date
                ' and 15 onward the name, matching the layout Actualiza_Usr writes.
                modClaveUsuarioAcceso = Mid(strLinea2, 1, 4)
            Catch exc As Exception
                modClaveUsuarioAcceso = ""
            End Try
            modClaveUsuario = modClaveUsuarioAcceso
            Try
                ' If those ten characters cannot be converted to a date, yesterday is used, which
                ' fails the check below and forces intUsr back to 0.
                datFecUsr = Mid(strLinea2, 5, 10)
            Catch exc As Exception
                datFecUsr = Today.AddDays(-1)
            End Try
            Try
                modNombreUsuarioAcceso = Mid(strLinea2, 15)
            Catch exc As Exception
                modNombreUsuarioAcceso = ""
            End Try
            modNombreUsuario = modNombreUsuarioAcceso
            intUsr = 1
        Catch exc As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try
        ' This check also runs when reading the file failed; in that case intUsr is already 0 and
        ' stays 0.
        If datFecUsr = Now.Date Then

        Else
            intUsr = 0
        End If
    End Sub

    ''' <summary>
    ''' Overwrites User.dat (append is False) with a single line of key, short date and name, which
    ''' Verifica_Usr reads back by position. The round trip holds only when the key is four
    ''' characters and the short date string is ten, e.g. "0012" followed by a ten-character date
    ''' and then the name.
    ''' </summary>
    Private Sub Actualiza_Usr()
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) + "\SierraDocs\User.dat", False)
            strLinea = modClaveUsuario + Now.ToShortDateString + modNombreUsuarioAcceso
            objStreamWriter.WriteLine(strLinea)
            objStreamWriter.Close()
        Catch exc As Exception
            If objStreamWriter IsNot Nothing Then objStreamWriter.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads license and server values from the PdvPrm row with key 0001. The four strings are
    ''' cleared first, so any value that cannot be read stays empty rather than keeping an earlier
    ''' one.
    ''' </summary>
    Private Sub Leer_Instancias()
        Try
            ' Busca en tabla Parametros Pdv
            strLicCnt = ""
            strLicCxp = ""
            strSvrCxp = ""
            strSvrCnt = ""

            cnnBDPdv.ConnectionString = modstrCnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)

            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)

            ' If no row matches, both Ifs are skipped and all four values stay empty.
            darPdv = cmdPdv.ExecuteReader()
            If darPdv.HasRows Then
                If darPdv.Read Then
                    ' servidor de sql para CxP tomada del vector principal de licencia 
                    Try
                        ' Fields are read by ordinal position, each in its own Try, so a NULL or
                        ' non-string column empties only that one value. With the 90-space
                        ' fallback, the Mid calls below yield empty strings after Trim.
                        mVecLic = darPdv.GetString(75)
                    Catch exc As Exception
                        mVecLic = StrDup(90, " ")
                    End Try
                    Try
                        ' Characters 55 to 60 and 61 to 66 of the license vector are read as two
                        ' six-character fields and trimmed of padding; Mid returns an empty string
                        ' when the vector is shorter than the start position.
                        strLicCxp = Mid(mVecLic, 55, 6).Trim
                    Catch exc As Exception
                        strLicCxp = ""
                    End Try
                    Try
                        strLicCnt = Mid(mVecLic, 61, 6).Trim
                    Catch exc As Exception
                        strLicCnt = ""
                    End Try
                    Try
                        ' strSvrCxp is the instance that PictureBox2_Click shows for the CxP
                        ' database.
                        strSvrCxp = darPdv.GetString(91).Trim
                    Catch exc As Exception
                        strSvrCxp = ""
                    End Try
                    Try
                        strSvrCnt = darPdv.GetString(92).Trim
                    Catch exc As Exception
                        strSvrCnt = ""
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' Cleanup runs whether or not the query succeeded, and the reader is closed before the
            ' connection is closed and disposed.
            If cmdPdv IsNot Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

End Class
End Namespace
