Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class GUI
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MelveNix.GUI", GetType(GUI).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property CHARTGRAPH_Vacio() As String
            Get
                Return ResourceManager.GetString("CHARTGRAPH_Vacio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FILETYPE_Excel() As String
            Get
                Return ResourceManager.GetString("FILETYPE_Excel", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FILETYPE_HTM() As String
            Get
                Return ResourceManager.GetString("FILETYPE_HTM", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FILETYPE_PDF() As String
            Get
                Return ResourceManager.GetString("FILETYPE_PDF", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FILETYPE_TXT() As String
            Get
                Return ResourceManager.GetString("FILETYPE_TXT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FILETYPE_Word() As String
            Get
                Return ResourceManager.GetString("FILETYPE_Word", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORM_SeleccioneUnElemento() As String
            Get
                Return ResourceManager.GetString("FORM_SeleccioneUnElemento", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_AcumuladoMensual() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_AcumuladoMensual", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ADMIN_Agrupaciones() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ADMIN_Agrupaciones", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ADMIN_AlertasQH() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ADMIN_AlertasQH", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ADMIN_AsistenteModelos() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ADMIN_AsistenteModelos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ADMIN_Dispositivos() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ADMIN_Dispositivos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ADMIN_GruposDeTarificacion() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ADMIN_GruposDeTarificacion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ADMIN_Tarifas() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ADMIN_Tarifas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_Alertas() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_Alertas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_AlertasQH() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_AlertasQH", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ConsultaPorPeriodos() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ConsultaPorPeriodos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ConsumoEntreFechas() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ConsumoEntreFechas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ConsumoMensual() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ConsumoMensual", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ConsumosUnitarios() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ConsumosUnitarios", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_CorrientesPorFase() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_CorrientesPorFase", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_CosenoDePHI() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_CosenoDePHI", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_CostePorProduccion() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_CostePorProduccion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_DesviacionesPorAgrupacion() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_DesviacionesPorAgrupacion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_DetallesPorAgrupacion() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_DetallesPorAgrupacion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_EnergiaActiva() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_EnergiaActiva", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_EnergiaAparente() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_EnergiaAparente", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_EnergiaConsumidaDiaria() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_EnergiaConsumidaDiaria", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_EnergiaReactiva() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_EnergiaReactiva", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_EvolucionDeConsumo() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_EvolucionDeConsumo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_EvolucionDelGastoExtraordinario() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_EvolucionDelGastoExtraordinario", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_ExtraccionDeDatos() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_ExtraccionDeDatos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_GastoInstantaneo() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_GastoInstantaneo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_Mediciones() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_Mediciones", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_MinimosYMaximos() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_MinimosYMaximos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_PotenciaActiva() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_PotenciaActiva", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_PotenciaAparente() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_PotenciaAparente", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_PotenciaReactiva() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_PotenciaReactiva", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_PotenciasPorFase() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_PotenciasPorFase", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_PrediccionSemanal() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_PrediccionSemanal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_PRUEBA() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_PRUEBA", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_PUE() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_PUE", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_Radiacion() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_Radiacion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_Temperaturas() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_Temperaturas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_TendenciaDeConsumo() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_TendenciaDeConsumo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FORMCAPTION_TensionesPorFase() As String
            Get
                Return ResourceManager.GetString("FORMCAPTION_TensionesPorFase", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TIP_DCIE_CAPTION() As String
            Get
                Return ResourceManager.GetString("GUI_TIP_DCIE_CAPTION", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TIP_DCIE_ERROR() As String
            Get
                Return ResourceManager.GetString("GUI_TIP_DCIE_ERROR", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TIP_PanelMultimonitor_CAPTION() As String
            Get
                Return ResourceManager.GetString("GUI_TIP_PanelMultimonitor_CAPTION", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TIP_PanelMultimonitor_TEXT() As String
            Get
                Return ResourceManager.GetString("GUI_TIP_PanelMultimonitor_TEXT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TIP_PUE_CAPTION() As String
            Get
                Return ResourceManager.GetString("GUI_TIP_PUE_CAPTION", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TIP_PUE_ERROR() As String
            Get
                Return ResourceManager.GetString("GUI_TIP_PUE_ERROR", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TIP_PUE_TEXT() As String
            Get
                Return ResourceManager.GetString("GUI_TIP_PUE_TEXT", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TIP_PUE_TEXT180DAYS() As String
            Get
                Return ResourceManager.GetString("GUI_TIP_PUE_TEXT180DAYS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TXT_MediaDiaria() As String
            Get
                Return ResourceManager.GetString("GUI_TXT_MediaDiaria", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GUI_TXT_MediaMensual() As String
            Get
                Return ResourceManager.GetString("GUI_TXT_MediaMensual", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ITEMCAPTION_Estilos() As String
            Get
                Return ResourceManager.GetString("ITEMCAPTION_Estilos", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ITEMCAPTION_SelectorDeGraficos_Mostrar() As String
            Get
                Return ResourceManager.GetString("ITEMCAPTION_SelectorDeGraficos_Mostrar", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ITEMCAPTION_SelectorDeGraficos_Ocultar() As String
            Get
                Return ResourceManager.GetString("ITEMCAPTION_SelectorDeGraficos_Ocultar", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ITEMCAPTION_ZonaTarifaria() As String
            Get
                Return ResourceManager.GetString("ITEMCAPTION_ZonaTarifaria", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_CorrientesPorFase() As String
            Get
                Return ResourceManager.GetString("MAINLINK_CorrientesPorFase", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_CosenoDePHI() As String
            Get
                Return ResourceManager.GetString("MAINLINK_CosenoDePHI", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_EnergiaConsumidaDiaria() As String
            Get
                Return ResourceManager.GetString("MAINLINK_EnergiaConsumidaDiaria", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_EnergiaGeneradaDiaria() As String
            Get
                Return ResourceManager.GetString("MAINLINK_EnergiaGeneradaDiaria", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_GastoInstantaneo() As String
            Get
                Return ResourceManager.GetString("MAINLINK_GastoInstantaneo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_Mediciones() As String
            Get
                Return ResourceManager.GetString("MAINLINK_Mediciones", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_PotenciaActiva() As String
            Get
                Return ResourceManager.GetString("MAINLINK_PotenciaActiva", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_PotenciaAparente() As String
            Get
                Return ResourceManager.GetString("MAINLINK_PotenciaAparente", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_PotenciaReactiva() As String
            Get
                Return ResourceManager.GetString("MAINLINK_PotenciaReactiva", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_PotenciasPorFase() As String
            Get
                Return ResourceManager.GetString("MAINLINK_PotenciasPorFase", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_Radiacion() As String
            Get
                Return ResourceManager.GetString("MAINLINK_Radiacion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_Temperaturas() As String
            Get
                Return ResourceManager.GetString("MAINLINK_Temperaturas", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MAINLINK_TensionesPorFase() As String
            Get
                Return ResourceManager.GetString("MAINLINK_TensionesPorFase", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MX_TARIFA_HM_BonificacionPorFactorDePotencia() As String
            Get
                Return ResourceManager.GetString("MX_TARIFA_HM_BonificacionPorFactorDePotencia", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MX_TARIFA_HM_RecargoPorFactorDePotencia() As String
            Get
                Return ResourceManager.GetString("MX_TARIFA_HM_RecargoPorFactorDePotencia", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PANEL_CopiarVentana() As String
            Get
                Return ResourceManager.GetString("PANEL_CopiarVentana", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
