Imports MelveNix

' Issue 20, admin jobs A1, A4, A6-A14, A16, A17: as the admin of customer 10, against the stand-in server.
<Collection("MelveNix")>
Public Class AdminTests

    Private Shared Function Abierto(Of T As Form)() As T
        Return fMainForm.MdiChildren.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub Sonda()
        Using s As New Sesion(20, "GESTOR", "GESTOR20")
            s.Arrancar()
            fMainForm.tmrConectadoAServer.Enabled = False
            fMainForm.bbtnADMIN_Dispositivos.PerformClick()
            Dim f As frmADMIN_Dispositivos = Abierto(Of frmADMIN_Dispositivos)()
            Dim u = f.uAgrYDisp
            Console.WriteLine("cli={0} grupos={1} alertas={2} agregar={3} editar={4}", u.lueClientes.EditValue, CType(u.lbcAgrupaciones.DataSource, DataTable).Rows.Count, u.sbtGROUP_Alertas.Enabled, u.sbtGROUP_Agregar.Enabled, u.sbtGROUP_Editar.Enabled)
            AlAbrirse(Of Form)(Sub(x)
                                   Console.WriteLine("form {0} '{1}'", x.GetType.FullName, x.Text)
                                   For Each c As Control In x.Controls
                                       Console.WriteLine("  {0} '{1}'", c.GetType.Name, c.Text)
                                   Next
                                   x.Controls.OfType(Of TextBox).First.Text = "Escaparates"
                                   x.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                               End Sub, Function(x) x.Text = "Nueva Agrupación")
            u.sbtGROUP_Agregar.PerformClick()
            u.lbcAgrupaciones.SelectedValue = 131
            Console.WriteLine("grupo sel {0} disp={1}", u.Column_IDAgrupacion, CType(u.lbcDispositivos.DataSource, DataTable).Rows.Count)
            AlAbrirse(Of frmADMIN_VincularDispositivo)(Sub(x)
                                   Console.WriteLine(x.lbcDispositivos.DataSource.GetType.FullName & " " & x.lbcDispositivos.ValueMember & " " & x.lbcDispositivos.DisplayMember)
                                   For Each r As DataRow In CType(x.lbcDispositivos.DataSource, DataTable).Rows
                                       Console.WriteLine("  disp " & String.Join("|", r.ItemArray))
                                   Next
                                   x.lbcDispositivos.SelectedValue = 6
                                   x.sbtVincular.PerformClick()
                               End Sub)
            u.sbtDISP_Agregar.PerformClick()
            For Each r As DataRow In CType(u.lbcDispositivos.DataSource, DataTable).Rows
                Console.WriteLine("  en grupo " & String.Join("|", r.ItemArray))
            Next
            AlAbrirse(Of frmADMIN_DatosAgrupacion)(Sub(x)
                                   Console.WriteLine("datos '{0}' '{1}'", x.txtAgrupacion_Descripcion.Text, x.txtAgrupacion_Observaciones.Text)
                                   x.txtAgrupacion_Observaciones.Text = "Vitrinas"
                                   x.sbtGROUP_Guardar.PerformClick()
                               End Sub)
            u.sbtGROUP_Editar.PerformClick()
            For Each r As DataRow In CType(u.lbcAgrupaciones.DataSource, DataTable).Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
            AlAbrirse(Of Form)(Sub(x)
                                   Console.WriteLine("form {0} '{1}'", x.GetType.FullName, x.Text)
                                   x.DialogResult = DialogResult.Yes
                               End Sub, Function(x) x.Text = MSG_Caption)
            u.sbtDISP_Eliminar.PerformClick()
            Console.WriteLine("disp tras quitar={0}", CType(u.lbcDispositivos.DataSource, DataTable).Rows.Count)
            AlAbrirse(Of Form)(Sub(x) x.DialogResult = DialogResult.Yes, Function(x) x.Text = MSG_Caption)
            u.sbtGROUP_Eliminar.PerformClick()
            Console.WriteLine("grupos tras quitar={0}", CType(u.lbcAgrupaciones.DataSource, DataTable).Rows.Count)
        End Using
    End Sub
End Class
