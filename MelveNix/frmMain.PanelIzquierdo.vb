' Builds and themes the left-hand panel of the main form, where each selected device or grouping
' shows a stacked list of links and labels that open chart windows. AñadirLink/AñadirLabel create
' the controls and stack them downward with the shared counter iLL_Top_PorAgrupacion, and
' AñadirLink_Separador adds extra gaps. Link text takes its colour from lblControlColor, so after
' a skin change tmrColor_Tick and ll_ColorIconos recolour the links and swap their icons between a
' white set and a coloured set. Clicking a link sends its Tag through ll_OpenLink to the matching
' GRA_ routine. That routine receives a "cliente:id;tag" key built from the current SELECCION.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.Net.Sockets
Imports DevExpress.XtraEditors.Repository
Imports Dart.PowerTCP.Sockets
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports DevExpress.XtraBars
Imports Newtonsoft.Json
Imports DevExpress.XtraCharts

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Logotipo"
    ''' <summary>
    ''' Picks the ribbon logo and the CO2, PUE and DCIE pictures for the named skin; sSkin is only
    ''' read. The two skin lists differ: for example "Pumpkin" gets the white logo but keeps the
    ''' blue pictures, while "High Contrast" keeps the coloured logo but gets the grey pictures.
    ''' </summary>
    Private Sub PonImagenDeLogotipo(ByRef sSkin As String)
        Select Case sSkin
            Case "DevExpress Dark Style", "Darkroom", _
                "Dark Side", "Metropolis Dark", "Pumpkin", "Blueprint"
                '... será blanco
                beiLOGO.EditValue = pctEnergySentinel_BN.Image
            Case Else
                '... será coloreado
                beiLOGO.EditValue = imgBRANDING_Plataforma_Ribbon
        End Select
        ' This list matches the one in ll_IconosBlancos, so the grey pictures go with the white
        ' link icons.
        Select Case sSkin
            Case "DevExpress Dark Style", "Office 2010 Black", "Dark Side", _
                "Darkroom", "High Contrast", "Metropolis Dark", "Sharp Plus"
                pctGASTO_ACUMULADO_CO2.Image = pctCO2_gris.Image
                pctPUE.Image = pctPUE_gris.Image
                pctDCIE.Image = pctDCIE_gris.Image
            Case Else
                pctGASTO_ACUMULADO_CO2.Image = pctCO2_azul.Image
                pctPUE.Image = pctPUE_azul.Image
                pctDCIE.Image = pctDCIE_azul.Image
        End Select
    End Sub
#End Region
#Region "Panel Izquierdo"
    ''' <summary>
    ''' An interval of 1 defers the recolouring to the next timer message instead of doing it
    ''' inline, so it runs after the message loop has processed what is pending; the tick handler
    ''' disables the timer, so it fires once per call.
    ''' </summary>
    Private Sub ll_PonColores()

        tmrColor.Interval = 1
        tmrColor.Enabled = True
    End Sub
    Private Sub tmrColor_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrColor.Tick
        'Este timer se activa cuando se cambia el tema, para leer el color de los textos, los títulos y los iconos
        If SELECCION_EsAgrupacion Then
            'Leer los colores de los controles del tablero de agrupaciones
            'Colocar los colores de los enlaces
            For Each xControl As Control In scrGRP_Mediciones.Controls
                ' Only HyperLinkEdit controls are touched; LabelControl entries added by
                ' AñadirLabel keep the colour they were given when created.
                If TypeName(xControl) = "HyperLinkEdit" Then
                    Dim lnk As HyperLinkEdit = DirectCast(xControl, HyperLinkEdit)
                    lnk.ForeColor = lblControlColor.ForeColor
                    lnk.Properties.AllowHtmlDraw = DefaultBoolean.True

                    'Colocar los iconos
                    Dim sTag As String = (xControl.Tag.ToString() & "   ").Substring(0, 3).Trim().ToUpper()
                    Dim iIcono As Integer = ll_IndiceIcono(sTag)
                    ' ll_IndiceIcono returns 0 for an unknown code, so this test always passes and
                    ' every link gets some image; "G_G" from "G_GCD" gets image 0.
                    If iIcono >= 0 Then
                        If ll_IconosBlancos() Then
                            lnk.Properties.Image = imlIconos_BN.Images(iIcono)
                        Else
                            lnk.Properties.Image = imlIconos_Color.Images(iIcono)
                        End If
                    End If
                    lnk.Refresh()
                End If
            Next
        Else
            'Colocar los colores de los enlaces
            For Each xControl As Control In scrMED_Mediciones.Controls
                ' The device panel is treated the same way as the grouping panel above; only the
                ' container differs.
                If TypeName(xControl) = "HyperLinkEdit" Then
                    Dim lnk As HyperLinkEdit = DirectCast(xControl, HyperLinkEdit)
                    lnk.ForeColor = lblControlColor.ForeColor
                    lnk.Properties.AllowHtmlDraw = DefaultBoolean.True

                    'Colocar los iconos
                    Dim sTag As String = (xControl.Tag.ToString() & "   ").Substring(0, 3).Trim().ToUpper()
                    Dim iIcono As Integer = ll_IndiceIcono(sTag)
                    If iIcono >= 0 Then
                        If ll_IconosBlancos() Then
                            lnk.Properties.Image = imlIconos_BN.Images(iIcono)
                        Else
                            lnk.Properties.Image = imlIconos_Color.Images(iIcono)
                        End If
                    End If
                    lnk.Refresh()
                End If
            Next

        End If

        'Leer los colores de los controles del Panel Izquierdo
        COLOR_TEXTO = fMainForm.lblTextoColor.ForeColor
        COLOR_TITULO = fMainForm.lnkTituloColor.ForeColor

        ' Turning the timer off here makes each ll_PonColores call produce a single pass.
        tmrColor.Enabled = False
    End Sub
    ''' <summary>
    ''' Unlike tmrColor_Tick, this only swaps images and leaves colours and HTML drawing as they
    ''' are.
    ''' </summary>
    Private Sub ll_ColorIconos()
        'Colocar los iconos dependiendo del skin que se haya seleccionado

        If SELECCION_EsAgrupacion Then
            'Colocar los iconos
            For Each xControl As Control In scrGRP_Mediciones.Controls
                If TypeName(xControl) = "HyperLinkEdit" Then
                    Dim lnk As HyperLinkEdit = DirectCast(xControl, HyperLinkEdit)
                    Dim sTag As String = (xControl.Tag.ToString() & "   ").Substring(0, 3).Trim().ToUpper()
                    Dim iIcono As Integer = ll_IndiceIcono(sTag)
                    If iIcono >= 0 Then
                        If ll_IconosBlancos() Then
                            lnk.Properties.Image = imlIconos_BN.Images(iIcono)
                        Else
                            lnk.Properties.Image = imlIconos_Color.Images(iIcono)
                        End If
                    End If
                    lnk.Refresh()
                End If
            Next
        Else
            For Each xControl As Control In scrMED_Mediciones.Controls
                If TypeName(xControl) = "HyperLinkEdit" Then
                    Dim lnk As HyperLinkEdit = DirectCast(xControl, HyperLinkEdit)
                    'Colocar los iconos
                    Dim sTag As String = (xControl.Tag.ToString() & "   ").Substring(0, 3).Trim().ToUpper()
                    ' Tags that are empty or start with a style marker such as "<B>" keep whatever
                    ' image they already have, instead of falling through to icon 0.
                    If sTag = "" Or sTag.Contains("<") Then
                        '... puede ser un link de menos...
                    Else
                        Dim iIcono As Integer = ll_IndiceIcono(sTag)
                        If iIcono >= 0 Then
                            If ll_IconosBlancos() Then
                                lnk.Properties.Image = imlIconos_BN.Images(iIcono)
                            Else
                                lnk.Properties.Image = imlIconos_Color.Images(iIcono)
                            End If
                        End If
                    End If
                    lnk.Refresh()
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' The result starts as False, so any skin not listed here, including an empty SKIN_ACTUAL,
    ''' uses the coloured icons.
    ''' </summary>
    Private Function ll_IconosBlancos() As Boolean
        ll_IconosBlancos = False
        'Verificar, por el Skin actual, si debe ponerle iconos blancos o LSE
        Select Case SKIN_ACTUAL
            Case "DevExpress Dark Style", "Office 2010 Black", "Dark Side", _
                "Darkroom", "High Contrast", "Metropolis Dark", "Sharp Plus"
                ll_IconosBlancos = True
        End Select
    End Function
    ''' <summary>
    ''' Maps a three-letter tag to an index shared by imlIconos_BN and imlIconos_Color, so both
    ''' lists need the same order. For example, "PAP" gives 3, "C3F" gives 4, and an unlisted code
    ''' gives 0, the same index as "GCD".
    ''' </summary>
    Private Function ll_IndiceIcono(ByVal sNodo As String) As Integer
        'Función que dirime qué icono va a las GRÁFICAS
        ll_IndiceIcono = 0
        Select Case sNodo
            ' Where a code is listed twice, Select Case stops at the first match, so its earlier
            ' index is the one returned.
            Case "MED" : ll_IndiceIcono = 2    '... MEDICIONES
            Case "GI" : ll_IndiceIcono = 1   '...Gasto Instantáneo
            Case "GCD" : ll_IndiceIcono = 0   '...Gasto Acumulado Diario
            Case "PAC", "PAP", "PRE" : ll_IndiceIcono = 3
            Case "PHI" : ll_IndiceIcono = 3
            Case "C3F", "T3F", "P3F" : ll_IndiceIcono = 4
            Case "TEM" : ll_IndiceIcono = 5
            Case "RAD" : ll_IndiceIcono = 6
            Case "CAU", "PRS", "TEM", "ROC", "COM"
                ll_IndiceIcono = 3    '... MEDICIONES
        End Select
    End Function
    ''' <summary>
    ''' Any exception is caught and discarded, so a failing entry leaves no trace and the caller
    ''' goes on. The same holds for the three wrappers below.
    ''' </summary>
    Private Sub AñadirLink_MED(ByVal sID As String, ByVal sCaption As String, ByVal bEnabled As Boolean)
        Try
            AñadirLink(scrMED_Mediciones, sID, sCaption, bEnabled)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AñadirLabel_MED(ByVal sID As String, ByVal sCaption As String, ByVal bEnabled As Boolean)
        Try
            AñadirLabel(scrMED_Mediciones, sID, sCaption, bEnabled)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AñadirLink_GRP(ByVal sID As String, ByVal sCaption As String, ByVal bEnabled As Boolean)
        Try
            AñadirLink(scrGRP_Mediciones, sID, sCaption, bEnabled)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AñadirLabel_GRP(ByVal sID As String, ByVal sCaption As String, ByVal bEnabled As Boolean)
        Try
            AñadirLabel(scrGRP_Mediciones, sID, sCaption, bEnabled)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates a clickable entry; AñadirLinkLabel sets it up and wires its events.
    ''' </summary>
    Private Sub AñadirLink(ByRef xSCROLL As DevExpress.XtraEditors.XtraScrollableControl, ByVal sID As String, ByVal sCaption As String, ByVal bEnabled As Boolean)
        'Función que añade un label del tipo link 
        Dim ll_Item As New HyperLinkEdit
        AñadirLinkLabel(ll_Item, xSCROLL, sID, sCaption, bEnabled)
    End Sub
    ''' <summary>
    ''' Creates a plain entry that gets no click or hover handlers.
    ''' </summary>
    Private Sub AñadirLabel(ByRef xSCROLL As DevExpress.XtraEditors.XtraScrollableControl, ByVal sID As String, ByVal sCaption As String, ByVal bEnabled As Boolean)
        'Función que añade un label del tipo etiqueta 
        Dim ll_Item As New LabelControl
        AñadirLinkLabel(ll_Item, xSCROLL, sID, sCaption, bEnabled)
    End Sub
    ''' <summary>
    ''' ll_Item is an Object, so its properties are set through late binding; this lets one routine
    ''' serve both HyperLinkEdit and LabelControl.
    ''' </summary>
    Private Sub AñadirLinkLabel(ByRef ll_Item As Object, ByRef xSCROLL As DevExpress.XtraEditors.XtraScrollableControl, ByVal sID As String, ByVal sCaption As String, ByVal bEnabled As Boolean)
        'Función que añade un label y lo posiciona. Los parámetros son:
        'sID = Identificador del objeto que se va a mostrar
        'sCaption = Contenido en pantalla del objeto
        ll_Item.Tag = sID
        ll_Item.Text = sCaption
        ll_Item.Enabled = bEnabled

        Dim miFuente As System.Drawing.Font

        Dim fEstilo As Drawing.FontStyle = FontStyle.Regular
        ' The markers are read from the ID, not the caption. For example, sID "<B><U>MED" gives
        ' Bold plus Underline; each flag is added at most once, so the addition acts like a
        ' bitwise Or.
        If sID.Contains("<B>") Then
            fEstilo += FontStyle.Bold
        End If
        If sID.Contains("<U>") Then
            fEstilo += FontStyle.Underline
        End If
        If sID.Contains("<I>") Then
            fEstilo += FontStyle.Italic
        End If
        ' Every entry gets a new Tahoma 8.25 font, whatever the control's default font is.
        miFuente = New Font("Tahoma", 8.25!, fEstilo)

        ll_Item.Font = miFuente

        ll_Item.BackColor = System.Drawing.Color.Transparent
        ll_Item.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder


        'Colorear el texto a partir del color del control lblControlColor
        ll_Item.ForeColor = lblControlColor.ForeColor

        ll_Item.Visible = True
        ' Only links get HTML drawing and the open, enter and leave handlers; the hover handlers
        ' rely on this same DirectCast to HyperLinkEdit.
        If TypeName(ll_Item) = "HyperLinkEdit" Then
            ll_Item.Properties.AllowHtmlDraw = DefaultBoolean.True
            AddHandler DirectCast(ll_Item, HyperLinkEdit).OpenLink, AddressOf ll_OpenLink
            AddHandler DirectCast(ll_Item, HyperLinkEdit).MouseEnter, AddressOf ll_MouseEnter
            AddHandler DirectCast(ll_Item, HyperLinkEdit).MouseLeave, AddressOf ll_MouseLeave
        End If

        'Este control debe tener un tamaño, apartir de la propiedad sLL_Tamaño
        ll_Item.Size = sLL_Tamaño
        'Su ancho también está en función del tamaño del tablero
        ll_Item.Width = scrMED_Mediciones.Width - (iLL_Left * 1)

        ' The control is added before Left and Top are set, so its position is relative to this
        ' scrollable container.
        xSCROLL.Controls.Add(ll_Item)


        'La posición para el primer control (el label) en el tablero es:
        'X = 0, Y = 0
        'Colocar su posición dependiendo de los parámetros que se pasan
        'Posición en X = 0
        ll_Item.Left = iLL_Left
        'Posición en Y : Tiene que ver con la forma en que se apilen estos LinkLabels
        ll_Item.Top = iLL_Top_PorAgrupacion
        'Incrementar el iLL_Top_PorAgrupacion
        '===================================
        iLL_Top_PorAgrupacion = iLL_Top_PorAgrupacion + iLL_EspaciadoNormal

    End Sub
    ''' <summary>
    ''' Adds only vertical space and creates no control; the next entry added lands lower by
    ''' iLL_Separador.
    ''' </summary>
    Private Sub AñadirLink_Separador()
        'Función que añade el espacio de un separador
        iLL_Top_PorAgrupacion = iLL_Top_PorAgrupacion + iLL_Separador
    End Sub
    Private Sub ll_OpenLink(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs)

        Dim hpl As HyperLinkEdit = DirectCast(sender, HyperLinkEdit)
        ' Marking the event handled stops HyperLinkEdit from trying to open the link text itself;
        ' the Tag alone decides what opens.
        e.Handled = True

        'El ID del dispositivo o agrupación se obtiene del nodo seleccionado en la lista del árbol de dispositivos
        'Cliente
        Dim lID_Dispositivo As Integer = 0
        Dim lID_Agrupacion As Integer = 0
        Dim lID_Cliente As Integer = ObtenerDelComboClientes_ID()
        Dim sID_Dispositivo As String = ""
        Dim sID_Agrupacion As String = ""
        Dim sDispositivo As String = ""


        ' A "G_GCD" link always uses the grouping IDs, even when a single device is selected. If
        ' the grouping name is empty, the device name is used for the title.
        If SELECCION_EsAgrupacion Or hpl.Tag = "G_GCD" Then
            'Gráfica de Gasto Instantáneo Acumulado Diario
            lID_Agrupacion = SELECCION("IDAgrupacion")
            sID_Agrupacion = SELECCION("Agrupacion")
            If sID_Agrupacion = "" Then
                sID_Agrupacion = SELECCION("Dispositivo")
            End If
            ' The key has the form cliente:id;tag. For example, client 5, grouping 3 and tag
            ' "G_GCD" give "5:3;G_GCD".
            sDispositivo = lID_Cliente.ToString() & ":" & lID_Agrupacion.ToString() & ";" & hpl.Tag
        Else
            lID_Dispositivo = SELECCION("IDDispositivo")
            sID_Dispositivo = SELECCION("Dispositivo")
            ' For example, client 5, device 12 and a "PAC" link give "5:12;PAC".
            sDispositivo = lID_Cliente.ToString() & ":" & lID_Dispositivo.ToString() & ";" & hpl.Tag
        End If

        Dim sTitulo As String = ""
        ' The wait indicator is shown before the Try block, and the Finally closes it even if a
        ' GRA_ routine throws.
        WAIT_Show()
        Try

        Dim xForm As XtraForm = Nothing
        ' The full Tag is matched here, not the three-letter prefix used for icons. A Tag with no
        ' case opens nothing but still shows and closes the wait indicator.
        Select Case hpl.Tag
            Case "MED"
                'MEDICIONES
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_Mediciones)
                GRA_MED(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "PAC"
                'Potencia Activa
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_PotenciaActiva)
                GRA_PAC(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "PRE"
                'Potencia Reactiva
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_PotenciaReactiva)
                GRA_PRE(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "PAP"
                'Potencia Aparente
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_PotenciaAparente)
                GRA_PAP(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "PHI"
                'COSENO DE PHI
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_CosenoDePHI)
                GRA_PHI(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "T3F"
                'Tensiones por Fase
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_TensionesPorFase)
                GRA_T3F(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "C3F"
                'Corrientes por Fase
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_CorrientesPorFase)
                GRA_C3F(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "P3F"
                'Potencias por Fase
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_PotenciasPorFase)
                GRA_P3F(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "GI"
                'Gasto Instantáneo
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_GastoInstantaneo)
                GRA_GI(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "G_GCD"
                'Gasto Instantáneo Acumulado Diario para una agrupación
                '==========================================================
                sDispositivo = lID_Cliente.ToString() & ":" & lID_Agrupacion.ToString() & ";" & hpl.Tag & "|" & iContadorVentanas.ToString()

                ' The title uses the grouping name, not the device name used by the other cases.
                sTitulo = TituloMDI(sID_Agrupacion, My.Resources.GUI.FORMCAPTION_EnergiaConsumidaDiaria)
                GRA_G_GCD(sDispositivo, lID_Agrupacion, sTitulo, Me)
            Case "TEM"
                'Temperaturas
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_Temperaturas)
                GRA_TEMP(sDispositivo, lID_Dispositivo, sTitulo, Me)
            Case "RAD"
                'Radiación
                sTitulo = TituloMDI(sID_Dispositivo, My.Resources.GUI.FORMCAPTION_Radiacion)
                GRA_RAD(sDispositivo, lID_Dispositivo, sTitulo, Me)
        End Select

        Finally
            WAIT_Close()
        End Try
    End Sub
    ''' <summary>
    ''' While the pointer is over a link, HTML drawing is turned off and the text takes the link's
    ''' LinkColor; lblControlColor is hidden.
    ''' </summary>
    Private Sub ll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        lblControlColor.Visible = False
        Dim hpl As HyperLinkEdit = DirectCast(sender, HyperLinkEdit)
        hpl.Properties.AllowHtmlDraw = DefaultBoolean.False
        hpl.ForeColor = hpl.Properties.LinkColor
    End Sub
    ''' <summary>
    ''' Restores the theme colour from lblControlColor and turns HTML drawing back on, undoing
    ''' ll_MouseEnter.
    ''' </summary>
    Private Sub ll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim hpl As HyperLinkEdit = DirectCast(sender, HyperLinkEdit)
        hpl.ForeColor = lblControlColor.ForeColor
        hpl.Properties.AllowHtmlDraw = DefaultBoolean.True
    End Sub
#End Region
#Region "Botón de prueba"
    Private Sub bbiPrueba_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiPrueba.ItemClick

    End Sub
#End Region
End Class
