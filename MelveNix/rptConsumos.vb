' Just before the page item prints, shows the custom report logo if one is set, with the platform
' branding as a small extra image; otherwise the branding takes the main logo.
Imports System.Drawing
Imports System.Drawing.Printing
Public Class rptConsumos

    Private Sub xpiPagina_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles xpiPagina.BeforePrint
        If (mdlGUI.imgLOGO_Report IsNot Nothing) Then
            pctLogo.Image = mdlGUI.imgLOGO_Report
            ' The mini logo is only filled and shown when a custom logo exists.
            pctLogo_Mini.Image = mdlGeneral.imgBRANDING_Plataforma_Reports
            pctLogo_Mini.Visible = True
        Else
            pctLogo.Image = mdlGeneral.imgBRANDING_Plataforma_Reports
        End If
    End Sub

End Class
