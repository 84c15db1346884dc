' Fills the report's logo pictures just before the page-info control prints.
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing

Public Class rptTendenciaConsumo
    Private Sub xpiPagina_BeforePrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles xpiPagina.BeforePrint
        ' With a report logo, branding shifts to the small picture; otherwise branding fills the
        ' main picture.
        If imgLOGO_Report IsNot Nothing Then
            pctLogo.Image = imgLOGO_Report
            pctLogo_Mini.Image = imgBRANDING_Plataforma_Reports
            pctLogo_Mini.Visible = True
        Else
            pctLogo.Image = imgBRANDING_Plataforma_Reports
        End If
    End Sub
End Class
