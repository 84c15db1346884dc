Imports MelveNix

<Collection("MelveNix")>
Public Class GraficosEnVivoTests
    <Fact>
    Public Sub Explorar()
        Using s As New Sesion()
            fLogin = New xfrLogin
            s.Arrancar()
            Dim lst = fMainForm.lstMedidores
            For i As Integer = 0 To lst.Items.Count - 1
                Dim dr As DataRowView = lst.GetItem(i)
                Console.WriteLine(i & ": " & String.Join("|", dr.Row.ItemArray.Select(Function(x) CStr(x.ToString))))
            Next
            lst.SelectedIndex = 0
            Esperar(Function() False, 500)
            Console.WriteLine("sel=" & fMainForm.SELECCION("Dispositivo"))
            For Each c As Control In fMainForm.scrMED_Mediciones.Controls
                Console.WriteLine(c.GetType.Name & " " & CStr(c.Tag) & " " & c.Text & " en=" & c.Enabled & " vis=" & c.Visible & " " & c.Bounds.ToString)
            Next
            Dim lnk = fMainForm.scrMED_Mediciones.Controls.OfType(Of DevExpress.XtraEditors.HyperLinkEdit).First(Function(h) CStr(h.Tag) = "MED")
            lnk.PerformOpenLink()
            Dim f = fMainForm.MdiChildren.OfType(Of sxfrMedidas).First
            Esperar(Function() False, 3000)
            For Each c As Control In f.Controls
                Console.WriteLine(c.Name & " [" & c.Text & "] fc=" & c.ForeColor.ToString & " bc=" & c.BackColor.ToString & " " & c.Font.ToString & " " & c.Bounds.ToString)
            Next
        End Using
    End Sub
End Class
