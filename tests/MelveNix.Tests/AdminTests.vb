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
            Dim dt As DataTable = u.lbcAgrupaciones.DataSource
            For Each r As DataRow In dt.Rows
                Console.WriteLine(String.Join("|", r.ItemArray))
            Next
        End Using
    End Sub
End Class
