Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace SelraRix
''' <summary>
''' Typed wrapper over the embedded report cyrComprasPorOrdCom.rpt (report 39, the list of order
''' lines), created by CachedcyrComprasPorOrdCom. Sections and parameters are reached by position,
''' like the other report classes.
''' </summary>
Public Class cyrComprasPorOrdCom
    Inherits ReportClass

    ''' <summary>
    ''' No setup beyond the base class. The report is found through the resource names below.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The value is fixed and assignments are ignored, so this class always loads
    ''' cyrComprasPorOrdCom.rpt.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrComprasPorOrdCom.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Returns True whatever is assigned.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' This namespace-qualified name must match the name of the embedded resource in the assembly.
    ''' Renaming the namespace or the .rpt file without changing this string breaks loading.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "SelraRix.cyrComprasPorOrdCom.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The attributes hide the section from the property grid and from designer serialization.
    ''' Section1 to Section5 map to zero-based section indexes 0 to 4.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The section is taken by position, not by name. Adding or reordering sections in the
            ' .rpt changes what each property returns.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Parameters 0 to 2: NombreEmpresa, Filtros (the "Del … a …" text the callers build in
    ''' modFiltros) and Moneda.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Only the index is used; nothing checks it against the name. The report's first
            ' parameter must therefore be the company name.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Filtros() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 1 must be the filter text parameter in the report.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Moneda() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 2 must be the currency parameter in the report.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
End Class
End Namespace
