''' <summary>
''' Sets the report's logos before xpiPagina prints, using platform branding as the main logo when
''' no report logo is set.
''' </summary>
Public Class rptEvolucionConsumos

    Private Sub xpiPagina_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles xpiPagina.BeforePrint

        If mdlGUI.imgLOGO_Report IsNot Nothing Then
            Me.pctLogo.Image = mdlGUI.imgLOGO_Report
            ' Branding moves to the mini logo so it still appears beside the report logo.
            Me.pctLogo_Mini.Image = mdlGeneral.imgBRANDING_Plataforma_Reports
            Me.pctLogo_Mini.Visible = True
        Else
            ' pctLogo_Mini is left unchanged on this path.
            Me.pctLogo.Image = mdlGeneral.imgBRANDING_Plataforma_Reports
        End If

    End Sub

End Class
