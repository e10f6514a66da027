Option Strict Off
Option Explicit On

Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

Namespace SelraRix
''' <summary>
''' Print screen. The callers set modRep, modDataView and the globals of that report, then open it
''' with ShowDialog(). Load makes the report (the typed report class where there is one, a plain
''' ReportDocument titled for the report where there is none), gives it the rows and the parameter
''' values and shows it in the viewer. The purchase order (37) is also written as
''' mPathOrdCom & year & "\" & mFac & " " & mFec & " " & mCli & ".pdf", the file the mail attaches.
''' </summary>
Public Class frmOrd_ImpReportes
    Inherits System.Windows.Forms.Form

    Friend WithEvents crvReportes As CrystalReportViewer
    Friend rptReporte As ReportDocument

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.crvReportes = New CrystalReportViewer
        Me.SuspendLayout()
        Me.crvReportes.Dock = DockStyle.Fill
        Me.crvReportes.Name = "crvReportes"
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.crvReportes)
        Me.Name = "frmOrd_ImpReportes"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Reportes"
        Me.WindowState = FormWindowState.Maximized
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOrd_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intI As Integer
        Select Case modRep
            Case 1 To 8 'Catálogos (pantallas de consulta abiertas desde el menú)
                rptReporte = Reporte("CATALOGO DE " & Split("INSUMOS,PROVEEDORES,ALMACENES,CIUDADES,TABLAS DE IVA,GRUPOS,SELECCIONES,AGRUPACIONES", ",")(modRep - 1))
            Case 10 'Concurso
                rptReporte = Reporte("CONCURSO")
                rptReporte.SetParameterValue("Moneda", modMoneda)
                rptReporte.SetParameterValue("Iva", modDecIva)
                rptReporte.SetParameterValue("Reimpresion", modStaRei)
                rptReporte.SetParameterValue("Poliza", modClavePol)
            Case 12 'Proveedores de un concurso
                rptReporte = Reporte("PROVEEDORES EN CONCURSO")
                rptReporte.SetParameterValue("Filtros", modFiltros)
                rptReporte.SetParameterValue("Iva", modDecIva)
                rptReporte.SetParameterValue("Reimpresion", modStaRei)
            Case 13 'Proveedores de todos los concursos
                rptReporte = Reporte("PROVEEDORES EN CONCURSOS")
                rptReporte.SetParameterValue("Filtros", modFiltros)
            Case 14 'Todas las cotizaciones
                rptReporte = Reporte("COTIZACIONES")
                rptReporte.SetParameterValue("Fecha", modFecha)
            Case 15 'Una cotización
                rptReporte = Reporte("COTIZACION")
                rptReporte.SetParameterValue("Moneda", modMoneda)
                rptReporte.SetParameterValue("Iva", modDecIva)
                rptReporte.SetParameterValue("PorIva", modDecPiv)
                rptReporte.SetParameterValue("Reimpresion", modStaRei)
                rptReporte.SetParameterValue("Confirmada", modConf)
            Case 16 'Comparativo de precios
                rptReporte = Reporte("COMPARATIVO DE PRECIOS", New cyrComparativo)
                rptReporte.SetParameterValue("Tipo", modTipo)
                rptReporte.SetParameterValue("Grupo", modGpo)
                rptReporte.SetParameterValue("NombreGrupo", modNomGpo)
                rptReporte.SetParameterValue("Filtros", modFiltros)
                rptReporte.SetParameterValue("Mes", modMesOpe)
                For intI = 1 To 10
                    rptReporte.SetParameterValue("Prv" & Format(intI, "00"), modPrv(intI))
                Next
                For intI = 1 To 10
                    rptReporte.SetParameterValue("Tot" & Format(intI, "00"), modTot(intI))
                Next
                rptReporte.SetParameterValue("Total", modTotal)
                rptReporte.SetParameterValue("Actual", modActual)
                rptReporte.SetParameterValue("Porc", modPor)
            Case 17 'Gráfica del comparativo de un insumo
                rptReporte = Reporte("GRAFICA COMPARATIVO DE PRECIOS", New cyrComparativoGraf)
                rptReporte.SetParameterValue("RangoFechas", "")
                rptReporte.SetParameterValue("DiaSem", "")
                rptReporte.SetParameterValue("Titulo", modTit)
                rptReporte.SetParameterValue("Titulo2", "")
                rptReporte.SetParameterValue("FechaImpresion", modFecImp)
                rptReporte.SetParameterValue("Status", "")
                rptReporte.SetParameterValue("CanImp", modCanImp)
                rptReporte.SetParameterValue("Ano", modAno)
                rptReporte.SetParameterValue("Almacen", "")
                rptReporte.SetParameterValue("Concurso", modConc)
                rptReporte.SetParameterValue("Pos", modPos)
                For intI = 1 To 10
                    rptReporte.SetParameterValue("P" & Format(intI, "00"), modPrv(intI))
                Next
            Case 18 'Análisis de concursos
                rptReporte = Reporte("ANALISIS DE CONCURSOS")
                rptReporte.SetParameterValue("Moneda", modMoneda)
                rptReporte.SetParameterValue("Iva", modDecIva)
                rptReporte.SetParameterValue("Reimpresion", modStaRei)
            Case 20, 37 'Orden de compra (20: no registrada)
                ' mTipRep 2 (modSistema 14) takes the second layout; mReq 1 (supplier "99000" and
                ' up) is a requisition.
                Dim rptOrden As ReportDocument
                If mTipRep = 2 Then
                    rptOrden = New OrdenDeCompra003
                Else
                    rptOrden = New OrdenDeCompra000
                End If
                If mReq = 1 Then
                    rptReporte = Reporte("REQUISICION", rptOrden)
                Else
                    rptReporte = Reporte("ORDEN DE COMPRA", rptOrden)
                End If
                rptReporte.SetParameterValue("ImporteTexto", modImptxt)
                rptReporte.SetParameterValue("Mensaje", modFacturar)
                rptReporte.SetParameterValue("Moneda", modMoneda)
                rptReporte.SetParameterValue("Iva", modDecIva)
                rptReporte.SetParameterValue("Reimpresion", modStaRei)
                rptReporte.SetParameterValue("Poliza", modClavePol)
                rptReporte.SetParameterValue("Ciudad", modCiu)
                rptReporte.SetParameterValue("MsgTraspaso", modMsgTra)
                rptReporte.SetParameterValue("mMail", mMail)
                rptReporte.SetParameterValue("Alm", mAlm)
                rptReporte.SetParameterValue("Usuario", mAgente)
            Case 39 'Ordenes de compra (renglones)
                rptReporte = Reporte("ORDENES DE COMPRA", New CachedcyrComprasPorOrdCom().CreateReport())
                rptReporte.SetParameterValue("Filtros", modFiltros)
                rptReporte.SetParameterValue("Moneda", modMoneda)
            Case 52 'Tabla de zonas
                rptReporte = Reporte("TABLA DE ZONAS")
            Case Else
                rptReporte = Reporte("REPORTE " & modRep.ToString)
        End Select
        rptReporte.SetDataSource(modDataView)
        Me.Text = rptReporte.SummaryInfo.ReportTitle
        crvReportes.ReportSource = rptReporte

        If modRep = 37 AndAlso mFac <> "" Then
            Exportar_OrdenDeCompra()
        End If
    End Sub

    ''' <summary>
    ''' Titles the report (a plain ReportDocument when none is given) and sets its first
    ''' parameter, NombreEmpresa, which every report opens with.
    ''' </summary>
    Private Function Reporte(ByVal strTitulo As String, Optional ByVal rpt As ReportDocument = Nothing) As ReportDocument
        If rpt Is Nothing Then rpt = New ReportDocument
        rpt.SummaryInfo.ReportTitle = strTitulo
        rpt.SetParameterValue("NombreEmpresa", modNombreEmpresa)
        Return rpt
    End Function

    ''' <summary>
    ''' Writes the order where Enviar_Email3 and the WhatsApp send look for it, under the year
    ''' folder of mPathOrdCom, made if missing.
    ''' </summary>
    Private Sub Exportar_OrdenDeCompra()
        Dim strRuta As String
        Try
            strRuta = mPathOrdCom & Today.Year.ToString & "\"
            If Not Directory.Exists(strRuta) Then
                Directory.CreateDirectory(strRuta)
            End If
            rptReporte.ExportToDisk(ExportFormatType.PortableDocFormat, strRuta & mFac & " " & mFec & " " & mCli & ".pdf")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
End Class
End Namespace
