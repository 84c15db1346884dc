''' <summary>
''' Builds the newline-terminated text commands this client sends to its server, and runs the table
''' requests that come back as DataTables. Each string command starts from a two-argument
''' AnexaAComunicacion call that sets the ACTION pair, then adds key/value pairs by passing the
''' command built so far back in; the caller sends the result. Table requests pass a table name and
''' a Hashtable of parameters to COMM_GET_PideTABLA, and some then reshape the returned table or
''' refill the shared cllDispositivosPorCliente collection. GET_DiasParaPUE and Dispositivo_NoPedir
''' send directly: the first waits for a reply and parses it with DividePaquete, the second sends a
''' cancel command after clearing the shared pending-request collections. COMMID comes from the
''' iCommID argument in some builders and from PROP_IDComunicacion in others, and IDCUST from
''' cAppConfig.ID or from an argument.
''' </summary>
Module mdlComunicacion

    ''' <summary>
    ''' Cancels a device's outstanding requests only when no open form is tied to it and the TCP
    ''' client is connected; a form counts as tied when its Tag is the device id. For example, with
    ''' an open form tagged "17", a call for device 17 does nothing at all.
    ''' </summary>
    Public Sub Dispositivo_NoPedir(ByVal iIDDispositivo As Integer)


        Dim bEsperaDispositivo As Boolean = False

        For Each fForm As Form In cllFormsAbiertos

            ' Forms whose Tag is missing or not numeric are skipped, so only forms tagged with a
            ' device id are checked.
            Dim sTag As String = CStr(fForm.Tag)

            If Not sTag Is Nothing AndAlso IsNumeric(sTag) Then
                If iIDDispositivo = CInt(sTag) Then
                    bEsperaDispositivo = True
                    ' One matching form is enough to keep the device's requests alive.
                    Exit For
                End If
            End If

        Next

        ' NO PEDIR LO QUE TENGA ENCOMENDADO EL DISPOSITIVO EN EL SERVIDOR
        If Not bEsperaDispositivo AndAlso fMainForm.tcpCliente.Connected Then

            ' Any exception from the collections or the send is only logged, so the caller never
            ' sees the failure, and removals done before the failure stay done.
            Try
                ' The pending collections are keyed by the id's string form. Contains is checked
                ' first because Collection.Remove throws when the key is absent.
                If cllPidiendo_Medidores.Contains(iIDDispositivo.ToString) Then
                    cllPidiendo_Medidores.Remove(iIDDispositivo.ToString)
                End If

                If cllPidiendo_Medidas.Contains(iIDDispositivo.ToString) Then
                    cllPidiendo_Medidas.Remove(iIDDispositivo.ToString)
                End If

                If cllPidiendo_Medidas_Vinculaciones.Contains(iIDDispositivo.ToString) Then
                    cllPidiendo_Medidas_Vinculaciones.Remove(iIDDispositivo.ToString)
                End If

                ' The cancel command goes out only after the local pending entries are cleared.
                Dim sComando As String = EXEC_CancelarDispositivo(iIDDispositivo)
                fMainForm.Send(sComando)

            Catch ex As Exception
                LOG_DEBUG("FALLO en Dispositivo_NoPedir: " & ex.Message)
            End Try

        End If


    End Sub

    ' RUTINA AUXILIAR, REESCRITA EN CADA PROYECTO
    Public Function GET_PedirDispositivo(ByVal iIDDispositivo As Integer, ByVal iCommID As Integer, ByVal iCount As Integer, ByVal dQHInicial As Date) As String

        Dim sResultado As String = ""

        ' Builds an UENABLE_DEV command carrying the communication id, the device id and iCount
        ' under the HIST key.
        sResultado = AnexaAComunicacion("ACTION", "UENABLE_DEV")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "ID", iIDDispositivo)
        sResultado = AnexaAComunicacion(sResultado, "HIST", iCount)

        ' The command is only returned, not sent; callers pass it on, as Dispositivo_NoPedir does
        ' with fMainForm.Send.
        Return sResultado & Environment.NewLine

    End Function

    ' RUTINA AUXILIAR, REESCRITA EN CADA PROYECTO
    Public Function GET_DiasParaPUE(ByVal IDCliente As Integer) As Integer

        ' 30 is returned whenever the client id is zero or negative, the reply is empty, or the
        ' reply lacks a numeric DAYSFORPUE.
        Dim iRes As Integer = 30

        If IDCliente > 0 Then

            Dim htRES As Hashtable
            Dim sComando As String = ""
            Dim sRespuesta As String = ""

            sComando = AnexaAComunicacion("ACTION", "GETDAYSFORPUE")
            sComando = AnexaAComunicacion(sComando, "ID", IDCliente)
            sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
            ' Unlike the GET_ builders, this function sends the command itself and blocks for the
            ' reply, passing OPC_EsperaComunicacion as the wait setting.
            sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)
            If sRespuesta.Length > 0 Then
                htRES = DividePaquete(sRespuesta)
                ' The plain And evaluates IsNumeric even when the key is missing; Hashtable
                ' returns Nothing for an absent key and IsNumeric(Nothing) is False, so the
                ' default stays. A reply parsed to DAYSFORPUE = "45" returns 45.
                If Not htRES Is Nothing AndAlso (htRES.ContainsKey("DAYSFORPUE") And IsNumeric(htRES.Item("DAYSFORPUE"))) Then
                    iRes = CInt(htRES.Item("DAYSFORPUE"))
                End If
            End If

        End If

        Return iRes

    End Function

    ' RUTINA AUXILIAR, REESCRITA EN CADA PROYECTO
    Public Function GET_PedirFranjas(ByVal iAgrupacion As Integer, ByVal iCommID As Integer, ByVal dFecha As Date, ByVal bConModelo As Boolean) As String

        Dim sResultado As String = ""

        ' bConModelo only selects the action, GETMODEL or GETSECTIONS; all the other pairs are the
        ' same for both.
        If bConModelo Then
            sResultado = AnexaAComunicacion("ACTION", "GETMODEL")
        Else
            sResultado = AnexaAComunicacion("ACTION", "GETSECTIONS")
        End If

        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        ' The customer id comes from the application configuration, not from an argument.
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iAgrupacion)
        ' Sends the day alone, as year-month-day joined by dashes, with any time of day dropped.
        sResultado = AnexaAComunicacion(sResultado, "DATE", dFecha.ToString("yyyy-MM-dd"))

        Return sResultado & Environment.NewLine

    End Function

    ' RUTINA AUXILIAR, REESCRITA EN CADA PROYECTO
    Public Function GET_PedirFranjas_DeModelo(ByVal iModelo As Integer, ByVal iCommID As Integer) As String

        Dim sResultado As String = ""

        ' Asks for a model by its own id rather than by group and date as GET_PedirFranjas does.
        sResultado = AnexaAComunicacion("ACTION", "GETMODEL_BYID")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iModelo)

        Return sResultado & Environment.NewLine

    End Function

    ''' <summary>
    ''' Both ends of the range are always sent with hours and minutes, plus the type and the
    ''' variable name.
    ''' </summary>
    Public Function GET_PedirQH_RAP(ByVal iIDAgrupacion As Integer, ByVal iCommID As Integer, ByVal iIDCust As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal sTipo As String, ByVal sVariable As String) As String

        Dim sResultado As String = ""

        sResultado = AnexaAComunicacion("ACTION", "GETQH_RAP")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", iIDCust.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iIDAgrupacion.ToString)
        ' InvariantCulture is needed because "/" in a custom format is the culture's date
        ' separator; without it some cultures would write dots or dashes there.
        sResultado = AnexaAComunicacion(sResultado, "FROM", dDesde.ToString("yyyy/MM/dd HH:mm", System.Globalization.CultureInfo.InvariantCulture))
        sResultado = AnexaAComunicacion(sResultado, "TO", dHasta.ToString("yyyy/MM/dd HH:mm", System.Globalization.CultureInfo.InvariantCulture))
        sResultado = AnexaAComunicacion(sResultado, "TYPE", sTipo)
        sResultado = AnexaAComunicacion(sResultado, "VAR", sVariable)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_PedirQH_PorAgrupacion(ByVal iIDAgrupacion As Integer, ByVal iCommID As Integer, ByVal iIDCust As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal sTipo As String) As String

        Dim sResultado As String = ""
        ' Both formats start as date only; the type then decides which one gains the time.
        Dim sHasta As String = "yyyy/MM/dd"
        Dim sDesde As String = sHasta

        ' Type "S" sends TO with hours and minutes and FROM as a date only. Any other type is
        ' rewritten to "D", so the server only receives S or D; for example "X" with a 06:15 start
        ' goes out as TYPE D with a timed FROM and a date-only TO.
        If sTipo = "S" Then
            sHasta &= " HH:mm"
        Else
            sTipo = "D"
            ' A start that is not midnight, going by its hours and minutes, also sends its
            ' minutes. So a 06:15 start sends date plus 06:15, and a midnight start sends the date
            ' alone.
            If dDesde.Hour <> 0 OrElse dDesde.Minute <> 0 Then sDesde &= " HH:mm"
        End If

        sResultado = AnexaAComunicacion("ACTION", "GETQH")
        ' The COMMID sent here is PROP_IDComunicacion.
        sResultado = AnexaAComunicacion(sResultado, "COMMID", PROP_IDComunicacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", iIDCust.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iIDAgrupacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "FROM", dDesde.ToString(sDesde, System.Globalization.CultureInfo.InvariantCulture))
        sResultado = AnexaAComunicacion(sResultado, "TO", dHasta.ToString(sHasta, System.Globalization.CultureInfo.InvariantCulture))
        sResultado = AnexaAComunicacion(sResultado, "TYPE", sTipo)

        Return sResultado & Environment.NewLine

    End Function

    ''' <summary>
    ''' Same FROM/TO and TYPE rules as GET_PedirQH_PorAgrupacion, but with the GETQH_BYDEV action
    ''' and a device id in ID.
    ''' </summary>
    Public Function GET_PedirQH_PorDispositivo(ByVal iIDDispositivo As Integer, ByVal iCommID As Integer, ByVal iIDCust As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal sTipo As String) As String

        Dim sResultado As String = ""
        Dim sHasta As String = "yyyy/MM/dd"
        Dim sDesde As String = sHasta

        If sTipo = "S" Then
            sHasta &= " HH:mm"
        Else
            sTipo = "D"
            ' As in the group version, a start off midnight keeps its hours and minutes.
            If dDesde.Hour <> 0 OrElse dDesde.Minute <> 0 Then sDesde &= " HH:mm"
        End If

        sResultado = AnexaAComunicacion("ACTION", "GETQH_BYDEV")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", PROP_IDComunicacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", iIDCust.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iIDDispositivo.ToString)
        sResultado = AnexaAComunicacion(sResultado, "FROM", dDesde.ToString(sDesde, System.Globalization.CultureInfo.InvariantCulture))
        sResultado = AnexaAComunicacion(sResultado, "TO", dHasta.ToString(sHasta, System.Globalization.CultureInfo.InvariantCulture))
        sResultado = AnexaAComunicacion(sResultado, "TYPE", sTipo)

        Return sResultado & Environment.NewLine

    End Function

    ' SINTAXIS: ACTION = GETACUM_WMY, COMMID = AAAA, ID = AAAA,  DATE = 'yyyy-MM-dd'
    Public Function GET_PedirAcum_WMY(ByVal iIDAgrupacion As Integer, ByVal iCommID As Integer) As String

        Dim sResultado As String = ""
        Dim sFormato As String = "yyyy-MM-dd"

        ' The DATE sent is always today's date, taken from the clock at build time, not a
        ' parameter.
        sResultado = AnexaAComunicacion("ACTION", "GETACUM_WMY")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", PROP_IDComunicacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iIDAgrupacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "DATE", Now.Date.ToString(sFormato))

        Return sResultado & Environment.NewLine

    End Function

    ''' <summary>
    ''' Both range ends are always sent with hours and minutes in the invariant culture.
    ''' </summary>
    Public Function GET_PedirQH_LB(ByVal iIDAgrupacion As Integer, ByVal iCommID As Integer, ByVal iIDCust As Integer, ByVal dDesde As Date, ByVal dHasta As Date) As String

        Dim sResultado As String = ""
        Dim sFormato As String = "yyyy/MM/dd"

        ' The format is now "yyyy/MM/dd HH:mm" for both FROM and TO.
        sFormato &= " HH:mm"

        sResultado = AnexaAComunicacion("ACTION", "GETQH_LB")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", PROP_IDComunicacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", iIDCust.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iIDAgrupacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "FROM", dDesde.ToString(sFormato, System.Globalization.CultureInfo.InvariantCulture))
        sResultado = AnexaAComunicacion(sResultado, "TO", dHasta.ToString(sFormato, System.Globalization.CultureInfo.InvariantCulture))

        Return sResultado & Environment.NewLine

    End Function

    ''' <summary>
    ''' Builds a GET_TABLE request for sTabla and copies every parameter except HEADS into it,
    ''' converted with CStr. The result is a String even though the declared type is Object.
    ''' </summary>
    Public Function DameString_PedirTABLA(ByVal sTabla As String, ByRef htParametros As Hashtable) As Object

        Dim sResultado As String = ""
        Dim sHeads As String = "FALSE"

        ' HEADS is inverted here: an empty or absent HEADS entry sends TRUE, because Nothing
        ' compares equal to "" in Visual Basic, while any non-empty value sends FALSE.
        If htParametros("HEADS") = "" Then sHeads = "TRUE"

        sResultado = AnexaAComunicacion("ACTION", "GET_TABLE")
        sResultado = AnexaAComunicacion(sResultado, "TABLE", sTabla)
        sResultado = AnexaAComunicacion(sResultado, "COMMID", PROP_IDComunicacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "HEADS", sHeads)

        ' Hashtable enumeration order is not defined, so the extra pairs may come out in any
        ' order.
        For Each sParam As String In htParametros.Keys
            ' HEADS is skipped because it was already added above, and adding it again would
            ' repeat the key.
            If sParam <> "HEADS" Then
                sResultado = AnexaAComunicacion(sResultado, sParam, CStr(htParametros(sParam)))
            End If
        Next

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_TarifasPorDispositivo(ByVal iDispositivo As Integer, ByVal iCommID As Integer, ByVal dFecha As Date) As String

        Dim sResultado As String = ""

        ' Requests the rates of one device for the configured customer; the only pairs sent are
        ' COMMID, IDCUST and ID.
        sResultado = AnexaAComunicacion("ACTION", "GETRATEFORDEV")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iDispositivo)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_DispositivosPorAgrupacion(ByVal iAgrupacion As Integer, ByVal iCommID As Integer) As String

        Dim sResultado As String = ""

        ' Requests the devices that belong to a group, scoped to the configured customer.
        sResultado = AnexaAComunicacion("ACTION", "GETDEVICESBYGROUP")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iAgrupacion)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_RangosPorTarifa(ByVal iTarifa As Integer, ByVal iCommID As Integer) As String

        Dim sResultado As String = ""

        ' Requests the ranges of one rate, scoped to the configured customer.
        sResultado = AnexaAComunicacion("ACTION", "GETRANGESBYRATE")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iTarifa)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_PeriodosPorRango(ByVal iRango As Integer, ByVal dFecha As Date, ByVal iCommID As Integer) As String

        Dim sResultado As String = ""

        sResultado = AnexaAComunicacion("ACTION", "GETPERIODSBYRANGE")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iRango)
        ' The date is cut to its day before formatting, so only year-month-day with dashes is
        ' sent.
        sResultado = AnexaAComunicacion(sResultado, "DATE", dFecha.Date.ToString("yyyy-MM-dd"))

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_DesviacionesPorAgrupacion(ByVal iIDAgrupacion As Integer, ByVal iCommID As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal bResumen As Boolean) As String

        Dim sResultado As String = ""

        sResultado = AnexaAComunicacion("ACTION", "GETDEVIATIONBYGROUP")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iIDAgrupacion)
        ' FROM and TO use a compact year-month-day form with no separators, unlike the other
        ' builders.
        sResultado = AnexaAComunicacion(sResultado, "FROM", dDesde.ToString("yyyyMMdd"))
        sResultado = AnexaAComunicacion(sResultado, "TO", dHasta.ToString("yyyyMMdd"))
        ' SUMMARY is added only when a summary is wanted; otherwise the key is left out instead of
        ' being sent as FALSE.
        If bResumen Then sResultado = AnexaAComunicacion(sResultado, "SUMMARY", "TRUE")

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_ModelosPorAgrupacionYAño(ByVal iAgrupacion As Integer, ByVal iAño As Integer, ByVal iCommID As Integer) As String

        Dim sResultado As String = ""

        ' Requests the models of a group for one year, with the year sent as its plain number.
        sResultado = AnexaAComunicacion("ACTION", "GETMODELSBYGROUPANDYEAR")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iAgrupacion.ToString)
        sResultado = AnexaAComunicacion(sResultado, "YEAR", iAño.ToString)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_ExcepcionesPorModeloYAño(ByVal iModelo As Integer, ByVal iAño As Integer, ByVal iCommID As Integer) As String

        Dim sResultado As String = ""

        ' Requests a model's exceptions for one year, mirroring the models-by-year command.
        sResultado = AnexaAComunicacion("ACTION", "GETEXCEPBYMODELANDYEAR")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iModelo.ToString)
        sResultado = AnexaAComunicacion(sResultado, "YEAR", iAño.ToString)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_FestivosPorZona(ByVal iIDTarifa As Integer, ByVal sZona As String, ByVal iCommID As Integer) As String

        Dim sResultado As String = ""

        ' The zone is trimmed and upper-cased before sending, so " norte " goes out as "NORTE"; a
        ' Nothing zone throws here.
        sZona = sZona.Trim.ToUpper

        sResultado = AnexaAComunicacion("ACTION", "GETHOLIDAYSFORZONE")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iIDTarifa)
        sResultado = AnexaAComunicacion(sResultado, "ZONE", sZona)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_Modulos(ByVal iCommID As Integer) As String

        Dim sResultado As String = ""

        ' Only the action and communication id are sent, with no customer scope.
        sResultado = AnexaAComunicacion("ACTION", "GETMODULS")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_Modulos_ByIDCust(ByVal iCommID As Integer, ByVal iIDCust As Integer) As String

        Dim sResultado As String = ""

        ' Same as GET_Modulos but scoped to the customer id given by the caller instead of the
        ' configured one.
        sResultado = AnexaAComunicacion("ACTION", "GETMODULS_BYIDCUST")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", iIDCust)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_ConsumoAnualPrevisto(ByVal iAgrupacion As Integer, ByVal iCommID As Integer, ByVal iAño As Integer) As String

        Dim sResultado As String = ""

        ' Uses the GETMINCOST action with a group, the configured customer and a year.
        sResultado = AnexaAComunicacion("ACTION", "GETMINCOST")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iAgrupacion)
        sResultado = AnexaAComunicacion(sResultado, "YEAR", iAño.ToString)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_ConsumoEntreFechas(ByVal iAgrupacion As Integer, ByVal iCommID As Integer, ByVal dFrom As Date, ByVal dTo As Date) As String

        Dim sResultado As String = ""

        sResultado = AnexaAComunicacion("ACTION", "GETCONSUMOENTREFECHAS")
        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)
        sResultado = AnexaAComunicacion(sResultado, "ID", iAgrupacion)
        ' Both ends are date only and in the invariant culture, so the separators are always "/".
        sResultado = AnexaAComunicacion(sResultado, "FROM", dFrom.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        sResultado = AnexaAComunicacion(sResultado, "TO", dTo.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_EnergiaPorDispositivoYFecha(ByVal IDDispositivo As Integer, ByVal dDesde As Date, ByVal dHasta As Date) As DataTable

        Dim dtResultado As DataTable = Nothing
        Dim htTemp As Hashtable = New Hashtable

        ' Table requests pass their filters as Hashtable entries; COMM_GET_PideTABLA receives the
        ' table name and these parameters together.
        htTemp.Add("ID", IDDispositivo.ToString)
        htTemp.Add("FROM", dDesde.ToString("yyyy-MM-dd"))
        htTemp.Add("TO", dHasta.ToString("yyyy-MM-dd"))

        dtResultado = COMM_GET_PideTABLA("GETENERGYBYDEVANDDATE", htTemp)

        Return dtResultado

    End Function

    Public Function GET_LOGOS(ByVal iCommID As Integer, ByVal sTipo As String) As String

        Dim sResultado As String = ""

        ' The type is trimmed and upper-cased, so "sm" selects the same branch as "SM"; a Nothing
        ' type throws here.
        sTipo = sTipo.Trim.ToUpper

        ' An empty type asks for the general logos, while "SM" and "RPT" ask for their own logo
        ' sets.
        If sTipo = "" Then
            sResultado = AnexaAComunicacion("ACTION", "GETLOGOS")

        ElseIf sTipo = "SM" Then
            sResultado = AnexaAComunicacion("ACTION", "GETLOGOS_SM")

        ElseIf sTipo = "RPT" Then
            sResultado = AnexaAComunicacion("ACTION", "GETLOGOS_RPT")

        End If

        sResultado = AnexaAComunicacion(sResultado, "COMMID", iCommID)
        sResultado = AnexaAComunicacion(sResultado, "IDCUST", cAppConfig.ID.ToString)

        Return sResultado & Environment.NewLine

    End Function

    Public Function GET_PARAMETERS(ByVal IDDispositivo As Integer) As String

        Dim sComando As String = ""

        ' Shares the GET action with GET_MEASURES_BY_DEV; the VALUE pair chooses what comes back,
        ' here PARAMETERS.
        sComando = AnexaAComunicacion("ACTION", "GET")
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion)
        sComando = AnexaAComunicacion(sComando, "ID", IDDispositivo)
        sComando = AnexaAComunicacion(sComando, "VALUE", "PARAMETERS")

        Return sComando & Environment.NewLine

    End Function


    Public Function GET_MEASURES_BY_DEV(ByVal IDDispositivo As Integer, ByVal iCuentaAgrup As Integer, ByVal dLast As Date) As String

        Dim sComando As String = ""

        sComando = AnexaAComunicacion("ACTION", "GET")
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion)
        sComando = AnexaAComunicacion(sComando, "ID", IDDispositivo)
        sComando = AnexaAComunicacion(sComando, "VALUE", "MEASURES")
        ' LAST carries date and time down to seconds in 24-hour form, formatted without an
        ' explicit culture.
        sComando = AnexaAComunicacion(sComando, "LAST", dLast.ToString("yyyy-MM-dd HH:mm:ss"))

        Return sComando & Environment.NewLine

    End Function

    Public Function GET_RES_QH_BYIDGROUP(ByVal IDAgrupacion As Integer, ByVal Desde As Date, ByVal Hasta As Date) As DataTable

        Dim dtResultado As DataTable = Nothing
        Dim sFormato As String = "yyyy/MM/dd"
        ' FROM is sent with hours and minutes, while TO is sent as a date only.
        Dim sFormato2 As String = sFormato & " HH:mm"

        Dim htTemp As Hashtable = New Hashtable

        htTemp.Add("IDGROUP", IDAgrupacion.ToString)
        htTemp.Add("FROM", Desde.ToString(sFormato2, System.Globalization.CultureInfo.InvariantCulture))
        htTemp.Add("TO", Hasta.ToString(sFormato, System.Globalization.CultureInfo.InvariantCulture))

        dtResultado = COMM_GET_PideTABLA("RES_QH_BYIDGROUP", htTemp)

        ' A Double column "Modelo" is appended and set to 0 in every row, so callers can fill it
        ' later. Columns.Add would throw if the returned table already had a column by that name.
        If Not dtResultado Is Nothing Then
            Dim colOBJETIVODIARIO As DataColumn = New DataColumn("Modelo", GetType(Double))
            dtResultado.Columns.Add(colOBJETIVODIARIO)

            For Each drRES As DataRow In dtResultado.Rows
                drRES("Modelo") = 0
            Next
        End If

        Return dtResultado

    End Function

    ''' <summary>
    ''' Fetches the customer's device details and rebuilds cllDispositivosPorCliente from them, one
    ''' clsDispositivosPorCliente per row, while the returned table itself is left unchanged.
    ''' </summary>
    Public Function GET_DEVICESDETAILS_BYCUST(ByVal IDCliente As Integer) As DataTable

        Dim dtResultado As DataTable = Nothing
        Dim htTEMP As Hashtable = New Hashtable

        htTEMP.Add("IDCUST", IDCliente.ToString)

        dtResultado = COMM_GET_PideTABLA("DEVICESDETAILS_BYCUST", htTEMP)

        ' The shared collection is replaced before the result is checked, so a Nothing result
        ' leaves it empty rather than holding the previous customer's devices.
        cllDispositivosPorCliente = New Collection

        If Not dtResultado Is Nothing Then
        For Each drDSP As DataRow In dtResultado.Rows
            ' A row that fails any conversion, or repeats a device id already added, is skipped
            ' silently by the empty Catch, and the rows after it are still processed.
            Try
                Dim odspTEMP As clsDispositivosPorCliente = New clsDispositivosPorCliente

                odspTEMP.Fiscal = CBool(drDSP.Item("FISCAL"))
                odspTEMP.IDDispositivo = CInt(drDSP.Item("IDDEV"))
                odspTEMP.NombreDispositivo = CStr(drDSP.Item("NAME"))
                odspTEMP.Zona = CStr(drDSP.Item("ZONE"))
                odspTEMP.Tipo = CStr(drDSP.Item("DEVTYPE"))
                odspTEMP.TipoLectura = CStr(drDSP.Item("READTYPE"))
                odspTEMP.Host = CStr(drDSP.Item("HOST"))
                odspTEMP.Puerto = CInt(drDSP.Item("PORT"))
                ' Prefixing "0" turns an empty or DBNull value into "0", which becomes 0; a value
                ' of "12" becomes "012", which is still 12.
                odspTEMP.Version = CDbl(N2Local("0" & drDSP.Item("VERSION").ToString))
                odspTEMP.Activado = CBool(drDSP.Item("ENABLED"))
                odspTEMP.SegundosLectura = CDbl(N2Local("0" & drDSP.Item("SECONDS").ToString))
                odspTEMP.CO2 = CDbl(N2Local("0" & drDSP.Item("CO2").ToString))

                ' A BEGIN that is not a date becomes a fixed early placeholder, and an END that is
                ' not a date becomes a fixed late one, so both fields always hold a Date.
                If IsDate(drDSP.Item("BEGIN")) Then
                    odspTEMP.FechaAlta = CDate(drDSP.Item("BEGIN"))
                Else
                    odspTEMP.FechaAlta = New Date(1900, 1, 1)
                End If

                If IsDate(drDSP.Item("END")) Then
                    odspTEMP.FechaExpiacion = CDate(drDSP.Item("END"))
                Else
                    odspTEMP.FechaExpiacion = New Date(2100, 12, 31)
                End If

                odspTEMP.IDCliente = CInt(drDSP.Item("IDCUST"))
                odspTEMP.Cliente = CStr(drDSP.Item("CUSTOMER"))
                odspTEMP.IDDivisa = CInt(drDSP.Item("CURRENCY"))

                ' The key is the device id as a string, which makes a second row with the same id
                ' throw; the first row for that id is the one kept.
                cllDispositivosPorCliente.Add(odspTEMP, odspTEMP.IDDispositivo.ToString)

            Catch ex As Exception

            End Try

        Next
        End If

        Return dtResultado

    End Function

    Public Function GET_MEASURES_BY_DEVICE(ByVal IDDispositivo As Integer, ByVal dDesde As Date, ByVal dHasta As Date) As DataTable

        Dim dtResultado As DataTable = Nothing
        Dim htTemp As Hashtable = New Hashtable

        htTemp.Add("ID", IDDispositivo.ToString)
        htTemp.Add("FROM", dDesde.ToString("yyyy-MM-dd"))
        htTemp.Add("TO", dHasta.ToString("yyyy-MM-dd"))

        dtResultado = COMM_GET_PideTABLA("MEASURES_BY_DEVICE", htTemp)

        Return dtResultado

    End Function

    Public Function GET_DIVISAS() As DataTable

        Dim dtResultado As DataTable = Nothing
        Dim htTemp As Hashtable = New Hashtable

        ' No filters are sent; the empty Hashtable only satisfies COMM_GET_PideTABLA's signature.
        dtResultado = COMM_GET_PideTABLA("CURRENCY", htTemp)

        Return dtResultado

    End Function

    Public Function GET_ZONAS() As DataTable

        Dim dtResultado As DataTable = Nothing
        Dim htTemp As Hashtable = New Hashtable

        dtResultado = COMM_GET_PideTABLA("ZONES", htTemp)

        Return dtResultado

    End Function

    Public Function GET_DispositivosPorTarifa(ByVal iIDTarifa As Integer) As DataTable

        Dim dtResultado As DataTable = Nothing
        Dim htTemp As Hashtable = New Hashtable

        ' The rate id is stored as an Integer here, whereas most table requests store their ids as
        ' strings.
        htTemp.Add("ID", iIDTarifa)

        dtResultado = COMM_GET_PideTABLA("DEVICESBYRATE", htTemp)

        If Not dtResultado Is Nothing Then
            For Each drPAR As DataRow In dtResultado.Rows
                ' FROM values that parse as dates are written back through CDate; what the cell
                ' then holds depends on the column's DataType.
                If IsDate(drPAR.Item("FROM")) Then
                    drPAR.Item("FROM") = CDate(drPAR.Item("FROM"))
                End If
            Next
        End If

        Return dtResultado

    End Function

    Public Function GET_DispositivosPorGrupoDeTarificacion(ByVal iIDGT As Integer) As DataTable

        Dim dtResultado As DataTable = Nothing
        Dim htTemp As Hashtable = New Hashtable

        htTemp.Add("ID", iIDGT)

        dtResultado = COMM_GET_PideTABLA("DEVICESBYRATESGROUP", htTemp)

        ' A column's DataType cannot be changed once it holds data, so a new DateTime column DATE2
        ' is filled instead. Values that are not dates are left as DBNull.
        If Not dtResultado Is Nothing AndAlso dtResultado.Columns.Contains("DATE") Then
            Dim colDATE2 As DataColumn = New DataColumn("DATE2", GetType(System.DateTime))
            dtResultado.Columns.Add(colDATE2)
            For Each drDSP As DataRow In dtResultado.Rows
                If IsDate(drDSP("DATE")) Then
                    drDSP("DATE2") = CDate(drDSP("DATE"))
                End If
            Next
            ' The old DATE column is removed before the rename, because two columns in one table
            ' cannot share a name. The renamed DATE column ends up last in the column order.
            dtResultado.Columns.Remove("DATE")

            dtResultado.Columns("DATE2").ColumnName = "DATE"

        End If
        Return dtResultado

    End Function


End Module
