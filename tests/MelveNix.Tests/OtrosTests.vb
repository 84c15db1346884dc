Imports System.IO
Imports MelveNix

' Issue 20, jobs O1-O8 and O12-O16: export, reports, copy, layouts, panels, language, reconnection, links, exit, logs.
<Collection("MelveNix")>
Public Class OtrosTests

    Private Shared Sub Arbol(c As Control, n As Integer)
        Console.WriteLine(New String(" "c, n) & c.GetType.FullName & " [" & c.Name & "] '" & c.Text & "' " & c.Visible)
        For Each h As Control In c.Controls
            Arbol(h, n + 2)
        Next
    End Sub

    <Fact>
    Public Sub Explorar()
        Using s As New Sesion()
            fLogin = New xfrLogin
            s.Arrancar()
            fMainForm.lueClientes.EditValue = 10
            fMainForm.ClienteCambiado()
            fMainForm.lstMedidores.SelectedIndex = 0
            fMainForm.bbiAlertas.PerformClick()
            For Each f As Form In fMainForm.MdiChildren
                Console.WriteLine(f.Name & " | " & f.Text)
            Next
            Console.WriteLine("xls enabled " & fMainForm.bbiExportarAExcel.Enabled)
            Dim tmr As New Timer With {.Interval = 300}
            AddHandler tmr.Tick, Sub()
                                     Dim f As Form = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(x) x IsNot fMainForm AndAlso x.Modal AndAlso x.Visible)
                                     If f Is Nothing Then Return
                                     tmr.Stop()
                                     Arbol(f, 0)
                                     f.DialogResult = DialogResult.Cancel
                                 End Sub
            tmr.Start()
            fMainForm.bbiExportarATXT.PerformClick()
            Console.WriteLine("grpAdmin " & fMainForm.grpAdministracion.Visible & " down " & fMainForm.bbiOpcionesGenerales_MostrarSelectorGraficos.Down)
            fMainForm.bbiOpcionesGenerales_MostrarSelectorGraficos.PerformClick()
            Console.WriteLine("grpAdmin " & fMainForm.grpAdministracion.Visible & " down " & fMainForm.bbiOpcionesGenerales_MostrarSelectorGraficos.Down)
            Dim mdi = fMainForm.Controls.OfType(Of MdiClient).First
            Console.WriteLine("mdi " & mdi.Bounds.ToString & " idx " & fMainForm.Controls.GetChildIndex(mdi) & " grp idx " & fMainForm.Controls.GetChildIndex(fMainForm.grpAdministracion))
            For Each c As Control In fMainForm.Controls
                Console.WriteLine(c.Name & " " & c.GetType.Name & " " & c.Dock.ToString & " " & c.Bounds.ToString & " " & c.Visible)
            Next
            fMainForm.bbiOpcionesGenerales_MostrarSelectorGraficos.PerformClick()
            Esperar(Function() False, 500)
            Console.WriteLine("mdi " & mdi.Bounds.ToString & " grp " & fMainForm.grpAdministracion.Bounds.ToString & fMainForm.grpAdministracion.Visible)
        End Using
    End Sub
End Class
