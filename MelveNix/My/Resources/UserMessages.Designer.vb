Namespace My.Resources

    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
    Friend Class UserMessages

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MelveNix.UserMessages", GetType(UserMessages).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property BILL_MX_PeriodoBase() As String
            Get
                Return ResourceManager.GetString("BILL_MX_PeriodoBase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BILL_MX_PeriodoIntermedia() As String
            Get
                Return ResourceManager.GetString("BILL_MX_PeriodoIntermedia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BILL_MX_PeriodoPunta() As String
            Get
                Return ResourceManager.GetString("BILL_MX_PeriodoPunta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_CorrienteFaseA() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_CorrienteFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_CorrienteFaseB() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_CorrienteFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_CorrienteFaseC() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_CorrienteFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_CosenoPHI() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_CosenoPHI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_CosteKWHMedio() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_CosteKWHMedio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_FechaHora() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_FechaHora", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_GastoInstantaneo() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_GastoInstantaneo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_PotenciaActiva() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_PotenciaActiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_PotenciaAparente() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_PotenciaAparente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_PotenciaDisponible() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_PotenciaDisponible", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_PotenciaFaseA() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_PotenciaFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_PotenciaFaseB() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_PotenciaFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_PotenciaFaseC() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_PotenciaFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_PotenciaMediaFases() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_PotenciaMediaFases", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_TensionFaseA() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_TensionFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_TensionFaseB() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_TensionFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CLIPBOARD_MEDIDAS_TensionFaseC() As String
            Get
                Return ResourceManager.GetString("CLIPBOARD_MEDIDAS_TensionFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_2TR_LeyendaRadiacion() As String
            Get
                Return ResourceManager.GetString("DATA_2TR_LeyendaRadiacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_2TR_LeyendaTemperatura() As String
            Get
                Return ResourceManager.GetString("DATA_2TR_LeyendaTemperatura", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_Chartitle_Consumo() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_Chartitle_Consumo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_Chartitle_Consumo_SinEuros() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_Chartitle_Consumo_SinEuros", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_Consumo() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_Consumo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_DiaDelMesAnterior() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_DiaDelMesAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_DiaSeleccionado() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_DiaSeleccionado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_DiaX() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_DiaX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_MesAnterior() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_MesAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_MesSeleccionado() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_MesSeleccionado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ACUMULADO_PorcentajeDeDiferencia() As String
            Get
                Return ResourceManager.GetString("DATA_ACUMULADO_PorcentajeDeDiferencia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_AE_DESVIACIONPORAGRUPACION_Cliente() As String
            Get
                Return ResourceManager.GetString("DATA_AE_DESVIACIONPORAGRUPACION_Cliente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_AE_DESVIACIONPORAGRUPACION_TextoMes() As String
            Get
                Return ResourceManager.GetString("DATA_AE_DESVIACIONPORAGRUPACION_TextoMes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_AE_DESVIACIONPORAGRUPACION_TextoSeleccion() As String
            Get
                Return ResourceManager.GetString("DATA_AE_DESVIACIONPORAGRUPACION_TextoSeleccion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_AE_DESVIACIONPORAGRUPACION_TextoSemana() As String
            Get
                Return ResourceManager.GetString("DATA_AE_DESVIACIONPORAGRUPACION_TextoSemana", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_AE_DESVIACIONPORAGRUPACION_Titulo() As String
            Get
                Return ResourceManager.GetString("DATA_AE_DESVIACIONPORAGRUPACION_Titulo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_Inferior() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_Inferior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_Superior() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_Superior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_CFA() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_CFA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_CFB() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_CFB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_CFC() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_CFC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_PAC() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_PAC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_PAP() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_PAP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_PHI() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_PHI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_PRE() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_PRE", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_TFA() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_TFA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_TFB() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_TFB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ALERTAS_VAR_TFC() As String
            Get
                Return ResourceManager.GetString("DATA_ALERTAS_VAR_TFC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_Conectado() As String
            Get
                Return ResourceManager.GetString("DATA_Conectado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_ConectadoAServidorYPuerto() As String
            Get
                Return ResourceManager.GetString("DATA_ConectadoAServidorYPuerto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_CORRIENTE3FASES_CorrientesPorFase() As String
            Get
                Return ResourceManager.GetString("DATA_CORRIENTE3FASES_CorrientesPorFase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_CORRIENTE3FASES_LeyendaCorrienteFaseX() As String
            Get
                Return ResourceManager.GetString("DATA_CORRIENTE3FASES_LeyendaCorrienteFaseX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_Desconectado() As String
            Get
                Return ResourceManager.GetString("DATA_Desconectado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_DETALLESDEAGRUPACION_CHARTTITLE_AgrupacionYDescripcion() As String
            Get
                Return ResourceManager.GetString("DATA_DETALLESDEAGRUPACION_CHARTTITLE_AgrupacionYDescripcion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_DETALLESDEAGRUPACION_CHARTTITLE_DiaX() As String
            Get
                Return ResourceManager.GetString("DATA_DETALLESDEAGRUPACION_CHARTTITLE_DiaX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_DETALLESDEAGRUPACION_CHARTTITLE_FechasYDiasDeSeleccion() As String
            Get
                Return ResourceManager.GetString("DATA_DETALLESDEAGRUPACION_CHARTTITLE_FechasYDiasDeSeleccion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_DETALLESDEAGRUPACION_CHARTTITLE_ModeloParaDiaEspecifico() As String
            Get
                Return ResourceManager.GetString("DATA_DETALLESDEAGRUPACION_CHARTTITLE_ModeloParaDiaEspecifico", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_DETALLESDEAGRUPACION_NoExisteTarifaParaDispositivo() As String
            Get
                Return ResourceManager.GetString("DATA_DETALLESDEAGRUPACION_NoExisteTarifaParaDispositivo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_Dia() As String
            Get
                Return ResourceManager.GetString("DATA_Dia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EVOLUCIONCONSUMO_ColetillaMonedaDia() As String
            Get
                Return ResourceManager.GetString("DATA_EVOLUCIONCONSUMO_ColetillaMonedaDia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EVOLUCIONCONSUMO_ColetillaMonedaMes() As String
            Get
                Return ResourceManager.GetString("DATA_EVOLUCIONCONSUMO_ColetillaMonedaMes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_CO2() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_CO2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_CosPHI() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_CosPHI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Coste() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Coste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_EAparente() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_EAparente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Energía() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Energía", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_EReactiva() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_EReactiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_FechaYHora() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_FechaYHora", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Hasta() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Hasta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_ActivaFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_ActivaFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_ActivaFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_ActivaFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_ActivaFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_ActivaFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_AparenteFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_AparenteFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_AparenteFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_AparenteFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_AparenteFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_AparenteFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_CorrienteFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_CorrienteFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_CorrienteFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_CorrienteFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_CorrienteFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_CorrienteFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_PActiva() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_PActiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_PAparente() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_PAparente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_PHI() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_PHI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_PReactiva() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_PReactiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_ReactivaFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_ReactivaFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_ReactivaFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_ReactivaFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_ReactivaFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_ReactivaFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_TensionFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_TensionFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_TensionFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_TensionFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Max_TensionFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Max_TensionFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_ActivaFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_ActivaFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_ActivaFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_ActivaFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_ActivaFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_ActivaFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_AparenteFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_AparenteFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_AparenteFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_AparenteFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_AparenteFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_AparenteFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_CorrienteFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_CorrienteFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_CorrienteFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_CorrienteFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_CorrienteFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_CorrienteFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_PActiva() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_PActiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_PAparente() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_PAparente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_PHI() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_PHI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_PReactiva() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_PReactiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_ReactivaFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_ReactivaFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_ReactivaFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_ReactivaFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_ReactivaFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_ReactivaFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_TensionFaseA() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_TensionFaseA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_TensionFaseB() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_TensionFaseB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_EXTRACT_COL_Min_TensionFaseC() As String
            Get
                Return ResourceManager.GetString("DATA_EXTRACT_COL_Min_TensionFaseC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_LeyendaMaximo() As String
            Get
                Return ResourceManager.GetString("DATA_LeyendaMaximo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_LeyendaMedia() As String
            Get
                Return ResourceManager.GetString("DATA_LeyendaMedia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_LeyendaMinimo() As String
            Get
                Return ResourceManager.GetString("DATA_LeyendaMinimo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MAXYMIN_Dia() As String
            Get
                Return ResourceManager.GetString("DATA_MAXYMIN_Dia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MAXYMIN_Maximos() As String
            Get
                Return ResourceManager.GetString("DATA_MAXYMIN_Maximos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MAXYMIN_Minimos() As String
            Get
                Return ResourceManager.GetString("DATA_MAXYMIN_Minimos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MAXYMIN_Minuto() As String
            Get
                Return ResourceManager.GetString("DATA_MAXYMIN_Minuto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MAXYMIN_Serie() As String
            Get
                Return ResourceManager.GetString("DATA_MAXYMIN_Serie", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MAXYMIN_Valor() As String
            Get
                Return ResourceManager.GetString("DATA_MAXYMIN_Valor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MAXYMIN_Variable() As String
            Get
                Return ResourceManager.GetString("DATA_MAXYMIN_Variable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_Modelo() As String
            Get
                Return ResourceManager.GetString("DATA_Modelo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MULTIQH_DefinicionDeSemana() As String
            Get
                Return ResourceManager.GetString("DATA_MULTIQH_DefinicionDeSemana", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_MULTIQH_LeyendaControl() As String
            Get
                Return ResourceManager.GetString("DATA_MULTIQH_LeyendaControl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_POTENCIA3FASES_LeyendaPotenciaFaseX() As String
            Get
                Return ResourceManager.GetString("DATA_POTENCIA3FASES_LeyendaPotenciaFaseX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_POTENCIA3FASES_LeyendaPotenciaMediaPorFase() As String
            Get
                Return ResourceManager.GetString("DATA_POTENCIA3FASES_LeyendaPotenciaMediaPorFase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_POTENCIA3FASES_MediaDeConsumoPorFase() As String
            Get
                Return ResourceManager.GetString("DATA_POTENCIA3FASES_MediaDeConsumoPorFase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_POTENCIA3FASES_PotenciasPorFase() As String
            Get
                Return ResourceManager.GetString("DATA_POTENCIA3FASES_PotenciasPorFase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_PRODUCCION_Cantidad() As String
            Get
                Return ResourceManager.GetString("DATA_PRODUCCION_Cantidad", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_PRODUCCION_Desde() As String
            Get
                Return ResourceManager.GetString("DATA_PRODUCCION_Desde", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_PRODUCCION_Hasta() As String
            Get
                Return ResourceManager.GetString("DATA_PRODUCCION_Hasta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_NombreDeConsumoSinDefinir() As String
            Get
                Return ResourceManager.GetString("DATA_QH_NombreDeConsumoSinDefinir", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_PronosticoDeConsumoPorModelo() As String
            Get
                Return ResourceManager.GetString("DATA_QH_PronosticoDeConsumoPorModelo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_Titulo_Linea0() As String
            Get
                Return ResourceManager.GetString("DATA_QH_Titulo_Linea0", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_TituloChartParaSeleccion_CO2() As String
            Get
                Return ResourceManager.GetString("DATA_QH_TituloChartParaSeleccion_CO2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_TituloChartParaSeleccion_Consumo() As String
            Get
                Return ResourceManager.GetString("DATA_QH_TituloChartParaSeleccion_Consumo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_TituloChartParaSeleccion_Horas() As String
            Get
                Return ResourceManager.GetString("DATA_QH_TituloChartParaSeleccion_Horas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_TituloChartParaSeleccion_kWDelModelo() As String
            Get
                Return ResourceManager.GetString("DATA_QH_TituloChartParaSeleccion_kWDelModelo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_TituloChartParaSeleccion_Maximo() As String
            Get
                Return ResourceManager.GetString("DATA_QH_TituloChartParaSeleccion_Maximo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_TituloChartParaSeleccion_PotenciaMediaEfectiva() As String
            Get
                Return ResourceManager.GetString("DATA_QH_TituloChartParaSeleccion_PotenciaMediaEfectiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_TituloHorasDeConsumo() As String
            Get
                Return ResourceManager.GetString("DATA_QH_TituloHorasDeConsumo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_QH_Total() As String
            Get
                Return ResourceManager.GetString("DATA_QH_Total", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TENSIONES3FASES_LeyendaTensionFaseX() As String
            Get
                Return ResourceManager.GetString("DATA_TENSIONES3FASES_LeyendaTensionFaseX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TENSIONES3FASES_TensionesPorFase() As String
            Get
                Return ResourceManager.GetString("DATA_TENSIONES3FASES_TensionesPorFase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TIP_Descripcion() As String
            Get
                Return ResourceManager.GetString("DATA_TIP_Descripcion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TIP_DetalleConsumoAcumulado() As String
            Get
                Return ResourceManager.GetString("DATA_TIP_DetalleConsumoAcumulado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TIP_DetalleConsumoEntre2Fechas() As String
            Get
                Return ResourceManager.GetString("DATA_TIP_DetalleConsumoEntre2Fechas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TIP_DetallesDeAgrupacion() As String
            Get
                Return ResourceManager.GetString("DATA_TIP_DetallesDeAgrupacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TIP_Medidas() As String
            Get
                Return ResourceManager.GetString("DATA_TIP_Medidas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TIP_MedidasParaAgrupacion() As String
            Get
                Return ResourceManager.GetString("DATA_TIP_MedidasParaAgrupacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_TIP_QH() As String
            Get
                Return ResourceManager.GetString("DATA_TIP_QH", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_VARIOS_Consumos() As String
            Get
                Return ResourceManager.GetString("DATA_VARIOS_Consumos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_VARIOS_FechaX() As String
            Get
                Return ResourceManager.GetString("DATA_VARIOS_FechaX", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_VARIOS_LABEL_Agrupacion() As String
            Get
                Return ResourceManager.GetString("DATA_VARIOS_LABEL_Agrupacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_VARIOS_LABEL_Cliente() As String
            Get
                Return ResourceManager.GetString("DATA_VARIOS_LABEL_Cliente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_VARIOS_LABEL_PuntoSeleccionado() As String
            Get
                Return ResourceManager.GetString("DATA_VARIOS_LABEL_PuntoSeleccionado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DATA_VARIOS_UltimoPunto() As String
            Get
                Return ResourceManager.GetString("DATA_VARIOS_UltimoPunto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ACUMULADO_CosteAnterior() As String
            Get
                Return ResourceManager.GetString("EXPORT_ACUMULADO_CosteAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ACUMULADO_Dia() As String
            Get
                Return ResourceManager.GetString("EXPORT_ACUMULADO_Dia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ACUMULADO_EnergiaAnterior() As String
            Get
                Return ResourceManager.GetString("EXPORT_ACUMULADO_EnergiaAnterior", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ALERTAS_Descripcion() As String
            Get
                Return ResourceManager.GetString("EXPORT_ALERTAS_Descripcion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ALERTAS_Exceso() As String
            Get
                Return ResourceManager.GetString("EXPORT_ALERTAS_Exceso", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ALERTAS_Exceso_No() As String
            Get
                Return ResourceManager.GetString("EXPORT_ALERTAS_Exceso_No", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ALERTAS_Exceso_Si() As String
            Get
                Return ResourceManager.GetString("EXPORT_ALERTAS_Exceso_Si", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ALERTAS_Minutos() As String
            Get
                Return ResourceManager.GetString("EXPORT_ALERTAS_Minutos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_ALERTAS_ValorAlerta() As String
            Get
                Return ResourceManager.GetString("EXPORT_ALERTAS_ValorAlerta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_CFA() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_CFA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_CFB() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_CFB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_CFC() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_CFC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Coste() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Coste", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_CosteExceso() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_CosteExceso", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_CosteKWH() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_CosteKWH", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_CosteMedio() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_CosteMedio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_CuentaQH() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_CuentaQH", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_EActiva() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_EActiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_EAparente() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_EAparente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Energia() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Energia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_EnergiaMedia() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_EnergiaMedia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_EReactiva() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_EReactiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Exceso() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Exceso", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Fecha() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Fecha", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_FechaHora() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_FechaHora", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_GastoInstantaneoPorHora() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_GastoInstantaneoPorHora", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_GND() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_GND", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Max_PActiva() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Max_PActiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Max_PActiva_FechaHora() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Max_PActiva_FechaHora", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PActiva() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PActiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PAparente() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PAparente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PF() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PF", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PFA() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PFA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PFB() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PFB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PFC() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PFC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PHI() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PHI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PotenciaMediaEfectiva() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PotenciaMediaEfectiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PReactiva() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PReactiva", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_PUE() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_PUE", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_QH_Modelo() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_QH_Modelo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Radiacion() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Radiacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Temperatura() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Temperatura", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_TFA() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_TFA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_TFB() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_TFB", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_TFC() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_TFC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_COLUMN_Variable() As String
            Get
                Return ResourceManager.GetString("EXPORT_COLUMN_Variable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_CONSUNIT_Consumo() As String
            Get
                Return ResourceManager.GetString("EXPORT_CONSUNIT_Consumo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_CONSUNIT_Descripcion() As String
            Get
                Return ResourceManager.GetString("EXPORT_CONSUNIT_Descripcion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_CONSUNIT_Importe() As String
            Get
                Return ResourceManager.GetString("EXPORT_CONSUNIT_Importe", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_EVOLUCIONGND_Modelo() As String
            Get
                Return ResourceManager.GetString("EXPORT_EVOLUCIONGND_Modelo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_IN_PROCESS() As String
            Get
                Return ResourceManager.GetString("EXPORT_IN_PROCESS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_MYM_Maximo() As String
            Get
                Return ResourceManager.GetString("EXPORT_MYM_Maximo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_MYM_Minimo() As String
            Get
                Return ResourceManager.GetString("EXPORT_MYM_Minimo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_SEMANAL_MULTI_PotenciaContratada() As String
            Get
                Return ResourceManager.GetString("EXPORT_SEMANAL_MULTI_PotenciaContratada", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_SEMANAL_RAP_PHI() As String
            Get
                Return ResourceManager.GetString("EXPORT_SEMANAL_RAP_PHI", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_NoProductivo() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_NoProductivo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_NoProductivo_Euros() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_NoProductivo_Euros", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_NoProductivo_GND() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_NoProductivo_GND", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_NoProductivo_GND_Euros() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_NoProductivo_GND_Euros", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_NoProductivo_GND_Tendencia() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_NoProductivo_GND_Tendencia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_NoProductivo_Tendencia() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_NoProductivo_Tendencia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_Productivo() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_Productivo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_Productivo_Euros() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_Productivo_Euros", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_Productivo_GND() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_Productivo_GND", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_Productivo_GND_Euros() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_Productivo_GND_Euros", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_Productivo_GND_Tendencia() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_Productivo_GND_Tendencia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EXPORT_TENDENCIACNS_Productivo_Tendencia() As String
            Get
                Return ResourceManager.GetString("EXPORT_TENDENCIACNS_Productivo_Tendencia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FMT_FECHA() As String
            Get
                Return ResourceManager.GetString("FMT_FECHA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FMT_FECHA_HORA() As String
            Get
                Return ResourceManager.GetString("FMT_FECHA_HORA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FMT_FECHA_LARGA() As String
            Get
                Return ResourceManager.GetString("FMT_FECHA_LARGA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FMT_FECHA_MesYAño() As String
            Get
                Return ResourceManager.GetString("FMT_FECHA_MesYAño", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FMT_HORA() As String
            Get
                Return ResourceManager.GetString("FMT_HORA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property INPUT_NuevaDisposicion_CAPTION() As String
            Get
                Return ResourceManager.GetString("INPUT_NuevaDisposicion_CAPTION", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property INPUT_NuevaDisposicion_TXT() As String
            Get
                Return ResourceManager.GetString("INPUT_NuevaDisposicion_TXT", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property INPUT_NuevoPanel_CAPTION() As String
            Get
                Return ResourceManager.GetString("INPUT_NuevoPanel_CAPTION", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property INPUT_NuevoPanel_TXT() As String
            Get
                Return ResourceManager.GetString("INPUT_NuevoPanel_TXT", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_AE_DESVIACIONPORAGRUPACION_AgrupacionYaAgregada() As String
            Get
                Return ResourceManager.GetString("MSG_AE_DESVIACIONPORAGRUPACION_AgrupacionYaAgregada", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_AE_DESVIACIONPORAGRUPACION_SeleccionarAgrupacion() As String
            Get
                Return ResourceManager.GetString("MSG_AE_DESVIACIONPORAGRUPACION_SeleccionarAgrupacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ALERTAS_NumeroDeMedidasObtenidas() As String
            Get
                Return ResourceManager.GetString("MSG_ALERTAS_NumeroDeMedidasObtenidas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_Caption() As String
            Get
                Return ResourceManager.GetString("MSG_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_CONSUMOSMENSUALES_SeleccioneMes() As String
            Get
                Return ResourceManager.GetString("MSG_CONSUMOSMENSUALES_SeleccioneMes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_CONSUMOSUNITARIOS_DebeIndicarNombre() As String
            Get
                Return ResourceManager.GetString("MSG_CONSUMOSUNITARIOS_DebeIndicarNombre", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_CONSUMOSUNITARIOS_QUESTION_DeseaEliminarRegistro() As String
            Get
                Return ResourceManager.GetString("MSG_CONSUMOSUNITARIOS_QUESTION_DeseaEliminarRegistro", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_CONSUMOSUNITARIOS_ValorNoEstablecido() As String
            Get
                Return ResourceManager.GetString("MSG_CONSUMOSUNITARIOS_ValorNoEstablecido", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_ALERTAS_GraficoNoCargado() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_ALERTAS_GraficoNoCargado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_ConexionPerdida() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_ConexionPerdida", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_CUPSSinEspecificar() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_CUPSSinEspecificar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_EnviarInformacion() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_EnviarInformacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_FicheroNoEliminado() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_FicheroNoEliminado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_GuardarDocumentosDesdeServer() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_GuardarDocumentosDesdeServer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_IDNombreOClaveInvalidos() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_IDNombreOClaveInvalidos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_NoConexionConServidor() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_NoConexionConServidor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_NoConexionPorParametroNoConfigurado() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_NoConexionPorParametroNoConfigurado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_NoInicializaComunicacion() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_NoInicializaComunicacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_NoSeEncuentraAplicacionAsociada() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_NoSeEncuentraAplicacionAsociada", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_NoSePuedeConectarConServer() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_NoSePuedeConectarConServer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_QH_ErrorCargandoGastoExtraordinario() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_QH_ErrorCargandoGastoExtraordinario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_QH_HoraFinalizacionIncorrecta() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_QH_HoraFinalizacionIncorrecta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_ERROR_QH_HoraInicioIncorrecta() As String
            Get
                Return ResourceManager.GetString("MSG_ERROR_QH_HoraInicioIncorrecta", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_MAXYMIN_SeleccioneVariableAMostrar() As String
            Get
                Return ResourceManager.GetString("MSG_MAXYMIN_SeleccioneVariableAMostrar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_QUESTION_AbrirFichero() As String
            Get
                Return ResourceManager.GetString("MSG_QUESTION_AbrirFichero", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_QUESTION_EliminarVista() As String
            Get
                Return ResourceManager.GetString("MSG_QUESTION_EliminarVista", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_QUESTION_EXIT() As String
            Get
                Return ResourceManager.GetString("MSG_QUESTION_EXIT", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_QUESTION_ReemplazarFicheroExistente() As String
            Get
                Return ResourceManager.GetString("MSG_QUESTION_ReemplazarFicheroExistente", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_QUESTION_SustituirVistaPorID() As String
            Get
                Return ResourceManager.GetString("MSG_QUESTION_SustituirVistaPorID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_QUESTION_SustituirVistaPorNombre() As String
            Get
                Return ResourceManager.GetString("MSG_QUESTION_SustituirVistaPorNombre", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_FicheroDeConfiguracionCreado() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_FicheroDeConfiguracionCreado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_MaximosIntentosDeValidacion() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_MaximosIntentosDeValidacion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_NoDatosAMostrar() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_NoDatosAMostrar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_NoHayDatosParaExportar() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_NoHayDatosParaExportar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_NoSePuedeCargarVista() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_NoSePuedeCargarVista", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_NoSePuedeCopiarVentana() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_NoSePuedeCopiarVentana", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_NoSePuedeEliminarVista() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_NoSePuedeEliminarVista", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_NoSePuedeExportarAExcell() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_NoSePuedeExportarAExcell", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_ServidorNoEncontrado() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_ServidorNoEncontrado", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_VistaNoGuardada() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_VistaNoGuardada", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MSG_TXT_VistaSinGraficos() As String
            Get
                Return ResourceManager.GetString("MSG_TXT_VistaSinGraficos", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TARIF_RecalculandoPrecios() As String
            Get
                Return ResourceManager.GetString("TARIF_RecalculandoPrecios", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TXT_Extraordinario() As String
            Get
                Return ResourceManager.GetString("TXT_Extraordinario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TXT_GastoAhorroModelo() As String
            Get
                Return ResourceManager.GetString("TXT_GastoAhorroModelo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TXT_GastoExtraordinario() As String
            Get
                Return ResourceManager.GetString("TXT_GastoExtraordinario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TXT_GastoMedioDiario() As String
            Get
                Return ResourceManager.GetString("TXT_GastoMedioDiario", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TXT_GastoSELECCION() As String
            Get
                Return ResourceManager.GetString("TXT_GastoSELECCION", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TXT_GastoTOTAL() As String
            Get
                Return ResourceManager.GetString("TXT_GastoTOTAL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TXT_NuevaDisposicionDeVentanas() As String
            Get
                Return ResourceManager.GetString("TXT_NuevaDisposicionDeVentanas", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TXT_PHIMedio() As String
            Get
                Return ResourceManager.GetString("TXT_PHIMedio", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
