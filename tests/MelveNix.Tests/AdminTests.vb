Imports MelveNix

' Issue 20, admin jobs A1, A4, A6-A14, A16, A17: as the admin of customer 10, against the stand-in server.
<Collection("MelveNix")>
Public Class AdminTests

    Private Shared Function Abierto(Of T As Form)() As T
        Return fMainForm.MdiChildren.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub Sonda()
        Dim ci = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        Using s As New Sesion(20, "GESTOR", "GESTOR20")
            Console.WriteLine("A") : Console.Out.Flush()
            s.Arrancar()
            Console.WriteLine("B") : Console.Out.Flush()
            fMainForm.tmrConectadoAServer.Enabled = False
            Dim wd As New System.Windows.Forms.Timer With {.Interval = 500}
            AddHandler wd.Tick, Sub()
                                    For Each x As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If x.GetType.Name = "MessageBoxForm" Then
                                            Console.WriteLine("MSGBOX: " & String.Join(" / ", x.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                            Console.Out.Flush()
                                            x.Close()
                                        End If
                                    Next
                                End Sub
            wd.Start()
            fMainForm.bbtnADMIN_Dispositivos.PerformClick()
            Dim f As frmADMIN_Dispositivos = Abierto(Of frmADMIN_Dispositivos)()
            Dim u = f.uAgrYDisp
            Console.WriteLine("C") : Console.Out.Flush()
            u.lbcAgrupaciones.SelectedValue = 105
            Console.WriteLine("D") : Console.Out.Flush()
            AlAbrirse(Of frmADMIN_Alertas)(Sub(a)
                    Console.Out.Flush() : Console.WriteLine("alertas={0} sel={1} '{2}' val={3} seg={4} esp={5} cad={6} var={7} tipo={8} h={9}:{10}-{11}:{12} ini={13} exc={14} acc={15}", CType(a.lbcAlertas.DataSource, DataTable).Rows.Count, a.lbcAlertas.SelectedValue, a.txtDescripcion.Text, a.txtValorAlerta.Text, a.txtSegundos.Text, a.txtEsperaEntreAlertas.Text, a.txtCaducidadAlerta.Text, a.cmbVariable.Text, a.cmbTipoAlerta.Text, a.cmbHoraInicio.Text, a.cmbMinutoInicio.Text, a.cmbHoraFin.Text, a.cmbMinutoFin.Text, a.dtpFechaInicio.Text, a.lstExcepciones.Items.Count, CType(a.grdAcciones.DataSource, DataTable).Rows.Count)
                    a.sbtCLIENTE_Editar.PerformClick()
                    a.txtValorAlerta.Text = "5,2"
                    a.txtSegundos.Text = "20"
                    a.dtpExcepcion.Text = "24/12/2026"
                    a.btnExcepcion_Añadir.PerformClick()
                    a.btnGuardar.PerformClick()
                    Console.WriteLine("exc={0}", String.Join(",", a.lstExcepciones.Items.Cast(Of Object)))
                    AlAbrirse(Of frmADMIN_Alertas_Historico)(Sub(h)
                            h.dtpFechaInicio.DateTime = New Date(2026, 12, 1)
                            h.dtpFechaFin.DateTime = New Date(2026, 12, 10)
                            h.btnAplicarFiltro.PerformClick()
                            Dim dt As DataTable = h.grdAlertas.DataSource
                            Console.WriteLine("hist={0}", If(dt Is Nothing, -1, dt.Rows.Count))
                            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Console.WriteLine(String.Join("|", dt.Rows(0).ItemArray))
                            Dim da As DataTable = h.grdAcciones.DataSource
                            Console.WriteLine("hacc={0}", If(da Is Nothing, -1, da.Rows.Count))
                            If da IsNot Nothing AndAlso da.Rows.Count > 0 Then Console.WriteLine(String.Join("|", da.Rows(0).ItemArray))
                            h.Close()
                        End Sub)
                    a.btnHistorico.PerformClick()
                    a.Close()
                End Sub)
            u.sbtGROUP_Alertas.PerformClick()
            Console.WriteLine(IO.File.ReadAllText(IO.Path.Combine(s.Carpeta, "data", "alerts.tsv")))
            Console.WriteLine(IO.File.ReadAllText(IO.Path.Combine(s.Carpeta, "data", "alertdays.tsv")))
        End Using
        Threading.Thread.CurrentThread.CurrentCulture = ci
    End Sub
End Class
