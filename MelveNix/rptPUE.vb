' Just before the page-info field prints, sets the report logos: a custom logo takes the main
' picture with platform branding in the mini slot; otherwise branding fills the main slot.
Imports DevExpress.XtraReports.UI


Public Class rptPUE

    Private Sub xpiPagina_BeforePrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles xpiPagina.BeforePrint
        If (Not (mdlGUI.imgLOGO_Report) Is Nothing) Then
            pctLogo.Image = mdlGUI.imgLOGO_Report
            pctLogo_Mini.Image = mdlGeneral.imgBRANDING_Plataforma_Reports
            pctLogo_Mini.Visible = True
        Else
            ' The mini logo is not touched here, so it keeps whatever visibility it already had.
            pctLogo.Image = mdlGeneral.imgBRANDING_Plataforma_Reports
        End If
    End Sub
End Class
