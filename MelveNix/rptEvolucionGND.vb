''' <summary>
''' Before the page-info element prints, picks the report logos: the configured logo plus small
''' platform branding, or the branding alone in the main slot.
''' </summary>
Public Class rptEvolucionGND

    Private Sub xpiPagina_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles xpiPagina.BeforePrint
        If Not mdlGUI.imgLOGO_Report Is Nothing Then
            Me.pctLogo.Image = mdlGUI.imgLOGO_Report
            Me.pctLogo_Mini.Image = mdlGeneral.imgBRANDING_Plataforma_Reports
            Me.pctLogo_Mini.Visible = True
        Else
            Me.pctLogo.Image = mdlGeneral.imgBRANDING_Plataforma_Reports
        End If
    End Sub

End Class
