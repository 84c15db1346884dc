Imports MelveNix
<Collection("MelveNix")>
Public Class SondaAdm
    <Fact>
    Public Sub Sonda()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        Using s As New Sesion(20, "GESTOR", "GESTOR20")
            s.Arrancar()
            fMainForm.bbtnADMIN_Dispositivos.PerformClick()
            Dim u = fMainForm.MdiChildren.OfType(Of frmADMIN_Dispositivos).First.uAgrYDisp
            u.lbcAgrupaciones.SelectedValue = 105
            AlAbrirse(Of frmADMIN_Alertas)(Sub(a)
                a.btnNuevo.PerformClick()
                a.txtDescripcion.Text = "Tienda sin consumo"
                a.chkLunes.Checked = True
                a.dtpExcepcion.Text = "25/12/2026"
                a.btnExcepcion_Añadir.PerformClick()
                a.btnGuardar.PerformClick()
                Console.WriteLine("lista={0} sel={1} desc={2}", CType(a.lbcAlertas.DataSource, DataTable).Rows.Count, a.lbcAlertas.SelectedValue, a.txtDescripcion.Text)
                a.Close()
            End Sub, Function(a) a.grdAcciones.DataSource IsNot Nothing)
            u.sbtGROUP_Alertas.PerformClick()
            Console.WriteLine(IO.File.ReadAllText(IO.Path.Combine(s.Carpeta, "data", "alerts.tsv")))
            Console.WriteLine(IO.File.ReadAllText(IO.Path.Combine(s.Carpeta, "data", "alertdays.tsv")))
        End Using
    End Sub
End Class
