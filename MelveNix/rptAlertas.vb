''' <summary>
''' Sets report pictures just before they print, choosing the arrow image from the type label's text
''' and the logo images by whether a report logo is set.
''' </summary>
Public Class rptAlertas

    Private Sub pctFecha_BeforePrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pctFecha.BeforePrint
        ' Only the exact text "Superior" (case-sensitive) gets pctFlecha_Arriba's image; any other
        ' text gets pctFlecha_Abajo's.
        If lblTipo.Text = "Superior" Then
            pctFecha.Image = pctFlecha_Arriba.Image
        Else
            pctFecha.Image = pctFlecha_Abajo.Image
        End If
    End Sub

    Private Sub xpiPagina_BeforePrint(sender As System.Object, e As System.Drawing.Printing.PrintEventArgs) Handles xpiPagina.BeforePrint
        ' With a report logo, the branding image moves to the mini picture; without one, it fills
        ' the main logo and the mini picture's visibility is left unchanged.
        If Not imgLOGO_Report Is Nothing Then
            Me.pctLogo.Image = imgLOGO_Report
            Me.pctLogo_Mini.Image = imgBRANDING_Plataforma_Reports
            Me.pctLogo_Mini.Visible = True
        Else
            Me.pctLogo.Image = imgBRANDING_Plataforma_Reports
        End If
    End Sub

End Class
