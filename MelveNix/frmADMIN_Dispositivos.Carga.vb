' Shows and edits the devices of a client's grouping, driven by selection events from the
' uAgrYDisp control. Picking a device runs CargarDatos_Dispositivo, then
' ObtenerDatos_DeDispositivo. That stores the device in form fields, asks the server synchronously
' for its details, and reloads its billing groups and tariffs. Focusing a tariff row then loads
' that tariff's date ranges. The form fields iIDDispositivo, sZona and iIDCliente hold the current
' selection and must be set before the loaders and button handlers run, because those read the
' fields rather than taking parameters.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class frmADMIN_Dispositivos
    Inherits DevExpress.XtraEditors.XtraForm

  ''' <summary>
  ''' Returns the client id last reported by uAgrYDisp, with negatives clamped to zero: -1 gives 0
  ''' and 5 gives 5.
  ''' </summary>
  Public Function IDClienteSeleccionado() As Integer
    Dim iID As Integer

    iID = iIDCliente
    If iID < 0 Then iID = 0

    Return iID
  End Function


  Private Sub uAgrYDisp_IDAgrupacion_Changed(IDAgrupacion As Integer) Handles uAgrYDisp.IDAgrupacion_Changed
    CargarDatos_Agrupacion(IDAgrupacion)

  End Sub
  ''' <summary>
  ''' The grouping name comes from the control's current column value, not from the event, so the
  ''' control must already sit on the new grouping when the event fires.
  ''' </summary>
  Private Sub CargarDatos_Agrupacion(IDAgrupacion As Integer)
    iIDAgrupacion = IDAgrupacion
    sAgrupacion = uAgrYDisp.Column_Agrupacion

    lblAgrupacion_ID.Text = iIDAgrupacion.ToString
    lblAgrupacion.Text = sAgrupacion

  End Sub
  ''' <summary>
  ''' Only records the id and loads nothing; IDClienteSeleccionado and nothing else in this file
  ''' reads it.
  ''' </summary>
  Private Sub uAgrYDisp_IDCliente_Changed(IDCliente As Integer) Handles uAgrYDisp.IDCliente_Changed
    iIDCliente = IDCliente

  End Sub
  Private Sub uAgrYDisp_IDDispositivo_Changed(IDDispositivo As Integer) Handles uAgrYDisp.IDDispositivo_Changed
    CargarDatos_Dispositivo(IDDispositivo)
  End Sub
  Private Sub CargarDatos_Dispositivo(IDDispositivo As Integer)
    ' Load errors are caught so the cursor is always restored. A failed load shows a warning
    ' with the error.
    Cursor = Cursors.WaitCursor

    Try
      ObtenerDatos_DeDispositivo(IDDispositivo)

    Catch ex As Exception
      ' The form and method names passed here identify where the load failed in the log before the
      ' user sees the message.
      DBG_Excepcion(True, "frmADMIN_DISPOSITIVOS", "CargarDatos_Dispositivo", "1", "", "")
      XtraMessageBox.Show(ex.Message, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Try

    Cursor = Cursors.Default
  End Sub
  ''' <summary>
  ''' The order matters: the control is configured and given the main form's client and grouping
  ''' before ClienteCambiado runs at the end.
  ''' </summary>
  Private Sub frmADMIN_Dispositivos_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    Dim iCliente As Integer = 0
    Dim iAgrupacion As Integer = 0
    Dim sAgrupacion As String = ""
    Dim sCaption As String

    ' The caption is read first but only assigned once the control has been set up.
    sCaption = My.Resources.GUI.FORMCAPTION_ADMIN_Dispositivos

    'Recupera el cliente y la Agrupacion seleccionados
    mdlGeneral.fMainForm.PNL_AgrupacionYClienteSeleccionados(iCliente, iAgrupacion, sAgrupacion)

    uAgrYDisp.EditarAgrupaciones = False

    uAgrYDisp.Column_IDCliente = iCliente
    uAgrYDisp.Column_IDAgrupacion = iAgrupacion
    Me.Text = sCaption

    ' A client id of 0 from the main form means no client was chosen, so the control picks its
    ' first client instead.
    If iCliente = 0 Then
      uAgrYDisp.SeleccionaPrimerCliente()

    End If

    EstadoBotones(True)

    PonSkinAdmin(Me, Me.LookAndFeel)

    ' Called last, so whatever reload it starts runs after the client, grouping, buttons and skin
    ' are already set.
    uAgrYDisp.ClienteCambiado()

  End Sub
  ''' <summary>
  ''' Stores the selected device in the form fields that the later loaders read, then fills the
  ''' visible fields and loads details, billing groups and tariffs, in that order.
  ''' </summary>
  Private Sub ObtenerDatos_DeDispositivo(IDDispositivo As Integer)
    Dim vZona As DataRow()
    Dim sNombreZona As String

    iIDDispositivo = IDDispositivo
    ' Name and zone are taken from the control's current row, so they match the id only if the
    ' control is already positioned on that device.
    sDispositivo = uAgrYDisp.Column_Dispositivo
    sZona = uAgrYDisp.Column_Zona

    sNombreZona = ""
    If sZona <> "" Then
      ' Quotes are doubled to keep the filter literal valid: zone O'X becomes the filter
      ' ID='O''X'.
      vZona = dtZonas.Select("ID='" & sZona.Replace("'", "''") & "'")

      If vZona.Length > 0 Then
        Dim sCadenasZona As String
        ' Only the first match is used, and a name that is blank after trimming leaves sNombreZona
        ' empty.
        sCadenasZona = vZona(0).Item("NAME").ToString.Trim
        If Not (sCadenasZona = "") Then
          sNombreZona = sCadenasZona


        End If

      End If

    End If

    lblID.Text = iIDDispositivo.ToString

    txtDispositivo_Descripcion.Text = sDispositivo
    ' The text box shows the zone ID itself, not the looked-up name.
    txtDispositivo_Zona.Text = sZona

    ' All three calls read iIDDispositivo, which was set at the top of this method rather than
    ' passed in to them.
    GET_Dispositivo_Detalles(iIDDispositivo)

    Dispositivo_CargaGruposTarificacion()
    Dispositivo_CargarTarifas()


  End Sub

  ''' <summary>
  ''' Sends a synchronous detail request, parses a TABLE=MEASURES_DETAILS block into a temporary
  ''' table, and fills the Ethernet, type and fiscal controls from its first row. Returns True only
  ''' when at least one record was parsed.
  ''' </summary>
  Public Function GET_Dispositivo_Detalles(iIDDispositivo As Integer) As Boolean
    Dim bResult As Boolean = False

    Dim sHOST As String = ""
    Dim iPuerto As Integer = 0

    Dim sComm As String
    Dim sResult As String
    Dim lineas As String()
    Dim vCampos_AComprobar As String
    Dim vNombresCampos As Hashtable
    Dim sLINEA_Actual As String
    Dim iPos As Integer
    Dim iLenTOT_Prefijo_Linea As Integer
    Dim sFinTabla As String
    Dim sTipo As String = ""

    Dim bActivo As Boolean = False
    Dim bEsp_Fiscal As Boolean = False

    Dim iNumRegistros As Integer = 0

    Dim sResult_Temp As String = ""

    'Inicializamos Datatable

    Dim dtDispositivos_AUX As DataTable

    Dim rowDispositivo As DataRow

    Dim sPrefijoLINEA As String

    sComm = ""
    ' The request is built as successive key/value pairs: the action, the device id and the
    ' communication id.
    sComm = AnexaAComunicacion("ACTION", "AD_GET_DETAILS_BY_DEVICE")
    sComm = AnexaAComunicacion(sComm, "GET_IDDEVICE", iIDDispositivo.ToString)
    sComm = AnexaAComunicacion(sComm, "COMMID", PROP_IDComunicacion.ToString)

    sResult_Temp = COMM_GET_Envio_SINCRONO(sComm, OPC_EsperaComunicacion)

    dtDispositivos_AUX = Nothing

    'Quita los posibles caracteres de FIN DE PAQUETE que puedan venir al final
    Do While sResult_Temp.Length > 0
      Dim sUltimoCaracter As String
      sUltimoCaracter = sResult_Temp.Substring(sResult_Temp.Length - 1, 1)
      ' Trailing line feeds (10) and carriage returns (13) are removed one at a time from the end,
      ' stopping at the first other character. A reply ending in CR LF loses both; an empty reply
      ' skips the loop.
      If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
        sResult_Temp = sResult_Temp.Substring(0, sResult_Temp.Length - 1)

      Else
        Exit Do

      End If

    Loop

    'Campos a mostrar por cada dispositivo
    vCampos_AComprobar = "HOSTNAME;PUERTO;TIPO;ACTIVO;ESP_FISCAL"
    sPrefijoLINEA = "MEASURES_DETAILS"

    ' Minimum length check: the header "TABLE=MEASURES_DETAILS;" is 23 characters, the field list
    ' is 38 and ";ENDTABLE=MEASURES_DETAILS" is 26. A reply must therefore be longer than 87
    ' characters to be parsed at all.
    iLenTOT_Prefijo_Linea = ("TABLE=" & sPrefijoLINEA & ";" & vCampos_AComprobar & ";ENDTABLE=" & sPrefijoLINEA).Length

    sFinTabla = vCampos_AComprobar

    ' Puerto is a Long column even though the value is read as Integer; the assignment below
    ' widens it.
    dtDispositivos_AUX = New DataTable
    dtDispositivos_AUX.Columns.Add("HostName", GetType(String))
    dtDispositivos_AUX.Columns.Add("Puerto", GetType(Long))
    dtDispositivos_AUX.Columns.Add("Tipo", GetType(String))
    dtDispositivos_AUX.Columns.Add("Activo", GetType(Boolean))
    dtDispositivos_AUX.Columns.Add("ESP_Fiscal", GetType(Boolean))


    sLINEA_Actual = "TABLE=" & sPrefijoLINEA & ";"
    sFinTabla = ";ENDTABLE=" & sPrefijoLINEA

    If sResult_Temp.Length > iLenTOT_Prefijo_Linea Then
      ' The reply must start exactly with the header and contain the end marker somewhere after
      ' position 0.
      If sResult_Temp.Substring(0, sLINEA_Actual.Length) = sLINEA_Actual And sResult_Temp.IndexOf(sFinTabla) > 0 Then
        Dim sLINEA_Resultado As String
        Dim iPosAux As Integer

        'COMPROBACIÓN POR SI AL FINAL DE LA LÍNEA DEL TIPO DE LOG 
        'APARECE EL SEPARADOR DE CAMPOS MULTILÍNEA
        sLINEA_Resultado = ""
        sLINEA_Resultado = sResult_Temp.Substring(sLINEA_Actual.Length)
        iPosAux = sLINEA_Resultado.IndexOf(";~;")

        If iPosAux = 0 Then iPosAux = sLINEA_Resultado.IndexOf(sFinTabla)

        If iPosAux > 0 Then
          sLINEA_Resultado = sLINEA_Resultado.Substring(0, iPosAux).ToUpper
        End If


        ' Drops the header, then cuts exactly the 26-character end marker from the tail. This
        ' relies on the end marker being the last thing left after the CR/LF trimming above.
        sResult_Temp = sResult_Temp.Substring(sLINEA_Actual.Length)
        sResult_Temp = sResult_Temp.Substring(0, sResult_Temp.Length - sFinTabla.Length)

        ' Text up to and including the record-start marker is dropped; if the marker is missing or
        ' at position 0, nothing is removed.
        iPos = sResult_Temp.IndexOf(COMM_InicioRegistros_Marcador)

        If iPos > 0 Then
          Try
            sResult_Temp = sResult_Temp.Substring(iPos + COMM_InicioRegistros_Marcador.Length)
          Catch ex As Exception
            DBG_Excepcion(True, "frmADMIN_DISPOSITIVOS", "GET_Dispositivo_Detalles", "1", "", "")
            sResult_Temp = ""
          End Try

        End If

        ' Anything from a remaining ";ENDTABLE" onward is cut off as well.
        iPos = sResult_Temp.IndexOf(";ENDTABLE")
        If iPos > 0 Then
          sResult_Temp = sResult_Temp.Substring(0, iPos)

        End If

        'Eliminamos la posible cola del mensaje
        sResult_Temp = sResult_Temp.Trim

        If sResult_Temp.Length > 0 Then
          ' Records are split on MYSQL_FinRegistro, and empty pieces are skipped below.
          lineas = Split(sResult_Temp, MYSQL_FinRegistro)

          If lineas.Length > 0 Then
            For Each sResult In lineas
              If Not (sResult = "") Then
                ' DividePaquete turns the record into a field-name/value table keyed by the names
                ' in vCampos_AComprobar.
                vNombresCampos = DividePaquete(sResult, vCampos_AComprobar)
                rowDispositivo = dtDispositivos_AUX.NewRow

                'Cargamos los datos de cada línea
                Try
                  ' Each field is read in its own Try. Because the variables live outside the
                  ' loop, a field that fails to read keeps the value from the previous record, or
                  ' the initial default on the first record. Commas in the host are turned into
                  ' dots.
                  sHOST = (HT_ObtenerValor(vNombresCampos, "HOSTNAME", GetType(String)))
                  sHOST = sHOST.Replace(",", ".")
                Catch ex As Exception

                End Try

                Try
                  iPuerto = (HT_ObtenerValor(vNombresCampos, "PUERTO", GetType(Integer)))

                Catch ex As Exception
                End Try

                Try
                  sTipo = (HT_ObtenerValor(vNombresCampos, "TIPO", GetType(String)))
                Catch ex As Exception
                End Try

                Try
                  ' ACTIVO and ESP_FISCAL arrive as integers and become Booleans by the usual VB
                  ' conversion: 0 gives False and any other number gives True.
                  bActivo = (HT_ObtenerValor(vNombresCampos, "ACTIVO", GetType(Integer)))

                Catch ex As Exception
                End Try
                Try
                  bEsp_Fiscal = (HT_ObtenerValor(vNombresCampos, "ESP_FISCAL", GetType(Integer)))
                Catch ex As Exception

                End Try


                rowDispositivo("HostName") = sHOST
                rowDispositivo("Puerto") = iPuerto
                rowDispositivo("Tipo") = sTipo
                rowDispositivo("Activo") = bActivo
                rowDispositivo("ESP_Fiscal") = bEsp_Fiscal


                dtDispositivos_AUX.Rows.Add(rowDispositivo)

              End If

            Next

          End If

        End If

      End If

    End If

    ' Only the first parsed record is shown, even if the server returned several.
    If dtDispositivos_AUX.Rows.Count > 0 Then
      Dim oRow As DataRow

      oRow = dtDispositivos_AUX.Rows(0)

      'Bloque de datos ETHERNET 
      txtDispositivo_HostName.Text = DameHost_o_IPValida(CStr(oRow("HostName")))
      txtDispositivo_Puerto.Text = CStr(oRow("Puerto"))

      'Tipo de Dispositivo 
      cbeTipoDispositivo.SelectedItem = Nothing
      sTipo = oRow("Tipo").ToString
      Select Case sTipo
        Case "GCE4"
          cbeTipoDispositivo.SelectedIndex = 0
        Case "KMS382"
          cbeTipoDispositivo.SelectedIndex = 1
        Case "SATEL"
          cbeTipoDispositivo.SelectedIndex = 2
      End Select

      bActivo = True
      bActivo = oRow("Activo")

      chkEditContradorFiscal.Checked = oRow("ESP_Fiscal")

      ' The fiscal tab page is visible only while the fiscal checkbox is checked.
      xtpDatos_ESP_REE_Fiscal.PageVisible = (chkEditContradorFiscal.Checked)

      bResult = True
    End If

    ' Runs whether or not any details were parsed.
    Cargar_REE_ContadorFiscal()

    Return bResult

  End Function

  ''' <summary>
  ''' Builds the same kind of request as the detail call, but for parameters. Returns True and hands
  ''' the whole reply to ADMIN_ProcesaPaquete only when the reply is non-empty and contains no
  ''' "LOG=NOK".
  ''' </summary>
  Public Function GET_ParametrosPorDispositivo(iIDDispositivo As Integer) As Boolean
    Dim bResult As Boolean = False

    Dim sComm As String = ""
    Dim sResult_Temp As String = ""

    sComm = AnexaAComunicacion("ACTION", "AD_GET_PARAMETERS_BY_DEVICE")
    sComm = AnexaAComunicacion(sComm, "GET_IDDEVICE", iIDDispositivo.ToString)
    sComm = AnexaAComunicacion(sComm, "COMMID", PROP_IDComunicacion.ToString)

    sResult_Temp = COMM_GET_Envio_SINCRONO(sComm, OPC_EsperaComunicacion)


    If sResult_Temp.Length > 0 Then
      If Not (sResult_Temp.IndexOf("LOG=NOK") >= 0) Then        'Hay log OK
        ADMIN_ProcesaPaquete(sResult_Temp)
        bResult = True

      End If

    End If

    Return bResult

  End Function


  ''' <summary>
  ''' With no device (id 0 or less), the grid is bound to Nothing and the ranges grid is cleared.
  ''' Otherwise the ranges come from the first selected tariff row, and are cleared if no row is
  ''' selected.
  ''' </summary>
  Private Sub Dispositivo_CargarTarifas()
    Dim oDatatable As DataTable

    oDatatable = Nothing
    If iIDDispositivo > 0 Then
      oDatatable = GET_Tarifas(iIDDispositivo)

    End If

    grdTarifas.DataSource = oDatatable

    If Not (oDatatable Is Nothing) AndAlso oDatatable.Rows.Count > 0 Then
      If grvTarifas.SelectedRowsCount > 0 Then
        Dim iRow As Integer
        iRow = grvTarifas.GetSelectedRows(0)
        GRIDTARIFAS_CargaRangoDesdeFILA(iRow)

      Else
        grdTAR_Rangos.DataSource = Nothing
      End If

    Else
      grdTAR_Rangos.DataSource = Nothing
    End If

  End Sub
  ''' <summary>
  ''' The label is reset to "---" first, so it only shows a group name when a current one is found
  ''' below.
  ''' </summary>
  Private Sub Dispositivo_CargaGruposTarificacion()
    Dim oDatatable As DataTable

    oDatatable = Nothing
    lblGrupoTarificacion.Text = "---"

    If iIDDispositivo > 0 Then
      oDatatable = ADMIN_COMM_GET_GruposTarificacion_PorDispositivo(iIDDispositivo)

      grdGruposTarificacion.DataSource = oDatatable

      With grvGruposTarificacion

        'NO DEJAMOS EDITAR ESTA VISTA
        .OptionsBehavior.Editable = False

        ' The view is set to whole-row selection with only the focused row highlighted, not a
        ' single cell.
        .OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
        .FocusRectStyle = DrawFocusRectStyle.RowFocus
        .OptionsSelection.EnableAppearanceFocusedRow = True
        .OptionsSelection.EnableAppearanceFocusedCell = False

      End With


      If Not (oDatatable Is Nothing) Then
        If oDatatable.Rows.Count > 0 Then
          Dim vRows As DataRow()
          Dim sSQL As String
          Dim sGRUPO_ACTUAL As String

          ' Keeps groups dated today or earlier, newest first, so vRows(0) is the group in force
          ' today. A group dated tomorrow is ignored, and of two past groups the later one wins.
          ' The yyyy/MM/dd text is compared inside the filter expression.
          sSQL = "DATE<='" & Now.Date.ToString("yyyy/MM/dd") & "'"

          vRows = oDatatable.Select(sSQL, "DATE DESC")

          If vRows.Length > 0 Then
            sGRUPO_ACTUAL = "---"
            ' Only a numeric IDGT updates GRUPO_TARIFICACION_POR_DEFECTO and the name; otherwise
            ' the label stays "---".
            If IsNumeric(vRows(0)("IDGT")) Then
              GRUPO_TARIFICACION_POR_DEFECTO = vRows(0)("IDGT")
              sGRUPO_ACTUAL = vRows(0)("NAME")

            End If

            lblGrupoTarificacion.Text = sGRUPO_ACTUAL

          End If

        End If
      End If

    End If

  End Sub
  Private Sub grvTarifas_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTarifas.FocusedRowChanged
    Dim iRow As Integer

    iRow = e.FocusedRowHandle

    GRIDTARIFAS_CargaRangoDesdeFILA(iRow)

  End Sub
  ''' <summary>
  ''' Overload that uses the focused row of the tariff grid.
  ''' </summary>
  Private Function DAME_IDTarifaSeleccionada() As Integer
    Dim iIDTarifa As Integer
    Dim iRow As Integer

    iRow = grvTarifas.FocusedRowHandle
    iIDTarifa = DAME_IDTarifaSeleccionada(iRow)

    Return iIDTarifa

  End Function
  ''' <summary>
  ''' Returns 0 when the handle has no data row or the IDTarifa read fails, for example on a null
  ''' value. Callers treat 0 as no tariff.
  ''' </summary>
  Private Function DAME_IDTarifaSeleccionada(iRow As Integer) As Integer
    Dim iIDTarifa As Integer = 0

    Try
      Dim oRow As DataRow
      oRow = grvTarifas.GetDataRow(iRow)

      If Not (IsNothing(oRow)) Then
        iIDTarifa = grvTarifas.GetDataRow(iRow).Item("IDTarifa")
      End If
    Catch ex As Exception
    End Try

    Return iIDTarifa

  End Function
  Private Sub GRIDTARIFAS_CargaRangoDesdeFILA(iRow As Integer)
    Dim iIDTarifa As Integer

    iIDTarifa = DAME_IDTarifaSeleccionada(iRow)
    TAR_CargaDatos_Tarifas(iIDTarifa)

  End Sub
  ''' <summary>
  ''' Discards the cached holidays and flags them for reload, so the next holiday dialog fetches
  ''' them again for the new tariff.
  ''' </summary>
  Private Sub TAR_CargaDatos_Tarifas(iIDTarifa As Integer)
    Dim oDatatable As DataTable

    PROP_Festivos = Nothing
    PROP_RecargarFestivos = True

    oDatatable = New DataTable

    ' With no tariff, an empty table is bound instead of Nothing, so the ranges grid shows no
    ' rows.
    If iIDTarifa > 0 Then
      oDatatable = COMM_GET_RangosPorTarifa(iIDTarifa)
    End If

    grdTAR_Rangos.DataSource = oDatatable


  End Sub
  ''' <summary>
  ''' Opens the holiday dialog for the device's zone. The holiday table is rebuilt first when
  ''' flagged for reload or when the connection is down.
  ''' </summary>
  Private Sub sbtTAR_Festivos_Click(sender As System.Object, e As System.EventArgs) Handles sbtTAR_Festivos.Click
    Dim sNombreTarifa As String

    sNombreTarifa = ""
    Try
      ' The tariff name is taken from the first selected row; any failure, such as no selection,
      ' leaves it empty.
      sNombreTarifa = grvTarifas.GetDataRow(Me.grvTarifas.GetSelectedRows(0)).Item("NombreTarifa")
    Catch ex As Exception
    End Try


    If sZona <> "" Then
      If Not (fMainForm.tcpCliente.Connected) Then
        PROP_RecargarFestivos = True
      End If

      'Si hay que cargar los festivos de SERVER, nos conectamos!
      If PROP_RecargarFestivos = True Then
        ' A fresh table replaces the cache, so a failed fetch leaves an empty holiday list rather
        ' than old data.
        PROP_Festivos = New DataTable
        PROP_Festivos.Columns.Add("FechaFestivo", GetType(Date))
        PROP_Festivos.Columns.Add("FechaAMostrar", GetType(String))

        If sZona <> "" Then
          If Not (fMainForm.tcpCliente.Connected) Then
            REALIZA_LOGIN(False)
          End If

          If fMainForm.tcpCliente.Connected Then
            Dim dtFestivos As DataTable

            dtFestivos = ADMIN_GET_PideFestivosPorZona(sZona)

            If Not (dtFestivos Is Nothing) Then
              Dim dvFestivos As DataView

              ' The display column is added to the server's table too, before the view is sorted
              ' newest first.
              dtFestivos.Columns.Add("FechaAMostrar", GetType(String))

              dvFestivos = New DataView(dtFestivos)

              dvFestivos.Sort = "FechaFestivo DESC"

              For Each rowView As DataRowView In dvFestivos
                Dim dFECHA As Date
                Dim sFECHA As String
                Dim rowFestivo As DataRow

                ' Rows whose FechaFestivo is not a date are skipped; the rest get a display string
                ' in FMT_FECHA.
                If IsDate(rowView.Item("FechaFestivo")) Then
                  dFECHA = rowView.Item("FechaFestivo")
                  sFECHA = dFECHA.ToString(FMT_FECHA)

                  rowFestivo = PROP_Festivos.NewRow
                  rowFestivo("FechaFestivo") = dFECHA
                  rowFestivo("FechaAMostrar") = sFECHA

                  PROP_Festivos.Rows.Add(rowFestivo)

                End If

              Next

            End If

          End If
        End If

        ' The flag is cleared even after a failed fetch; the disconnected check at the start sets
        ' it again on the next click.
        PROP_RecargarFestivos = False

        If Not (fMainForm.tcpCliente.Connected) Then
          ERROR_ShowMSG_NoConexionAServer()

        End If
      End If

      ' The dialog is opened only while connected, with the zone and the tariff name.
      If fMainForm.tcpCliente.Connected Then
        Dim frmResult As frmADMIN_Festivos

        frmResult = New frmADMIN_Festivos(sZona, sNombreTarifa)
        frmResult.ShowDialog()
        frmResult.Dispose()
      End If

    End If

  End Sub
  ''' <summary>
  ''' Opens the hourly periods dialog for the selected date range, prefilled with that range's day
  ''' flags and its holiday setting.
  ''' </summary>
  Private Sub sbtTAR_RNG_Periodos_Click(sender As System.Object, e As System.EventArgs) Handles sbtTAR_RNG_Periodos.Click
    If TCP_CONECTADO(True) Then
      Dim frmTAR_RNG As frmADMIN_PeriodosDeRango
      Dim iIDRango As Integer = 0
      Dim sDesdeFecha As String = ""
      Dim bRNG_L, bRNG_M, bRNG_X, bRNG_J, bRNG_V, bRNG_S, bRNG_D, bRNG_Festivos As Boolean
      Dim iRow As Integer

      bRNG_L = False : bRNG_M = False : bRNG_X = False : bRNG_J = False : bRNG_V = False : bRNG_S = False : bRNG_D = False
      bRNG_Festivos = False

      Try
        ' Any failure reading the selected range, such as no selection or a null value, resets the
        ' id to 0 and shows a warning, so the dialog is not opened.
        iRow = grvTAR_Rangos.GetSelectedRows(0)

        iIDRango = grvTAR_Rangos.GetDataRow(iRow).Item("IDRango")
        sDesdeFecha = grvTAR_Rangos.GetDataRow(iRow).Item("Desde")

        bRNG_L = grvTAR_Rangos.GetDataRow(iRow).Item("L")
        bRNG_M = grvTAR_Rangos.GetDataRow(iRow).Item("M")
        bRNG_X = grvTAR_Rangos.GetDataRow(iRow).Item("X")
        bRNG_J = grvTAR_Rangos.GetDataRow(iRow).Item("J")
        bRNG_V = grvTAR_Rangos.GetDataRow(iRow).Item("V")
        bRNG_S = grvTAR_Rangos.GetDataRow(iRow).Item("S")
        bRNG_D = grvTAR_Rangos.GetDataRow(iRow).Item("D")

        bRNG_Festivos = grvTAR_Rangos.GetDataRow(iRow).Item("AplicarEnFestivos")

      Catch ex As Exception

        iIDRango = 0
        Beep()
        XtraMessageBox.Show("Ha ocurrido algún error al intentar abrir los Periodos Horarios para el rango de fechas seleccionado. Consulte con su distribuidor.", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)

      End Try

      If iIDRango > 0 Then
        Dim sNameRango As String

        ' The dialog title is the range's Desde value, trimmed and uppercased, with a placeholder
        ' when it is blank.
        sNameRango = sDesdeFecha.Trim.ToUpper
        If sNameRango = "" Then
          sNameRango = "*{Rango de Fechas sin nombre}"
        End If

        frmTAR_RNG = New frmADMIN_PeriodosDeRango(DAME_IDTarifaSeleccionada, iIDRango, True)
        frmTAR_RNG.grpDatos.Text = sNameRango

        frmTAR_RNG.chkL.Checked = bRNG_L
        frmTAR_RNG.chkM.Checked = bRNG_M
        frmTAR_RNG.chkX.Checked = bRNG_X
        frmTAR_RNG.chkJ.Checked = bRNG_J
        frmTAR_RNG.chkV.Checked = bRNG_V
        frmTAR_RNG.chkS.Checked = bRNG_S
        frmTAR_RNG.chkD.Checked = bRNG_D

        frmTAR_RNG.chkAplicarEnFestivos.Checked = bRNG_Festivos


        frmTAR_RNG.ShowDialog()
        frmTAR_RNG.Dispose()

      End If

    End If

  End Sub
  ''' <summary>
  ''' Creates a tariff for the current device from a template chosen in a dialog. Test users and
  ''' test groupings leave at once, before anything is touched.
  ''' </summary>
  Private Sub sbtTAR_Agregar_Click(sender As System.Object, e As System.EventArgs) Handles sbtTAR_Agregar.Click
    Dim iIDTarifa As Integer
    Dim dFECHA As Date

    If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
    If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

    'Nos conectamos a server si estaba cortado
    If Not (fMainForm.tcpCliente.Connected) Then
      REALIZA_LOGIN(False)
    End If

    If fMainForm.tcpCliente.Connected Then

      If sZona <> "" Then
        ' The wait cursor is set before the template dialog opens and is reset at the end on every
        ' path through the method.
        Me.Cursor = Cursors.WaitCursor
        Dim frmSeleccionarPlantilla As frmADMIN_SeleccionarPlantillaTarifas
        frmSeleccionarPlantilla = New frmADMIN_SeleccionarPlantillaTarifas(sZona)

        frmSeleccionarPlantilla.ShowDialog()

        'Compruebo si se ha seleccionado alguna tarifa plantilla.
        iIDTarifa = frmSeleccionarPlantilla.IDTarifa

        'Si hay tarifa seleccionada,.....
        If iIDTarifa > 0 Then
          dFECHA = frmSeleccionarPlantilla.FechaDesde

          Dim sNombreTarifa As String

          Dim iNewID As Integer

          'Nombre de la nueva tarifa, tras cargar desde PLANTILLA
          sNombreTarifa = frmSeleccionarPlantilla.Nombre

          ' The new tariff belongs to the control's current client and to iIDDispositivo, and
          ' starts from the template's date.
          iNewID = EXEC_Tarifas_Crear(iIDTarifa, uAgrYDisp.Column_IDCliente, iIDDispositivo, sNombreTarifa, dFECHA)

          If iNewID > 0 Then
            Dim iNumRegs As Integer

            ' Tariffs are reloaded before the periods button is clicked, so the periods dialog
            ' opens on whichever range row is selected after the reload.
            Dispositivo_CargarTarifas()

            sbtTAR_RNG_Periodos.PerformClick()

            'NUEVO SISTEMA DE PERIODOS HORARIOS EN QH
            iNumRegs = EXEC_EstablecerPeriodosEnQH(iNewID, iIDDispositivo, dFECHA)

            If iNumRegs > 0 Then
              Beep()
              XtraMessageBox.Show(String.Format("Se han actualizado {0} registros", iNumRegs.ToString), MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

          Else
            Beep()
            XtraMessageBox.Show("No se ha podido crear la nueva tarifa. Contacte con su distribuidor", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
          End If

        End If

        frmSeleccionarPlantilla.Dispose()

      End If

    Else
      ERROR_ShowMSG_NoConexionAServer()

    End If

    Me.Cursor = Cursors.Default

  End Sub


End Class
