''' <summary>
''' Holds program-wide display formats and localized text templates as public module variables that
''' other code reads directly. Number and currency patterns are built by appending to one base
''' pattern, while date and time patterns and phrases come from the UserMessages resources.
''' Initializers run in declaration order, so each value is defined before the ones that concatenate
''' it. LOCALIZATION_Carga_MSG re-reads the resources and rebuilds every resource-derived string in
''' that same order, while the number and currency strings hold no resource text and keep their
''' initial values.
''' </summary>
Module mdlMultiidioma

    'Variables globales para formatos de presentación de datos
    '+ enteros
    Public LNG_Idioma As Integer = 0

    'Variables globales para formatos de presentación de datos
    '  - números
    'Formatos string
    Public FMT_FormatoNumeroUSA As String = "#,##0"
    ''' <summary>
    ''' Each step appends one more zero digit, so 2DEC is "#,##0.00" and 1234.5 formats as
    ''' "1,234.50". The comma and period are group and decimal separator placeholders, so the
    ''' characters actually shown come from the formatting culture.
    ''' </summary>
    Public FMT_FormatoNumeroUSA_1DEC As String = FMT_FormatoNumeroUSA & ".0"
    Public FMT_FormatoNumeroUSA_2DEC As String = FMT_FormatoNumeroUSA_1DEC & "0"
    Public FMT_FormatoNumeroUSA_3DEC As String = FMT_FormatoNumeroUSA_2DEC & "0"
    Public FMT_FormatoNumeroUSA_4DEC As String = FMT_FormatoNumeroUSA_3DEC & "0"
    Public FMT_FormatoNumeroUSA_5DEC As String = FMT_FormatoNumeroUSA_4DEC & "0"
    Public FMT_FormatoNumeroUSA_6DEC As String = FMT_FormatoNumeroUSA_5DEC & "0"

    ''' <summary>
    ''' These wrap each pattern as a composite format item for String.Format, so
    ''' String.Format(FMT_FormatString_Numero_2DEC, 3.14159) gives "3.14" in the invariant culture.
    ''' </summary>
    Public FMT_FormatString_Numero As String = "{0:" & FMT_FormatoNumeroUSA & "}"
    Public FMT_FormatString_Numero_1DEC As String = "{0:" & FMT_FormatoNumeroUSA_1DEC & "}"
    Public FMT_FormatString_Numero_2DEC As String = "{0:" & FMT_FormatoNumeroUSA_2DEC & "}"
    Public FMT_FormatString_Numero_3DEC As String = "{0:" & FMT_FormatoNumeroUSA_3DEC & "}"
    Public FMT_FormatString_Numero_4DEC As String = "{0:" & FMT_FormatoNumeroUSA_4DEC & "}"
    Public FMT_FormatString_Numero_5DEC As String = "{0:" & FMT_FormatoNumeroUSA_5DEC & "}"
    Public FMT_FormatString_Numero_6DEC As String = "{0:" & FMT_FormatoNumeroUSA_6DEC & "}"


    ''' <summary>
    ''' The " %" sits outside the braces, so it is literal text and the value is not multiplied by
    ''' 100 as a % specifier inside the pattern would do; 12.5 yields "12.50 %".
    ''' </summary>
    Public FMT_FormatString_Porcentaje_2DEC As String = FMT_FormatString_Numero_2DEC & " %"

    '  - fechas
    'Formatos string
    Public FMT_FECHA As String = My.Resources.UserMessages.FMT_FECHA
    ''' <summary>
    ''' "dddd" puts the full day name, in the formatting culture, before the resource date pattern.
    ''' </summary>
    Public FMT_DIA_Y_FECHA As String = "dddd " & My.Resources.UserMessages.FMT_FECHA
    Public FMT_HORA As String = My.Resources.UserMessages.FMT_HORA
    Public FMT_FECHA_Y_HORA As String = My.Resources.UserMessages.FMT_FECHA & " " & My.Resources.UserMessages.FMT_HORA
    ''' <summary>
    ''' Seconds are added as ":ss" after whatever time pattern the resource provides.
    ''' </summary>
    Public FMT_FECHA_Y_HORA_Y_SEGUNDO As String = My.Resources.UserMessages.FMT_FECHA & " " & My.Resources.UserMessages.FMT_HORA & ":ss"

    ''' <summary>
    ''' The backslash escapes the d of "de" so it is literal and not a day specifier; in a Spanish
    ''' culture, day 5 of March renders as "5 de marzo de" followed by the four-digit year.
    ''' LOCALIZATION_Carga_MSG replaces this fixed value with the resource pattern.
    ''' </summary>
    Public FMT_FECHA_LARGA As String = "d \de MMMM \de yyyy"

    ''' <summary>
    ''' Wraps the date-and-time pattern as {0:...} for String.Format, using the value
    ''' FMT_FECHA_Y_HORA holds at this point.
    ''' </summary>
    Public FMT_FormatString_FECHA_Y_HORA = "{0:" & FMT_FECHA_Y_HORA & "}"
    Public FMT_FormatString_FECHA_Y_HORA_Y_SEGUNDO = "{0:" & FMT_FECHA_Y_HORA_Y_SEGUNDO & "}"

    '  - moneda
    Public FMT_Moneda_NumeroDecimales As Integer = 2
    ''' <summary>
    ''' The symbol is fixed text rather than taken from the culture, and it is built into the
    ''' currency patterns below when they are initialized.
    ''' </summary>
    Public FMT_Moneda_Simbolo As String = "€"
    Public FMT_MonedaHora As String = "€/h"

    'Formatos string
    Public FMT_FormatString_Moneda As String = FMT_FormatString_Numero_2DEC & " " & FMT_Moneda_Simbolo
    Public FMT_Moneda_FormatoCompleto As String = FMT_FormatoNumeroUSA_2DEC & " " & FMT_Moneda_Simbolo
    Public FMT_FormatString_Moneda_3DEC As String = FMT_FormatString_Numero_3DEC & " " & FMT_Moneda_Simbolo
    Public FMT_Moneda_FormatoCompleto_3DEC As String = FMT_FormatoNumeroUSA_3DEC & " " & FMT_Moneda_Simbolo
    Public FMT_FormatString_Moneda_4DEC As String = FMT_FormatString_Numero_4DEC & " " & FMT_Moneda_Simbolo
    Public FMT_Moneda_FormatoCompleto_4DEC As String = FMT_FormatoNumeroUSA_4DEC & " " & FMT_Moneda_Simbolo
    Public FMT_FormatString_Moneda_5DEC As String = FMT_FormatString_Numero_5DEC & " " & FMT_Moneda_Simbolo
    Public FMT_Moneda_FormatoCompleto_5DEC As String = FMT_FormatoNumeroUSA_5DEC & " " & FMT_Moneda_Simbolo
    Public FMT_FormatString_Moneda_6DEC As String = FMT_FormatString_Numero_6DEC & " " & FMT_Moneda_Simbolo
    Public FMT_Moneda_FormatoCompleto_6DEC As String = FMT_FormatoNumeroUSA_6DEC & " " & FMT_Moneda_Simbolo

    '***************************************************+ 
    'Variables globales con las frases (gasto/extraordinario) de cada W3C
    Public TXT_GastoTOTAL As String = My.Resources.UserMessages.TXT_GastoTOTAL
    Public TXT_PHIMedio As String = My.Resources.UserMessages.TXT_PHIMedio
    Public TXT_GastoSELECCION As String = My.Resources.UserMessages.TXT_GastoSELECCION
    Public TXT_GastoExtraordinario As String = My.Resources.UserMessages.TXT_GastoExtraordinario
    Public TXT_GastoMedioDiario As String = My.Resources.UserMessages.TXT_GastoMedioDiario
    Public TXT_GastoAhorroModelo As String = My.Resources.UserMessages.TXT_GastoAhorroModelo
    Public TXT_Extraordinario As String = My.Resources.UserMessages.TXT_Extraordinario

    'QH + Dispositivos >>>>>
    Public TXT_QH_Linea1 As String = My.Resources.UserMessages.DATA_QH_Titulo_Linea0
    ''' <summary>
    ''' Takes six arguments: two labelled kWh values, each followed by a bracketed value. The
    ''' SinEuros variant drops the first bracketed value and the second label, so it takes four, and
    ''' String.Format throws if fewer arguments are passed than the highest placeholder needs.
    ''' </summary>
    Public TXT_QH_Linea2 As String = "{0}: {1} kWh ({2})   -   {3}: {4} kWh ({5})"
    Public TXT_QH_Linea2_SinEuros As String = "{0}: {1} kWh   -   {2} kWh ({3})"
    ''' <summary>
    ''' The phrase text is concatenated in now rather than looked up at format time. A later change
    ''' to TXT_GastoMedioDiario therefore only appears after the template is rebuilt.
    ''' </summary>
    Public TXT_QH_Linea3 As String = TXT_GastoMedioDiario & ": {0} kWh ({1})   -   " & TXT_GastoAhorroModelo & ": {2} kWh ({3})"
    Public TXT_QH_Linea3_SinEuros As String = TXT_GastoMedioDiario & ": {0} kWh   -   " & TXT_GastoAhorroModelo & ": {1} kWh"
    ''' <summary>
    ''' The A0 variants have no placeholders and show "---" in place of values.
    ''' </summary>
    Public TXT_QH_Linea3_A0 As String = TXT_GastoMedioDiario & ": ---   -   " & TXT_GastoAhorroModelo & ": ---"

    Public TXT_QH_Linea2_Dispositivo As String = "{0}: {1} kWh ({2})"
    Public TXT_QH_Linea2_Dispositivo_SinEuros As String = "{0}: {1} kWh"
    Public TXT_QH_Linea3_Dispositivo As String = TXT_GastoMedioDiario & ": {0} kWh ({1})"
    Public TXT_QH_Linea3_Dispositivo_SinEuros As String = TXT_GastoMedioDiario & ": {0} kWh"
    Public TXT_QH_Linea3_A0_Dispositivo As String = TXT_GastoMedioDiario & ": ---"

    ''QH Multiservicio >>>>>
    Public TXT_QH_Multi_Linea2 As String = "{0}: {1} kWh ({2})"
    Public TXT_QH_Multi_Linea2_SinEuros As String = "{0}: {1} kWh"
    Public TXT_QH_Multi_Linea3 As String = TXT_GastoMedioDiario & ": {0} kWh ({1})"
    Public TXT_QH_Multi_Linea3_SinEuros As String = TXT_GastoMedioDiario & ": {0} kWh"
    Public TXT_QH_Multi_Linea3_A0 As String = TXT_GastoMedioDiario & ": ---"

    ''QH RAP>>>>>
    Public TXT_QH_RAP_Linea2 As String = "{0}: {1} {2}"
    Public TXT_QH_RAP_Linea3 As String = TXT_GastoMedioDiario & ": {0} {1}"
    Public TXT_QH_RAP_Linea3_A0 As String = TXT_GastoMedioDiario & ": ---"

    ''QH + Previsión Semanal >>>
    Public TXT_QH_PrevisionSemanal_Linea2 As String = "{0}: {1} kWh"


    Public MSG_Caption As String = My.Resources.UserMessages.MSG_Caption

    ''' <summary>
    ''' Reassignment order matters: the base phrases come first, then the QH templates that embed
    ''' them, then the date patterns, and last the {0:...} date strings that embed the date-and-time
    ''' patterns.
    ''' </summary>
    Public Sub LOCALIZATION_Carga_MSG()
        MSG_Caption = My.Resources.UserMessages.MSG_Caption

        TXT_GastoTOTAL = My.Resources.UserMessages.TXT_GastoTOTAL
        TXT_PHIMedio = My.Resources.UserMessages.TXT_PHIMedio
        TXT_GastoSELECCION = My.Resources.UserMessages.TXT_GastoSELECCION
        TXT_GastoExtraordinario = My.Resources.UserMessages.TXT_GastoExtraordinario
        TXT_GastoMedioDiario = My.Resources.UserMessages.TXT_GastoMedioDiario
        TXT_GastoAhorroModelo = My.Resources.UserMessages.TXT_GastoAhorroModelo
        TXT_Extraordinario = My.Resources.UserMessages.TXT_Extraordinario

        'QH + Dispositivos >>>>>
        TXT_QH_Linea1 = My.Resources.UserMessages.DATA_QH_Titulo_Linea0
        TXT_QH_Linea2 = "{0}: {1} kWh ({2})   -   {3}: {4} kWh ({5})"
        TXT_QH_Linea2_SinEuros = "{0}: {1} kWh   -   {2} kWh ({3})"
        ' Relies on TXT_GastoMedioDiario and TXT_GastoAhorroModelo already holding the reloaded
        ' text assigned above.
        TXT_QH_Linea3 = TXT_GastoMedioDiario & ": {0} kWh ({1})   -   " & TXT_GastoAhorroModelo & ": {2} kWh ({3})"
        TXT_QH_Linea3_SinEuros = TXT_GastoMedioDiario & ": {0} kWh   -   " & TXT_GastoAhorroModelo & ": {1} kWh"
        TXT_QH_Linea3_A0 = TXT_GastoMedioDiario & ": ---   -   " & TXT_GastoAhorroModelo & ": ---"

        TXT_QH_Linea2_Dispositivo = "{0}: {1} kWh ({2})"
        TXT_QH_Linea2_Dispositivo_SinEuros = "{0}: {1} kWh"
        TXT_QH_Linea3_Dispositivo = TXT_GastoMedioDiario & ": {0} kWh ({1})"
        TXT_QH_Linea3_Dispositivo_SinEuros = TXT_GastoMedioDiario & ": {0} kWh"
        TXT_QH_Linea3_A0_Dispositivo = TXT_GastoMedioDiario & ": ---"


        ''QH Multiservicio >>>>>
        TXT_QH_Multi_Linea2 = "{0}: {1} kWh ({2})"
        TXT_QH_Multi_Linea2_SinEuros = "{0}: {1} kWh"
        TXT_QH_Multi_Linea3 = TXT_GastoMedioDiario & ": {0} kWh ({1})"
        TXT_QH_Multi_Linea3_SinEuros = TXT_GastoMedioDiario & ": {0} kWh"
        TXT_QH_Multi_Linea3_A0 = TXT_GastoMedioDiario & ": ---"

        ''QH RAP>>>>>
        TXT_QH_RAP_Linea2 = "{0}: {1} {2}"
        TXT_QH_RAP_Linea3 = TXT_GastoMedioDiario & ": {0} {1}"
        TXT_QH_RAP_Linea3_A0 = TXT_GastoMedioDiario & ": ---"


        FMT_FECHA = My.Resources.UserMessages.FMT_FECHA
        FMT_DIA_Y_FECHA = "dddd " & My.Resources.UserMessages.FMT_FECHA
        FMT_HORA = My.Resources.UserMessages.FMT_HORA
        FMT_FECHA_Y_HORA = My.Resources.UserMessages.FMT_FECHA & " " & My.Resources.UserMessages.FMT_HORA
        FMT_FECHA_Y_HORA_Y_SEGUNDO = My.Resources.UserMessages.FMT_FECHA & " " & My.Resources.UserMessages.FMT_HORA & ":ss"

        ' Unlike the initializer, this takes the long date pattern from the resources.
        FMT_FECHA_LARGA = My.Resources.UserMessages.FMT_FECHA_LARGA

        ' Must follow the FMT_FECHA_Y_HORA assignment above, or it would wrap the old pattern.
        FMT_FormatString_FECHA_Y_HORA = "{0:" & FMT_FECHA_Y_HORA & "}"
        FMT_FormatString_FECHA_Y_HORA_Y_SEGUNDO = "{0:" & FMT_FECHA_Y_HORA_Y_SEGUNDO & "}"
    End Sub
End Module
