''' <summary>
''' Login dialog that fills its public fields (OK, SERVER, PORT, ID, USER, PASS) from the user's
''' input and hides itself, so the caller reads them from the same instance afterwards. The
''' constructor registers extra skin assemblies and applies the configured skin through PonSkin,
''' which also sets sSkin. Load then resets OK and runs LoginLoad, which depends on sSkin to choose
''' images, fills the fields from cAppConfig and may load a branding logo from disk. Changing the
''' language combo re-localizes the form through AplicaCultura. Only Aceptar sets OK to True;
''' cancelling, Escape and the timer just hide the form.
''' </summary>
Public Class xfrLogin
    Public OK As Boolean = False
    Public SERVER As String = ""
    ''' <summary>
    ''' Also the fallback Aceptar uses when the port text is not numeric.
    ''' </summary>
    Public PORT As Integer = CONEX_PUERTO_POR_DEFECTO
    Public ID As Integer = 0
    Public USER As String = ""
    Public PASS As String = ""
    Public sUltimoBranding As String = ""
    ''' <summary>
    ''' True only after LoginLoad has loaded the last branding image from its file.
    ''' </summary>
    Public bLOGO_BRANDING As Boolean = False

    Sub FocoInicial()
    End Sub

    Private Sub xfrLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Ctrl+P lays out five rows 30 pixels apart and shows the server and port rows; each
        ' textbox sits 3 pixels above its label, e.g. port label at 43 puts the textbox at 40.
        If e.Control = True AndAlso e.KeyValue = Keys.P Then
            ' Si pulsamos ctrl + P
            lblServer.Top = 13
            txtServer.Top = lblServer.Top - 3
            lblPort.Top = 43
            txtPort.Top = lblPort.Top - 3
            lblID.Top = 73
            txtID.Top = lblID.Top - 3
            lblUsuario.Top = 103
            txtUsuario.Top = lblUsuario.Top - 3
            lblContraseña.Top = 133
            txtContraseña.Top = lblContraseña.Top - 3
            lblServer.Visible = True
            txtServer.Visible = True
            lblPort.Visible = True
            txtPort.Visible = True
            txtServer.Focus()

        End If

    End Sub

    Private Sub xfrLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cmbIdioma.Properties.DataSource = dtIdiomas
        cmbIdioma.EditValue = cAppConfig.Idioma
        ' Forces the lookup to initialize with the bound language table and the configured value
        ' before the form is shown.
        cmbIdioma.Properties.ForceInitialize()

        OK = False

        chkGuardarClave.Top = 189
        chkGuardarClave.Left = 18
        ' The label sits 3 pixels below its checkbox so the text lines up with the box.
        lblGuardarClave.Top = chkGuardarClave.Top + 3

        LoginLoad()

        FocoInicial()
    End Sub

    Sub LoginLoad()
        ' sSkin is already set, because PonSkin runs in the constructor before Load; dark and
        ' high-contrast skins get the grayscale images, all others the branding images.
        Select Case sSkin
            Case "DevExpress Dark Style", "Darkroom", "Dark Side", "Metropolis Dark", "Pumpkin", "Blueprint", "High Contrast", "Sharp", "Sharp Plus"
                ' En versiones oscuras o contrastadas, para las imágenes en escala de grises
                pctIcono.Image = pctImagenParaBN.Image
                pctLogo_Branding.Image = pctLogoParaBN.Image
            Case Else
                ' Para las versiones resto de versiones
                pctIcono.Image = imgBRANDING_Login_Logo
                pctLogo_Branding.Image = imgBRANDING_Login_Empresa
        End Select

        ' The color picture boxes always hold the branding images, whichever skin is active.
        pctImagenParaColor.Image = imgBRANDING_Login_Logo
        pctLogoParaColor.Image = imgBRANDING_Login_Empresa

        txtServer.Text = cAppConfig.Host
        txtPort.Text = cAppConfig.Puerto
        txtID.Text = cAppConfig.ID
        txtUsuario.Text = cAppConfig.Usuario
        txtContraseña.Text = cAppConfig.Clave_Descifrada()

        chkGuardarClave.Checked = cAppConfig.ClaveGuardada
        ' The stored password is shown only when the user chose to save it; otherwise the box
        ' starts empty.
        If chkGuardarClave.Checked = True Then
            txtContraseña.Text = cAppConfig.Clave_Descifrada()
        Else
            txtContraseña.Text = ""
        End If
        ' chkGuardarClave_CheckedChanged keeps this checkbox enabled only while the password is
        ' saved, so auto-login is restored only in that case.
        If chkInicioAutomatico.Enabled Then
            chkInicioAutomatico.Checked = cAppConfig.AutoLogin
        End If
        sUltimoBranding = cAppConfig.UltimoBranding.ToString.Trim

        ' The path is trimmed first; an empty path, a missing file or an image that fails to load
        ' leaves the skin-based logo and bLOGO_BRANDING False, since all errors are swallowed.
        If sUltimoBranding <> "" Then

            Dim bFichero As Boolean = False
            Try
                bFichero = My.Computer.FileSystem.FileExists(sUltimoBranding)
            Catch ex As Exception
            End Try
            If bFichero Then
                Try
                    pctLogo_Branding.Image = Image.FromFile(sUltimoBranding)
                    bLOGO_BRANDING = True
                Catch ex As Exception

                End Try
            End If
        End If

        TraducirStringsEnFormulario()
        LOCALIZATION_Carga_MSG()
    End Sub

    ''' <summary>
    ''' User and password are trimmed and upper-cased, e.g. " ana " becomes "ANA"; a port of "8080"
    ''' gives 8080, while "abc" gives the default port and a non-numeric ID gives 0.
    ''' </summary>
    Sub Aceptar()
        Dim sServer, sPort, sID, sUser, sPass As String
        sServer = txtServer.Text
        sPort = txtPort.Text
        sID = txtID.Text
        sUser = txtUsuario.Text.Trim.ToUpper
        sPass = txtContraseña.Text.Trim.ToUpper

        SERVER = sServer

        If IsNumeric(sPort) Then
            PORT = CInt(sPort)
        Else
            PORT = CONEX_PUERTO_POR_DEFECTO
        End If

        If IsNumeric(sID) Then
            ID = CInt(sID)
        Else
            ID = 0
        End If

        USER = sUser
        PASS = sPass

        OK = True

        ' Hide rather than Close, so the instance and its public fields stay available to the
        ' caller.
        Me.Hide()

    End Sub

    Private Sub Cancelar()
        Me.Hide()
    End Sub

    Private Sub btnValidar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidar.Click
        Aceptar()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Cancelar()
    End Sub

    Private Sub TEXTOS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
     txtID.KeyDown, _
     txtUsuario.KeyDown, _
     txtContraseña.KeyDown

        ' Enter accepts and Escape cancels, but only in the ID, user and password boxes; the
        ' server and port boxes are not wired to this handler.
        If e.KeyCode = Keys.Enter Then
            Aceptar()
        ElseIf e.KeyCode = Keys.Escape Then
            Cancelar()
        End If

    End Sub

    Private Sub PonSkin()

        ' Reads the skin from the configuration, saves the configuration to sFicheroXMLConfig and
        ' applies the skin through the default look-and-feel, which affects every control that
        ' follows the default.
        sSkin = cAppConfig.Skin

        '' Cambiamos el Skin :
        cAppConfig.Skin = sSkin
        cAppConfig.Save(sFicheroXMLConfig, cAppConfig)

        ' cambiamos el skin del formulario:
        DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle(sSkin)
    End Sub


    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregar cualquier inicialización después de la llamada a InitializeComponent().
        DevExpress.Skins.SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.BonusSkins).Assembly)
        ' The bonus and Office skin assemblies must be registered before PonSkin so their skin
        ' names can be applied.
        DevExpress.Skins.SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.OfficeSkins).Assembly)


        PonSkin()
    End Sub
    Private sSkin As String
    ''' <summary>
    ''' Set on focus so that the first MouseUp after clicking into a box selects all again;
    ''' otherwise that click would drop the selection GotFocus just made.
    ''' </summary>
    Private bRecienSeleccionado As Boolean = False
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServer.GotFocus, txtID.GotFocus, _
            txtUsuario.GotFocus, txtContraseña.GotFocus, txtPort.GotFocus
        Try
            '' Select all text in control
            sender.SelectAll()
        Catch ex As Exception
            DBG_Excepcion(True, "xfrLogin", "txt_GotFocus", "1", "", ex.Message)

        End Try
        bRecienSeleccionado = True
    End Sub

    Private Sub txt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtServer.MouseUp, _
                          txtID.MouseUp, txtUsuario.MouseUp, _
                      txtContraseña.MouseUp, _
                      txtPort.MouseUp


        Try
            If bRecienSeleccionado Then
                ' Cleared at once so later clicks in the same box place the caret normally.
                bRecienSeleccionado = False
                ' select all text in control on MouseUp
                sender.SelectAll()

            End If
        Catch ex As Exception
            DBG_Excepcion(True, "xfrLogin", "txt_MouseUp", "1", "", ex.Message)

        End Try
        ' note that on MouseUp we set a boolean to "false"
    End Sub

    Private Sub cmbIdioma_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIdioma.EditValueChanged
        ' Every selected value is applied, because AplicaCultura has only a Case Else.
        AplicaCultura(cmbIdioma.EditValue)
    End Sub
    Private Sub AplicaCultura(ByVal sCultura As String)
        ' Declare un objeto de recursos a nivel del formulario.
        Dim resources As System.ComponentModel.ComponentResourceManager
        ' Escriba el código que se va a ejecutar cuando se modifique CurrentCulture.
        Dim sVersion As String

        ' Si las cultura actuales no coinciden, 
        ' establezca la cultura actual, inicialice la
        ' referencia de recursos y vuelva a cargar
        ' el formulario para aplicar los nuevos recursos.

        Select Case sCultura

            Case Else
                ' Inicializamos las cultura seleccionada 
                Threading.Thread.CurrentThread.CurrentCulture = _
                    New Globalization.CultureInfo(sCultura)
                Threading.Thread.CurrentThread.CurrentUICulture = _
                    New Globalization.CultureInfo(sCultura)
                ' Inicializar la referencia de recursos a los
                ' recursos para esta cultura de la asamblea actual.
                resources = New System.ComponentModel.ComponentResourceManager(Me.GetType())

                ' Asignar los valores de recurso actuales al
                ' formulario.
                resources.ApplyResources(Me, "$this")

                resources.ApplyResources(lblID, "lblID")
                resources.ApplyResources(lblServer, "lblServer")
                resources.ApplyResources(lblPort, "lblPort")

                resources.ApplyResources(lblID, "lblID")
                resources.ApplyResources(lblUsuario, "lblUsuario")
                resources.ApplyResources(lblContraseña, "lblContraseña")
                resources.ApplyResources(lblIdioma, "lblIdioma")


                resources.ApplyResources(lblVersion, "lblVersion")

                resources.ApplyResources(lblGuardarClave, "lblGuardarClave")
                resources.ApplyResources(lblInicioAutomatico, "lblInicioAutomatico")
                resources.ApplyResources(btnValidar, "btnValidar")
                resources.ApplyResources(btnCancelar, "btnCancelar")

                sVersion = String.Format(lblVersion.Text, clsFileVersion.GET_Info().ToString)

                TraducirStringsEnFormulario()

                LOCALIZATION_Carga_MSG()
                ' Remembers the language chosen on the login form for use outside this form.
                IDIOMA_EN_LOGIN = sCultura

        End Select
    End Sub
    Private Sub TraducirStringsEnFormulario()

        ' The resource text of lblVersion is a format string whose placeholder receives the file
        ' version; AplicaCultura reloads that text from resources before calling this, so the
        ' placeholder is present again.
        lblVersion.Text = String.Format(lblVersion.Text, clsFileVersion.GET_Info().ToString)
    End Sub

    Private Sub chkGuardarClave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGuardarClave.CheckedChanged
        ' Auto-login requires a saved password, so clearing the save option also clears
        ' auto-login.
        chkInicioAutomatico.Enabled = chkGuardarClave.Checked
        If chkInicioAutomatico.Enabled = False Then
            chkInicioAutomatico.Checked = False
        End If
    End Sub

    Private Sub tmrAutoLogin_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoLogin.Tick

        ' Hides without touching the public fields, so OK keeps whatever value it already had.
        Me.Hide()
    End Sub
End Class
