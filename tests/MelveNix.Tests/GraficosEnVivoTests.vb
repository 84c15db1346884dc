Imports System.Drawing
Imports MelveNix

<Collection("MelveNix")>
Public Class GraficosEnVivoTests
    <Fact>
    Public Sub Explorar()
        Using s As New Sesion()
            fLogin = New xfrLogin
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es")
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
            Dim q As New sxfrQH_RES
            Console.WriteLine("INIT " & q.splitFondo.Panel1.Bounds.ToString & q.splitFondo.Panel2.Bounds.ToString & q.splitFondo.ClientSize.ToString & q.splitFondo.SplitterPosition)
            Dim lnk = fMainForm.scrMED_Mediciones.Controls.OfType(Of DevExpress.XtraEditors.HyperLinkEdit).First(Function(h) CStr(h.Tag) = "G_GCD")
            lnk.PerformOpenLink()
            Dim f = fMainForm.MdiChildren.OfType(Of sxfrQH_RES).First
            Esperar(Function() False, 3000)
            Dim ch As DevExpress.XtraCharts.ChartControl = GetType(sxfrQH_RES).GetField("_ChartControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
            f.chkConsumo.Checked = True
            f.chkModelo.Checked = True
            Esperar(Function() False, 1000)
            Console.WriteLine("INITCOUNT " & GetType(DevExpress.XtraCharts.ChartControl).GetField("_initCount", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ch).ToString)
            f.lueRelacionarCon.EditValue = 1
            Esperar(Function() False, 1000)
            Dim cnt As Integer = 0
            AddHandler ch.CustomDrawSeriesPoint, Sub(o, ev)
                                                     cnt += 1
                                                     If cnt Mod 40 = 1 Then Console.WriteLine("CD " & ev.Series.Name & " " & ev.SeriesPoint.Argument.ToString & " " & ev.SeriesDrawOptions.Color.ToString)
                                                 End Sub
            Using bmp As New Bitmap(ch.Width, ch.Height)
                Using g = Graphics.FromImage(bmp)
                    GetType(DevExpress.XtraCharts.ChartControl).Assembly.GetType("DevExpress.XtraCharts.ChartPainter").GetMethod("Draw").Invoke(Nothing, New Object() {ch, g, New Rectangle(0, 0, ch.Width, ch.Height)})
                End Using
                bmp.Save("/tmp/live_scratch/chart.png")
            End Using
            For Each t As DevExpress.XtraCharts.ChartTitle In ch.Titles
                Console.WriteLine("TITLE " & t.Text)
            Next
            Console.WriteLine(System.IO.File.ReadAllText(sPathLOG_DEBUG_ERROR))
            For Each se As DevExpress.XtraCharts.Series In ch.Series
                Console.WriteLine(se.Name & " vis=" & se.Visible & " n=" & se.Points.Count & If(se.Points.Count > 0, " first=" & se.Points(0).Argument.ToString & " v=" & String.Join(",", se.Points(0).Values), ""))
            Next
        End Using
    End Sub
End Class
