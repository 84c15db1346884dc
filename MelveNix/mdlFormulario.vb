' Opens and tracks the application's MDI child windows, builds their captions, copies a window's
' chart to the clipboard and reads IDs back out of window keys. Most GRA_ functions create one
' kind of form, set its Key, Tag, Text and MdiParent, show it and add it under sKey to one of two
' shared collections. The first, cllFormsAbiertos, holds device and grouping views, and a window
' already registered there is brought to front instead of a second copy being opened; the second,
' cllFormsAbiertos_OtrosNoVinculados, holds the other views. Several device views are shown only
' after Dispositivo_Pedir on fMainForm.tcpCliente returns True and are disposed otherwise.
' Captions from TituloMDI carry the grouping as "Title (Client: Group)", which several GRA_
' functions parse back out, while the Obtener...DelKEY functions read keys shaped
' "client:group;...".
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts


Module mdlFormulario
    ''' <summary>
    ''' Namespace of the type holding the entry point, plus a dot, worked out once when the module
    ''' is first used. GetImageFromResource puts it in front of resource names, so "logo.png" in a
    ''' namespace App becomes "App.logo.png". Assembly.EntryPoint is Nothing for an assembly with no
    ''' entry point, so this initializer expects to run inside the executable.
    ''' </summary>
    Public sEspacioNombres As String = System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType.Namespace & "."

    Public CONST_InicioPanel As String = "BClient:"

    ''' <summary>
    ''' Loads an embedded image by short name from the executable's manifest resources. It returns
    ''' the image as a Bitmap, or Nothing when the decoded image is some other Image subclass. The
    ''' stream stays open after the call, which GDI+ requires for as long as an image read from a
    ''' stream is in use.
    ''' </summary>
    Public Function GetImageFromResource(ByVal sName As String) As Image
        Dim bitmap As Image = Nothing
        Dim Asm As System.Reflection.Assembly
        Dim s As IO.Stream
        Dim sFullName As String = sEspacioNombres & sName
        Dim sAsm As String = Application.ExecutablePath
        ' Loading from the running executable's file means the lookup always targets the program's
        ' own embedded resources.
        Asm = System.Reflection.Assembly.LoadFrom(sAsm)
        ' GetManifestResourceStream returns Nothing for a name not embedded under exactly this
        ' namespace-qualified form. The FromStream call below then fails instead of returning
        ' Nothing.
        s = Asm.GetManifestResourceStream(sFullName)
        bitmap = TryCast(Drawing.Image.FromStream(s), Bitmap)
        Return bitmap
    End Function

    Public Sub RangoDeGrafico(ByRef dgr As XYDiagram, ByVal dFecha As DateTime, ByVal iMinutos As Integer)

        Dim dFECHA_MIN As DateTime

        ' With a Nothing diagram the whole call does nothing.
        If Not dgr Is Nothing Then
            ' Start of a window that ends at dFecha and spans iMinutos: 10:00 with 30 gives 09:30,
            ' while a negative iMinutos puts the start after dFecha.
            dFECHA_MIN = dFecha.AddMinutes(-iMinutos)
            Try
            Catch ex As Exception
                DBG_Excepcion(True, "mdlFormulario", "RangoDeGrafico", "1", , ex.Message)
            End Try

            Try
            Catch ex As Exception
                DBG_Excepcion(True, "mdlFormulario", "RangoDeGrafico", "2", , ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Moves only the lower bound of the X axis to iMinutos before the local clock and leaves
    ''' MaxValue as it is; at 12:00 with 60 the axis starts at 11:00. Unlike RangoDeGrafico there is
    ''' no Nothing check, so XYD must be set.
    ''' </summary>
    Public Sub PonMinimoRangoAVista(ByRef XYD As XYDiagram, ByVal iMinutos As Integer)
        Dim dFECHA_NOW As DateTime = Now
        XYD.AxisX.Range.MinValue = dFECHA_NOW.AddMinutes(-iMinutos)
    End Sub

    ''' <summary>
    ''' Shared open path for device and grouping views. It configures the form and asks for today's
    ''' data through Dispositivo_Pedir. It then either shows and registers the form under sKey, or
    ''' drops any entry with that key and disposes the form. Callers return the form they passed in,
    ''' so after a rejected request they hold a disposed form.
    ''' </summary>
    Public Sub ShowMDI(ByRef fForm As DevExpress.XtraEditors.XtraForm, ByVal sTituloMDI As String, ByVal iAgrupacion As Integer, ByVal sKey As String, ByRef fParent As Form)

        Dim bOK As Boolean

        ' Caption, Tag and MDI parent are all set before Show, so the child opens already titled
        ' and inside fParent.
        fForm.Text = sTituloMDI
        fForm.Tag = iAgrupacion
        fForm.MdiParent = fParent
        bOK = False
        ' An ID of zero or below skips the request, leaves bOK False and so always ends in the
        ' dispose branch.
        If iAgrupacion > 0 Then
            Dim dFecha As DateTime = DateTime.Today
            ' The request goes over the main form's tcpCliente for DateTime.Today, the current
            ' date at midnight, and only its Boolean result is used here.
            bOK = Dispositivo_Pedir(fMainForm.tcpCliente, iAgrupacion, dFecha)
        End If
        If bOK Then
            fForm.Show()
            ' Registration follows Show, and the two Nothing arguments give no before or after
            ' position for the new entry.
            cllFormsAbiertos.Add(fForm, sKey, Nothing, Nothing)
        Else
            Try
                ' Removes any entry under the same key so a later Contains check does not find it.
                ' A failing Remove is only logged, so disposal still happens.
                cllFormsAbiertos.Remove(sKey)
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "ShowMDI", "1", , ex.Message)
            End Try
            ' The form was never shown on this path, and disposing it frees its resources while
            ' the caller still receives this same instance.
            fForm.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Builds a child-window caption: a grouping that is blank after trimming gives the client-only
    ''' caption, and anything else gives "Title (Client: Group)". For example, "Medidas" with client
    ''' "C1" and " Planta 1 " gives "Medidas (C1: Planta 1)". GRA_ConsumoMensual and its siblings
    ''' parse that shape to recover "Planta 1". sAgrupacion must not be Nothing, since Trim is
    ''' called on it.
    ''' </summary>
    Public Function TituloMDI(ByVal sAgrupacion As String, ByVal sTitulo As String) As String

        Dim sResultado As String = ""

        sAgrupacion = sAgrupacion.Trim()
        If sAgrupacion = "" Then
            sResultado = TituloMDI_Cliente(sTitulo)
        Else
            sResultado = sTitulo & " (" & fMainForm.CLIENTE_SELECCIONADO & ": " & sAgrupacion & ")"
        End If
        Return sResultado
    End Function

    ''' <summary>
    ''' Same caption shape with the client given explicitly. Unlike the two-argument overload it
    ''' neither trims nor treats a blank grouping specially, so "" gives "Title (C1: )".
    ''' </summary>
    Public Function TituloMDI(ByVal sAgrupacion As String, ByVal sTitulo As String, ByVal sCliente As String) As String
        Return sTitulo & " (" & sCliente & ": " & sAgrupacion & ")"
    End Function

    Public Function TituloMDI_Cliente(ByVal sTitulo As String) As String
        ' The selected client is the only argument to the DATA_VARIOS_LABEL_Cliente format string,
        ' and the formatted text is wrapped in parentheses after the title.
        Return sTitulo & " (" & String.Format(My.Resources.UserMessages.DATA_VARIOS_LABEL_Cliente, fMainForm.CLIENTE_SELECCIONADO) & ")"
    End Function

    '///Medidas::
    Public Function GRA_MED(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrMedidas for a grouping, or brings the window registered under sKey to the
        ' front. New windows go through ShowMDI, so the grouping must be positive and
        ' Dispositivo_Pedir must succeed for the window to stay open.
        Dim frmX As XtraForm = Nothing

        ' An existing registration wins whatever iAgrupacion or sTituloMDI say, so the key alone
        ' decides whether a second window can appear. An exception from Show or BringToFront is
        ' logged and the stored form is still returned.
        If cllFormsAbiertos.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos(sKey), XtraForm)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "nbi_LinkClicked", "1", , ex.Message)
            End Try
        Else
            frmX = New sxfrMedidas
            ' ID and Key are set before ShowMDI, so they already hold their values when Show
            ' raises the form's Load event.
            CType(frmX, sxfrMedidas).IDAgrupacion = iAgrupacion
            CType(frmX, sxfrMedidas).Key = sKey
            ShowMDI(frmX, sTituloMDI, iAgrupacion, sKey, fParent)
        End If
        Return frmX
    End Function
    Public Function GRA_PAC(ByVal sKey As String, ByVal iDispositivo As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrPotenciaActiva_Linea for one device using the same steps as ShowMDI, written
        ' out inline. It adds a DoEvents after construction and a Try around registration that
        ' closes and disposes the form if adding it fails. A reused window's Show and BringToFront
        ' are not wrapped here, so their exceptions reach the caller.
        Dim bOK As Boolean
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos(sKey), XtraForm)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfrPotenciaActiva_Linea
            ' Pumps pending window messages once the new form exists and before it is configured,
            ' so any queued UI event, another click included, can run at this point.
            Application.DoEvents()
            frmX.Text = sTituloMDI
            CType(frmX, sxfrPotenciaActiva_Linea).IDDispositivo = iDispositivo
            CType(frmX, sxfrPotenciaActiva_Linea).Key = sKey
            ' Tag carries the same device ID that IDDispositivo receives.
            frmX.Tag = iDispositivo
            frmX.MdiParent = fParent
            bOK = False
            ' Only a positive device ID triggers the data request; 0 leaves bOK False and the form
            ' is disposed without being shown.
            If iDispositivo > 0 Then
                Dim dFecha As DateTime = DateTime.Today
                bOK = Dispositivo_Pedir(fMainForm.tcpCliente, iDispositivo, dFecha)
            End If
            If bOK Then
                frmX.Show()
                Try
                    ' If adding under sKey throws, the window just shown is closed and disposed,
                    ' yet the function still returns that disposed instance.
                    cllFormsAbiertos.Add(frmX, sKey)
                Catch ex As Exception
                    frmX.Close()
                    frmX.Dispose()
                End Try
            Else
                Try
                    ' A failing Remove is logged with step tag "3", and disposal goes ahead.
                    cllFormsAbiertos.Remove(sKey)
                Catch ex As Exception
                    DBG_Excepcion(True, "frmMain", "nbi_LinkClicked", "3", , ex.Message)
                End Try
                frmX.Dispose()
            End If
        End If

        Return frmX
    End Function
    Public Function GRA_PRE(ByVal sKey As String, ByVal iDispositivo As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrPotenciaReactiva_Linea by the same inline request-and-register steps as
        ' GRA_PAC, without the DoEvents call.
        Dim bOK As Boolean
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos(sKey), XtraForm)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfrPotenciaReactiva_Linea
            frmX.Text = sTituloMDI
            CType(frmX, sxfrPotenciaReactiva_Linea).IDDispositivo = iDispositivo
            CType(frmX, sxfrPotenciaReactiva_Linea).Key = sKey
            frmX.Tag = iDispositivo
            frmX.MdiParent = fParent
            bOK = False
            If iDispositivo > 0 Then
                Dim dFecha As DateTime = DateTime.Today
                bOK = Dispositivo_Pedir(fMainForm.tcpCliente, iDispositivo, dFecha)
            End If
            If bOK Then
                frmX.Show()
                Try
                    cllFormsAbiertos.Add(frmX, sKey)
                Catch ex As Exception
                    frmX.Close()
                    frmX.Dispose()
                End Try
            Else
                Try
                    cllFormsAbiertos.Remove(sKey)
                Catch ex As Exception
                    DBG_Excepcion(True, "frmMain", "nbi_LinkClicked", "5", , ex.Message)
                End Try
                frmX.Dispose()
            End If
        End If

        Return frmX
    End Function
    Public Function GRA_PAP(ByVal sKey As String, ByVal iDispositivo As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrPotenciaAparente_Linea following GRA_PRE step for step; only the form type and
        ' the log tag differ.
        Dim bOK As Boolean
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos(sKey), XtraForm)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfrPotenciaAparente_Linea
            frmX.Text = sTituloMDI
            CType(frmX, sxfrPotenciaAparente_Linea).IDDispositivo = iDispositivo
            CType(frmX, sxfrPotenciaAparente_Linea).Key = sKey
            frmX.Tag = iDispositivo
            frmX.MdiParent = fParent
            bOK = False
            If iDispositivo > 0 Then
                Dim dFecha As DateTime = DateTime.Today
                bOK = Dispositivo_Pedir(fMainForm.tcpCliente, iDispositivo, dFecha)
            End If
            If bOK Then
                frmX.Show()
                Try
                    cllFormsAbiertos.Add(frmX, sKey)
                Catch ex As Exception
                    frmX.Close()
                    frmX.Dispose()
                End Try
            Else
                Try
                    cllFormsAbiertos.Remove(sKey)
                Catch ex As Exception
                    DBG_Excepcion(True, "frmMain", "nbi_LinkClicked", "6", , ex.Message)
                End Try
                frmX.Dispose()
            End If
        End If

        Return frmX
    End Function
    Public Function GRA_PHI(ByVal sKey As String, ByVal iDispositivo As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrCosenoPHI with the same open, request and register steps as GRA_PAP.
        Dim bOK As Boolean
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos(sKey), XtraForm)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfrCosenoPHI()
            frmX.Text = sTituloMDI
            CType(frmX, sxfrCosenoPHI).IDDispositivo = iDispositivo
            CType(frmX, sxfrCosenoPHI).Key = sKey
            frmX.Tag = iDispositivo
            frmX.MdiParent = fParent
            bOK = False
            If iDispositivo > 0 Then
                Dim dFecha As DateTime = DateTime.Today
                bOK = Dispositivo_Pedir(fMainForm.tcpCliente, iDispositivo, dFecha)
            End If
            If bOK Then
                frmX.Show()
                Try
                    cllFormsAbiertos.Add(frmX, sKey)
                Catch ex As Exception
                    frmX.Close()
                    frmX.Dispose()
                End Try
            Else
                Try
                    cllFormsAbiertos.Remove(sKey)
                Catch ex As Exception
                    DBG_Excepcion(True, "frmMain", "nbi_LinkClicked", "6", , ex.Message)
                End Try
                frmX.Dispose()
            End If
        End If

        Return frmX
    End Function
    Public Function GRA_T3F(ByVal sKey As String, ByVal iDispositivo As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrTension3Fases, reusing a window registered under sKey or otherwise delegating
        ' to ShowMDI. The device ID is passed where ShowMDI expects its grouping ID, so the same
        ' positive-ID and request rule applies.
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            ' The collection item is assigned to an XtraForm without CType. This implicit
            ' conversion compiles only with Option Strict Off and throws at run time if the stored
            ' object is not an XtraForm.
            frmX = cllFormsAbiertos(sKey)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfrTension3Fases
            CType(frmX, sxfrTension3Fases).IDDispositivo = iDispositivo
            CType(frmX, sxfrTension3Fases).Key = sKey
            ShowMDI(frmX, sTituloMDI, iDispositivo, sKey, fParent)
        End If
        Return frmX
    End Function
    Public Function GRA_C3F(ByVal sKey As String, ByVal iDispositivo As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrCorriente3Fases exactly as GRA_T3F opens its form.
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = cllFormsAbiertos(sKey)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfrCorriente3Fases
            CType(frmX, sxfrCorriente3Fases).IDDispositivo = iDispositivo
            CType(frmX, sxfrCorriente3Fases).Key = sKey
            ShowMDI(frmX, sTituloMDI, iDispositivo, sKey, fParent)
        End If
        Return frmX
    End Function
    Public Function GRA_P3F(ByVal sKey As String, ByVal iDispositivo As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrPotencias3Fases exactly as GRA_T3F opens its form.
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = cllFormsAbiertos(sKey)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfrPotencias3Fases
            CType(frmX, sxfrPotencias3Fases).IDDispositivo = iDispositivo
            CType(frmX, sxfrPotencias3Fases).Key = sKey
            ShowMDI(frmX, sTituloMDI, iDispositivo, sKey, fParent)
        End If
        Return frmX
    End Function

    Public Function GRA_GI(ByVal sKey As String, ByVal iDispositivo As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfrGastoInstantaneo_Linea for one device with the inline request-and-register
        ' steps of GRA_PRE.
        Dim bOK As Boolean = False
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos(sKey), XtraForm)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfrGastoInstantaneo_Linea
            frmX.Text = sTituloMDI
            CType(frmX, sxfrGastoInstantaneo_Linea).IDDispositivo = iDispositivo
            CType(frmX, sxfrGastoInstantaneo_Linea).Key = sKey
            frmX.Tag = iDispositivo
            frmX.MdiParent = fParent
            bOK = False
            If iDispositivo > 0 Then
                Dim dFecha As DateTime = DateTime.Today
                bOK = Dispositivo_Pedir(fMainForm.tcpCliente, iDispositivo, dFecha)
            End If
            If bOK Then
                frmX.Show()
                Try
                    cllFormsAbiertos.Add(frmX, sKey)
                Catch ex As Exception
                    frmX.Close()
                    frmX.Dispose()
                End Try
            Else
                Try
                    cllFormsAbiertos.Remove(sKey)
                Catch ex As Exception
                    DBG_Excepcion(True, "frmMain", "nbi_LinkClicked", "8", , ex.Message)
                End Try
                frmX.Dispose()
            End If
        End If

        Return frmX
    End Function
    '///Medidas::

    Public Function GRA_TEMP(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Opens sxfr2TR_Temperatura with no data request. The form is shown and registered
        ' whatever the value of iAgrupacion, which goes into IDDispositivo and Tag.
        Dim bOK As Boolean = False
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos(sKey), XtraForm)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfr2TR_Temperatura
            frmX.Text = sTituloMDI
            CType(frmX, sxfr2TR_Temperatura).IDDispositivo = iAgrupacion
            CType(frmX, sxfr2TR_Temperatura).Key = sKey
            frmX.Tag = iAgrupacion
            frmX.MdiParent = fParent
            frmX.Show()
            ' A failing Add closes and disposes the shown form, which is still returned.
            Try
                cllFormsAbiertos.Add(frmX, sKey)
            Catch ex As Exception
                frmX.Close()
                frmX.Dispose()
            End Try
        End If
        Return frmX
    End Function

    Public Function GRA_RAD(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        ' Same steps as GRA_TEMP, for sxfr2TR_Radiacion.
        Dim bOK As Boolean = False
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos(sKey), XtraForm)
            frmX.Show()
            frmX.BringToFront()
        Else
            frmX = New sxfr2TR_Radiacion
            frmX.Text = sTituloMDI
            CType(frmX, sxfr2TR_Radiacion).IDDispositivo = iAgrupacion
            CType(frmX, sxfr2TR_Radiacion).Key = sKey
            frmX.Tag = iAgrupacion
            frmX.MdiParent = fParent
            frmX.Show()
            Try
                cllFormsAbiertos.Add(frmX, sKey)
            Catch ex As Exception
                frmX.Close()
                frmX.Dispose()
            End Try
        End If
        Return frmX
    End Function

    ''' <summary>
    ''' Creates a new sxfrQH_RES window on every call, since there is no Contains check, and bumps
    ''' the shared iContadorVentanas counter. The form goes into cllFormsAbiertos_OtrosNoVinculados.
    ''' If that Add throws, whatever entry sits under sKey is removed too, and then the new form is
    ''' closed and disposed.
    ''' </summary>
    Public Function GRA_G_GCD(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        'No vamos a dejar que aparezcan varios: en principio no permitimos 2 HQ de G.G.D.: antes liamos el ratón con 3/4 ventanas y era un lío

        Dim frmX As XtraForm = Nothing

        ' The counter rises on every open, including opens whose registration then fails, and
        ' nothing in this module lowers it.
        iContadorVentanas += 1
        frmX = New sxfrQH_RES
        frmX.Text = sTituloMDI
        CType(frmX, sxfrQH_RES).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrQH_RES).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            Try
                cllFormsAbiertos_OtrosNoVinculados.Remove(sKey)
            Catch ex2 As Exception
                DBG_Excepcion(True, "mdlFormulario", "GRA_G_GCD", ".Remove", , ex2.Message)
            End Try
            frmX.Close()
            frmX.Dispose()
        End Try
        Return frmX
    End Function

    ''' <summary>
    ''' Creates a new sxfrQH_QH_Semanal on every call with no reuse check. The bbiQHSemanales item
    ''' is disabled at the start and enabled again before returning, so it stays unavailable while
    ''' the constructor and Show run.
    ''' </summary>
    Public Function GRA_QHSEMANA(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        'No vamos a dejar que aparezcan varios: en principio no permitimos 2 HQ de G.G.D.: antes liamos el ratón con 3/4 ventanas y era un lío
        fMainForm.bbiQHSemanales.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrQH_QH_Semanal
        frmX.Text = sTituloMDI
        CType(frmX, sxfrQH_QH_Semanal).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrQH_QH_Semanal).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiQHSemanales.Enabled = True
        Return frmX
    End Function
    ''' <summary>
    ''' Shares bbiQHSemanales with GRA_QHSEMANA, so either call greys out the same item while it
    ''' builds its form, here sxfrQH_Prediccion.
    ''' </summary>
    Public Function GRA_QHSEMANA_PREDICCIONSEMANAL(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        'No vamos a dejar que aparezcan varios: en principio no permitimos 2 HQ de G.G.D.: antes liamos el ratón con 3/4 ventanas y era un lío
        fMainForm.bbiQHSemanales.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrQH_Prediccion
        frmX.Text = sTituloMDI
        CType(frmX, sxfrQH_Prediccion).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrQH_Prediccion).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiQHSemanales.Enabled = True
        Return frmX
    End Function
    ''' <summary>
    ''' Same pattern for sxfrQH_LineaBase_Semanal, with the bbiQHSemanal_LB item toggled around the
    ''' work.
    ''' </summary>
    Public Function GRA_QHSEMANA_LB(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        fMainForm.bbiQHSemanal_LB.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrQH_LineaBase_Semanal
        frmX.Text = sTituloMDI
        CType(frmX, sxfrQH_LineaBase_Semanal).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrQH_LineaBase_Semanal).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiQHSemanal_LB.Enabled = True
        Return frmX
    End Function
    ''' <summary>
    ''' Passes the variable type and grouping through the sxfrQH_QH_RAP_Semanal constructor instead
    ''' of through properties. The three items bbiQHSemanal_PAP, _PHI and _PRE are disabled together
    ''' and re-enabled together, whichever tvVariable is asked for.
    ''' </summary>
    Public Function GRA_QHSEMANA_RAP(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form, ByVal tvVariable As sxfrQH_QH_RAP_Semanal.TipoVariable) As XtraForm

        'No vamos a dejar que aparezcan varios: en principio no permitimos 2 HQ de G.G.D.: antes liamos el ratón con 3/4 ventanas y era un lío

        fMainForm.bbiQHSemanal_PAP.Enabled = False
        fMainForm.bbiQHSemanal_PHI.Enabled = False
        fMainForm.bbiQHSemanal_PRE.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrQH_QH_RAP_Semanal(tvVariable, iAgrupacion)
        frmX.Text = sTituloMDI
        CType(frmX, sxfrQH_QH_RAP_Semanal).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiQHSemanal_PAP.Enabled = True
        fMainForm.bbiQHSemanal_PHI.Enabled = True
        fMainForm.bbiQHSemanal_PRE.Enabled = True
        Return frmX
    End Function

    ''' <summary>
    ''' Opens sxfrAE_DesviacionesPorAgrupacion with the client ID in Tag only, since no ID property
    ''' is set here. Show and registration run inside an outer Try whose Catch returns Nothing, so
    ''' an exception from Show gives the caller Nothing instead of a form.
    ''' </summary>
    Public Function GRA_DESVIACION_X_AGRUPACION(ByVal sKey As String, ByVal iIDCliente As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        fMainForm.bbiAE_RPT_DesviacionesSemanales.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrAE_DesviacionesPorAgrupacion
        frmX.Text = sTituloMDI
        CType(frmX, sxfrAE_DesviacionesPorAgrupacion).Key = sKey
        frmX.Tag = iIDCliente
        frmX.MdiParent = fParent
        Try
            frmX.Show()
            Try
                cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
            Catch ex As Exception
                frmX.Close()
                frmX.Dispose()
            End Try
            fMainForm.bbiAE_RPT_DesviacionesSemanales.Enabled = True
            Return frmX
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds sxfrAlertasQH from the client ID and name, then also sets IDCliente and Key as
    ''' properties. bbiAlertas is disabled only for the length of the call.
    ''' </summary>
    Public Function GRA_ALERTQH(ByVal sKey As String, ByVal iIDCliente As Integer, ByVal sCliente As String, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        'No vamos a dejar que aparezcan varios: en principio no permitimos 2 HQ de G.G.D.: antes liamos el ratón con 3/4 ventanas y era un lío
        fMainForm.bbiAlertas.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrAlertasQH(iIDCliente, sCliente)
        frmX.Text = sTituloMDI
        CType(frmX, sxfrAlertasQH).IDCliente = iIDCliente
        CType(frmX, sxfrAlertasQH).Key = sKey
        frmX.Tag = iIDCliente
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiAlertas.Enabled = True
        Return frmX
    End Function

    ''' <summary>
    ''' Grouping counterpart of GRA_ALERTQH: sxfrAlertas takes the grouping ID and name, and the
    ''' same bbiAlertas item is toggled.
    ''' </summary>
    Public Function GRA_ALERT(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sAgrupacion As String, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        'No vamos a dejar que aparezcan varios: en principio no permitimos 2 HQ de G.G.D.: antes liamos el ratón con 3/4 ventanas y era un lío
        fMainForm.bbiAlertas.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrAlertas(iAgrupacion, sAgrupacion)
        frmX.Text = sTituloMDI
        CType(frmX, sxfrAlertas).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrAlertas).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiAlertas.Enabled = True
        Return frmX
    End Function

    ''' <summary>
    ''' Opens a new sxfrAcumulado on every call, with bbiAcumulado toggled around the work.
    ''' </summary>
    Public Function GRA_ACUM(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        'No vamos a dejar que aparezcan varios: en principio no permitimos 2 HQ de G.G.D.: antes liamos el ratón con 3/4 ventanas y era un lío
        fMainForm.bbiAcumulado.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrAcumulado
        frmX.Text = sTituloMDI
        CType(frmX, sxfrAcumulado).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrAcumulado).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiAcumulado.Enabled = True
        Return frmX
    End Function

    ''' <summary>
    ''' Opens sxfrDetallesDeAgrupacion with ID, key and grouping name, sets CenterScreen before
    ''' Show, and toggles no menu item.
    ''' </summary>
    Public Function GRA_DetallesPorAgrupacion(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByVal sAgrupacion As String, ByRef fParent As Form) As XtraForm

        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrDetallesDeAgrupacion
        frmX.Text = sTituloMDI
        CType(frmX, sxfrDetallesDeAgrupacion).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrDetallesDeAgrupacion).Key = sKey
        CType(frmX, sxfrDetallesDeAgrupacion).Agrupacion = sAgrupacion
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.StartPosition = FormStartPosition.CenterScreen
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try

        Return frmX
    End Function

#Region "GRÁFICO MIN. Y MAX."

    ''' <summary>
    ''' Opens sxfrMinimosYMaximos with Mensual True, which makes CopiarImagenDeVentanaActiva take
    ''' its chart from pnlMes, and passes sTipoDatos on through TipoDatos.
    ''' </summary>
    Public Function GRA_MYM(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form, ByVal sTipoDatos As String) As XtraForm
        fMainForm.bbiMinYMax.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrMinimosYMaximos
        frmX.Text = sTituloMDI
        CType(frmX, sxfrMinimosYMaximos).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrMinimosYMaximos).Key = sKey
        CType(frmX, sxfrMinimosYMaximos).TipoDatos = sTipoDatos
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        CType(frmX, sxfrMinimosYMaximos).Mensual = True
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiMinYMax.Enabled = True
        Return frmX
    End Function

    ''' <summary>
    ''' Same form as GRA_MYM with Mensual False, so copying takes ChartControl_Dia from pnlDia, and
    ''' TipoDatos keeps the form's own value. This variant also resets the main form's cursor to
    ''' Default before returning.
    ''' </summary>
    Public Function GRA_MYM_D(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm
        fMainForm.bbiMinYMax.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrMinimosYMaximos
        frmX.Text = sTituloMDI
        CType(frmX, sxfrMinimosYMaximos).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrMinimosYMaximos).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        CType(frmX, sxfrMinimosYMaximos).Mensual = False
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.Cursor = Cursors.Default
        fMainForm.bbiMinYMax.Enabled = True
        Return frmX
    End Function
#End Region

#Region "GRAFICO CONSUMO ENTRE FECHAS"
    ''' <summary>
    ''' Opens sxfrConsumosEntreFechas, toggling bbiConsumoEntreFechas_Agrupacion around the work.
    ''' </summary>
    Public Function GRA_ENTREFECHAS(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm
        fMainForm.bbiConsumoEntreFechas_Agrupacion.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrConsumosEntreFechas
        frmX.Text = sTituloMDI
        CType(frmX, sxfrConsumosEntreFechas).IDAgrupacion = iAgrupacion
        CType(frmX, sxfrConsumosEntreFechas).Key = sKey
        frmX.Tag = iAgrupacion
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiConsumoEntreFechas_Agrupacion.Enabled = True
        Return frmX
    End Function
#End Region

#Region "GRÁFICO CONSUMO MENSUAL"

    ''' <summary>
    ''' Reuses the window under sKey in cllFormsAbiertos_OtrosNoVinculados, or creates
    ''' sxfrConsumosMensuales. The grouping name is not a parameter but is recovered from
    ''' sTituloMDI. New windows get fMainForm as MDI parent, not fParent.
    ''' </summary>
    Public Function GRA_ConsumoMensual(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm
        fMainForm.bbiConsumosMensual.Enabled = False
        Dim frmX As XtraForm = Nothing
        Dim iIni As Integer, iFin As Integer
        Dim sAgrupacion As String = ""
        Dim vector As String = ""

        ' Takes the text between the first "(" and the next ")", then everything after its first
        ' ":", trimmed. For "Consumo (C1: Planta 1)" iIni is 9 and iFin 21, which gives "C1:
        ' Planta 1", colon at 2 and "Planta 1". With no "(" IndexOf returns -1, iIni becomes 0 and
        ' sAgrupacion stays "", as it also does with no ")" or no ":".
        iIni = sTituloMDI.IndexOf("(") + 1
        iFin = -1
        If iIni > 0 Then
            iFin = sTituloMDI.IndexOf(")", iIni)
            If iFin >= 0 Then
                vector = sTituloMDI.Substring(iIni, iFin - iIni)
                iIni = vector.IndexOf(":")
                If iIni >= 0 Then sAgrupacion = vector.Substring(iIni + 1).Trim
            End If
        End If

        If cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos_OtrosNoVinculados(sKey), XtraForm)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "GRA_ConsumoMensual", "1", , ex.Message)
            End Try
        Else
            frmX = New sxfrConsumosMensuales(iAgrupacion, sAgrupacion)
            CType(frmX, sxfrConsumosMensuales).Key = sKey
            CType(frmX, sxfrConsumosMensuales).Agrupacion = sAgrupacion
            frmX.Text = sTituloMDI
            frmX.Tag = iAgrupacion
            frmX.MdiParent = fMainForm
            frmX.Show()
            ' Add is not wrapped here, because the Contains check above has already shown the key
            ' to be new.
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        End If
        fMainForm.bbiConsumosMensual.Enabled = True
        Return frmX

    End Function

#End Region
#Region "GRÁFICO EVOLUCION CONSUMO"

    ''' <summary>
    ''' Same reuse, caption parsing and parenting as GRA_ConsumoMensual, for sxfrEvolucionConsumo
    ''' and the bbiEvolucionConsumo item.
    ''' </summary>
    Public Function GRA_EvolucionConsumo(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm
        fMainForm.bbiEvolucionConsumo.Enabled = False
        Dim frmX As XtraForm = Nothing
        Dim iIni As Integer, iFin As Integer
        Dim sAgrupacion As String = ""
        Dim vector As String = ""

        iIni = sTituloMDI.IndexOf("(") + 1
        iFin = -1
        If iIni > 0 Then
            iFin = sTituloMDI.IndexOf(")", iIni)
            If iFin >= 0 Then
                vector = sTituloMDI.Substring(iIni, iFin - iIni)
                iIni = vector.IndexOf(":")
                If iIni >= 0 Then sAgrupacion = vector.Substring(iIni + 1).Trim
            End If
        End If

        If cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos_OtrosNoVinculados(sKey), XtraForm)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "GRA_EvolucionConsumo", "1", , ex.Message)
            End Try
        Else
            frmX = New sxfrEvolucionConsumo(iAgrupacion, sAgrupacion)
            CType(frmX, sxfrEvolucionConsumo).Key = sKey
            CType(frmX, sxfrEvolucionConsumo).Agrupacion = sAgrupacion
            frmX.Text = sTituloMDI
            frmX.Tag = iAgrupacion
            frmX.MdiParent = fMainForm
            frmX.Show()
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        End If
        fMainForm.bbiEvolucionConsumo.Enabled = True
        Return frmX

    End Function

#End Region
#Region "PUE"
    ''' <summary>
    ''' Reuses or creates sxfrPUE for a client ID with no caption parsing; the client ID goes to the
    ''' constructor and to Tag.
    ''' </summary>
    Public Function GRA_PUE(ByVal sKey As String, ByVal iIDCliente As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        fMainForm.bbiPUE.Enabled = False
        Dim frmX As XtraForm = Nothing

        If cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos_OtrosNoVinculados(sKey), XtraForm)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "GRA_PUE", "1", , ex.Message)
            End Try
        Else
            frmX = New sxfrPUE(iIDCliente)
            CType(frmX, sxfrPUE).Key = sKey
            frmX.Text = sTituloMDI
            frmX.Tag = iIDCliente
            frmX.MdiParent = fMainForm
            frmX.Show()
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        End If
        fMainForm.bbiPUE.Enabled = True
        Return frmX
    End Function

#End Region

#Region "CONSUMO POR PERIODO Y DIA"
    ''' <summary>
    ''' Reuses or creates sxfrConsumo_PorDispositivoYPeriodo for a client ID. DoEvents runs after
    ''' the caption parse and again after a new window is registered.
    ''' </summary>
    Public Function GRA_ConsumoPorPeriodoYDia(ByVal sKey As String, ByVal iIDCliente As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        fMainForm.bbiConsumosPorPeriodoYDia.Enabled = False
        Dim frmX As XtraForm = Nothing
        Dim iIni As Integer, iFin As Integer
        Dim sAgrupacion As String = ""
        Dim vector As String = ""

        iIni = sTituloMDI.IndexOf("(") + 1
        iFin = -1
        If iIni > 0 Then
            iFin = sTituloMDI.IndexOf(")", iIni)
            If iFin >= 0 Then
                vector = sTituloMDI.Substring(iIni, iFin - iIni)
                iIni = vector.IndexOf(":")
                If iIni >= 0 Then sAgrupacion = vector.Substring(iIni + 1).Trim
            End If
        End If
        Application.DoEvents()

        If cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos_OtrosNoVinculados(sKey), XtraForm)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "GRA_ConsumoPorPeriodoYDia", "1", , ex.Message)
            End Try

        Else

            frmX = New sxfrConsumo_PorDispositivoYPeriodo(iIDCliente)
            CType(frmX, sxfrConsumo_PorDispositivoYPeriodo).Key = sKey
            frmX.Text = sTituloMDI
            frmX.Tag = iIDCliente
            frmX.MdiParent = fMainForm
            frmX.Show()
            ' If Add throws, the shown window is closed and frmX set to Nothing, so the caller
            ' gets Nothing rather than the closed form.
            Try
                cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
            Catch ex As Exception
                frmX.Close()
                frmX = Nothing
            End Try
            Application.DoEvents()
        End If
        fMainForm.bbiConsumosPorPeriodoYDia.Enabled = True
        Return frmX
    End Function

#End Region

#Region "CONTADOR FISCAL"
    ''' <summary>
    ''' Same steps as GRA_ConsumoPorPeriodoYDia, for sxfrCONTADOR_FISCAL, and it toggles the same
    ''' bbiConsumosPorPeriodoYDia item.
    ''' </summary>
    Public Function GRA_ContadorFiscal(ByVal sKey As String, ByVal iIDCliente As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm

        fMainForm.bbiConsumosPorPeriodoYDia.Enabled = False
        Dim frmX As XtraForm = Nothing
        Dim iIni As Integer, iFin As Integer
        Dim sAgrupacion As String = ""
        Dim vector As String = ""

        iIni = sTituloMDI.IndexOf("(") + 1
        iFin = -1
        If iIni > 0 Then
            iFin = sTituloMDI.IndexOf(")", iIni)
            If iFin >= 0 Then
                vector = sTituloMDI.Substring(iIni, iFin - iIni)
                iIni = vector.IndexOf(":")
                If iIni >= 0 Then sAgrupacion = vector.Substring(iIni + 1).Trim
            End If
        End If
        Application.DoEvents()

        If cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos_OtrosNoVinculados(sKey), XtraForm)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "GRA_ContadorFiscal", "1", , ex.Message)
            End Try

        Else

            frmX = New sxfrCONTADOR_FISCAL(iIDCliente)
            CType(frmX, sxfrCONTADOR_FISCAL).Key = sKey
            frmX.Text = sTituloMDI
            frmX.Tag = iIDCliente
            frmX.MdiParent = fMainForm
            frmX.Show()
            Try
                cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
            Catch ex As Exception
                frmX.Close()
                frmX = Nothing
            End Try
            Application.DoEvents()
        End If
        fMainForm.bbiConsumosPorPeriodoYDia.Enabled = True
        Return frmX
    End Function

#End Region
#Region "GND"

    ''' <summary>
    ''' Same pattern as GRA_EvolucionConsumo, for sxfrEvolucionGND with the bbiEvolucionGND item.
    ''' </summary>
    Public Function GRA_EvolucionGND(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm
        fMainForm.bbiEvolucionGND.Enabled = False
        Dim frmX As XtraForm = Nothing
        Dim iIni As Integer, iFin As Integer
        Dim sAgrupacion As String = ""
        Dim vector As String = ""

        iIni = sTituloMDI.IndexOf("(") + 1
        iFin = -1
        If iIni > 0 Then
            iFin = sTituloMDI.IndexOf(")", iIni)
            If iFin >= 0 Then
                vector = sTituloMDI.Substring(iIni, iFin - iIni)
                iIni = vector.IndexOf(":")
                If iIni >= 0 Then sAgrupacion = vector.Substring(iIni + 1).Trim
            End If
        End If

        If cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos_OtrosNoVinculados(sKey), XtraForm)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "GRA_EvolucionGND", "1", , ex.Message)
            End Try
        Else
            frmX = New sxfrEvolucionGND(iAgrupacion, sAgrupacion)
            CType(frmX, sxfrEvolucionGND).Key = sKey
            CType(frmX, sxfrEvolucionGND).Agrupacion = sAgrupacion
            frmX.Text = sTituloMDI
            frmX.Tag = iAgrupacion
            frmX.MdiParent = fMainForm
            frmX.Show()
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        End If
        fMainForm.bbiEvolucionGND.Enabled = True
        Return frmX

    End Function



#End Region
#Region "TENDENCIAS"

    ''' <summary>
    ''' Same pattern as GRA_EvolucionConsumo, for sxfrTendenciaConsumos with the bbiTendenciaConsumo
    ''' item.
    ''' </summary>
    Public Function GRA_TendenciaConsumo(ByVal sKey As String, ByVal iAgrupacion As Integer, ByVal sTituloMDI As String, ByRef fParent As Form) As XtraForm
        fMainForm.bbiTendenciaConsumo.Enabled = False
        Dim frmX As XtraForm = Nothing
        Dim iIni As Integer, iFin As Integer
        Dim sAgrupacion As String = ""
        Dim vector As String = ""

        iIni = sTituloMDI.IndexOf("(") + 1
        iFin = -1
        If iIni > 0 Then
            iFin = sTituloMDI.IndexOf(")", iIni)
            If iFin >= 0 Then
                vector = sTituloMDI.Substring(iIni, iFin - iIni)
                iIni = vector.IndexOf(":")
                If iIni >= 0 Then sAgrupacion = vector.Substring(iIni + 1).Trim
            End If
        End If

        If cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
            frmX = CType(cllFormsAbiertos_OtrosNoVinculados(sKey), XtraForm)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "GRA_TendenciaConsumo", "1", , ex.Message)
            End Try
        Else
            frmX = New sxfrTendenciaConsumos(iAgrupacion, sAgrupacion)
            CType(frmX, sxfrTendenciaConsumos).Key = sKey
            CType(frmX, sxfrTendenciaConsumos).Agrupacion = sAgrupacion
            frmX.Text = sTituloMDI
            frmX.Tag = iAgrupacion
            frmX.MdiParent = fMainForm
            frmX.Show()
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        End If
        fMainForm.bbiTendenciaConsumo.Enabled = True
        Return frmX

    End Function

#End Region
#Region "EXTRACCION DE DATOS"

    ''' <summary>
    ''' Opens a new sxfrExtraccionDeDatos on every call, with ID as both its IDAgrupacion and its
    ''' Tag, and toggles bbiExtraccionDeDatos.
    ''' </summary>
    Public Function GRA_EXTRACCIONDEDATOS(ByVal sKey As String, ByVal ID As Integer, ByVal sTituloMDI As String, ByRef fParent As Form, ByVal IDCliente As Integer, ByVal Agrupacion As String) As XtraForm
        fMainForm.bbiExtraccionDeDatos.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrExtraccionDeDatos
        frmX.Text = sTituloMDI
        CType(frmX, sxfrExtraccionDeDatos).IDAgrupacion = ID
        CType(frmX, sxfrExtraccionDeDatos).Key = sKey
        frmX.Tag = ID
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiExtraccionDeDatos.Enabled = True
        Return frmX
    End Function

#End Region
#Region "ASISTENTEMODELOS"

    ''' <summary>
    ''' Opens a new sxfrADMIN_AsistenteModelos on every call; ID goes only into Tag.
    ''' </summary>
    Public Function GRA_ASISTENTEMODELOS(ByVal sKey As String, ByVal ID As Integer, ByVal sTituloMDI As String, ByRef fParent As Form, ByVal IDCliente As Integer, ByVal Agrupacion As String) As XtraForm
        fMainForm.bbiAsistenteModelosDeConsumo.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrADMIN_AsistenteModelos
        frmX.Text = sTituloMDI
        CType(frmX, sxfrADMIN_AsistenteModelos).Key = sKey
        frmX.Tag = ID
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiAsistenteModelosDeConsumo.Enabled = True
        Return frmX
    End Function

#End Region
#Region "ADMIN_ALERTASQH"

    ''' <summary>
    ''' Opens a new sxfrADMIN_AlertasQH on every call, built from ID and the client ID, and toggles
    ''' bbiADMIN_AlertasQH.
    ''' </summary>
    Public Function GRA_ADMIN_ALERTASQH(ByVal sKey As String, ByVal ID As Integer, ByVal sTituloMDI As String, ByRef fParent As Form, ByVal IDCliente As Integer) As XtraForm
        fMainForm.bbiADMIN_AlertasQH.Enabled = False
        Dim frmX As XtraForm = Nothing

        iContadorVentanas += 1
        frmX = New sxfrADMIN_AlertasQH(ID, IDCliente)
        frmX.Text = sTituloMDI
        CType(frmX, sxfrADMIN_AlertasQH).Key = sKey
        frmX.Tag = ID
        frmX.MdiParent = fParent
        frmX.Show()
        Try
            cllFormsAbiertos_OtrosNoVinculados.Add(frmX, sKey)
        Catch ex As Exception
            frmX.Close()
            frmX.Dispose()
        End Try
        fMainForm.bbiADMIN_AlertasQH.Enabled = True
        Return frmX
    End Function

#End Region
    ''' <summary>
    ''' Only looks up an existing window in cllFormsAbiertos_OtrosNoVinculados: when sKey is present
    ''' that window is shown and brought to front, and otherwise Nothing is returned. frmX is
    ''' declared As Object, so Show and BringToFront are bound at run time.
    ''' </summary>
    Public Function GRA_PRUEBAS(ByVal sKey As String, ByVal ID As Integer, ByVal sTituloMDI As String, ByRef fParent As Form, ByVal IDCliente As Integer, ByVal Agrupacion As String) As XtraForm

        Dim frmX As Object = Nothing
        Dim iIni As Integer, iFin As Integer
        Dim sAgrupacion As String = ""
        Dim vector As String = ""

        iIni = sTituloMDI.IndexOf("(") + 1
        iFin = -1
        If iIni > 0 Then
            iFin = sTituloMDI.IndexOf(")", iIni)
            If iFin >= 0 Then
                vector = sTituloMDI.Substring(iIni, iFin - iIni)
                iIni = vector.IndexOf(":")
                If iIni >= 0 Then sAgrupacion = vector.Substring(iIni + 1).Trim
            End If
        End If

        If cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
            frmX = cllFormsAbiertos_OtrosNoVinculados(sKey)
            Try
                frmX.Show()
                frmX.BringToFront()
            Catch ex As Exception
                DBG_Excepcion(True, "frmMain", "GRA_PRUEBAS", "1", , ex.Message)
            End Try
        End If
        Return frmX
    End Function

    ''' <summary>
    ''' Copies an image of the given window to the clipboard, choosing the route by the window's
    ''' Name in upper case. The five names in the first group, and any name not listed, set bOK,
    ''' which ends in a beep and the MSG_TXT_NoSePuedeCopiarVentana message. sxfrMedidas is drawn by
    ''' GraficoClipboard_CrearMedidas, and the long list of names exports a DevExpress chart. A
    ''' Nothing form does nothing.
    ''' </summary>
    Public Sub CopiarImagenDeVentanaActiva(ByRef fForm As Form)
        Dim sTexto As String, bOK As Boolean
        Dim bmp As Bitmap
        Dim chart As ChartControl
        sTexto = ""
        bOK = False
        If Not fForm Is Nothing Then
            Dim sNameUP As String = fForm.Name.ToUpper
            ' The match uses the form's Name rather than its type, so a form whose Name differs
            ' from these strings falls into Case Else.
            Select Case sNameUP
                Case "SXFRAE_DESVIACIONESPORAGRUPACION"
                    bOK = True
                    '--
                Case "SXFRALERTAS"
                    bOK = True
                Case "SXFRCONSUMOSENTREFECHAS"
                    bOK = True
                Case "SXFRCONSUMOSMENSUALES"
                    bOK = True
                Case "SXFRCONSUMOSNITARIOS"
                    bOK = True
                    '-- gráficos analógicos
                Case "SXFRMEDIDAS"
                    Try
                        sTexto = fForm.Text
                        ' The drawn panel gets a title bar, and then the untitled bitmap is
                        ' disposed, because GraficoClipboard_Titulo has already drawn it into a
                        ' new bitmap.
                        bmp = GraficoClipboard_CrearMedidas(fForm)
                        If Not bmp Is Nothing Then
                            Dim bmpMedidas As Bitmap = bmp
                            bmp = GraficoClipboard_Titulo(bmp, sTexto)
                            bmpMedidas.Dispose()
                            Clipboard.SetImage(bmp)
                            bmp.Dispose()
                        End If
                    Finally
                    End Try
                    '--
                Case "SXFRMINIMOSYMAXIMOS", "SXFRACUMULADO", _
                     "SXFRQH_RES", _
                     "SXFRCOSENOPHI", "SXFRGASTOINSTANTANEO", "SXFRPOTENCIAACTIVA_LINEA", "SXFRPOTENCIAAPARENTE_LINEA", "SXFRPOTENCIAREACTIVA_LINEA", _
                     "SXFRCORRIENTE3FASES", "SXFRTENSION3FASES", "SXFRPOTENCIAS3FASES", _
                     "SXFREVOLUCIONGND", "SXFREVOLUCIONCONSUMO", _
                     "SXFRTENDENCIACONSUMOS", "SXFRQH_RAP_1D", "SXFRDETALLESDEAGRUPACION", _
                     "SXFR2TR_TEMPERATURA", "SXFR2TR_RADIACION", "SXFRPUE", _
                     "SXFRQH_QH_SEMANAL", "SXFRQH"
                    ' Each branch only finds the chart. When none is found, chart stays Nothing
                    ' and nothing is copied, and since bOK stays False no message is shown either.
                    Try
                        sTexto = fForm.Text
                        chart = Nothing
                        ' For the details window the chart is taken only while grpModelo is
                        ' visible. The caption becomes the form's title plus a day: the Desde date
                        ' when there is no description and Desde equals Hasta, otherwise the
                        ' description.
                        If sNameUP = "SXFRDETALLESDEAGRUPACION" Then
                            Dim frm As sxfrDetallesDeAgrupacion = TryCast(fForm, sxfrDetallesDeAgrupacion)
                            If Not frm Is Nothing Then
                                If frm.grpModelo.Visible Then
                                    chart = frm.grpModelo.Controls.Item("ChartControl")
                                    sTexto = frm.lblTitle.Text
                                    If frm.txtMOD_Descripcion.Text = "" And (frm.txtMOD_Desde.Text = frm.txtMOD_Hasta.Text) Then
                                        sTexto = sTexto & ".   " & String.Format(My.Resources.UserMessages.DATA_Dia, frm.txtMOD_Desde.Text)
                                    Else
                                        sTexto = sTexto & ".   " & String.Format(My.Resources.UserMessages.DATA_Dia, frm.txtMOD_Descripcion.Text)
                                    End If
                                End If
                            End If
                        ElseIf sNameUP = "SXFRQH_RES" Or sNameUP = "SXFREVOLUCIONGND" Or sNameUP = "SXFREVOLUCIONCONSUMO" Or sNameUP = "SXFRTENDENCIACONSUMOS" Or sNameUP = "SXFRPUE" Or sNameUP = "SXFRQH" Then
                            ' These forms keep the chart inside Panel1 of a SplitContainerControl
                            ' named splitFondo. Controls.Item with a name returns Nothing when no
                            ' child has that name, and the check relies on that.
                            If Not fForm Is Nothing Then
                                Dim spl As SplitContainerControl = Nothing
                                If Not fForm.Controls.Item("splitFondo") Is Nothing Then
                                    spl = CType(fForm.Controls.Item("splitFondo"), SplitContainerControl)
                                    chart = spl.Panel1.Controls.Item("ChartControl")
                                End If
                            End If
                        ElseIf sNameUP = "SXFRMINIMOSYMAXIMOS" Then
                            ' Mensual picks between the monthly panel's ChartControl and the daily
                            ' panel's ChartControl_Dia.
                            Dim frm As sxfrMinimosYMaximos = TryCast(fForm, sxfrMinimosYMaximos)
                            If Not frm Is Nothing Then
                                If frm.Mensual Then
                                    chart = CType(frm.pnlMes.Controls.Item("ChartControl"), ChartControl)
                                Else
                                    chart = CType(frm.pnlDia.Controls.Item("ChartControl_Dia"), ChartControl)
                                End If
                            End If
                        Else
                            ' The remaining listed forms hold a top-level control named
                            ' ChartControl.
                            chart = CType(fForm.Controls.Item("ChartControl"), ChartControl)
                        End If
                        If Not chart Is Nothing Then
                            Using ms As New IO.MemoryStream
                                Try
                                    ' The chart is rendered as PNG into memory. The stream is
                                    ' rewound because the Bitmap constructor reads from the
                                    ' current position, which is the end after the export.
                                    chart.ExportToImage(ms, Imaging.ImageFormat.Png)
                                    ms.Seek(0, IO.SeekOrigin.Begin)
                                    ' GDI+ needs the source stream for the life of a bitmap built
                                    ' from it, so bmpGrafico is disposed before the Using closes
                                    ' ms.
                                    bmp = New Bitmap(ms)
                                    Dim bmpGrafico As Bitmap = bmp
                                    Try
                                        ' If titling or the clipboard call throws, the error is
                                        ' logged with tag "1" and whichever bitmap bmp then holds
                                        ' is disposed; bmpGrafico is disposed either way below.
                                        bmp = GraficoClipboard_Titulo(bmp, sTexto)
                                        Clipboard.SetImage(bmp)
                                    Catch ex As Exception
                                        DBG_Excepcion(True, "frmMain", "CopiarImagenDeVentanaActiva", "1", , ex.Message)
                                        bmp.Dispose()
                                    End Try
                                    bmpGrafico.Dispose()
                                Finally
                                    ms.Close()
                                End Try
                            End Using
                        End If
                    Catch ex As Exception
                        ' Any other failure while finding or exporting the chart is logged with
                        ' tag "2", and no message box follows.
                        DBG_Excepcion(True, "frmMain", "CopiarImagenDeVentanaActiva", "2", , ex.Message)
                    End Try
                Case Else
                    bOK = True
            End Select
            If bOK Then
                ' The message is modal over fMainForm, with MSG_Caption as its title.
                Beep()
                XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoSePuedeCopiarVentana, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Redraws the readings of an sxfrMedidas window into a 300 by 385 bitmap. The layout is a
    ''' header block, a measurements block, then a grid of three columns by four rows of labelled
    ''' white boxes plus one extra box. Each value is the Text of the matching label on the form, so
    ''' the image shows what the form currently displays. A form that is not an sxfrMedidas makes
    ''' the CType below throw InvalidCastException, and the caller owns and disposes the returned
    ''' bitmap.
    ''' </summary>
    Public Function GraficoClipboard_CrearMedidas(ByVal fForm As Form) As Bitmap
        Dim d As Brush
        Dim bx As Brush
        Dim bxx As Brush
        Dim w As Brush
        Dim bmp As Bitmap
        Dim g As Graphics
        Dim rect As Rectangle
        Dim sf As StringFormat
        Dim sfC As StringFormat
        Dim fT As Font
        Dim fP As Font
        Dim fC As Font
        Dim fL As Font
        Dim fL2 As Font
        Dim fTDS As Font
        Dim txt As String
        Dim pnGris As Pen
        Dim x As Integer, y As Integer
        Dim MD As sxfrMedidas = CType(fForm, sxfrMedidas)
        Dim X2 As Integer
        Dim iCENTRO As Integer = 300
        Dim iANCHO As Integer = 385
        Dim iXZ As Integer = 195
        ' X2 = 300 - 18 = 282 is the right edge used for right-aligned header values.
        X2 = iCENTRO - 18
        ' Bitmap takes width then height, so iCENTRO 300 is the width and iANCHO 385 the height.
        bmp = New Bitmap(iCENTRO, iANCHO)
        x = 0
        y = 0
        ' These three are shared system brushes from Brushes and are not disposed. Only the white
        ' SolidBrush d is created here, and it is freed at the end.
        w = Brushes.Black
        bx = Brushes.Black
        bxx = Brushes.Black
        d = New SolidBrush(Color.White)
        g = Graphics.FromImage(bmp)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim fondo As SolidBrush
        fondo = New SolidBrush(Color.WhiteSmoke)
        rect = New Rectangle(0, 0, iCENTRO, iANCHO)
        g.FillRectangle(fondo, rect)
        sf = New StringFormat
        sfC = New StringFormat
        sf.FormatFlags = StringFormatFlags.NoFontFallback
        ' Far alignment with a point origin makes the drawn text end at the given x, so values sit
        ' right-aligned against a box's right edge.
        sfC.Alignment = StringAlignment.Far
        pnGris = New Pen(Color.RoyalBlue)
        fT = New Font("Tahoma", 12, FontStyle.Bold)
        fP = New Font("Tahoma", 7, FontStyle.Regular)
        fC = New Font("Tahoma", 8, FontStyle.Regular)
        fL = New Font("Tahoma", 10, FontStyle.Bold)
        fL2 = New Font("Tahoma", 12, FontStyle.Bold)
        fTDS = New Font("Tahoma", 16, FontStyle.Bold)
        txt = MD.lblParametros.Text
        x = 3
        y = 5
        ' The header starts at (3, 5), and each following header row moves y down by 25 or 20
        ' pixels.
        g.DrawString(txt, fT, w, x, y, sf)
        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_FechaHora '"FECHA/HORA:"
        x = 15
        y += 25
        g.DrawString(txt, fP, bx, x, y, sf)
        txt = MD.lblValue_FechaHora.Text
        g.DrawString(txt, fL, bxx, X2, y - 2, sfC)
        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_PotenciaDisponible '"POTENCIA DISPONIBLE:"
        x = 15
        y += 20
        g.DrawString(txt, fP, bx, x, y, sf)
        ' The box spans x 137 to 282 (X2 - 145, width 145), starts 2 pixels above the text row and
        ' is 15 high. The value inside ends at X2 - 2 = 280, so it clears the border.
        rect = New Rectangle(X2 - 145, y - 2, 145, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_PotenciaMaxima.Text
        g.DrawString(txt, fC, bxx, X2 - 2, y, sfC)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_CosteKWHMedio '"COSTE KWH MEDIO:"
        x = 15
        y += 20
        g.DrawString(txt, fP, bx, x, y, sf)
        rect = New Rectangle(X2 - 145, y - 2, 145, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_CosteKW.Text
        g.DrawString(txt, fC, bxx, X2 - 2, y, sfC)

        'MEDICIONES
        txt = MD.lblMediciones.Text
        x = 3
        ' The measurements block starts at a fixed y of 103 rather than following on from the
        ' header rows.
        y = 103
        g.DrawString(txt, fT, w, x, y, sf)
        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_PotenciaActiva '"POTENCIA ACTIVA:"
        x = 15
        y += 25
        g.DrawString(txt, fP, bx, x, y, sf)
        txt = MD.lblValue_PotenciaActiva.Text
        g.DrawString(txt, fL2, bxx, X2, y, sfC)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_GastoInstantaneo '"GASTO INSTANTANEO:"
        x = 15
        y += 30
        g.DrawString(txt, fP, bx, x, y, sf)
        txt = MD.lblValue_GastoInstantaneo.Text
        g.DrawString(txt, fTDS, bxx, X2, y, sfC)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_PotenciaAparente '"POTENCIA APARENTE:"
        x = 15
        ' First-column labels sit at x 15 and y 195, 235, 275 and 315 (iXZ plus steps of 40); the
        ' next columns use x 107 and 200 with the same rows.
        y = iXZ
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_CorrienteFaseA '"CORRIENTE FASE A:"
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_TensionFaseA '"TENSIÓN FASE A:"
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_PotenciaFaseA '"POTENCIA FASE A:"
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_PotenciaMediaFases
        y += 35
        ' This caption goes 35 below the last row, at y 350, right-aligned to end at x 195, so it
        ' sits just left of the third column's extra box drawn at the same height.
        g.DrawString(txt, fP, bx, 195, y, sfC)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_FechaHora '"FECHA/HORA:"
        x = 107
        y = iXZ
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_CorrienteFaseB '"CORRIENTE FASE B:"
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_TensionFaseB
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_PotenciaFaseB '"POTENCIA FASE B:"
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_CosenoPHI '"COSENO PHI:"
        x = 200
        y = iXZ
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_CorrienteFaseC '"CORRIENTE FASE C:"
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_TensionFaseC
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        txt = My.Resources.UserMessages.CLIPBOARD_MEDIDAS_PotenciaFaseC '"POTENCIA FASE C:"
        y += 40
        g.DrawString(txt, fP, bx, x, y, sf)

        'cuadros blancos
        'blanco 1
        x = 95
        ' Value boxes sit 15 below each label. For x 95 the box is Rectangle(15, 208, 82, 15), and
        ' the value ends at x 95, 2 pixels inside the box's right edge at 97.
        y = iXZ + 15
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_PotenciaAparente.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_CorrienteFaseA.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        txt = MD.lblValue_TensionFaseA.Text
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_TensionFaseA.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        txt = MD.lblValue_TensionFaseA.Text
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_PotenciaFaseA.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        ' The second column's boxes span x 107 to 189, and its top box shows
        ' lblValue_PotenciaReactiva.
        x = 187
        y = iXZ + 15
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_PotenciaReactiva.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_CorrienteFaseB.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_TensionFaseB.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_PotenciaFaseB.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        ' The third column's boxes span x 200 to 282, with rows at y 210, 250, 290 and 330.
        x = 280
        y = iXZ + 15
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_CosenoPHI.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_CorrienteFaseC.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_TensionFaseC.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        y += 40
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_PotenciaFaseC.Text
        g.DrawString(txt, fC, bx, x, y, sfC)
        ' The extra box is only 20 below the fourth row, at y 350, level with the caption drawn
        ' earlier.
        y += 20
        rect = New Rectangle(CLng(x) - 80, y - 2, 82, 15)
        g.FillRectangle(d, rect)
        g.DrawRectangle(pnGris, rect)
        txt = MD.lblValue_PotenciaMediaFase.Text
        g.DrawString(txt, fC, bx, x, y, sfC)

        ' Frees the Graphics and every pen, brush, format and font created here; bmp itself is
        ' returned undisposed.
        g.Dispose()
        d.Dispose()
        fondo.Dispose()
        pnGris.Dispose()
        sf.Dispose()
        sfC.Dispose()
        fT.Dispose()
        fP.Dispose()
        fC.Dispose()
        fL.Dispose()
        fL2.Dispose()
        fTDS.Dispose()
        Return bmp
    End Function

    ''' <summary>
    ''' Returns a new bitmap with a 21-pixel RoyalBlue title band above the input image and a
    ''' one-pixel RoyalBlue border. For example, 300 by 385 in gives 302 by 407 out. The input
    ''' bitmap is only read, so the caller still owns it and must dispose it.
    ''' </summary>
    Public Function GraficoClipboard_Titulo(ByVal bmp As Bitmap, ByVal sTitulo As String) As Bitmap
        Dim AnchoRectangulo As Integer = 20
        Dim b As SolidBrush
        Dim colFondo As Color = Color.White
        Dim x As Integer, y As Integer
        Dim bmpFinal As Bitmap
        Dim rect As Rectangle
        Dim g As Graphics
        bmpFinal = New Bitmap(bmp.Width + 2, bmp.Height + AnchoRectangulo + 2)
        g = Graphics.FromImage(bmpFinal)
        rect = New Rectangle(0, 0, bmpFinal.Width, bmpFinal.Height)
        b = New SolidBrush(colFondo)
        g.FillRectangle(b, rect)
        ' The image goes at (1, 21), just under the band and inside the border.
        g.DrawImage(bmp, 1, AnchoRectangulo + 1)
        ' The band covers rows 0 to 20 (height AnchoRectangulo + 1), ending just above the image.
        rect = New Rectangle(0, 0, bmpFinal.Width, AnchoRectangulo + 1)
        b.Dispose()
        b = New SolidBrush(Color.RoyalBlue)
        g.FillRectangle(b, rect)
        ' Width and height minus one keep the pen's right and bottom edges inside the bitmap.
        rect = New Rectangle(0, 0, bmpFinal.Width - 1, bmpFinal.Height - 1)
        Dim pnGris As Pen
        pnGris = New Pen(Color.RoyalBlue)
        g.DrawRectangle(pnGris, rect)
        Dim sf As StringFormat
        Dim s As String, f As Font
        Dim bBlanco As Brush
        s = sTitulo
        f = New Font("Arial", 10, FontStyle.Bold)
        bBlanco = Brushes.White
        sf = New StringFormat
        sf.FormatFlags = StringFormatFlags.NoFontFallback
        x = 1
        y = 1
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' The title is drawn white at (1, 1) in Arial 10 bold with no wrapping width, so a long
        ' title is cut off at the bitmap's right edge.
        g.DrawString(s, f, bBlanco, x, y, sf)
        g.Dispose()
        b.Dispose()
        pnGris.Dispose()
        f.Dispose()
        sf.Dispose()
        Return bmpFinal
    End Function

    ''' <summary>
    ''' Shows the About dialog. When a report logo is loaded, the simple branded form gets the
    ''' version, three distributor lines and the logo; otherwise the plain form gets only the
    ''' version. With a logo but no branded form instance, nothing is shown.
    ''' </summary>
    Public Sub MuestraAcercaDe()

        ' The version text is whatever clsFileVersion.GET_Info renders through ToString.
        Dim strVersion As String = clsFileVersion.GET_Info.ToString

        If Not mdlGUI.imgLOGO_Report Is Nothing Then
            If Not frmBRANDING_AcercaDe_ConBrandingSencillo Is Nothing Then
                With frmBRANDING_AcercaDe_ConBrandingSencillo
                    .Version = strVersion
                    .Partner = LOGIN_DISTR_Linea1
                    .Hipervinculo = LOGIN_DISTR_Linea2
                    .Telefono = LOGIN_DISTR_Linea3
                    .LOGO = mdlGUI.imgLOGO_Report
                End With
                ' ShowDialog blocks until the user closes the dialog.
                CType(frmBRANDING_AcercaDe_ConBrandingSencillo, Form).ShowDialog()
            End If
        Else
            With frmBRANDING_AcercaDe
                .Version = strVersion
            End With
            CType(frmBRANDING_AcercaDe, Form).ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads the client ID from a key shaped "client:rest", taking the text before the first colon
    ''' if it is numeric. "12:345;x" gives 12. A key with no colon, with the colon first, or with a
    ''' non-numeric prefix gives 0.
    ''' </summary>
    Public Function ObtenerIDClienteDelKEY(ByVal sKey As String) As Integer
        Dim ID As Integer = 0
        Dim iPos As Integer = sKey.IndexOf(":")
        If iPos > 0 Then
            Dim valor As String = sKey.Substring(0, iPos)
            ' IsNumeric also accepts text such as "1.5", which the implicit conversion to Integer
            ' rounds, and a number beyond Integer range makes that conversion throw.
            If IsNumeric(valor) Then ID = valor
        End If
        Return ID
    End Function

    ''' <summary>
    ''' Looks up a client's name in the DataTable bound to fMainForm.lueClientes. It returns the
    ''' Cliente column of the first row whose IDCliente matches, or "" when none does. The lookup's
    ''' DataSource must be a DataTable.
    ''' </summary>
    Public Function ObtenerClienteDesdeID(ByVal iIDCliente As Integer) As String
        Dim sNombre As String = ""
        Dim dtClientes As DataTable = CType(fMainForm.lueClientes.Properties.DataSource, DataTable)
        ' The filter is built as text, for example "IDCliente=7"; a negative ID gives
        ' "IDCliente=-7", which is still a valid expression.
        Dim filas As DataRow() = dtClientes.Select("IDCliente=" & iIDCliente.ToString)
        If filas.Length > 0 Then
            sNombre = filas(0).Item("Cliente")
        End If
        Return sNombre
    End Function

    ''' <summary>
    ''' Reads the grouping ID between the first ":" and the first ";". "12:345;x" gives iPos 2,
    ''' iPos2 6 and Substring(3, 3) = "345". The colon must not come first, and the semicolon must
    ''' come at least two characters after it. So "12:;x", a ";" before the ":", or a non-numeric
    ''' middle all give 0.
    ''' </summary>
    Public Function ObtenerIDAgrupacionDelKEY(ByVal sKey As String) As Integer
        Dim ID As Integer = 0
        Dim iPos As Integer = sKey.IndexOf(":")
        Dim iPos2 As Integer = sKey.IndexOf(";")
        If iPos > 0 And iPos2 > iPos + 1 Then
            iPos = iPos + 1
            Dim valor As String = sKey.Substring(iPos, iPos2 - iPos)
            If IsNumeric(valor) Then ID = valor
        End If
        Return ID
    End Function

End Module
