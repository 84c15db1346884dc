' Fills the report's header logos when the page-info control prints: a client logo takes the main
' picture beside a small platform brand, otherwise the brand takes the main picture.
Imports DevExpress.XtraReports.UI

Public Class rptTarifaDispositivo

    Private Sub xpiPagina_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles xpiPagina.BeforePrint
        'cargamos el logo cliente
        If imgLOGO_Report IsNot Nothing Then
            'logo cliente
            Me.pctLogo.Image = imgLOGO_Report
            'logo plataforma
            Me.pctLogo_Mini.Image = imgBRANDING_Plataforma_Reports
            ' Only this branch changes the mini logo's visibility.
            Me.pctLogo_Mini.Visible = True
        Else
            'logo plataforma
            pctLogo.Image = imgBRANDING_Plataforma_Reports
        End If
    End Sub

End Class
