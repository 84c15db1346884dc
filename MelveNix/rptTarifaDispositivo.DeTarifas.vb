Imports DevExpress.XtraReports.UI

Partial Class rptTarifaDispositivo

    ''' <summary>
    ''' El informe de tarifas de un cliente con el DataSet de COMM_GET_ReporteTarifas_PorCliente: una fila
    ''' por dispositivo y periodo de su tarifa, con su precio; el nombre del dispositivo llega por la
    ''' relación DispositivosPorTarifa (sin ella se muestra su ID).
    ''' </summary>
    Public Shared Function DeTarifas(ByVal ds As DataSet) As rptTarifaDispositivo
        Dim rpt As New rptTarifaDispositivo
        Dim dtTarifas As DataTable = ds.Tables("TARIFAS")
        Dim sDispositivo As String = "IDDEV"

        If ds.Relations.Contains("DispositivosPorTarifa") Then
            If Not dtTarifas.Columns.Contains("Dispositivo") Then dtTarifas.Columns.Add("Dispositivo", GetType(String), "Parent(DispositivosPorTarifa).NAME")
            sDispositivo = "Dispositivo"
        End If

        With rpt
            .DataSource = ds
            .DataMember = "TARIFAS"
            .lblMes_Caption.Visible = False
            .lblMes.Visible = False
            .lblAgrupacion_Caption.Visible = False
            .lblAgrupacion.Visible = False

            .cellDia_Caption.Text = "Dispositivo"
            .cellkW_Caption.Text = "Tarifa"
            .cellCoste_Caption.Text = "Rango"
            .cellMediaKWH_Caption.Text = "Periodo"
            .cellMediaEuros_Caption.Text = "Desde"
            .cellPicoMaximo_Caption.Text = "Precio"

            .cellDia.DataBindings.Add(New XRBinding("Text", ds, "TARIFAS." & sDispositivo))
            .cellkW.DataBindings.Add(New XRBinding("Text", ds, "TARIFAS.RATE"))
            .cellCoste.DataBindings.Add(New XRBinding("Text", ds, "TARIFAS.RANGE"))
            .cellMediaKWH.DataBindings.Add(New XRBinding("Text", ds, "TARIFAS.PERIOD"))
            .cellMediaEuros.DataBindings.Add(New XRBinding("Text", ds, "TARIFAS.FROM"))
            .cellPicoMaximo.DataBindings.Add(New XRBinding("Text", ds, "TARIFAS.PRICE", "{0:n4}"))
        End With

        Return rpt
    End Function

End Class
