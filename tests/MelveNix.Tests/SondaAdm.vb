Imports MelveNix
<Collection("MelveNix")>
Public Class SondaAdm
    <Fact>
    Public Sub Sonda()
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbiADMIN_AlertasQH.PerformClick()
            Dim q = fMainForm.MdiChildren.OfType(Of sxfrADMIN_AlertasQH).First
            q.grvDefinicionAlertas.FocusedRowHandle = 2
            AlAbrirse(Of frmADMIN_AlertasQH_Wizard)(Sub(w)
                Console.WriteLine("tipo={0} grupos={1} valor={2}", w.lueTipoAlerta.EditValue, CType(w.grdAgrupacionesEnComparativa.DataSource, DataTable).Rows.Count, w.txtValor.Text)
                Dim botones = w.Controls.OfType(Of DevExpress.XtraWizard.WizardControl).Single.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of Button).ToList
                For i = 1 To 4 : botones.First(Function(b) b.Text = "Next >").PerformClick() : Next
                botones.First(Function(b) b.Text = "Finish").PerformClick()
            End Sub)
            q.sbtDefinicion_Editar.PerformClick()
            Console.WriteLine(IO.File.ReadAllText(IO.Path.Combine(s.Carpeta, "data", "qhalertdefs.tsv")))
        End Using
    End Sub
End Class
