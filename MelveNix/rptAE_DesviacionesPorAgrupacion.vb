''' <summary>
''' Sets report logos before the page element prints: when a report logo exists it fills the main
''' picture and the platform branding shows small; otherwise the branding fills the main picture.
''' </summary>
Public Class rptAE_DesviacionesPorAgrupacion

    Private Sub xpiPagina_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles xpiPagina.BeforePrint
        If imgLOGO_Report IsNot Nothing Then
            pctLogo.Image = imgLOGO_Report
            pctLogo_Mini.Image = imgBRANDING_Plataforma_Reports
            pctLogo_Mini.Visible = True
        Else
            pctLogo.Image = imgBRANDING_Plataforma_Reports
        End If
    End Sub
End Class
