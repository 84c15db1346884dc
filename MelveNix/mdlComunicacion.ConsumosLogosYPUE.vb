' Asks the server for energy consumption figures, logo images and PUE data, and turns each reply
' into a DataTable, ByRef numbers or image files on disk. Each public routine builds a key/value
' request, either with AnexaAComunicacion or through a GET_ helper, and sends it with
' COMM_GET_Envio_SINCRONO, waiting for a multiple of OPC_EsperaComunicacion. It then breaks the
' reply into a Hashtable with DividePaquete and reads fields by key. Numeric text goes through
' N2Local before CDbl, and a field that is missing or not numeric is skipped instead of raising an
' error. The routines share PROP_IDComunicacion, cAppConfig.ID and sRutaApp, and the logo routine
' stores the saved file paths in mdlGUI.
Imports System
Imports Microsoft.VisualBasic
Imports Dart.PowerTCP.Sockets
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Security.Cryptography

Imports DevExpress
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Xml

Partial Module mdlComunicacion


    ''' <summary>
    ''' Returns one row per month of consumption for an agrupación, starting from the month of
    ''' dDesde. It returns Nothing when IDAgrupacion is not positive or the TCP client is
    ''' disconnected. When a reply is received but cannot be parsed, it returns an empty table that
    ''' still has all of its columns.
    ''' </summary>
    Public Function COMM_GET_PideConsumosMensuales(ByVal IDAgrupacion As Integer, ByVal dDesde As Date) As DataTable
        COMM_GET_PideConsumosMensuales = Nothing
        If IDAgrupacion > 0 And fMainForm.tcpCliente.Connected = True Then
            Dim H As Hashtable
            Dim indice As Integer
            Dim cadena As String
            Dim cadena_congrado As String, cadena_conMAXIMAS As String, sTAG_INIT As String, sTAG_END As String
            Dim sDatos As String = ""
            Dim sEnvio As String = ""
            Dim bPideMaximas As Boolean = True
            sDatos = AnexaAComunicacion("ACTION", "GETCONSMES")
            sDatos = AnexaAComunicacion(sDatos, "COMMID", PROP_IDComunicacion.ToString)
            sDatos = AnexaAComunicacion(sDatos, "IDCUST", cAppConfig.ID.ToString)
            sDatos = AnexaAComunicacion(sDatos, "ID", IDAgrupacion.ToString)
            ' Only the year and month are sent, as "yyyy/MM" in the invariant culture, so the day
            ' part of dDesde is ignored and the slash never depends on the user's locale.
            sDatos = AnexaAComunicacion(sDatos, "GET_DATE", dDesde.ToString("yyyy/MM", System.Globalization.CultureInfo.InvariantCulture))

            ' Waits for twice the normal communication timeout.
            sEnvio = COMM_GET_Envio_SINCRONO(sDatos, OPC_EsperaComunicacion * 2)
            ' Removes trailing CR and LF characters one at a time, so the end-tag comparison below
            ' can match. For example, a reply ending in ";ENDTABLE=CONSMES" followed by CR and LF
            ' ends in the tag once both are removed.
            Do While sEnvio.Length > 0
                Dim sCar As String = sEnvio.Substring(sEnvio.Length - 1, 1)
                If Asc(sCar) = 10 Or Asc(sCar) = 13 Then
                    sEnvio = sEnvio.Substring(0, sEnvio.Length - 1)
                Else
                    Exit Do
                End If
            Loop

            ' These are the two header layouts the server can send. The second adds the
            ' MAX_PACTIVA and MAX_HORA fields between FH and AVCOST.
            cadena_congrado = "ENERGIA;COSTE;CO2;FH;AVCOST;AVKWH"
            cadena_conMAXIMAS = "ENERGIA;COSTE;CO2;FH;MAX_PACTIVA;MAX_HORA;AVCOST;AVKWH"
            ' Gives the shortest length a reply can have while still holding data: 14 + 33 + 17 =
            ' 64 characters for the tags around the basic header. A reply of 64 characters or
            ' fewer is treated as empty.
            Dim indiceInicio As Integer = ("TABLE=CONSMES;" & cadena_congrado & ";ENDTABLE=CONSMES").Length
            cadena = cadena_congrado


            COMM_GET_PideConsumosMensuales = New DataTable
            COMM_GET_PideConsumosMensuales.Columns.Add("Energia", GetType(System.Double))
            COMM_GET_PideConsumosMensuales.Columns.Add("Coste", GetType(System.Double))
            COMM_GET_PideConsumosMensuales.Columns.Add("CO2", GetType(System.Double))
            COMM_GET_PideConsumosMensuales.Columns.Add("Energia_Media", GetType(System.Double))
            COMM_GET_PideConsumosMensuales.Columns.Add("Coste_Media", GetType(System.Double))
            COMM_GET_PideConsumosMensuales.Columns.Add("FH", GetType(System.DateTime))

            sTAG_INIT = "TABLE=CONSMES;"
            sTAG_END = ";ENDTABLE=CONSMES"
            ' First pass over the reply: it reads only the header, to decide which field list to
            ' use and whether to add the maximum columns.
            If sEnvio.Length > indiceInicio Then


                ' The reply must both start with "TABLE=CONSMES;" and end with
                ' ";ENDTABLE=CONSMES". Otherwise the table is returned with the basic columns and
                ' no rows.
                If sEnvio.Substring(0, sTAG_INIT.Length) = sTAG_INIT And sEnvio.Substring(sEnvio.Length - sTAG_END.Length, sTAG_END.Length) = sTAG_END Then
                    Dim sCABECERA As String = ""

                    sCABECERA = sEnvio.Substring(sTAG_INIT.Length)

                    ' The header runs up to the ";~;" separator. It is compared in upper case, so
                    ' the server may send field names in any case.
                    indice = sCABECERA.IndexOf(";~;")
                    If indice = 0 Then
                        indice = sCABECERA.IndexOf(sTAG_END)
                    End If
                    If indice > 0 Then
                        sCABECERA = sCABECERA.Substring(0, indice)
                        sCABECERA = sCABECERA.ToUpper
                        ' A header that matches neither list leaves the basic field list in use
                        ' and adds no maximum columns.
                        If sCABECERA = cadena_congrado Then

                        ElseIf sCABECERA = cadena_conMAXIMAS Then
                            ' False here means the reply carries maximum-demand fields. The two
                            ' extra columns are added below, and each row fills them.
                            bPideMaximas = False
                            cadena = cadena_conMAXIMAS
                        End If
                    End If

                End If
            End If
            If bPideMaximas = False Then
                COMM_GET_PideConsumosMensuales.Columns.Add("MAX_PActiva", GetType(System.Double))
                COMM_GET_PideConsumosMensuales.Columns.Add("MAX_Hora", GetType(System.DateTime))
            End If


            ' Second pass: it takes the body between the tags and turns each record into a row.
            If sEnvio.Length > indiceInicio Then


                If sEnvio.Substring(0, sTAG_INIT.Length) = sTAG_INIT And sEnvio.Substring(sEnvio.Length - sTAG_END.Length, sTAG_END.Length) = sTAG_END Then
                    Dim indiceREG As Integer
                    Dim strCadena As String
                    strCadena = sEnvio.Substring(sTAG_INIT.Length)
                    strCadena = strCadena.Substring(0, strCadena.Length - sTAG_END.Length)

                    ' Records start after COMM_InicioRegistros_Marcador. If the marker is not
                    ' found after position 0, strCadena keeps the header text and goes on to be
                    ' split with it.
                    indiceREG = strCadena.IndexOf(COMM_InicioRegistros_Marcador)
                    If indiceREG > 0 Then
                        Try
                            strCadena = strCadena.Substring(indiceREG + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideConsumosMensuales", "1", "", "")
                            strCadena = ""
                        End Try
                    End If
                    ' Removes one trailing ";" plus end-of-record marker, so the split below does
                    ' not produce an extra empty record. The test compares exactly two characters,
                    ' so it only matches when MYSQL_FinRegistro is one character long.
                    If strCadena.Length >= 2 AndAlso strCadena.Substring(strCadena.Length - 2) = ";" & MYSQL_FinRegistro Then
                        strCadena = strCadena.Substring(0, strCadena.Length - 2)
                    End If

                    If strCadena.Length > 0 Then
                        ' Each piece of the split is one monthly record. The empty pieces the
                        ' split can produce are skipped inside the loop.
                        Dim ListadoCont() As String = Split(strCadena, MYSQL_FinRegistro)

                        If ListadoCont.Length > 0 Then
                            Dim dEnergia As Double = 0
                            Dim dCoste As Double = 0
                            Dim dEnergia_Media As Double = 0
                            Dim dCoste_Media As Double = 0

                            Dim dFH As Date
                            Dim dMAX_PActiva As Double = 0
                            Dim dMAX_Hora As Date = CDate("00:00:00")

                            Dim line As String
                            Dim cadena_Numerica As String
                            Dim cadena_NumericaC As String = ""
                            Dim cadena_NumericaL As String = ""
                            Dim indiceREGStart As Integer = 0


                            Dim NuevoRow As DataRow

                            For indice = indiceREGStart To ListadoCont.Length - 1
                                line = ListadoCont(indice)
                                If line <> "" Then
                                    ' The chosen header list is passed with each record, so the
                                    ' Hashtable keys follow whichever layout the server sent.
                                    H = DividePaquete(line, cadena)

                                    NuevoRow = COMM_GET_PideConsumosMensuales.NewRow
                                    ' A missing or unreadable FH leaves the placeholder date
                                    ' 1-1-2000 in the row rather than an empty value.
                                    dFH = CDate("1-1-2000")
                                    If H.ContainsKey("FH") = True Then
                                        If IsDate(H.Item("FH")) = True Then dFH = CDate(H.Item("FH"))
                                    End If

                                    dEnergia = 0
                                    If H.ContainsKey("ENERGIA") = True Then
                                        ' The leading "0" turns an empty field into "0", so it
                                        ' reads as zero. "12.5" becomes "012.5", which has the
                                        ' same value. Here the numeric test runs on the raw text,
                                        ' before N2Local.
                                        cadena_Numerica = "0" & H.Item("ENERGIA").ToString()
                                        If IsNumeric(cadena_Numerica) = True Then
                                            cadena_NumericaC = cadena_Numerica
                                            cadena_NumericaL = N2Local(cadena_NumericaC)
                                            dEnergia = CDbl(cadena_NumericaL)
                                        End If
                                    End If

                                    dCoste = 0
                                    If H.ContainsKey("COSTE") = True Then
                                        cadena_Numerica = "0" & H.Item("COSTE").ToString()
                                        If IsNumeric(cadena_Numerica) = True Then
                                            cadena_NumericaC = cadena_Numerica
                                            cadena_NumericaL = N2Local(cadena_NumericaC)
                                            dCoste = CDbl(cadena_NumericaL)
                                        End If
                                    End If

                                    dEnergia_Media = 0
                                    If H.ContainsKey("AVKWH") = True Then
                                        cadena_Numerica = "0" & H.Item("AVKWH").ToString()
                                        If IsNumeric(cadena_Numerica) = True Then
                                            cadena_NumericaC = cadena_Numerica
                                            cadena_NumericaL = N2Local(cadena_NumericaC)
                                            dEnergia_Media = CDbl(cadena_NumericaL)
                                        End If
                                    End If

                                    dCoste_Media = 0
                                    If H.ContainsKey("AVCOST") = True Then
                                        cadena_Numerica = "0" & H.Item("AVCOST").ToString()
                                        If IsNumeric(cadena_Numerica) = True Then
                                            cadena_NumericaC = cadena_Numerica
                                            cadena_NumericaL = N2Local(cadena_NumericaC)
                                            dCoste_Media = CDbl(cadena_NumericaL)
                                        End If
                                    End If

                                    NuevoRow("Energia") = dEnergia
                                    NuevoRow("Coste") = dCoste
                                    Dim dCO2 As Double = 0
                                    If H.ContainsKey("CO2") = True Then
                                        cadena_Numerica = "0" & H.Item("CO2").ToString()
                                        ' CO2 is converted with the same "0"-prefix and N2Local
                                        ' steps as the other amounts and defaults to 0.
                                        If IsNumeric(cadena_Numerica) = True Then dCO2 = CDbl(N2Local(cadena_Numerica))
                                    End If
                                    NuevoRow("CO2") = dCO2
                                    NuevoRow("Energia_Media") = dEnergia_Media
                                    NuevoRow("Coste_Media") = dCoste_Media
                                    NuevoRow("FH") = dFH
                                    ' Only layouts that carry maximums fill MAX_PActiva and
                                    ' MAX_Hora. These columns exist only in that case, so writing
                                    ' them otherwise would fail.
                                    If bPideMaximas = False Then
                                        dMAX_PActiva = 0
                                        If H.ContainsKey("MAX_PACTIVA") = True Then
                                            cadena_Numerica = "0" & H.Item("MAX_PACTIVA").ToString()
                                            If IsNumeric(cadena_Numerica) = True Then
                                                dMAX_PActiva = CDbl(N2Local(cadena_Numerica))
                                            End If
                                        End If

                                        ' When MAX_HORA is missing or not a date, the row gets the
                                        ' time-only value from CDate("00:00:00").
                                        dMAX_Hora = CDate("00:00:00")
                                        If H.ContainsKey("MAX_HORA") = True Then
                                            If IsDate(H.Item("MAX_HORA")) = True Then dMAX_Hora = CDate(H.Item("MAX_HORA"))
                                        End If

                                        NuevoRow("MAX_PActiva") = dMAX_PActiva
                                        NuevoRow("MAX_Hora") = dMAX_Hora
                                    End If
                                    COMM_GET_PideConsumosMensuales.Rows.Add(NuevoRow)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the forecast yearly consumption for an agrupación through its ByRef arguments.
    ''' Unlike the other requests, it does not check the TCP connection before sending, and it waits
    ''' six times the normal timeout.
    ''' </summary>
    Public Sub COMM_GET_PideConsumoAnualPrevisto(ByVal IDAgrupacion As Integer, ByVal iAño As Integer, ByRef dProductivo As Double, ByRef dProductivo_kW As Double, ByRef dNOProductivo As Double, ByRef dNOProductivo_kW As Double, ByRef dTOTAL As Double, ByRef dTOTAL_kW As Double, ByRef dCO2 As Double)

        Dim sDatos As String = ""
        sDatos = GET_ConsumoAnualPrevisto(IDAgrupacion, PROP_IDComunicacion, iAño)
        Dim sEnvio As String = COMM_GET_Envio_SINCRONO(sDatos, OPC_EsperaComunicacion * 6)
        ' Only these four outputs are reset. dProductivo_kW and dNOProductivo_kW keep whatever the
        ' caller passed in when PROD_KW or NOPROD_KW is missing, and that value is then included
        ' in dTOTAL_kW.
        dProductivo = 0
        dNOProductivo = 0
        dTOTAL = 0
        dCO2 = 0
        Dim H As Hashtable
        Dim cadena_Numerica As String
        If sEnvio.Length > 0 Then
            H = DividePaquete(sEnvio)
            If H Is Nothing = False Then
                cadena_Numerica = "-"
                If H.ContainsKey("PROD") = True Then
                    ' Here the text is trimmed and upper-cased, then converted with N2Local, and
                    ' only then tested with IsNumeric. A value that fails the test leaves the
                    ' output at its reset value.
                    cadena_Numerica = "0" & H.Item("PROD").ToString.Trim.ToUpper
                    cadena_Numerica = N2Local(cadena_Numerica)
                    If IsNumeric(cadena_Numerica) = True Then
                        dProductivo = CDbl(cadena_Numerica)
                    End If
                End If

                If H.ContainsKey("PROD_KW") = True Then
                    cadena_Numerica = "0" & H.Item("PROD_KW").ToString.Trim.ToUpper
                    cadena_Numerica = N2Local(cadena_Numerica)
                    If IsNumeric(cadena_Numerica) = True Then
                        dProductivo_kW = CDbl(cadena_Numerica)
                    End If
                End If

                If H.ContainsKey("NOPROD") = True Then
                    cadena_Numerica = "0" & H.Item("NOPROD").ToString.Trim.ToUpper
                    cadena_Numerica = N2Local(cadena_Numerica)
                    If IsNumeric(cadena_Numerica) = True Then
                        dNOProductivo = CDbl(cadena_Numerica)
                    End If
                End If

                If H.ContainsKey("NOPROD_KW") = True Then
                    cadena_Numerica = "0" & H.Item("NOPROD_KW").ToString.Trim.ToUpper
                    cadena_Numerica = N2Local(cadena_Numerica)
                    If IsNumeric(cadena_Numerica) = True Then
                        dNOProductivo_kW = CDbl(cadena_Numerica)
                    End If
                End If

                If H.ContainsKey("CO2") = True Then
                    cadena_Numerica = "0" & H.Item("CO2").ToString.Trim.ToUpper
                    cadena_Numerica = N2Local(cadena_Numerica)
                    If IsNumeric(cadena_Numerica) = True Then
                        dCO2 = CDbl(cadena_Numerica)
                    End If
                End If
            End If
        End If

        ' The totals are always recomputed, even when no reply came back. For example, PROD 120.5
        ' and NOPROD 30 give dTOTAL 150.5.
        dTOTAL = dProductivo + dNOProductivo
        dTOTAL_kW = dProductivo_kW + dNOProductivo_kW
    End Sub

    'Solicitamos imagenes LOGOS
    Public Sub COMM_GET_PideLOGOS(ByVal sTipo As String)
        ' Does nothing when the TCP client is disconnected.
        If fMainForm.tcpCliente.Connected = True Then
            Dim ENVIADO As Boolean = True
            Dim sDatos As String = ""
            Dim sEnvio As String = ""
            ' Only "SM" and "RPT" are accepted, in any case and with surrounding spaces. For
            ' example, " rpt " becomes "RPT", while any other value becomes empty and no request
            ' is sent.
            sTipo = sTipo.Trim.ToUpper
            If sTipo = "SM" = False And sTipo = "RPT" = False Then
                sTipo = ""
            End If
            If sTipo <> "" Then
                sDatos = GET_LOGOS(PROP_IDComunicacion, sTipo)
                ' Images can take a while to arrive, so the wait is ten times the normal timeout.
                sEnvio = COMM_GET_Envio_SINCRONO(sDatos, OPC_EsperaComunicacion * 10)
                Do While sEnvio.Length > 0
                    Dim sCar As String = sEnvio.Substring(sEnvio.Length - 1, 1)
                    If Asc(sCar) = 10 Or Asc(sCar) = 13 Then
                        sEnvio = sEnvio.Substring(0, sEnvio.Length - 1)
                    Else
                        Exit Do
                    End If
                Loop
                If sEnvio <> "" Then
                    ' Each line of the reply is handled on its own. Its ACTION key (GETLOGOSM or
                    ' GETLOGORPT) tells which logo the line holds.
                    For Each sLine As String In sEnvio.Split(System.Environment.NewLine)
                        Dim H As Hashtable = DividePaquete(sLine)
                        Dim sFile As String = ""
                        sLine = sLine.Trim
                        If H.ContainsKey("IMG") = True Then
                            ' An IMG value of "NOFILE" means the server has no logo of that kind.
                            ' The Else branch then deletes the local copy.
                            If H.Item("IMG") <> "NOFILE" Then
                                Dim cad As String = H.Item("IMG")

                                Dim Xml As New XmlDocument
                                Try
                                    ' IMG holds the image as XML, which clsConversorImagen
                                    ' rebuilds into an Image. Any failure while loading it is
                                    ' ignored, and that logo is left as it was.
                                    Xml.LoadXml(cad)
                                    Dim img As Image = clsConversorImagen.XMLNodeToImage(Xml)
                                    Dim bSalvarArchivo As Boolean = False
                                    ' An image without a Tag is saved under a fixed name built
                                    ' from the customer ID. For example, with ID 42 the small logo
                                    ' goes to sRutaApp & "42sm.png".
                                    If IsNothing(img.Tag) = True OrElse img.Tag = "" Then
                                        If H.Item("ACTION") = "GETLOGOSM" Then
                                            sFile = sRutaApp & cAppConfig.ID.ToString & "sm" & ".png"
                                            mdlGUI.sLOGO_Small = sFile
                                            bSalvarArchivo = True
                                        ElseIf H.Item("ACTION") = "GETLOGORPT" Then
                                            sFile = sRutaApp & cAppConfig.ID.ToString & "rpt" & ".png"
                                            mdlGUI.sLOGO_Report = sFile
                                        End If
                                    Else
                                        ' The file name comes from the image Tag and is kept only
                                        ' if RutaLogoDentroDeCarpeta confirms it lies under
                                        ' sRutaApp. Otherwise sFile is cleared and nothing is
                                        ' saved.
                                        sFile = sRutaApp & img.Tag
                                        If Not RutaLogoDentroDeCarpeta(sRutaApp, sFile) Then
                                            sFile = ""
                                        End If
                                        If sFile <> "" Then
                                            If H.Item("ACTION") = "GETLOGOSM" Then
                                                mdlGUI.sLOGO_Small = sFile
                                                bSalvarArchivo = True
                                            ElseIf H.Item("ACTION") = "GETLOGORPT" Then
                                                mdlGUI.sLOGO_Report = sFile
                                            End If
                                        End If
                                    End If
                                    If sFile <> "" Then
                                        Try
                                            img.Save(sFile)
                                        Catch ex As Exception
                                            ' A failed save shows a message only for the report
                                            ' logo. bSalvarArchivo is True for the small logo,
                                            ' which is skipped quietly.
                                            If bSalvarArchivo = False Then
                                                Dim sDoc As String = H.Item("ACTION").ToString
                                                ' Drops the first seven characters ("GETLOGO"), so
                                                ' "GETLOGOSM" gives "SM" and "GETLOGORPT" gives
                                                ' "RPT" for the message.
                                                sDoc = sDoc.Substring(7)
                                                Beep()
                                                XtraMessageBox.Show(fMainForm, String.Format(My.Resources.UserMessages.MSG_ERROR_GuardarDocumentosDesdeServer, sDoc) & " " & ex.Message, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                            End If
                                        End Try
                                    End If
                                    ' The image is released once the save has been attempted,
                                    ' whether or not it succeeded.
                                    img.Dispose()
                                Catch ex As Exception

                                End Try

                            Else
                                ' If ACTION is neither logo type, sFile stays empty and the
                                ' existence check below finds no file to delete.
                                If H.Item("ACTION") = "GETLOGOSM" Then
                                    sFile = sRutaApp & cAppConfig.ID.ToString & "sm" & ".png"
                                ElseIf H.Item("ACTION") = "GETLOGORPT" Then
                                    sFile = sRutaApp & cAppConfig.ID.ToString & "rpt" & ".png"
                                End If
                                Try
                                    ' The file is sent to the recycle bin rather than deleted
                                    ' outright. Any error from the deletion is ignored.
                                    If My.Computer.FileSystem.FileExists(sFile) Then _
                                        My.Computer.FileSystem.DeleteFile(sFile, _
                                       Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                       Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when sRuta resolves to a path strictly longer than sBase's full path and
    ''' starting with it, compared without regard to case. Both paths are resolved with GetFullPath
    ''' first, so ".." segments are collapsed before the comparison. For example, base "C:\App\"
    ''' with "C:\App\..\x.png" resolves to "C:\x.png", which gives False. An empty base means the
    ''' current directory, and any resolution error gives False.
    ''' </summary>
    Private Function RutaLogoDentroDeCarpeta(ByVal sBase As String, ByVal sRuta As String) As Boolean
        Try
            Dim sBaseFull As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(sBase), "." & System.IO.Path.DirectorySeparatorChar, sBase))
            Dim sRutaFull As String = System.IO.Path.GetFullPath(sRuta)
            Return sRutaFull.Length > sBaseFull.Length AndAlso sRutaFull.StartsWith(sBaseFull, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the cost, energy and their averages between two dates through ByRef arguments. The
    ''' outputs are never reset here. If the agrupación is not positive, the client is disconnected,
    ''' or a key is missing or not numeric, each affected output keeps the value the caller passed
    ''' in.
    ''' </summary>
    Public Sub COMM_GET_PideConsumoEntreFechas(ByVal IDAgrupacion As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByRef dImporte As Double, ByRef dKW As Double, ByRef dImporte_Medio As Double, ByRef dKW_Medio As Double)
        Dim dtConsumo As DataTable = Nothing
        If IDAgrupacion > 0 And fMainForm.tcpCliente.Connected = True Then
            Dim H As Hashtable

            Dim sDatos As String = ""
            Dim sEnvio As String = ""
            Dim bPideMaximas As Boolean = True
            sDatos = GET_ConsumoEntreFechas(IDAgrupacion, PROP_IDComunicacion, dDesde, dHasta)
            sEnvio = COMM_GET_Envio_SINCRONO(sDatos, OPC_EsperaComunicacion * 2)
            ' Removes trailing CR and LF characters, as in the monthly request.
            Do While sEnvio.Length > 0
                Dim sCar As String = sEnvio.Substring(sEnvio.Length - 1, 1)
                If Asc(sCar) = 10 Or Asc(sCar) = 13 Then
                    sEnvio = sEnvio.Substring(0, sEnvio.Length - 1)
                Else
                    Exit Do
                End If
            Loop

            If sEnvio.Length > 0 Then
                H = DividePaquete(sEnvio)
                If H Is Nothing = False Then
                    Dim cadena_Numerica As String = "-"
                    Dim cad_AvCost As String = "-"
                    Dim cad_KW As String = "-"
                    Dim cad_Avkw As String = "-"
                    ' Each field is trimmed, given a "0" prefix, converted with N2Local and then
                    ' tested with IsNumeric. It is written to its output only if the test passes.
                    If H.ContainsKey("COST") = True Then
                        cadena_Numerica = "0" & H.Item("COST").ToString.Trim.ToUpper
                        cadena_Numerica = N2Local(cadena_Numerica)
                        If IsNumeric(cadena_Numerica) = True Then
                            dImporte = CDbl(cadena_Numerica)
                        End If
                    End If

                    If H.ContainsKey("KW") = True Then
                        cad_KW = "0" & H.Item("KW").ToString.Trim.ToUpper
                        cad_KW = N2Local(cad_KW)
                        If IsNumeric(cad_KW) = True Then
                            dKW = CDbl(cad_KW)
                        End If
                    End If

                    If H.ContainsKey("AVCOST") = True Then
                        cad_AvCost = "0" & H.Item("AVCOST").ToString.Trim.ToUpper
                        cad_AvCost = N2Local(cad_AvCost)
                        If IsNumeric(cad_AvCost) = True Then
                            dImporte_Medio = CDbl(cad_AvCost)
                        End If
                    End If

                    If H.ContainsKey("AVKW") = True Then
                        cad_Avkw = "0" & H.Item("AVKW").ToString.Trim.ToUpper
                        cad_Avkw = N2Local(cad_Avkw)
                        If IsNumeric(cad_Avkw) = True Then
                            dKW_Medio = CDbl(cad_Avkw)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gets the PUE series for one PUE ID over a date range, with the server's text columns PUE and
    ''' DATE replaced by Double and DateTime columns of the same names. It returns Nothing when
    ''' COMM_GET_PideTABLA returns Nothing.
    ''' </summary>
    Public Function COMM_GET_ObtenerTablaPUE(ByVal iIDPUE As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal bAnual As Boolean) As DataTable
        COMM_GET_ObtenerTablaPUE = Nothing

        Dim cParams As New Hashtable
        cParams.Add("ID", iIDPUE.ToString)
        ' Dates are sent as "yyyy-MM-dd" and the yearly flag as the literal "TRUE" or "FALSE".
        cParams.Add("FROM", dDesde.ToString("yyyy-MM-dd"))
        cParams.Add("TO", dHasta.ToString("yyyy-MM-dd"))
        cParams.Add("ANUAL", IIf(bAnual = True, "TRUE", "FALSE"))
        COMM_GET_ObtenerTablaPUE = COMM_GET_PideTABLA("GET_PUE", cParams)
        If Not COMM_GET_ObtenerTablaPUE Is Nothing Then
            Try
                ' The text columns are renamed first, so the typed columns can be added under the
                ' original names the callers read.
                COMM_GET_ObtenerTablaPUE.Columns("PUE").ColumnName = "PUE2"
            Catch ex As Exception

            End Try
            Try
                COMM_GET_ObtenerTablaPUE.Columns("DATE").ColumnName = "DATE2"
            Catch ex As Exception
            End Try

            Dim col As DataColumn = New DataColumn("PUE", GetType(System.Double))
            COMM_GET_ObtenerTablaPUE.Columns.Add(col)
            col = New DataColumn("DATE", GetType(System.DateTime))
            COMM_GET_ObtenerTablaPUE.Columns.Add(col)

            ' Values that are not numeric or not dates leave DBNull in the new columns, rather
            ' than zero.
            For Each NuevoRow As DataRow In COMM_GET_ObtenerTablaPUE.Rows
                If IsNumeric(NuevoRow("PUE2")) Then NuevoRow("PUE") = CDbl(N2Local(NuevoRow("PUE2")))
                If IsDate(NuevoRow("DATE2")) Then NuevoRow("DATE") = CDate(NuevoRow("DATE2"))
            Next
            Try
                ' The temporary text columns are removed, so only the typed PUE and DATE columns
                ' remain.
                COMM_GET_ObtenerTablaPUE.Columns.Remove("PUE2")
                COMM_GET_ObtenerTablaPUE.Columns.Remove("DATE2")
            Catch ex As Exception

            End Try
        End If

    End Function

    ''' <summary>
    ''' Returns the default PUE value for a customer and passes back its ID and name through ByRef
    ''' arguments. All three start at zero or empty, so a missing or unparsable reply yields 0, 0
    ''' and "".
    ''' </summary>
    Public Function COMM_GET_PUE_PorDefecto(ByVal iIDCliente As Integer, ByRef iIDPUE As Integer, ByRef sNombrePUE As String) As Double
        COMM_GET_PUE_PorDefecto = 0
        iIDPUE = 0
        sNombrePUE = ""

        Dim sDatos As String = ""
        Dim sEnvio As String = ""

        sDatos = AnexaAComunicacion("ACTION", "GET_DEFAULTPUE")
        sDatos = AnexaAComunicacion(sDatos, "COMMID", PROP_IDComunicacion.ToString)
        sDatos = AnexaAComunicacion(sDatos, "ID", iIDCliente.ToString)

        ' Uses the normal timeout, with no multiplier.
        sEnvio = COMM_GET_Envio_SINCRONO(sDatos, OPC_EsperaComunicacion)
        If sEnvio.Length > 0 Then
            Dim H As Hashtable = Nothing
            Try
                H = DividePaquete(sEnvio)
                ' Hashtable.Contains checks keys, the same as ContainsKey. A non-numeric IDPUE
                ' leaves iIDPUE at 0.
                If H.Contains("IDPUE") = True Then
                    If IsNumeric(H.Item("IDPUE")) Then iIDPUE = CInt(H.Item("IDPUE"))
                End If
                If H.Contains("PUEVALUE") = True Then
                    If IsNumeric(H.Item("PUEVALUE")) Then
                        COMM_GET_PUE_PorDefecto = CDbl(N2Local(H.Item("PUEVALUE")))
                        ' Negative values are clamped to zero, so -1.2 returns 0.
                        If COMM_GET_PUE_PorDefecto < 0 Then
                            COMM_GET_PUE_PorDefecto = 0
                        End If
                    End If
                End If
                ' An exception at any step is ignored, so the outputs read before the failure are
                ' kept.
                If H.Contains("NAME") = True Then
                    sNombrePUE = H.Item("NAME").ToString.Trim
                End If
            Catch ex As Exception

            End Try
        End If
    End Function

End Module
