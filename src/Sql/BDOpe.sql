-- BDOpe_<licencia>_<año>: catálogo de operación de Órdenes de Compra (una base por licencia y año).
-- Las tablas llevan las columnas que el programa lee y escribe, en el orden que fijan sus INSERT
-- sin lista de columnas y sus lecturas por ordinal (SELECT * ... GetString(n)); las columnas que
-- ningún código nombra llevan nombre neutro (_Datnn) sólo para conservar esos ordinales.
-- Las vistas vwMov, vwMoc, vwStk y vwMpr son las que frmOrd_MenuPrincipal.Verifica_Version vuelve
-- a crear en cada arranque; vwMco, vwMct y vwComparativo, las de Actualizar_TablaOC (vwMco con
-- aTca, que frmOrd_ManBorConc lee).

-- Parámetros: renglón "0001", SELECT * por ordinal (frmOrd_MenuPrincipal.Leer_Parametros).
-- TelRem (161) y EmaRem (162) son las que el arranque agrega con ALTER si faltan.
CREATE TABLE OpePrm (
    OpePrm_Cve char(4) NOT NULL PRIMARY KEY,
    OpePrm_Dat001 varchar(60) NULL,
    OpePrm_Dat002 varchar(60) NULL,
    OpePrm_Dat003 varchar(60) NULL,
    OpePrm_Dat004 varchar(60) NULL,
    OpePrm_Dat005 varchar(60) NULL,
    OpePrm_Dat006 varchar(60) NULL,
    OpePrm_Per char(2) NULL,
    OpePrm_Dat008 varchar(60) NULL,
    OpePrm_Dat009 varchar(60) NULL,
    OpePrm_Dat010 varchar(60) NULL,
    OpePrm_Dat011 varchar(60) NULL,
    OpePrm_Dat012 varchar(60) NULL,
    OpePrm_Tca decimal(18,4) NULL,
    OpePrm_Dat014 varchar(60) NULL,
    OpePrm_Dat015 varchar(60) NULL,
    OpePrm_Dat016 varchar(60) NULL,
    OpePrm_Dat017 varchar(60) NULL,
    OpePrm_AlmCom char(3) NULL,
    OpePrm_AlmVta char(3) NULL,
    OpePrm_Adu varchar(60) NULL,
    OpePrm_CtaIva varchar(19) NULL,
    OpePrm_NomCtaIva varchar(100) NULL,
    OpePrm_Tipo varchar(60) NULL,
    OpePrm_CtaComPrv varchar(19) NULL,
    OpePrm_NomComPrv varchar(100) NULL,
    OpePrm_VecCom char(250) NULL,
    OpePrm_Dat027 varchar(60) NULL,
    OpePrm_Dat028 varchar(60) NULL,
    OpePrm_Dat029 varchar(60) NULL,
    OpePrm_Dat030 varchar(60) NULL,
    OpePrm_Dat031 varchar(60) NULL,
    OpePrm_VecFac char(250) NULL,
    OpePrm_Dat033 varchar(60) NULL,
    OpePrm_Dat034 varchar(60) NULL,
    OpePrm_Dat035 varchar(60) NULL,
    OpePrm_Dat036 varchar(60) NULL,
    OpePrm_Dat037 varchar(60) NULL,
    OpePrm_Dat038 varchar(60) NULL,
    OpePrm_LugExp varchar(100) NULL,
    OpePrm_Mensaje2 varchar(250) NULL,
    OpePrm_Dat041 varchar(60) NULL,
    OpePrm_Dat042 varchar(60) NULL,
    OpePrm_Coment varchar(250) NULL,
    OpePrm_Dat044 varchar(60) NULL,
    OpePrm_ForPre varchar(60) NULL,
    OpePrm_Dat046 varchar(60) NULL,
    OpePrm_Age char(4) NULL,
    OpePrm_Dat048 varchar(60) NULL,
    OpePrm_Dat049 varchar(60) NULL,
    OpePrm_Dat050 varchar(60) NULL,
    OpePrm_Dat051 varchar(60) NULL,
    OpePrm_Dat052 varchar(60) NULL,
    OpePrm_Dat053 varchar(60) NULL,
    OpePrm_Dat054 varchar(60) NULL,
    OpePrm_Dat055 varchar(60) NULL,
    OpePrm_Dat056 varchar(60) NULL,
    OpePrm_Dat057 varchar(60) NULL,
    OpePrm_Dat058 varchar(60) NULL,
    OpePrm_Dat059 varchar(60) NULL,
    OpePrm_Dat060 varchar(60) NULL,
    OpePrm_Dat061 varchar(60) NULL,
    OpePrm_Dat062 varchar(60) NULL,
    OpePrm_Dat063 varchar(60) NULL,
    OpePrm_Dat064 varchar(60) NULL,
    OpePrm_Dat065 varchar(60) NULL,
    OpePrm_Dat066 varchar(60) NULL,
    OpePrm_Dat067 varchar(60) NULL,
    OpePrm_Dat068 varchar(60) NULL,
    OpePrm_Dat069 varchar(60) NULL,
    OpePrm_Dat070 varchar(60) NULL,
    OpePrm_Dat071 varchar(60) NULL,
    OpePrm_Dat072 varchar(60) NULL,
    OpePrm_Dat073 varchar(60) NULL,
    OpePrm_ForFac char(3) NULL,
    OpePrm_Dat075 varchar(60) NULL,
    OpePrm_Dat076 varchar(60) NULL,
    OpePrm_Dat077 varchar(60) NULL,
    OpePrm_Dat078 varchar(60) NULL,
    OpePrm_Dat079 varchar(60) NULL,
    OpePrm_Dat080 varchar(60) NULL,
    OpePrm_Dat081 varchar(60) NULL,
    OpePrm_Dat082 varchar(60) NULL,
    OpePrm_Dat083 varchar(60) NULL,
    OpePrm_Dat084 varchar(60) NULL,
    OpePrm_Dat085 varchar(60) NULL,
    OpePrm_Dat086 varchar(60) NULL,
    OpePrm_Dat087 varchar(60) NULL,
    OpePrm_Dat088 varchar(60) NULL,
    OpePrm_Dat089 varchar(60) NULL,
    OpePrm_Dat090 varchar(60) NULL,
    OpePrm_Dat091 varchar(60) NULL,
    OpePrm_Dat092 varchar(60) NULL,
    OpePrm_Dat093 varchar(60) NULL,
    OpePrm_SvrSmtp varchar(100) NULL,
    OpePrm_CveSmtp varchar(100) NULL,
    OpePrm_SegSmtp char(1) NULL,
    OpePrm_PtoSmtp varchar(5) NULL,
    OpePrm_DeEmi varchar(100) NULL,
    OpePrm_PswEmi varchar(60) NULL,
    OpePrm_AsuEmi varchar(250) NULL,
    OpePrm_MsgEmi varchar(2000) NULL,
    OpePrm_Copia varchar(100) NULL,
    OpePrm_Iva0 decimal(18,4) NULL,
    OpePrm_Iva1 decimal(18,4) NULL,
    OpePrm_Iva2 decimal(18,4) NULL,
    OpePrm_Iva3 decimal(18,4) NULL,
    OpePrm_Dat107 varchar(60) NULL,
    OpePrm_Dat108 varchar(60) NULL,
    OpePrm_Dat109 varchar(60) NULL,
    OpePrm_Dat110 varchar(60) NULL,
    OpePrm_Dat111 varchar(60) NULL,
    OpePrm_Dat112 varchar(60) NULL,
    OpePrm_Dat113 varchar(60) NULL,
    OpePrm_Dat114 varchar(60) NULL,
    OpePrm_Dat115 varchar(60) NULL,
    OpePrm_Dat116 varchar(60) NULL,
    OpePrm_Dat117 varchar(60) NULL,
    OpePrm_Dat118 varchar(60) NULL,
    OpePrm_Dat119 varchar(60) NULL,
    OpePrm_Dat120 varchar(60) NULL,
    OpePrm_UrlSvrCorp varchar(100) NULL,
    OpePrm_Dat122 varchar(60) NULL,
    OpePrm_Dat123 varchar(60) NULL,
    OpePrm_Dat124 varchar(60) NULL,
    OpePrm_Dat125 varchar(60) NULL,
    OpePrm_Dat126 varchar(60) NULL,
    OpePrm_Dat127 varchar(60) NULL,
    OpePrm_Dat128 varchar(60) NULL,
    OpePrm_Dat129 varchar(60) NULL,
    OpePrm_Dat130 varchar(60) NULL,
    OpePrm_Dat131 varchar(60) NULL,
    OpePrm_Dat132 varchar(60) NULL,
    OpePrm_Dat133 varchar(60) NULL,
    OpePrm_Dat134 varchar(60) NULL,
    OpePrm_Dat135 varchar(60) NULL,
    OpePrm_Dat136 varchar(60) NULL,
    OpePrm_Dat137 varchar(60) NULL,
    OpePrm_CveIdeCli char(5) NULL,
    OpePrm_CveIdePrv char(5) NULL,
    OpePrm_VecVarios char(500) NULL,
    OpePrm_Dat141 varchar(60) NULL,
    OpePrm_Dat142 varchar(60) NULL,
    OpePrm_Dat143 varchar(60) NULL,
    OpePrm_Dat144 varchar(60) NULL,
    OpePrm_Dat145 varchar(60) NULL,
    OpePrm_Dat146 varchar(60) NULL,
    OpePrm_Dat147 varchar(60) NULL,
    OpePrm_Dat148 varchar(60) NULL,
    OpePrm_Dat149 varchar(60) NULL,
    OpePrm_Dat150 varchar(60) NULL,
    OpePrm_Dat151 varchar(60) NULL,
    OpePrm_Dat152 varchar(60) NULL,
    OpePrm_Dat153 varchar(60) NULL,
    OpePrm_Dat154 varchar(60) NULL,
    OpePrm_Dat155 varchar(60) NULL,
    OpePrm_Dat156 varchar(60) NULL,
    OpePrm_Dat157 varchar(60) NULL,
    OpePrm_Dat158 varchar(60) NULL,
    OpePrm_Dat159 varchar(60) NULL,
    OpePrm_Dat160 varchar(60) NULL,
    OpePrm_TelRem char(30) NULL,
    OpePrm_EmaRem char(100) NULL
)
GO

-- Contadores de folios, renglón "0001": 9 órdenes de compra, 15 concursos (lecturas por ordinal);
-- Imp (órdenes "no registradas") y Pre (pedidos) los avanzan sp_FolioImp y sp_FolioPre.
CREATE TABLE OpeFol (
    OpeFol_Cve char(4) NOT NULL PRIMARY KEY,
    OpeFol_Dat01 int NOT NULL DEFAULT 0,
    OpeFol_Dat02 int NOT NULL DEFAULT 0,
    OpeFol_Dat03 int NOT NULL DEFAULT 0,
    OpeFol_Dat04 int NOT NULL DEFAULT 0,
    OpeFol_Dat05 int NOT NULL DEFAULT 0,
    OpeFol_Dat06 int NOT NULL DEFAULT 0,
    OpeFol_Dat07 int NOT NULL DEFAULT 0,
    OpeFol_Dat08 int NOT NULL DEFAULT 0,
    OpeFol_Oco int NOT NULL DEFAULT 0,
    OpeFol_Imp int NOT NULL DEFAULT 0,
    OpeFol_Pre int NOT NULL DEFAULT 0,
    OpeFol_Dat12 int NOT NULL DEFAULT 0,
    OpeFol_Dat13 int NOT NULL DEFAULT 0,
    OpeFol_Dat14 int NOT NULL DEFAULT 0,
    OpeFol_Con int NOT NULL DEFAULT 0
)
GO

-- Insumos: clave = tipo (1) + número (5). Ordinales leídos: 1 Des, 2 Uco, 4 Pco, 14 Iva, 37 Emp, 38 Uem.
CREATE TABLE OpeIns (
    OpeIns_Cve char(6) NOT NULL PRIMARY KEY,
    OpeIns_Des varchar(100) NULL,
    OpeIns_Uco char(10) NULL,
    OpeIns_Gpo char(3) NULL,
    OpeIns_Pco decimal(18,4) NULL,
    OpeIns_Sel char(3) NULL,
    OpeIns_Tip char(1) NULL,
    OpeIns_Ped varchar(20) NULL,
    OpeIns_Uan decimal(18,4) NULL,
    OpeIns_Prv char(5) NULL,
    OpeIns_Upc decimal(18,4) NULL,
    OpeIns_Fco datetime NULL,
    OpeIns_Dat12 varchar(60) NULL,
    OpeIns_Dat13 varchar(60) NULL,
    OpeIns_Iva char(1) NULL,
    OpeIns_CatSat varchar(10) NULL,
    OpeIns_UniSat varchar(5) NULL,
    OpeIns_CtaPredial varchar(30) NULL,
    OpeIns_Dat18 varchar(60) NULL,
    OpeIns_Dat19 varchar(60) NULL,
    OpeIns_Dat20 varchar(60) NULL,
    OpeIns_Dat21 varchar(60) NULL,
    OpeIns_Dat22 varchar(60) NULL,
    OpeIns_Dat23 varchar(60) NULL,
    OpeIns_Dat24 varchar(60) NULL,
    OpeIns_Dat25 varchar(60) NULL,
    OpeIns_Dat26 varchar(60) NULL,
    OpeIns_Dat27 varchar(60) NULL,
    OpeIns_Dat28 varchar(60) NULL,
    OpeIns_Dat29 varchar(60) NULL,
    OpeIns_Dat30 varchar(60) NULL,
    OpeIns_Dat31 varchar(60) NULL,
    OpeIns_Dat32 varchar(60) NULL,
    OpeIns_Dat33 varchar(60) NULL,
    OpeIns_Dat34 varchar(60) NULL,
    OpeIns_Dat35 varchar(60) NULL,
    OpeIns_Dat36 varchar(60) NULL,
    OpeIns_Emp decimal(18,4) NULL,
    OpeIns_Uem char(10) NULL
)
GO

-- Proveedores. Ordinales leídos: 1 Rfc, 2 Nom, 3 Dom, 5 Ciu, 7 Tel, 9 Ema, 16-19 cuentas, 20 Zon, 28 Ema2.
CREATE TABLE OpePrv (
    OpePrv_Cve char(5) NOT NULL PRIMARY KEY,
    OpePrv_Rfc varchar(15) NULL,
    OpePrv_Nom varchar(100) NULL,
    OpePrv_Dom varchar(100) NULL,
    OpePrv_Col varchar(60) NULL,
    OpePrv_Ciu char(4) NULL,
    OpePrv_Cp char(5) NULL,
    OpePrv_Tel varchar(30) NULL,
    OpePrv_Fax varchar(30) NULL,
    OpePrv_Ema varchar(100) NULL,
    OpePrv_Fol varchar(20) NULL,
    OpePrv_Cur varchar(18) NULL,
    OpePrv_Gpo char(3) NULL,
    OpePrv_Sel char(3) NULL,
    OpePrv_Dat14 varchar(60) NULL,
    OpePrv_Dat15 varchar(60) NULL,
    OpePrv_Cta varchar(19) NULL,
    OpePrv_NomCta varchar(100) NULL,
    OpePrv_Cta2 varchar(19) NULL,
    OpePrv_NomCta2 varchar(100) NULL,
    OpePrv_Zon char(3) NULL,
    OpePrv_Dat21 varchar(60) NULL,
    OpePrv_Dat22 varchar(60) NULL,
    OpePrv_Dat23 varchar(60) NULL,
    OpePrv_Dat24 varchar(60) NULL,
    OpePrv_Dat25 varchar(60) NULL,
    OpePrv_Dat26 varchar(60) NULL,
    OpePrv_Dat27 varchar(60) NULL,
    OpePrv_Ema2 varchar(100) NULL
)
GO

-- Clientes (sucursales): mismo orden que OpePrv; se leen 2 Nom, 9 Ema, 28 Ema2.
CREATE TABLE OpeCli (
    OpeCli_Cve char(5) NOT NULL PRIMARY KEY,
    OpeCli_Rfc varchar(15) NULL,
    OpeCli_Nom varchar(100) NULL,
    OpeCli_Dom varchar(100) NULL,
    OpeCli_Col varchar(60) NULL,
    OpeCli_Ciu char(4) NULL,
    OpeCli_Cp char(5) NULL,
    OpeCli_Tel varchar(30) NULL,
    OpeCli_Fax varchar(30) NULL,
    OpeCli_Ema varchar(100) NULL,
    OpeCli_Fol varchar(20) NULL,
    OpeCli_Cur varchar(18) NULL,
    OpeCli_Gpo char(3) NULL,
    OpeCli_Sel char(3) NULL,
    OpeCli_Dat14 varchar(60) NULL,
    OpeCli_Dat15 varchar(60) NULL,
    OpeCli_Cta varchar(19) NULL,
    OpeCli_NomCta varchar(100) NULL,
    OpeCli_Cta2 varchar(19) NULL,
    OpeCli_NomCta2 varchar(100) NULL,
    OpeCli_Zon char(3) NULL,
    OpeCli_Dat21 varchar(60) NULL,
    OpeCli_Dat22 varchar(60) NULL,
    OpeCli_Dat23 varchar(60) NULL,
    OpeCli_Dat24 varchar(60) NULL,
    OpeCli_Dat25 varchar(60) NULL,
    OpeCli_Dat26 varchar(60) NULL,
    OpeCli_Dat27 varchar(60) NULL,
    OpeCli_Ema2 varchar(100) NULL
)
GO

CREATE TABLE OpeCiu (
    OpeCiu_Cve char(4) NOT NULL PRIMARY KEY,
    OpeCiu_Ciu varchar(60) NULL,
    OpeCiu_Edo varchar(60) NULL
)
GO

CREATE TABLE OpeAlm (
    OpeAlm_Clave char(3) NOT NULL PRIMARY KEY,
    OpeAlm_Desc varchar(60) NULL,
    OpeAlm_Cta varchar(19) NULL,
    OpeAlm_NomCta varchar(100) NULL
)
GO

CREATE TABLE OpeAge (
    OpeAge_Cve char(4) NOT NULL PRIMARY KEY,
    OpeAge_Nom varchar(60) NULL
)
GO

-- Grupos (agrupaciones de insumos); OpeStk guarda los insumos de cada grupo.
CREATE TABLE OpeGpo (
    OpeGpo_Clave char(3) NOT NULL PRIMARY KEY,
    OpeGpo_Desc varchar(60) NULL,
    OpeGpo_Ins char(6) NULL,
    OpeGpo_Can decimal(18,4) NULL
)
GO

CREATE TABLE OpeStk (
    OpeStk_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeStk_Gpo char(3) NULL,
    OpeStk_Ins char(6) NULL,
    OpeStk_Max decimal(18,4) NULL,
    OpeStk_Pes decimal(18,4) NULL
)
GO

-- Selecciones: catálogo de los valores de OpeIns_Sel y OpePrv_Sel.
CREATE TABLE OpeSel (
    OpeSel_Clave char(3) NOT NULL PRIMARY KEY,
    OpeSel_Desc varchar(60) NULL
)
GO

-- Tablas de IVA: ordinal 1 = porcentaje.
CREATE TABLE OpeIva (
    OpeIva_Clave char(1) NOT NULL PRIMARY KEY,
    OpeIva_Por decimal(18,4) NULL,
    OpeIva_Desc varchar(60) NULL
)
GO

-- Zonas: ordinal 4 = tabla de IVA de la zona.
CREATE TABLE OpeZon (
    OpeZon_Cve char(3) NOT NULL PRIMARY KEY,
    OpeZon_Des varchar(60) NULL,
    OpeZon_Dat02 varchar(60) NULL,
    OpeZon_Dat03 varchar(60) NULL,
    OpeZon_Iva char(1) NULL
)
GO

CREATE TABLE OpeCc (
    OpeCc_Cve char(3) NOT NULL PRIMARY KEY,
    OpeCc_Nom varchar(60) NULL
)
GO

CREATE TABLE OpePed (
    OpePed_Ped varchar(20) NOT NULL PRIMARY KEY,
    OpePed_Fec datetime NULL,
    OpePed_Adu varchar(60) NULL
)
GO

-- Inventario físico por almacén e insumo: clave = almacén (3) + insumo (6); 16 mínimo, 17 máximo.
CREATE TABLE OpeIfi (
    OpeIfi_Cve char(9) NOT NULL PRIMARY KEY,
    OpeIfi_Alm char(3) NULL,
    OpeIfi_Ins char(6) NULL,
    OpeIfi_Ini decimal(18,4) NULL,
    OpeIfi_Cif decimal(18,4) NULL,
    OpeIfi_Fec datetime NULL,
    OpeIfi_Dat06 decimal(18,4) NULL,
    OpeIfi_Dat07 decimal(18,4) NULL,
    OpeIfi_Dat08 decimal(18,4) NULL,
    OpeIfi_Dat09 decimal(18,4) NULL,
    OpeIfi_Dat10 decimal(18,4) NULL,
    OpeIfi_Dat11 decimal(18,4) NULL,
    OpeIfi_Dat12 decimal(18,4) NULL,
    OpeIfi_Dat13 decimal(18,4) NULL,
    OpeIfi_Dat14 decimal(18,4) NULL,
    OpeIfi_Dat15 decimal(18,4) NULL,
    OpeIfi_Min decimal(18,4) NULL,
    OpeIfi_Max decimal(18,4) NULL
)
GO

-- Documentos y movimientos de inventario (de los otros sistemas): sólo las columnas de vwMov.
CREATE TABLE OpeDoc (
    OpeDoc_Cve char(15) NOT NULL PRIMARY KEY,
    OpeDoc_Num char(5) NULL,
    OpeDoc_Nom varchar(100) NULL,
    OpeDoc_Fec datetime NULL,
    OpeDoc_Tca decimal(18,4) NULL,
    OpeDoc_Tip char(1) NULL,
    OpeDoc_Fac char(10) NULL,
    OpeDoc_Alo char(3) NULL,
    OpeDoc_Ald char(3) NULL,
    OpeDoc_Mon char(1) NULL,
    OpeDoc_Hoj varchar(10) NULL,
    OpeDoc_Ord varchar(20) NULL,
    OpeDoc_Age char(4) NULL,
    OpeDoc_Cc char(3) NULL,
    OpeDoc_Ped varchar(20) NULL,
    OpeDoc_Fei datetime NULL,
    OpeDoc_Adu varchar(60) NULL,
    OpeDoc_FeCadOri varchar(4000) NULL,
    OpeDoc_FeSelDig varchar(1000) NULL,
    OpeDoc_FeFec varchar(30) NULL,
    OpeDoc_FeNumCer varchar(30) NULL,
    OpeDoc_FeNumApr varchar(30) NULL,
    OpeDoc_FeAnoApr varchar(4) NULL,
    OpeDoc_Uuid varchar(40) NULL,
    OpeDoc_FecCert varchar(30) NULL,
    OpeDoc_Qrc varchar(250) NULL,
    OpeDoc_CadOriCerSat varchar(1000) NULL,
    OpeDoc_SelloSat varchar(1000) NULL,
    OpeDoc_CertSat varchar(30) NULL,
    OpeDoc_Iva decimal(18,4) NULL,
    OpeDoc_RetIsr decimal(18,4) NULL,
    OpeDoc_RetIva decimal(18,4) NULL,
    OpeDoc_Ies decimal(18,4) NULL
)
GO

CREATE TABLE OpeMov (
    OpeMov_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeMov_Cve char(15) NULL,
    OpeMov_Ins char(6) NULL,
    OpeMov_Can decimal(18,4) NULL,
    OpeMov_Uni decimal(18,4) NULL,
    OpeMov_Cto decimal(18,4) NULL,
    OpeMov_Iva decimal(18,4) NULL,
    OpeMov_Pes decimal(18,4) NULL,
    OpeMov_Txt char(250) NULL
)
GO

-- Órdenes de compra: INSERT sin lista de 14 valores (frmOrd_OrdenesDeCompra.5.vb, frmOrd_ConsultarComparativo.4.vb).
-- Cve = año (4) + folio (6); Num = proveedor; Conc = concurso; Sfa = autorizada.
CREATE TABLE OpeOco (
    OpeOco_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeOco_Cve char(10) NOT NULL,
    OpeOco_Num char(5) NULL,
    OpeOco_Fec datetime NULL,
    OpeOco_Tca decimal(18,4) NULL,
    OpeOco_Piv decimal(18,4) NULL,
    OpeOco_Iva decimal(18,4) NULL,
    OpeOco_Mon char(1) NULL,
    OpeOco_Tiv char(1) NULL,
    OpeOco_Sta char(1) NULL,
    OpeOco_Conc char(10) NULL,
    OpeOco_FecConc datetime NULL,
    OpeOco_Sfa char(1) NULL,
    OpeOco_Alm char(3) NULL,
    OpeOco_Age char(4) NULL
)
GO

CREATE TABLE OpeMoc (
    OpeMoc_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeMoc_Cve char(10) NULL,
    OpeMoc_Ins char(6) NULL,
    OpeMoc_Can decimal(18,4) NULL,
    OpeMoc_Uni decimal(18,4) NULL,
    OpeMoc_Sur decimal(18,4) NULL,
    OpeMoc_Iva decimal(18,4) NULL,
    OpeMoc_Txt char(250) NULL
)
GO

-- Concursos: INSERT sin lista de 15 valores (frmOrd_AltaConcursoIns.5.vb); las cinco columnas que
-- actualiza frmOrd_ConsultarComparativo (CotOpt, CotAct, NumPrv, NumOc, Porc) ocupan 11-15.
CREATE TABLE OpeCon (
    OpeCon_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeCon_Cve char(10) NOT NULL,
    OpeCon_Fec datetime NULL,
    OpeCon_Tca decimal(18,4) NULL,
    OpeCon_Piv decimal(18,4) NULL,
    OpeCon_Iva decimal(18,4) NULL,
    OpeCon_Mon char(1) NULL,
    OpeCon_Tiv char(1) NULL,
    OpeCon_Usu char(4) NULL,
    OpeCon_Nom varchar(60) NULL,
    OpeCon_Sta char(1) NULL,
    OpeCon_CotOpt decimal(18,4) NULL,
    OpeCon_CotAct decimal(18,4) NULL,
    OpeCon_NumPrv int NULL,
    OpeCon_NumOc int NULL,
    OpeCon_Porc decimal(18,4) NULL
)
GO

CREATE TABLE OpeMco (
    OpeMco_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeMco_Cve char(10) NULL,
    OpeMco_Ins char(6) NULL,
    OpeMco_Can decimal(18,4) NULL,
    OpeMco_Uni decimal(18,4) NULL,
    OpeMco_Iva decimal(18,4) NULL,
    OpeMco_Txt char(250) NULL
)
GO

-- Proveedores invitados a un concurso: Pos "01".."10" (columna del comparativo), Foc = folio de su orden.
CREATE TABLE OpePco (
    OpePco_Con int IDENTITY(1,1) PRIMARY KEY,
    OpePco_Cve char(10) NULL,
    OpePco_Pos char(2) NULL,
    OpePco_Prv char(5) NULL,
    OpePco_Foc char(6) NULL
)
GO

-- Cotizaciones: INSERT sin lista de 14 valores (frmOrd_AltaCotiza.2.vb);
-- CveCot = proveedor (5) + año (4) + concurso (6).
CREATE TABLE OpeCot (
    OpeCot_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeCot_CveCot char(15) NOT NULL,
    OpeCot_Prv char(5) NULL,
    OpeCot_Conc char(6) NULL,
    OpeCot_Cot varchar(10) NULL,
    OpeCot_FecCot datetime NULL,
    OpeCot_FecEnt datetime NULL,
    OpeCot_Dia char(2) NULL,
    OpeCot_Conf char(1) NULL,
    OpeCot_Tca decimal(18,4) NULL,
    OpeCot_Piv decimal(18,4) NULL,
    OpeCot_Iva decimal(18,4) NULL,
    OpeCot_Mon char(1) NULL,
    OpeCot_Tiv char(1) NULL,
    OpeCot_Sta char(1) NULL
)
GO

CREATE TABLE OpeMct (
    OpeMct_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeMct_Cve char(15) NULL,
    OpeMct_Ins char(6) NULL,
    OpeMct_Can decimal(18,4) NULL,
    OpeMct_Uni decimal(18,4) NULL,
    OpeMct_Iva decimal(18,4) NULL,
    OpeMct_Txt char(250) NULL
)
GO

-- Pedidos (en la base corporativa; también se leen en la local): INSERT sin lista de 23 valores
-- (frmOrd_OrdenesDeCompra.9.vb, frmOrd_ConsultarOrdCom.3.vb). Num = cliente (mCveIdeCli),
-- Hoj = folio de la orden de compra local.
CREATE TABLE OpePre (
    OpePre_Con int IDENTITY(1,1) PRIMARY KEY,
    OpePre_Cve char(10) NOT NULL,
    OpePre_Num char(5) NULL,
    OpePre_Fec datetime NULL,
    OpePre_Tca decimal(18,4) NULL,
    OpePre_Piv decimal(18,4) NULL,
    OpePre_Iva decimal(18,4) NULL,
    OpePre_Mon char(1) NULL,
    OpePre_Tiv char(1) NULL,
    OpePre_Sta char(1) NULL,
    OpePre_Hoj varchar(10) NULL,
    OpePre_Ord varchar(20) NULL,
    OpePre_Age char(4) NULL,
    OpePre_Cc char(3) NULL,
    OpePre_Sfa char(1) NULL,
    OpePre_Dat15 char(1) NULL,
    OpePre_FecReg datetime NULL,
    OpePre_Dat17 decimal(18,4) NULL,
    OpePre_Dat18 decimal(18,4) NULL,
    OpePre_DesEsp varchar(250) NULL,
    OpePre_DesLey varchar(250) NULL,
    OpePre_FecEnt datetime NULL,
    OpePre_HorEnt varchar(20) NULL,
    OpePre_Ant decimal(18,4) NULL
)
GO

CREATE TABLE OpeMpr (
    OpeMpr_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeMpr_Cve char(10) NULL,
    OpeMpr_Ins char(6) NULL,
    OpeMpr_Can decimal(18,4) NULL,
    OpeMpr_Uni decimal(18,4) NULL,
    OpeMpr_Sur decimal(18,4) NULL,
    OpeMpr_Iva decimal(18,4) NULL,
    OpeMpr_Txt char(250) NULL
)
GO

-- Correos enviados: INSERT sin lista de 7 valores (frmOrd_OrdenesDeCompra.9.vb, frmOrd_ConsultarComparativo.5.vb).
CREATE TABLE OpeEnv (
    OpeEnv_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeEnv_Fec datetime NULL,
    OpeEnv_Sta char(1) NULL,
    OpeEnv_Prv char(5) NULL,
    OpeEnv_Nom varchar(100) NULL,
    OpeEnv_Ema varchar(100) NULL,
    OpeEnv_Asu varchar(300) NULL,
    OpeEnv_Msg varchar(250) NULL
)
GO

-- Reglas de órdenes automáticas, como la crea frmOrd_MenuPrincipal.Verifica_Version.
CREATE TABLE OpeOct (
    OpeOct_Con int IDENTITY(1,1) PRIMARY KEY,
    OpeOct_Id char(5) NULL,
    OpeOct_Prv char(5) NULL,
    OpeOct_Alm char(3) NULL,
    OpeOct_Agr char(250) NULL,
    OpeOct_Met int NULL,
    OpeOct_VecDia char(7) NULL
)
GO

-- Tablas de referencia contable (OpeTri, OpeAci) y de activos (OpeTrc, OpeAcc) de frmOrd_ConsultarTabRef.
CREATE TABLE OpeAci (
    OpeAci_Clave char(3) NOT NULL PRIMARY KEY,
    OpeAci_Desc varchar(60) NULL
)
GO

CREATE TABLE OpeAcc (
    OpeAcc_Clave char(3) NOT NULL PRIMARY KEY,
    OpeAcc_Desc varchar(60) NULL
)
GO

CREATE TABLE OpeTri (
    OpeTri_Clave char(6) NOT NULL PRIMARY KEY,
    OpeTri_Zon char(3) NULL,
    OpeTri_Sel char(3) NULL,
    OpeTri_Cta varchar(19) NULL,
    OpeTri_Nom varchar(100) NULL,
    OpeTri_Imp decimal(18,4) NULL,
    OpeTri_Ct2 varchar(19) NULL,
    OpeTri_Nc2 varchar(100) NULL
)
GO

CREATE TABLE OpeTrc (
    OpeTrc_Clave char(6) NOT NULL PRIMARY KEY,
    OpeTrc_Zon char(3) NULL,
    OpeTrc_Sel char(3) NULL,
    OpeTrc_Cta varchar(19) NULL,
    OpeTrc_Nom varchar(100) NULL,
    OpeTrc_Imp decimal(18,4) NULL,
    OpeTrc_Ct2 varchar(19) NULL,
    OpeTrc_Nc2 varchar(100) NULL
)
GO

-- Vistas que el arranque vuelve a crear (frmOrd_MenuPrincipal.Verifica_Version), tal cual.
CREATE VIEW vwMov AS SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeMov.OpeMov_Iva AS aIva, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, OpePrv.OpePrv_Cur AS aCur, OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpeDoc.OpeDoc_Ped AS aDPed, OpeDoc.OpeDoc_Fei AS aDFei, OpeDoc.OpeDoc_Adu AS aDAdu, OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, OpePed.OpePed_Adu AS aIAdu, OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, OpeIns.OpeIns_CatSat AS aCveSat, OpeIns.OpeIns_UniSat AS aUniSat, '-' AS aDesCveSat, '-' AS aDesUniSat, '-' AS aTraslados, '-' AS aBase, '-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, 0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, 0.00 AS aIsrRet, 0.00 AS aIvaRet, OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, 0.0000 AS aIeps, OpeDoc.OpeDoc_Ies AS aIepsDoc, OpeIns.OpeIns_Uem AS aUem, OpeIns.OpeIns_Emp AS aFem FROM   OpePrv RIGHT OUTER JOIN OpeMov LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN OpePed ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN OpeCc RIGHT OUTER JOIN OpeDoc ON OpeCc.OpeCc_Cve = OpeDoc.OpeDoc_Cc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve ON OpePrv.OpePrv_Cve = OpeDoc.OpeDoc_Num LEFT OUTER JOIN OpeCiu ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve
GO

CREATE VIEW vwMoc AS SELECT OpeMoc.OpeMoc_Con AS aCon, OpeMoc.OpeMoc_Cve AS aCve, OpeMoc.OpeMoc_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMoc.OpeMoc_Can AS aCan, OpeMoc.OpeMoc_Sur AS aSur, OpeIns.OpeIns_Uco AS aUco, OpeMoc.OpeMoc_Uni AS aUni, OpeMoc.OpeMoc_Can * OpeMoc.OpeMoc_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, OpeMoc.OpeMoc_Iva AS aIva, OpeOco.OpeOco_Num AS aNum, OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Nom AS aNom, OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, OpePrv.OpePrv_Cur AS aCur, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, OpeIns.OpeIns_Tip AS aTii, OpeOco.OpeOco_Fec AS aFec, OpeOco.OpeOco_Tca AS aTca, OpeOco.OpeOco_Mon AS aMon, SUBSTRING(OpeOco.OpeOco_Cve, 1, 4) AS aAno, SUBSTRING(OpeOco.OpeOco_Cve, 5, 6) AS aOco, OpeOco.OpeOco_Sta AS aSta, SUBSTRING(OpeOco.OpeOco_Conc, 5, 6) AS aConc, OpeOco.OpeOco_FecConc AS aFecConc, OpeOco.OpeOco_Sfa AS aSfa, OpeMoc.OpeMoc_Txt AS aTxt, OpeOco.OpeOco_Alm AS aAlm, OpeOco.OpeOco_Age AS aAge, OpeIns.OpeIns_Uem AS aUem, OpeIns.OpeIns_Emp AS aFem FROM    OpeMoc INNER JOIN OpeIns ON OpeMoc.OpeMoc_Ins = OpeIns.OpeIns_Cve INNER JOIN OpeOco ON OpeMoc.OpeMoc_Cve = OpeOco.OpeOco_Cve INNER JOIN OpeCiu INNER JOIN OpePrv ON OpeCiu.OpeCiu_Cve = OpePrv.OpePrv_Ciu ON OpeOco.OpeOco_Num = OpePrv.OpePrv_Cve
GO

CREATE VIEW vwStk AS SELECT OpeStk.OpeStk_Con AS aCon, OpeStk.OpeStk_Gpo AS aGpo, OpeGpo.OpeGpo_Desc AS aDgp, OpeStk.OpeStk_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeIns.OpeIns_Uco AS aUni, OpeIns.OpeIns_Pco AS aPco, OpeStk.OpeStk_Max AS aCan, OpeIns.OpeIns_Uan AS aUan, OpeIns.OpeIns_Prv AS aPrv, OpeIns.OpeIns_Upc AS aUpc, OpeIns.OpeIns_Fco AS aFco, 0.0000 AS aEnt, 0.0000 AS aSue, 0.0000 AS aInv, OpeStk.OpeStk_Pes AS aPes, OpeGpo.OpeGpo_Ins AS aInsGpo, OpeGpo.OpeGpo_Can AS aCanGpo, OpeIns.OpeIns_Emp AS aFem, OpeIns.OpeIns_Uem AS aUem FROM OpeStk INNER JOIN OpeGpo ON OpeStk.OpeStk_Gpo = OpeGpo.OpeGpo_Clave INNER JOIN OpeIns ON OpeStk.OpeStk_Ins = OpeIns.OpeIns_Cve
GO

CREATE VIEW vwMpr AS SELECT TOP (100) PERCENT OpeMpr.OpeMpr_Con AS aCon, OpeMpr.OpeMpr_Cve AS aCve, OpeMpr.OpeMpr_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMpr.OpeMpr_Can AS aCan, OpeMpr.OpeMpr_Sur AS aSur, OpeIns.OpeIns_Uco AS aUco, OpeMpr.OpeMpr_Uni AS aUni, OpeMpr.OpeMpr_Can * OpeMpr.OpeMpr_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, OpeMpr.OpeMpr_Iva AS aIva, OpePre.OpePre_Num AS aNum, OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Nom AS aNom, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpeCli.OpeCli_Cp AS aCp, OpeCli.OpeCli_Fol AS aFol, OpeCli.OpeCli_Cur AS aCur, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, OpeIns.OpeIns_Tip AS aTii, OpePre.OpePre_Fec AS aFec, OpePre.OpePre_Tca AS aTca, OpePre.OpePre_Mon AS aMon, SUBSTRING(OpePre.OpePre_Cve, 1, 4) AS aAno, SUBSTRING(OpePre.OpePre_Cve, 5, 6) AS aOco, OpePre.OpePre_Sta AS aSta, OpePre.OpePre_Hoj AS aHoj, OpePre.OpePre_Ord AS aOrd, OpePre.OpePre_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpePre.OpePre_Sfa AS aSfa, OpeMpr.OpeMpr_Txt AS aTxt, OpeIns.OpeIns_Emp AS aFem, OpeIns.OpeIns_Uem AS aUem FROM    OpePre INNER JOIN OpeMpr INNER JOIN OpeIns ON OpeMpr.OpeMpr_Ins = OpeIns.OpeIns_Cve ON OpePre.OpePre_Cve = OpeMpr.OpeMpr_Cve INNER JOIN OpeCli INNER JOIN OpeCiu ON OpeCli.OpeCli_Ciu = OpeCiu.OpeCiu_Cve ON OpePre.OpePre_Num = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeCc ON OpePre.OpePre_Cc = OpeCc.OpeCc_Cve ORDER BY aCon
GO

-- Vistas de Actualizar_TablaOC (vwMco con aTca al final, que frmOrd_ManBorConc.Convierte_a_Dolares lee).
CREATE VIEW vwMco AS SELECT OpeMco.OpeMco_Con AS aCon, OpeCon.OpeCon_Cve AS aCve, OpeMco.OpeMco_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMco.OpeMco_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, OpeMco.OpeMco_Uni AS aUni, OpeMco.OpeMco_Can * OpeMco.OpeMco_Uni AS aExt, OpeIns.OpeIns_Iva AS aTiv, OpeMco.OpeMco_Iva AS aIva, SUBSTRING(OpeMco.OpeMco_Cve, 5, 6) AS aFol, OpeCon.OpeCon_Fec AS aFec, OpeMco.OpeMco_Txt AS aTxt, OpeCon.OpeCon_Tca AS aTca FROM     OpeCon INNER JOIN OpeMco ON OpeCon.OpeCon_Cve = OpeMco.OpeMco_Cve INNER JOIN OpeIns ON OpeMco.OpeMco_Ins = OpeIns.OpeIns_Cve GROUP BY OpeCon.OpeCon_Cve, OpeMco.OpeMco_Ins, OpeIns.OpeIns_Des, OpeMco.OpeMco_Can, OpeIns.OpeIns_Uco, OpeMco.OpeMco_Uni, OpeMco.OpeMco_Can * OpeMco.OpeMco_Uni, OpeIns.OpeIns_Iva, OpeMco.OpeMco_Iva, SUBSTRING(OpeMco.OpeMco_Cve, 5, 6), OpeCon.OpeCon_Fec, OpeMco.OpeMco_Con, OpeMco.OpeMco_Txt, OpeCon.OpeCon_Tca
GO

CREATE VIEW vwMct AS SELECT dbo.OpeMct.OpeMct_Con AS aCon, dbo.OpeMct.OpeMct_Cve AS aCve, dbo.OpeMct.OpeMct_Ins AS aIns, dbo.OpeIns.OpeIns_Des AS aDes, dbo.OpeMct.OpeMct_Can AS aCan, dbo.OpeIns.OpeIns_Uco AS aUco, dbo.OpeMct.OpeMct_Uni AS aUni, dbo.OpeMct.OpeMct_Can * dbo.OpeMct.OpeMct_Uni AS aExt, dbo.OpeCot.OpeCot_Tiv AS aTiv, dbo.OpeMct.OpeMct_Iva AS aIva, dbo.OpeCot.OpeCot_Prv AS aNum, dbo.OpePrv.OpePrv_Rfc AS aRfc, dbo.OpePrv.OpePrv_Nom AS aNom, dbo.OpePrv.OpePrv_Dom AS aDom, dbo.OpePrv.OpePrv_Col AS aCol, dbo.OpeCiu.OpeCiu_Ciu AS aCiu, dbo.OpePrv.OpePrv_Cp AS aCp, dbo.OpePrv.OpePrv_Fol AS aFol, dbo.OpePrv.OpePrv_Cur AS aCur, dbo.OpePrv.OpePrv_Gpo AS aGpo, dbo.OpePrv.OpePrv_Sel AS aSel, dbo.OpeCot.OpeCot_Cot AS aCot, dbo.OpeCot.OpeCot_FecCot AS aFco, dbo.OpeCot.OpeCot_FecEnt AS aFen, dbo.OpeCot.OpeCot_Dia AS aDia, dbo.OpeCot.OpeCot_Conf AS aCnf, dbo.OpeCot.OpeCot_Conc AS aConc, dbo.OpeCot.OpeCot_Tca AS aTca, dbo.OpeCot.OpeCot_Mon AS aMon, dbo.OpeMct.OpeMct_Txt AS aTxt FROM     dbo.OpeMct INNER JOIN dbo.OpeIns ON dbo.OpeMct.OpeMct_Ins = dbo.OpeIns.OpeIns_Cve INNER JOIN dbo.OpeCot ON dbo.OpeMct.OpeMct_Cve = dbo.OpeCot.OpeCot_CveCot INNER JOIN dbo.OpePrv ON dbo.OpeCot.OpeCot_Prv = dbo.OpePrv.OpePrv_Cve INNER JOIN dbo.OpeCiu ON dbo.OpePrv.OpePrv_Ciu = dbo.OpeCiu.OpeCiu_Cve
GO

CREATE VIEW vwComparativo AS SELECT OpeMco.OpeMco_Cve AS aCve, SUBSTRING(OpeMco.OpeMco_Cve, 5, 6) AS aConc, OpeMco.OpeMco_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMco.OpeMco_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, 0.0000 AS aP01, 0.0000 AS aP02, 0.0000 AS aP03, 0.0000 AS aP04, 0.0000 AS aP05, 0.0000 AS aP06, 0.0000 AS aP07, 0.0000 AS aP08, 0.0000 AS aP09, 0.0000 AS aP10, 0 AS aPos, OpeCon.OpeCon_Fec AS aFec, OpeMco.OpeMco_Txt AS aTxt FROM OpeIns INNER JOIN OpeMco ON OpeIns.OpeIns_Cve = OpeMco.OpeMco_Ins INNER JOIN OpeCon ON OpeMco.OpeMco_Cve = OpeCon.OpeCon_Cve
GO

-- Vistas que ningún código define: las columnas que leen sus lectores.
-- Concursos con sus totales: aSub suma los renglones del concurso (OpeMco), aTot le agrega su iva.
CREATE VIEW vwCon AS SELECT OpeCon_Con AS aCon, OpeCon_Cve AS aCve, SUBSTRING(OpeCon_Cve, 5, 6) AS aFol, OpeCon_Fec AS aFec, OpeCon_CotOpt AS aOpt, OpeCon_CotAct AS aAct, OpeCon_CotOpt - OpeCon_CotAct AS aDif, OpeCon_Porc AS aPor, OpeCon_NumPrv AS aNpv, OpeCon_NumOc AS aNoc, OpeCon_Iva AS aIva, ISNULL((SELECT SUM(OpeMco_Can * OpeMco_Uni) FROM OpeMco WHERE OpeMco_Cve = OpeCon_Cve), 0) AS aSub, ISNULL((SELECT SUM(OpeMco_Can * OpeMco_Uni) FROM OpeMco WHERE OpeMco_Cve = OpeCon_Cve), 0) + OpeCon_Iva AS aTot, OpeCon_Tca AS aTca, OpeCon_Mon AS aMon, OpeCon_Tiv AS aTiv FROM OpeCon
GO

-- Proveedores de cada concurso; aSta "1" (pendiente) mientras su orden del concurso tiene renglones con
-- menos surtido que pedido, "0" si no.
CREATE VIEW vwPco AS SELECT OpePco.OpePco_Con AS aCon, OpePco.OpePco_Cve AS aCve, OpePco.OpePco_Pos AS aPos, OpePco.OpePco_Prv AS aPrv, OpePrv.OpePrv_Nom AS aNom, OpePco.OpePco_Foc AS aFoc, OpePrv.OpePrv_Ema AS aEma, OpeCiu.OpeCiu_Ciu AS aCiu, OpeCon.OpeCon_Fec AS aFec, SUBSTRING(OpePco.OpePco_Cve, 5, 6) AS aFol, CASE WHEN EXISTS (SELECT * FROM OpeOco INNER JOIN OpeMoc ON OpeOco.OpeOco_Cve = OpeMoc.OpeMoc_Cve WHERE OpeOco.OpeOco_Conc = OpePco.OpePco_Cve AND OpeOco.OpeOco_Num = OpePco.OpePco_Prv AND OpeMoc.OpeMoc_Sur < OpeMoc.OpeMoc_Can) THEN '1' ELSE '0' END AS aSta FROM OpePco INNER JOIN OpePrv ON OpePco.OpePco_Prv = OpePrv.OpePrv_Cve INNER JOIN OpeCon ON OpePco.OpePco_Cve = OpeCon.OpeCon_Cve LEFT OUTER JOIN OpeCiu ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve
GO

-- Órdenes de compra por folio (aFac = folio de 6).
CREATE VIEW vwOco AS SELECT OpeOco_Con AS aCon, OpeOco_Cve AS aCve, SUBSTRING(OpeOco_Cve, 5, 6) AS aFac, OpeOco_Num AS aNum, OpeOco_Fec AS aFec, OpeOco_Tca AS aTca, OpeOco_Mon AS aMon, OpeOco_Sta AS aSta, OpeOco_Sfa AS aSfa, OpeOco_Alm AS aAlm, OpeOco_Age AS aAge FROM OpeOco
GO

-- Pedidos por folio.
CREATE VIEW vwPre AS SELECT OpePre_Con AS aCon, OpePre_Cve AS aCve, SUBSTRING(OpePre_Cve, 5, 6) AS aFac, OpePre_Num AS aNum, OpePre_Fec AS aFec, OpePre_Tca AS aTca, OpePre_Mon AS aMon, OpePre_Sta AS aSta, OpePre_Hoj AS aHoj, OpePre_Ord AS aOrd, OpePre_Age AS aAge, OpePre_Sfa AS aSfa FROM OpePre
GO

-- Inventario físico inicial (Ini) y conteo (ordinal 1) por almacén + insumo.
CREATE VIEW vwIfi2 AS SELECT OpeIfi_Cve AS aCve, OpeIfi_Alm AS aAlm, OpeIfi_Ins AS aIns, OpeIfi_Ini AS Ini FROM OpeIfi
GO

CREATE VIEW vwIfiCif AS SELECT OpeIfi_Cve AS aCve, OpeIfi_Cif AS aCif FROM OpeIfi
GO

-- Las dos tablas de referencia juntas (frmOrd_ConsultarTabRef, modAc 0), con los alias de sus consultas.
CREATE VIEW vwTri2 AS SELECT OpeTri.OpeTri_Clave AS aCve, OpeTri.OpeTri_Zon AS aZon, OpeZon.OpeZon_Des AS aDzo, OpeTri.OpeTri_Sel AS aSel, OpeAci.OpeAci_Desc AS aDse, OpeTri.OpeTri_Cta AS aCta, OpeTri.OpeTri_Nom AS aNom, OpeTri.OpeTri_Imp AS aImp, OpeTri.OpeTri_Ct2 AS aCt2, OpeTri.OpeTri_Nc2 AS aNc2, OpeTri.OpeTri_Nom AS aDes FROM OpeTri INNER JOIN OpeZon ON OpeTri.OpeTri_Zon = OpeZon.OpeZon_Cve INNER JOIN OpeAci ON OpeTri.OpeTri_Sel = OpeAci.OpeAci_Clave UNION ALL SELECT OpeTrc.OpeTrc_Clave, OpeTrc.OpeTrc_Zon, OpeZon.OpeZon_Des, OpeTrc.OpeTrc_Sel, OpeAcc.OpeAcc_Desc, OpeTrc.OpeTrc_Cta, OpeTrc.OpeTrc_Nom, OpeTrc.OpeTrc_Imp, OpeTrc.OpeTrc_Ct2, OpeTrc.OpeTrc_Nc2, OpeTrc.OpeTrc_Nom FROM OpeTrc INNER JOIN OpeZon ON OpeTrc.OpeTrc_Zon = OpeZon.OpeZon_Cve INNER JOIN OpeAcc ON OpeTrc.OpeTrc_Sel = OpeAcc.OpeAcc_Clave
GO

-- Folios: cada procedimiento avanza su contador de OpeFol "0001" y regresa el nuevo valor
-- (EXEC dbo.sp_FolioXxx + ExecuteScalar; el llamador arma la clave con modAno y el folio).
CREATE PROCEDURE dbo.sp_FolioOco AS
UPDATE OpeFol SET OpeFol_Oco = OpeFol_Oco + 1 WHERE OpeFol_Cve = '0001'
SELECT OpeFol_Oco FROM OpeFol WHERE OpeFol_Cve = '0001'
GO

CREATE PROCEDURE dbo.sp_FolioImp AS
UPDATE OpeFol SET OpeFol_Imp = OpeFol_Imp + 1 WHERE OpeFol_Cve = '0001'
SELECT OpeFol_Imp FROM OpeFol WHERE OpeFol_Cve = '0001'
GO

CREATE PROCEDURE dbo.sp_FolioCon AS
UPDATE OpeFol SET OpeFol_Con = OpeFol_Con + 1 WHERE OpeFol_Cve = '0001'
SELECT OpeFol_Con FROM OpeFol WHERE OpeFol_Cve = '0001'
GO

CREATE PROCEDURE dbo.sp_FolioPre AS
UPDATE OpeFol SET OpeFol_Pre = OpeFol_Pre + 1 WHERE OpeFol_Cve = '0001'
SELECT OpeFol_Pre FROM OpeFol WHERE OpeFol_Cve = '0001'
GO

-- Renglones que el programa necesita para correr.
INSERT INTO OpeFol (OpeFol_Cve) VALUES ('0001')
GO

-- Parámetros "0001" con los valores que Leer_Parametros toma cuando falta el dato; el servidor de
-- correo apunta a esta máquina.
INSERT INTO OpePrm (OpePrm_Cve, OpePrm_Per, OpePrm_Tca, OpePrm_AlmCom, OpePrm_AlmVta, OpePrm_VecCom, OpePrm_VecFac, OpePrm_ForFac, OpePrm_SvrSmtp, OpePrm_SegSmtp, OpePrm_PtoSmtp, OpePrm_Iva0, OpePrm_Iva1, OpePrm_Iva2, OpePrm_Iva3, OpePrm_VecVarios)
VALUES ('0001', '01', 1, '001', '001', '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', '000', '127.0.0.1', '0', '587', 16, 11, 0, 0, '00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000')
GO
