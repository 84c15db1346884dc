' Shared UI helpers: logo and skin state, hex-string colour parsing, arithmetic that lightens or
' darkens RGB colours, DevExpress super tooltips for fade buttons, and a routine that recolours
' chart titles and axis labels. The colour functions return new opaque colours and change no
' state. The tooltip routines use a two-item layout: the creating branch adds the title item first
' and the text item second, and the reusing branch reads them back at indexes 0 and 1. The chart
' routine reads its colours from labels on fMainForm and from SKIN_ACTUAL at the time of the call.
Option Explicit On

Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts
Imports System.Drawing.Drawing2D

Module mdlGUI
    ''' <summary>
    ''' Logo file paths and their loaded images, one small and one for reports; they start empty or
    ''' Nothing.
    ''' </summary>
    Public sLOGO_Small As String = ""
    Public sLOGO_Report As String = ""
    Public imgLOGO_Small As System.Drawing.Image = Nothing
    Public imgLOGO_Report As System.Drawing.Image = Nothing

    ''' <summary>
    ''' Name of the active skin; CHARTCONTROL_ColoresEnTitulosYTextos compares it with literal skin
    ''' names to override the title colour.
    ''' </summary>
    Public SKIN_ACTUAL As String = ""
    Public COLOR_TEXTO As Color = Color.Black
    Public COLOR_TITULO As Color = Color.RoyalBlue

    ''' <summary>
    ''' Parses an optional leading '#' and hex digits into an opaque colour. Empty, whitespace or
    ''' unparsable input returns black, and a parse failure is passed to DBG_Excepcion.
    ''' </summary>
    Public Function HexStrToColor(ByVal sHex As String) As Drawing.Color
        Dim oColor As Drawing.Color = Color.Black
        Dim sHexNumber As String = sHex.Trim
        If (sHexNumber.Length > 0) Then
            If sHexNumber.Substring(0, 1) = "#" Then
                sHexNumber = sHexNumber.Substring(1)
            End If
            ' Left-pads with zeros and keeps the last six digits, so short and long inputs both
            ' become RRGGBB: '#ABC' gives '000ABC' (R 0, G 10, B 188), and '11223344' gives
            ' '223344'.
            sHexNumber = "000000" & sHexNumber
            sHexNumber = sHexNumber.Substring(sHexNumber.Length - 6)
            Dim Rojo, Verde, Azul As Integer
            Try
                Rojo = System.Drawing.ColorTranslator.FromHtml("#" & sHexNumber).R
                Verde = System.Drawing.ColorTranslator.FromHtml("#" & sHexNumber).G
                Azul = System.Drawing.ColorTranslator.FromHtml("#" & sHexNumber).B
                oColor = Color.FromArgb(Rojo, Verde, Azul)
            Catch ex As Exception
                DBG_Excepcion(True, "mdlGeneral", "HexStrToColor", , , ex.Message)
            End Try
        End If
        Return oColor
    End Function


    ''' <summary>
    ''' Moves each channel toward 255 by the remaining gap divided by 1.8, rounded by CInt, so the
    ''' result cannot pass 255; alpha is not kept. Example: 100 leaves a gap of 155, 155 / 1.8 =
    ''' 86.1 rounds to 86, and the channel becomes 186; 0 becomes 142, and 255 stays 255.
    ''' </summary>
    Public Function AclaraColor(ByVal cColor As System.Drawing.Color) As System.Drawing.Color
        Dim iRojo As Integer
        Dim iVerde As Integer
        Dim iAzul As Integer
        Dim dPorcentajeAclarar As Double
        Dim iDifColor As Integer
        Dim cColorAclarado As System.Drawing.Color

        iRojo = cColor.R
        iVerde = cColor.G
        iAzul = cColor.B

        dPorcentajeAclarar = 1.8

        'ROJO
        iDifColor = 255 - iRojo
        iDifColor = CInt(iDifColor / dPorcentajeAclarar)
        iRojo = iRojo + iDifColor

        'VERDE
        iDifColor = 255 - iVerde
        iDifColor = CInt(iDifColor / dPorcentajeAclarar)
        iVerde = iVerde + iDifColor

        'AZUL
        iDifColor = 255 - iAzul
        iDifColor = CInt(iDifColor / dPorcentajeAclarar)
        iAzul = iAzul + iDifColor

        cColorAclarado = System.Drawing.Color.FromArgb(iRojo, iVerde, iAzul)

        Return cColorAclarado
    End Function
    ''' <summary>
    ''' Same as AclaraColor, but the gap to 255 is scaled by iPorcentaje / 100: 0 returns the same
    ''' RGB and 100 gives white. At 50, a channel of 100 gets 155 * 0.5 = 77.5, which CInt rounds to
    ''' the even 78, giving 178. Percentages outside 0 to 100 can push a channel outside 0 to 255,
    ''' and Color.FromArgb then throws.
    ''' </summary>
    Public Function AclaraColor(ByVal cColor As System.Drawing.Color, ByVal iPorcentaje As Integer) As System.Drawing.Color
        Dim iRojo As Integer
        Dim iVerde As Integer
        Dim iAzul As Integer
        Dim dPorcentajeAclarar As Double
        Dim iDifColor As Integer
        Dim cColorAclarado As System.Drawing.Color

        iRojo = cColor.R
        iVerde = cColor.G
        iAzul = cColor.B

        dPorcentajeAclarar = CDbl(iPorcentaje) / 100

        'ROJO
        iDifColor = 255 - iRojo
        iDifColor = CInt(iDifColor * dPorcentajeAclarar)
        iRojo = iRojo + iDifColor

        'VERDE
        iDifColor = 255 - iVerde
        iDifColor = CInt(iDifColor * dPorcentajeAclarar)
        iVerde = iVerde + iDifColor

        'AZUL
        iDifColor = 255 - iAzul
        iDifColor = CInt(iDifColor * dPorcentajeAclarar)
        iAzul = iAzul + iDifColor

        cColorAclarado = System.Drawing.Color.FromArgb(iRojo, iVerde, iAzul)

        Return cColorAclarado
    End Function
    ''' <summary>
    ''' Divides each channel by 1.2 and rounds, so 200 becomes 167 and 0 stays 0. Channels only
    ''' shrink, so FromArgb never gets out-of-range values; alpha is not kept.
    ''' </summary>
    Public Function OscureceColor(ByVal cColor As System.Drawing.Color) As System.Drawing.Color
        Dim iRojo As Integer
        Dim iVerde As Integer
        Dim iAzul As Integer
        Dim dPorcentajeOscurecer As Double
        Dim iDifColor As Integer
        Dim cColorAclarado As System.Drawing.Color

        iRojo = cColor.R
        iVerde = cColor.G
        iAzul = cColor.B

        dPorcentajeOscurecer = 1.2

        'ROJO
        iDifColor = iRojo
        iDifColor = CInt(iDifColor / dPorcentajeOscurecer)
        iRojo = iDifColor

        'VERDE
        iDifColor = iVerde
        iDifColor = CInt(iDifColor / dPorcentajeOscurecer)
        iVerde = iDifColor

        'AZUL
        iDifColor = iAzul
        iDifColor = CInt(iDifColor / dPorcentajeOscurecer)
        iAzul = iDifColor

        cColorAclarado = System.Drawing.Color.FromArgb(iRojo, iVerde, iAzul)

        Return cColorAclarado
    End Function

    Public MX_COLOR_BASE As Drawing.Color = Drawing.Color.FromArgb(0, 192, 0)
    Public MX_COLOR_INTERMEDIA As Drawing.Color = Drawing.Color.FromArgb(255, 128, 0)
    Public MX_COLOR_PUNTA As Drawing.Color = Drawing.Color.FromArgb(210, 0, 0)

    ''' <summary>
    ''' Start and end colours of a gradient, pale red to white.
    ''' </summary>
    Public DEGRADADO_ELEMENTOS_PLANTILLA_1 As Drawing.Color = Drawing.Color.FromArgb(255, 210, 210)
    Public DEGRADADO_ELEMENTOS_PLANTILLA_2 As Drawing.Color = Drawing.Color.White

    ''' <summary>
    ''' Overwrites the texts of an existing super tooltip with the multi-monitor panel caption and
    ''' text from resources. It does nothing for Nothing, and expects item 0 to be a
    ''' ToolTipTitleItem and item 1 a ToolTipItem, otherwise CType throws.
    ''' </summary>
    Public Sub PonToolTipPanelesMultimonitor2(ByRef sttPanelesMultimonitor As DevExpress.Utils.SuperToolTip)
        If Not sttPanelesMultimonitor Is Nothing Then
            Dim sTitulo As String = My.Resources.GUI.GUI_TIP_PanelMultimonitor_CAPTION
            Dim sTexto As String = My.Resources.GUI.GUI_TIP_PanelMultimonitor_TEXT

            Dim tti As DevExpress.Utils.ToolTipTitleItem = CType(sttPanelesMultimonitor.Items.Item(0), DevExpress.Utils.ToolTipTitleItem)
            Dim ti As DevExpress.Utils.ToolTipItem = CType(sttPanelesMultimonitor.Items.Item(1), DevExpress.Utils.ToolTipItem)

            tti.Text = sTitulo
            ti.Text = sTexto

            tti = Nothing
            ti = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Gets the super tooltip the controller holds for the button. If one exists, its two items are
    ''' refilled in place. Otherwise a new one is built, with the title item added before the text
    ''' item to match the indexes the reuse branch reads, and registered on the controller.
    ''' </summary>
    Public Sub PonToolTipPanelesMultimonitor(ByRef ttc As DevExpress.Utils.ToolTipController, ByRef fbMDI As CustomButtons.FadeButton)
        Dim sTitulo As String = My.Resources.GUI.GUI_TIP_PanelMultimonitor_CAPTION
        Dim sTexto As String = My.Resources.GUI.GUI_TIP_PanelMultimonitor_TEXT

        Dim sttPanelMultimonitor As DevExpress.Utils.SuperToolTip = ttc.GetSuperTip(fbMDI)
        Dim TI As DevExpress.Utils.ToolTipItem = Nothing
        Dim TTI As DevExpress.Utils.ToolTipTitleItem = Nothing
        TI = Nothing
        TTI = Nothing
        If Not sttPanelMultimonitor Is Nothing Then
            TTI = CType(sttPanelMultimonitor.Items.Item(0), DevExpress.Utils.ToolTipTitleItem)
            TI = CType(sttPanelMultimonitor.Items.Item(1), DevExpress.Utils.ToolTipItem)

            TTI.Text = sTitulo
            TI.Text = sTexto
        Else
            sttPanelMultimonitor = New DevExpress.Utils.SuperToolTip
            TTI = New DevExpress.Utils.ToolTipTitleItem
            TI = New DevExpress.Utils.ToolTipItem

            TTI.Text = sTitulo
            TI.Text = sTexto

            sttPanelMultimonitor.Items.Add(TTI)
            sttPanelMultimonitor.Items.Add(TI)

            ttc.SetSuperTip(fbMDI, sttPanelMultimonitor)
        End If
    End Sub


    ''' <summary>
    ''' Same create-or-update logic as PonToolTipPanelesMultimonitor, but with caller-supplied title
    ''' and text, so repeated calls for one button replace the texts instead of adding new tooltips.
    ''' </summary>
    Public Sub PonToolFadeButton(ByRef ttc As DevExpress.Utils.ToolTipController, ByRef fbBoton As CustomButtons.FadeButton, ByVal sTitulo As String, ByVal sTexto As String)
        Dim sttPanelMultimonitor As DevExpress.Utils.SuperToolTip = ttc.GetSuperTip(fbBoton)
        Dim TI As DevExpress.Utils.ToolTipItem = Nothing
        Dim TTI As DevExpress.Utils.ToolTipTitleItem = Nothing
        If Not sttPanelMultimonitor Is Nothing Then
            TTI = CType(sttPanelMultimonitor.Items.Item(0), DevExpress.Utils.ToolTipTitleItem)
            TI = CType(sttPanelMultimonitor.Items.Item(1), DevExpress.Utils.ToolTipItem)

            TTI.Text = sTitulo
            TI.Text = sTexto
        Else
            sttPanelMultimonitor = New DevExpress.Utils.SuperToolTip
            TTI = New DevExpress.Utils.ToolTipTitleItem
            TI = New DevExpress.Utils.ToolTipItem

            TTI.Text = sTitulo
            TI.Text = sTexto

            sttPanelMultimonitor.Items.Add(TTI)
            sttPanelMultimonitor.Items.Add(TI)

            ttc.SetSuperTip(fbBoton, sttPanelMultimonitor)
        End If
    End Sub


    Public Sub CHARTCONTROL_ColoresEnTitulosYTextos(ByRef ChartControl As DevExpress.XtraCharts.ChartControl)
        ' Title colour comes from a link label on the main form, except for two skins that force
        ' black or white; axis labels take the colour of a text label on the main form.
        Dim cTextoColor As Color = fMainForm.lnkTituloColor.ForeColor
        If SKIN_ACTUAL = "Office 2010 Black" Then
            cTextoColor = Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            cTextoColor = Color.White
        End If
        Dim cEjesColor As Color = fMainForm.lblTextoColor.ForeColor

        ' TITULOS
        With ChartControl
            Dim bTitulo As Boolean = True
            ' The first title is always recoloured; later titles are recoloured while their colour
            ' differs, and the loop stops at the first later title that already matches.
            For Each item As ChartTitle In .Titles()
                If (bTitulo Or Not item.TextColor = cTextoColor) Then
                    item.TextColor = cTextoColor
                    bTitulo = False
                Else
                    Exit For
                End If
            Next

            ' EJES
            Dim xydiagram As Object = TryCast(.Diagram, DevExpress.XtraCharts.XYDiagram)
            If IsNothing(xydiagram) Then
                xydiagram = TryCast(.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            End If
            If Not xydiagram Is Nothing Then
                ' Writes only when the colour differs, so labels that already match are not
                ' reassigned.
                If CType(xydiagram.AxisX.Label.TextColor, Color) <> cEjesColor Then
                    xydiagram.AxisX.Label.TextColor = cEjesColor
                End If
                If CType(xydiagram.AxisY.Label.TextColor, Color) <> cEjesColor Then
                    xydiagram.AxisY.Label.TextColor = cEjesColor
                End If
            End If
        End With

    End Sub


End Module
