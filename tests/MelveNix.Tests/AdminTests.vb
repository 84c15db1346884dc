Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports MelveNix

' The admin jobs (A1, A4, A6-A14, A16, A17) from the program's start, against the stand-in server. The admin
' of customer 10 is tier ADV, and the group selector leaves its add, remove, alerts and actions buttons to PRO users:
' A7 and A9 run as GESTOR, the admin of customer 20 (tier PRO).
<Collection("MelveNix")>
Public Class AdminTests

    ''' <summary>
    ''' Spanish culture that the tests running under EnCultura pass in. It turns decimal text such
    ''' as "0,171" and dd/MM/yyyy dates into the strings the forms show, so expected values can be
    ''' written the way a Spanish user would read them.
    ''' </summary>
    Private Shared ReadOnly es As New CultureInfo("es-ES")

    ' The visible MDI window of type T.
    Private Shared Function Abierto(Of T As Form)() As T
        ' Looks only at the main window's MDI children, so modal dialogs never count.
        ' FirstOrDefault gives Nothing when no child of type T is visible. A test that expects the
        ' window to be open then fails on its first member access, not here. A closed window that
        ' is still hidden in the collection is skipped, so after Close and a new click the freshly
        ' opened one is found.
        Return fMainForm.MdiChildren.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
    End Function

    ' Answers the next message box (Mono's); its text goes to the returned list.
    Private Shared Function Responder(ByVal r As DialogResult) As List(Of String)
        ' The list starts empty and is filled only when the box appears during a later click. Call
        ' Responder before the click that raises the box, and read the list after it.
        Dim l As New List(Of String)
        ' The match is on the runtime type name MessageBoxForm rather than on a type, so any other
        ' form that opens first does not trigger the handler.
        AlAbrirse(Of Form)(Sub(f)
                               ' The message text is read from the non-public instance field
                               ' msgbox_text by reflection. If that field is renamed or missing,
                               ' GetField returns Nothing and the GetValue call throws inside the
                               ' handler.
                               l.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                               ' Setting DialogResult on the box closes it with r as the answer.
                               ' That is how Yes, No or OK is chosen for the code that raised it.
                               f.DialogResult = r
                           End Sub, Function(f) f.GetType.Name = "MessageBoxForm")
        ' The same list object is returned that the handler fills later, so the caller sees the
        ' text once the box has been answered.
        Return l
    End Function

    ' Types sText in the next InputBox titled sTitulo and accepts it.
    Private Shared Sub Teclear(ByVal sTitulo As String, ByVal sText As String)
        ' Like Responder, this only arms a handler. Teclear must come before the click that opens
        ' the input box, and the handler picks the form by its exact title.
        AlAbrirse(Of Form)(Sub(f)
                               ' The first TextBox on the input form receives the text; the form
                               ' is assumed to have just one.
                               f.Controls.OfType(Of TextBox).First.Text = sText
                               ' First throws if no button is captioned exactly "OK", which ties
                               ' the helper to the input box's English caption.
                               f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                           End Sub, Function(f) f.Text = sTitulo)
    End Sub

    ' The rows of a data file of the server (as it saved them), as column -> value.
    Private Shared Function Filas(ByVal s As Sesion, ByVal sTabla As String) As List(Of Dictionary(Of String, String))
        ' Lines starting with "#" are dropped before anything else. The first line that is left is
        ' taken as the tab-separated header, so an empty or comment-only file makes the l(0) on
        ' the next line throw.
        Dim l = File.ReadAllLines(Path.Combine(s.Carpeta, "data", sTabla & ".tsv")).Where(Function(x) Not x.StartsWith("#")).ToList
        ' Column names come from the header in file order and key every row's dictionary.
        Dim cab = l(0).Split(ControlChars.Tab)
        ' Zip pairs header names with a row's values and stops at the shorter of the two. A row
        ' with fewer fields simply lacks the trailing columns, and indexing one of them throws.
        ' Keys compare case-insensitively, so "IDCUST" and "IdCust" find the same value.
        Return l.Skip(1).Select(Function(x) cab.Zip(x.Split(ControlChars.Tab), Function(k, v) New KeyValuePair(Of String, String)(k, v)).
                                    ToDictionary(Function(p) p.Key, Function(p) p.Value, StringComparer.OrdinalIgnoreCase)).ToList
    End Function

    ''' <summary>
    ''' Returns the first row, in file order, whose column sCol equals sValor exactly as text, for
    ''' example "4" but not "04". It gives Nothing when none matches, which the deletion checks rely
    ''' on through Assert.Null.
    ''' </summary>
    Private Shared Function Fila(ByVal s As Sesion, ByVal sTabla As String, ByVal sCol As String, ByVal sValor As String) As Dictionary(Of String, String)
        ' Filas rereads the file on every call, so each lookup sees what the server has saved at
        ' that moment rather than a cached copy.
        Return Filas(s, sTabla).FirstOrDefault(Function(r) r(sCol) = sValor)
    End Function

    ' A user reaches the button c: it lies within its parent's client area.
    Private Shared Sub AlAlcance(ByVal c As Control)
        ' Bounds is in the parent's client coordinates, so comparing it with ClientRectangle tells
        ' whether the whole button, not just part of it, lies inside the visible area. The failure
        ' message gives both rectangles.
        Assert.True(c.Parent.ClientRectangle.Contains(c.Bounds), c.Name & " " & c.Bounds.ToString & " outside " & c.Parent.ClientRectangle.ToString)
    End Sub

    ''' <summary>
    ''' Takes the column from every row in DataTable order. CStr of a DBNull throws, so each row
    ''' must hold a value in sCol.
    ''' </summary>
    Private Shared Function Textos(ByVal dt As DataTable, ByVal sCol As String) As String()
        ' The returned array keeps grid order, so equality assertions against it check order as
        ' well as content.
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(sCol))).ToArray
    End Function

    ' A1: description and password changed and saved; they come back on reopening and after a server restart.
    <Fact>
    Public Sub A1_PropiedadesDelAdministrador_SeGuardanYSobrevivenAlReinicio()
        ' The Using block disposes the session at the end of the test, even when an assertion
        ' fails.
        Using s As New Sesion()
            ' Arrancar is called before any click, since the main window's buttons are used
            ' straight after it.
            s.Arrancar()
            ' The admin properties window is opened through the main window's ribbon button, as a
            ' user would, and then found with Abierto.
            fMainForm.bbtnADMIN_PropiedadesAdministrador.PerformClick()
            Dim f As frmADMIN_Admin = Abierto(Of frmADMIN_Admin)()
            Assert.Equal("ADMIN", f.txtAdministrador.Text)
            ' The description shown is checked against the server's own users file rather than a
            ' literal, so the test follows whatever the sample data holds.
            Assert.Equal(Fila(s, "users", "USER", "ADMIN")("DESCRIPTION"), f.txtDescripción.Text)

            ' Edit is clicked first, since the fields are set only after the form is put into
            ' editing.
            f.btnEditar.PerformClick()
            f.txtDescripción.Text = "Administración de Industrias Norte"
            f.txtClaveAnterior.Text = "ADMIN10"
            f.txtClaveNueva.Text = "NORTE22"
            f.txtClaveRepetida.Text = "NORTE22"
            ' The box is armed before Guardar, because saving reports success in a message box
            ' that must be answered for the click to finish.
            Dim msg = Responder(DialogResult.OK)
            f.btnGuardar.PerformClick()
            Assert.Contains("Los datos del Usuario han sido modificados", msg)
            ' A successful save closes the window; the error tests below show that failed saves
            ' keep it open for another try.
            Assert.False(f.Visible)
            ' Saved locally too, so the next login uses the new password.
            Assert.Equal("NORTE22", cAppConfig.Clave_Descifrada)
            ' The config file on disk is searched for the stored Clave value, so the change is
            ' persisted and not only held in memory.
            Assert.Contains(cAppConfig.Clave, File.ReadAllText(sFicheroXMLConfig))

            ' The server is restarted and the user logs in again before reopening, so the
            ' description must come from the server's saved data and not from state held by the
            ' running client.
            s.ReiniciarServidor()
            ' REALIZA_LOGIN must succeed with the new password saved locally, since the old one
            ' was replaced on the server.
            Assert.True(REALIZA_LOGIN(False))
            fMainForm.bbtnADMIN_PropiedadesAdministrador.PerformClick()
            ' A new instance of the window is found with Abierto, and it reads the description
            ' back from the restarted server.
            Assert.Equal("Administración de Industrias Norte", Abierto(Of frmADMIN_Admin)().txtDescripción.Text)
        End Using
    End Sub

    ' A1 error paths: a wrong old password, or mismatched new ones, save nothing; the test users can't even edit.
    <Fact>
    Public Sub A1_ClaveAnteriorErronea_NoCoincidente_YUsuarioDePruebas_NoGuardan()
        ' Runs as the default session user, the admin of customer 10 whose password is ADMIN10.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_PropiedadesAdministrador.PerformClick()
            Dim f As frmADMIN_Admin = Abierto(Of frmADMIN_Admin)()
            ' Editing is enabled before the fields are filled, as in the success test.
            f.btnEditar.PerformClick()
            f.txtDescripción.Text = "Otra"
            ' A wrong old password is given with no new one, so the first check reached is the
            ' old-password one.
            f.txtClaveAnterior.Text = "MALA"
            ' A fresh list is armed before each Guardar, since each failed save shows its own box.
            Dim msg = Responder(DialogResult.OK)
            f.btnGuardar.PerformClick()
            ' The window stays open after this failure, which is why the same form f is reused
            ' below.
            Assert.Contains("La 'Clave anterior' no es correcta", msg)
            ' The right old password is restored so that the next failure can only come from the
            ' mismatch of the two new passwords.
            f.txtClaveAnterior.Text = "ADMIN10"
            f.txtClaveNueva.Text = "UNA"
            f.txtClaveRepetida.Text = "OTRA"
            msg = Responder(DialogResult.OK)
            f.btnGuardar.PerformClick()
            Assert.Contains("La 'Nueva clave' y la 'Clave repetida' no coinciden", msg)
            ' The server file still holds the old password and the old description, so neither
            ' failed save wrote anything.
            Assert.Equal("ADMIN10", Fila(s, "users", "USER", "ADMIN")("PASS"))
            Assert.NotEqual("Otra", Fila(s, "users", "USER", "ADMIN")("DESCRIPTION"))

            ' Cancel leaves editing mode, so the next Edit click starts afresh and the permission
            ' check is reached.
            f.btnCancelar.PerformClick()
            ' USUARIO_DE_PRUEBAS is a shared module field, so its value would carry into later
            ' tests. The Finally below resets it even when an assertion fails.
            mdlADMIN_Comunicaciones.USUARIO_DE_PRUEBAS = True
            Try
                msg = Responder(DialogResult.OK)
                ' For a test user the Edit click itself shows the refusal, before any field
                ' becomes editable.
                f.btnEditar.PerformClick()
                Assert.Contains("Su usuario no permite realizar los cambios solicitados", msg)
                ' The description box stays disabled, so nothing could be typed for a later save.
                Assert.False(f.txtDescripción.Enabled)
            Finally
                ' The flag is reset in Finally so the tests that follow in the same collection run
                ' as a normal user.
                mdlADMIN_Comunicaciones.USUARIO_DE_PRUEBAS = False
            End Try
        End Using
    End Sub

    ' A4: a new default PUE index saved, the days for the mean PUE changed, both back on reopening; then deleted.
    <Fact>
    Public Sub A4_IndicesPUE_NuevoPorDefecto_DiasYEliminar()
        ' Runs as customer 10's admin, whose sample data has one PUE index and 30 days for the
        ' mean.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_PUE.PerformClick()
            Dim f As frmADMIN_IndicesPUE = Abierto(Of frmADMIN_IndicesPUE)()
            ' At first the grid lists the one sample index, read from the grid's bound DataTable.
            Assert.Equal({"PUE planta completa"}, Textos(f.grdIndices.DataSource, "NombrePUE"))
            Assert.Equal("30", f.txtDiasParaPUE.Text)

            f.sbtPUE_Nuevo.PerformClick()
            f.txtFLD_NombrePUE.Text = "PUE sala de sistemas"
            ' The two lookups take group ids: 110 is the general consumption group and 130 the
            ' sub-consumption one, as the saved GEN and SUB values confirm below.
            f.lueFLD_IDAgrupacion_General.EditValue = 110
            f.lueFLD_IDAgrupacion_Subconsumo.EditValue = 130
            f.chkFLD_PorDefecto.Checked = True
            ' Save writes the new index to the server, which is then read back from the pue file
            ' rather than from the grid.
            f.sbtPUE_Guardar.PerformClick()
            Dim nuevo = Fila(s, "pue", "NAME", "PUE sala de sistemas")
            ' The saved row carries the customer id 10, the two group ids and DEF 1 for the
            ' default flag.
            Assert.Equal({"10", "110", "130", "1"}, {nuevo("IDCUST"), nuevo("GEN"), nuevo("SUB"), nuevo("DEF")})
            ' Only one default: the grid clears the other row's flag.
            Assert.False(CBool(f.grvIndices.GetRowCellValue(0, "PorDefecto")))

            ' Teclear is armed before the click because the days are asked for in an input box
            ' titled "Índice P.U.E.".
            Teclear("Índice P.U.E.", "45")
            f.sbtEditarDiasParaPUE.PerformClick()
            Assert.Equal("45", f.txtDiasParaPUE.Text)
            ' The days are stored on the customer's row of the customers file, not on the index.
            Assert.Equal("45", Fila(s, "customers", "IDCUST", "10")("DAYSFORPUE"))

            ' The window is closed and reopened so both the new index and the days come back from
            ' the server.
            f.Close()
            fMainForm.bbtnADMIN_PUE.PerformClick()
            f = Abierto(Of frmADMIN_IndicesPUE)()
            ' After reopening, the new index follows the sample one in the grid, which is why row
            ' 1 is focused for the delete below.
            Assert.Equal({"PUE planta completa", "PUE sala de sistemas"}, Textos(f.grdIndices.DataSource, "NombrePUE"))
            Assert.Equal("45", f.txtDiasParaPUE.Text)

            ' Focusing row 1 selects "PUE sala de sistemas", the index the delete should remove.
            f.grvIndices.FocusedRowHandle = 1
            ' Deleting asks for confirmation; Yes lets the removal go ahead.
            Responder(DialogResult.Yes)
            f.sbtPUE_Eliminar.PerformClick()
            Assert.Equal({"PUE planta completa"}, Textos(f.grdIndices.DataSource, "NombrePUE"))
            ' Fila gives Nothing once no row has the name, so the server file no longer has the
            ' index.
            Assert.Null(Fila(s, "pue", "NAME", "PUE sala de sistemas"))
        End Using
    End Sub

    ' A6: the fiscal meter's details and REE fiscal data, edited and saved (Spanish decimals), back on reopening.
    <Fact>
    Public Sub A6_Dispositivo_DatosYDatosFiscales_SeGuardan()
        ' The body runs through EnCultura with the Spanish culture, so the P6 price is typed and
        ' read with a decimal comma and the licence date shows day first.
        EnCultura(es, Sub()
            Using s As New Sesion()
                s.Arrancar()
                fMainForm.bbtnADMIN_Dispositivos.PerformClick()
                Dim f As frmADMIN_Dispositivos = Abierto(Of frmADMIN_Dispositivos)()
                ' With no group chosen, the first meter's host name is shown and its fiscal page
                ' stays hidden.
                Assert.Equal("gce-norte-1.local", f.txtDispositivo_HostName.Text)
                Assert.False(f.xtpDatos_ESP_REE_Fiscal.PageVisible)

                ' Choosing group 104 in the shared selector loads that group's meter, 4, which is
                ' the one with fiscal data.
                f.uAgrYDisp.lbcAgrupaciones.SelectedValue = 104
                ' The expected fiscal values come from the server's fiscal file for meter 4, so
                ' the test follows the sample data.
                Dim fiscal = Fila(s, "fiscal", "IDDEV", "4")
                Assert.Equal("4", f.lblID.Text)
                Assert.Equal({"fiscal-norte.local", "4001", "NACIONAL"}, {f.txtDispositivo_HostName.Text, f.txtDispositivo_Puerto.Text, f.txtDispositivo_Zona.Text})
                ' The fiscal tab is shown only once a meter with a fiscal row is loaded.
                Assert.True(f.xtpDatos_ESP_REE_Fiscal.PageVisible)
                Assert.Equal({fiscal("CUPS"), fiscal("REE_CODPARTICIPANTE"), fiscal("P6")}, {f.txtCFISC_CUPS.Text, f.txtCFISC_CodParticipante.Text, f.txtCFISC_P6.Text})
                Assert.Equal("31/12/2027", f.txtCFISC_LicenciaHasta.Text)

                f.sbtEditar.PerformClick()
                f.txtDispositivo_HostName.Text = "fiscal-nave2.local"
                ' "125,5" is Spanish for 125.5. The server stores it with a point, as the
                ' assertion on P6 below checks.
                f.txtCFISC_P6.Text = "125,5"
                f.sbtGuardar.PerformClick()
                ' The Edit button showing again means the save finished and the form left editing
                ' mode.
                Assert.True(f.sbtEditar.Visible)
                Assert.Equal("fiscal-nave2.local", Fila(s, "devices", "IDDEV", "4")("HOST"))
                ' The fiscal file gets the price in invariant form, "125.5", whatever the client's
                ' culture.
                Assert.Equal("125.5", Fila(s, "fiscal", "IDDEV", "4")("P6"))

                f.Close()
                fMainForm.bbtnADMIN_Dispositivos.PerformClick()
                f = Abierto(Of frmADMIN_Dispositivos)()
                ' The same group is chosen again in the new window, so both the host and the
                ' Spanish-formatted price are read back from the server.
                f.uAgrYDisp.lbcAgrupaciones.SelectedValue = 104
                Assert.Equal({"fiscal-nave2.local", "125,5"}, {f.txtDispositivo_HostName.Text, f.txtCFISC_P6.Text})
                ' A meter with no fiscal data saves as before, and the server adds no fiscal row for it.
                f.uAgrYDisp.lbcAgrupaciones.SelectedValue = 101
                f.sbtEditar.PerformClick()
                f.sbtGuardar.PerformClick()
                ' No fiscal row is created for meter 1 by a save that had none to send.
                Assert.Null(Fila(s, "fiscal", "IDDEV", "1"))
                Assert.True(f.sbtEditar.Visible)
                ' A meter of another customer, as "go to device" of the tariff windows opens it: its customer's groups.
                f.CargaDispositivo(5, 20, 105)
                ' The window takes customer 20 as its selected customer, so its group list is that
                ' customer's and not customer 10's.
                Assert.Equal({"5", "20"}, {f.lblID.Text, CStr(f.IDClienteSeleccionado)})
            End Using
        End Sub)
    End Sub

    ' A7: a group created, a meter linked to it (saved, back on reopening), unlinked, and the group removed.
    <Fact>
    Public Sub A7_Agrupaciones_CrearVincularDesvincularYEliminar()
        ' Signs in as customer 20's admin, a PRO user, because the add, remove and link buttons of
        ' the group selector are disabled for ADV admins.
        Using s As New Sesion(20, "GESTOR", "GESTOR20")
            s.Arrancar()
            fMainForm.bbtnADMIN_Dispositivos.PerformClick()
            Dim u = Abierto(Of frmADMIN_Dispositivos)().uAgrYDisp
            ' The selector lists customer 20's groups in the same order as the server's groups
            ' file.
            Assert.Equal(Filas(s, "groups").Where(Function(r) r("IDCUST") = "20").Select(Function(r) r("NAME")), Textos(u.lbcAgrupaciones.DataSource, "Agrupacion"))

            ' The group's name is typed into the input box titled "Nueva Agrupación" that the Add
            ' click opens.
            Teclear("Nueva Agrupación", "Escaparates")
            u.sbtGROUP_Agregar.PerformClick()
            ' The new group's id is assigned by the server, so it is read from the saved file and
            ' then used to select the group.
            Dim id As Integer = CInt(Fila(s, "groups", "NAME", "Escaparates")("IDGROUP"))
            u.lbcAgrupaciones.SelectedValue = id
            ' The link dialog's handler is armed before the device Add click that opens it. It
            ' picks meter 6 and links it.
            AlAbrirse(Of frmADMIN_VincularDispositivo)(Sub(v)
                                                            v.lbcDispositivos.SelectedValue = 6.0
                                                            v.sbtVincular.PerformClick()
                                                        End Sub)
            u.sbtDISP_Agregar.PerformClick()
            ' The new group's meter list shows the linked meter, Almacen.
            Assert.Equal({"Almacen"}, Textos(u.lbcDispositivos.DataSource, "Descripcion"))

            ' The window is closed and reopened, and the same group selected, so the link must
            ' come from the server.
            Abierto(Of frmADMIN_Dispositivos)().Close()
            fMainForm.bbtnADMIN_Dispositivos.PerformClick()
            u = Abierto(Of frmADMIN_Dispositivos)().uAgrYDisp
            u.lbcAgrupaciones.SelectedValue = id
            Assert.Equal({"Almacen"}, Textos(u.lbcDispositivos.DataSource, "Descripcion"))

            ' Each removal asks for confirmation, and both are answered Yes. The meter is unlinked
            ' before the group is removed.
            Responder(DialogResult.Yes)
            u.sbtDISP_Eliminar.PerformClick()
            ' After the unlink the group's meter list is empty.
            Assert.Empty(Textos(u.lbcDispositivos.DataSource, "Descripcion"))
            Responder(DialogResult.Yes)
            u.sbtGROUP_Eliminar.PerformClick()
            Assert.DoesNotContain("Escaparates", Textos(u.lbcAgrupaciones.DataSource, "Agrupacion"))
            ' The group row is gone from the server file as well as from the list.
            Assert.Null(Fila(s, "groups", "NAME", "Escaparates"))
        End Using
    End Sub

    ' A8 (and the selector's rule for an ADV admin): the group's data edited in its dialog, saved, back on reopening.
    <Fact>
    Public Sub A8_DatosDeAgrupacion_SeGuardan_YElAdminADVNoAñadeNiQuita()
        ' Runs as customer 10's admin, whose tier is ADV.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_Dispositivos.PerformClick()
            Dim u = Abierto(Of frmADMIN_Dispositivos)().uAgrYDisp
            ' For an ADV admin the group selector enables only Edit. Add, Alerts, device Add and
            ' Actions stay disabled, in the order the array lists them.
            Assert.Equal({True, False, False, False, False}, {u.sbtGROUP_Editar.Enabled, u.sbtGROUP_Agregar.Enabled, u.sbtGROUP_Alertas.Enabled, u.sbtDISP_Agregar.Enabled, u.sbtCLIENTE_Acciones.Enabled})

            ' Group 110 is the "Planta completa" group whose data the dialog shows.
            u.lbcAgrupaciones.SelectedValue = 110
            Dim sLeido As String = Nothing
            ' The predicate waits until the dialog has filled the description, so the handler
            ' reads loaded values rather than empty boxes.
            AlAbrirse(Of frmADMIN_DatosAgrupacion)(Sub(d)
                                                       sLeido = d.txtAgrupacion_Descripcion.Text & "|" & d.txtAgrupacion_Observaciones.Text
                                                       d.txtAgrupacion_Observaciones.Text = "Naves 1 y 2 con oficinas"
                                                       ' Saving inside the handler closes the dialog; the
                                                       ' Edit click below then returns.
                                                       d.sbtGROUP_Guardar.PerformClick()
                                                   End Sub, Function(d) d.txtAgrupacion_Descripcion.Text <> "")
            u.sbtGROUP_Editar.PerformClick()
            ' The values read on opening are the group's description and observations joined with
            ' "|".
            Assert.Equal("Planta completa|Nave 1 y nave 2", sLeido)
            ' OBS in the server's groups file holds the new observations.
            Assert.Equal("Naves 1 y 2 con oficinas", Fila(s, "groups", "IDGROUP", "110")("OBS"))
            ' After saving, the selector keeps group 110 selected rather than jumping to another
            ' group.
            Assert.Equal(110, u.lbcAgrupaciones.SelectedValue)

            ' A second open is cancelled; its observations show the text saved above, so Cancel
            ' does not undo a save.
            AlAbrirse(Of frmADMIN_DatosAgrupacion)(Sub(d)
                                                       sLeido = d.txtAgrupacion_Observaciones.Text
                                                       d.btnCancelar.PerformClick()
                                                   End Sub, Function(d) d.txtAgrupacion_Descripcion.Text <> "")
            u.sbtGROUP_Editar.PerformClick()
            Assert.Equal("Naves 1 y 2 con oficinas", sLeido)
        End Using
    End Sub

    ' Alert events of alert 3 (group 105 = meter 5, 22:00-07:59 every day, mean power above 4.8 kW) between two days:
    ' runs of consecutive quarter-hours over the limit, each with its highest mean power.
    Private Shared Function EventosAlerta3(ByVal s As Sesion, ByVal dDesde As Date, ByVal dHasta As Date) As List(Of Double)
        ' dAnterior starts at Date.MinValue, so the first reading over the limit always opens a
        ' new event.
        Dim l As New List(Of Double), dAnterior As Date = Date.MinValue
        ' Only meter 5 readings are taken, in file order. The run grouping below needs them in
        ' time order.
        For Each r In Filas(s, "readings").Where(Function(x) x("IDDEV") = "5")
            ' FH is parsed in yyyy-MM-dd HH:mm with invariant culture, so the test does not depend
            ' on the current culture.
            Dim t As Date = Date.ParseExact(r("FH"), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture)
            ' hm packs the time into one number. For example 23:45 gives 2345, 07:59 gives 759 and
            ' 08:00 gives 800.
            Dim hm As Integer = t.Hour * 100 + t.Minute
            ' A reading is skipped when its day is outside the range or its time lies between
            ' 08:00 and 21:59. For example hm 800 is below 2200 and above 759, so it is dropped,
            ' while 759 and 2200 are kept.
            If t.Date < dDesde OrElse t.Date > dHasta OrElse (hm < 2200 AndAlso hm > 759) Then Continue For
            ' Four times a quarter-hour's EA gives the mean power over that quarter-hour. For
            ' example an EA of 1.3 gives 5.2, above the 4.8 limit.
            Dim p As Double = 4 * Double.Parse(r("EA"), CultureInfo.InvariantCulture)
            If p > 4.8 Then
                ' A reading exactly 15 minutes after the last one over the limit extends the
                ' current event and keeps the larger value. Otherwise a new event starts.
                ' Over-limit readings at 22:00 (5.0), 22:15 (6.0) and 22:45 (5.5) give two events,
                ' 6.0 and 5.5. A run that goes from 23:45 to 00:00 stays one event.
                If dAnterior.AddMinutes(15) <> t Then l.Add(p) Else l(l.Count - 1) = Math.Max(p, l.Last)
                ' dAnterior moves only on readings over the limit, so one quarter-hour below the
                ' limit ends the run.
                dAnterior = t
            End If
        Next
        ' The events come back in reading order, which the history grid is expected to match.
        Return l
    End Function

    ' A9: an alert of a group read, edited (Spanish decimals) and saved with an exception day and a linked action;
    ' its history lists the events the readings give, with their values in Spanish decimals.
    <Fact>
    Public Sub A9_AlertasDeAgrupacion_EditarExcepcionAccionEHistorico()
        ' Runs under the Spanish culture, so the alert's value and the history values show decimal
        ' commas.
        EnCultura(es, Sub()
            ' Customer 20's admin is used because the Alerts button of the selector is enabled
            ' only for PRO users.
            Using s As New Sesion(20, "GESTOR", "GESTOR20")
                s.Arrancar()
                ' The expected history is worked out from the readings and formatted as the grid
                ' shows it. A value of 5.23456 rounds to 5.2346 and prints as "5,2346" with es.
                Dim sEventos As String() = EventosAlerta3(s, New Date(2026, 12, 1), New Date(2026, 12, 7)).Select(Function(v) Math.Round(v, 4).ToString("0.####", es)).ToArray
                ' At least one event must exist, or the later equality would pass on two empty
                ' lists.
                Assert.NotEmpty(sEventos)
                fMainForm.bbtnADMIN_Dispositivos.PerformClick()
                Dim u = Abierto(Of frmADMIN_Dispositivos)().uAgrYDisp
                ' Group 105 is the one holding meter 5, which alert 3 watches.
                u.lbcAgrupaciones.SelectedValue = 105
                Dim sLeido As String = Nothing, sHistorico As String() = Nothing
                ' The predicate waits until the actions grid is bound, which means the alert's
                ' data has been loaded.
                AlAbrirse(Of frmADMIN_Alertas)(Sub(a)
                    ' The read fields are joined with "|" in a fixed order: description, value,
                    ' seconds box, start time, end time, type index and the single linked action.
                    ' Single throws if the alert has more than one action.
                    sLeido = String.Join("|", a.txtDescripcion.Text, a.txtValorAlerta.Text, a.txtSegundos.Text, a.cmbHoraInicio.Text & ":" & a.cmbMinutoInicio.Text,
                                         a.cmbHoraFin.Text & ":" & a.cmbMinutoFin.Text, a.cmbTipoAlerta.SelectedIndex, Textos(a.grdAcciones.DataSource, "Descripcion").Single)
                    ' The history window's handler is armed inside the alerts handler, before the
                    ' History click that opens it. It filters on the test's range and keeps the
                    ' listed values.
                    AlAbrirse(Of frmADMIN_Alertas_Historico)(Sub(h)
                                                                  h.dtpFechaInicio.DateTime = New Date(2026, 12, 1)
                                                                  h.dtpFechaFin.DateTime = New Date(2026, 12, 7)
                                                                  h.btnAplicarFiltro.PerformClick()
                                                                  sHistorico = Textos(h.grdAlertas.DataSource, "ValorAlerta")
                                                                  h.Close()
                                                              End Sub)
                    a.btnHistorico.PerformClick()

                    ' Edit is clicked before changing the value, seconds and exception day, as the
                    ' form's fields are changed only while editing.
                    a.sbtCLIENTE_Editar.PerformClick()
                    a.txtValorAlerta.Text = "5,2"
                    ' The box takes minutes. 30 is saved as 1800 seconds, and reopening shows 30
                    ' again.
                    a.txtSegundos.Text = "30"
                    ' The exception day is typed day first, as the Spanish culture shows it.
                    a.dtpExcepcion.Text = "24/12/2026"
                    a.btnExcepcion_Añadir.PerformClick()
                    AlAbrirse(Of frmADMIN_Alertas_Acciones)(Sub(x)
                                                                 ' The first action in the actions dialog's list is
                                                                 ' the one added to the alert.
                                                                 x.grvAcciones.FocusedRowHandle = 0
                                                                 x.btnAñadir.PerformClick()
                                                             End Sub)
                    a.btnAccion_Añadir.PerformClick()
                    ' One save writes the value, the seconds, the exception day and the new action
                    ' link together.
                    a.btnGuardar.PerformClick()
                    a.Close()
                End Sub, Function(a) a.grdAcciones.DataSource IsNot Nothing)
                u.sbtGROUP_Alertas.PerformClick()

                ' The values read on opening: value 4,8 in Spanish form, 15 in the seconds box,
                ' 22:00 to 07:59 and type index 1.
                Assert.Equal("Tienda encendida de noche|4,8|15|22:00|07:59|1|Aviso al encargado", sLeido)
                Assert.Equal(sEventos, sHistorico)
                Dim alerta = Fila(s, "alerts", "IDALERT", "3")
                ' VALUE is stored with a point and SECONDS in seconds: 30 × 60 = 1800.
                Assert.Equal({"5.2", "1800"}, {alerta("VALUE"), alerta("SECONDS")})
                Assert.Contains(Filas(s, "alertdays"), Function(r) r("IDALERT") = "3" AndAlso r("DAY") = "2026-12-24")
                ' The alert now has two action links: the one read on opening and the one added.
                Assert.Equal(2, Filas(s, "alertactions").Where(Function(r) r("IDALERT") = "3").Count)

                ' A second open reads back the value, the seconds box and every exception day,
                ' joined with commas.
                AlAbrirse(Of frmADMIN_Alertas)(Sub(a)
                                                   sLeido = a.txtValorAlerta.Text & "|" & a.txtSegundos.Text & "|" & String.Join(",", a.lstExcepciones.Items.Cast(Of Object))
                                                   a.Close()
                                               End Sub, Function(a) a.grdAcciones.DataSource IsNot Nothing)
                u.sbtGROUP_Alertas.PerformClick()
                ' Reopening shows the saved value, 30 minutes and the one exception day in Spanish
                ' form.
                Assert.Equal("5,2|30|24/12/2026", sLeido)
            End Using
        End Sub)
    End Sub

    ' A9, a new alert: it is created beside the one loaded (not over it), and its exception days go with it.
    <Fact>
    Public Sub A9_AlertaNueva_NoPisaLaCargada_YLlevaSusDiasDeExcepcion()
        ' Spanish culture again, so the new alert's value is typed with a comma and the exception
        ' day is typed day first.
        EnCultura(es, Sub()
            Using s As New Sesion(20, "GESTOR", "GESTOR20")
                s.Arrancar()
                fMainForm.bbtnADMIN_Dispositivos.PerformClick()
                Dim u = Abierto(Of frmADMIN_Dispositivos)().uAgrYDisp
                ' The new alert goes to group 105, beside alert 3, which the form loads first.
                u.lbcAgrupaciones.SelectedValue = 105
                Dim sAlertas As String() = Nothing, sDias As String = Nothing
                AlAbrirse(Of frmADMIN_Alertas)(Sub(a)
                                                   ' New clears the form, so fields typed after it
                                                   ' belong to a new alert rather than to the one
                                                   ' loaded.
                                                   a.btnNuevo.PerformClick()
                                                   a.txtDescripcion.Text = "Tienda sin consumo"
                                                   a.chkLunes.Checked = True
                                                   a.txtValorAlerta.Text = "0,5"
                                                   ' The empty seconds box is saved as 0, as the
                                                   ' SECONDS assertion shows.
                                                   a.txtSegundos.Text = ""
                                                   ' An Add with the date box still empty, as New
                                                   ' leaves it, must add no exception day.
                                                   a.btnExcepcion_Añadir.PerformClick()
                                                   a.dtpExcepcion.Text = "25/12/2026"
                                                   a.btnExcepcion_Añadir.PerformClick()
                                                   ' The list is read before saving, to check that the
                                                   ' empty Add left only the one day.
                                                   sDias = String.Join(",", a.lstExcepciones.Items.Cast(Of Object))
                                                   a.btnGuardar.PerformClick()
                                                   ' After saving, the alert list holds both alerts,
                                                   ' which shows the new one did not overwrite alert 3.
                                                   sAlertas = Textos(a.lbcAlertas.DataSource, "Descripcion")
                                                   a.Close()
                                               End Sub, Function(a) a.grdAcciones.DataSource IsNot Nothing)
                u.sbtGROUP_Alertas.PerformClick()
                Assert.Equal({"Tienda encendida de noche", "Tienda sin consumo"}, sAlertas)
                ' The empty date box added nothing.
                Assert.Equal("25/12/2026", sDias)
                Dim nueva = Fila(s, "alerts", "DESCRIPTION", "Tienda sin consumo")
                ' The new row has group 105, DAYS "L" for Monday alone, value 0.5 with a point,
                ' and SECONDS 0.
                Assert.Equal({"105", "L", "0.5", "0"}, {nueva("IDGROUP"), nueva("DAYS"), nueva("VALUE"), nueva("SECONDS")})
                ' Alert 1's row for the same day is left out, so what remains must be just the new
                ' alert's one link.
                Assert.Equal({nueva("IDALERT")}, Filas(s, "alertdays").Where(Function(r) r("DAY") = "2026-12-25").Select(Function(r) r("IDALERT")).Where(Function(x) x <> "1"))
            End Using
        End Sub)
    End Sub

    ' A9, a new alert in English: its exception day, shown month first, is stored as that day.
    <Fact>
    Public Sub A9_AlertaNueva_DiaDeExcepcionEnIngles()
        ' US English culture, so the exception day is typed month first.
        EnCultura(New CultureInfo("en-US"), Sub()
            Using s As New Sesion(20, "GESTOR", "GESTOR20")
                s.Arrancar()
                fMainForm.bbtnADMIN_Dispositivos.PerformClick()
                Dim u = Abierto(Of frmADMIN_Dispositivos)().uAgrYDisp
                ' Group 105 again, as in the Spanish test.
                u.lbcAgrupaciones.SelectedValue = 105
                AlAbrirse(Of frmADMIN_Alertas)(Sub(a)
                                                   a.btnNuevo.PerformClick()
                                                   a.txtDescripcion.Text = "Tienda sin consumo"
                                                   ' "12/25/2026" is month first, so only a
                                                   ' culture-aware parse reads its day as 25.
                                                   a.dtpExcepcion.Text = "12/25/2026"
                                                   a.btnExcepcion_Añadir.PerformClick()
                                                   a.btnGuardar.PerformClick()
                                                   a.Close()
                                               End Sub, Function(a) a.grdAcciones.DataSource IsNot Nothing)
                u.sbtGROUP_Alertas.PerformClick()
                Dim nueva = Fila(s, "alerts", "DESCRIPTION", "Tienda sin consumo")
                ' The stored day is in yyyy-MM-dd form with month 12 and day 25, so the entry was
                ' not read day first.
                Assert.Contains(Filas(s, "alertdays"), Function(r) r("IDALERT") = nueva("IDALERT") AndAlso r("DAY") = "2026-12-25")
            End Using
        End Sub)
    End Sub

    ' A10: the customer's alert actions (here from A14): one added with an e-mail recipient (the SMS part is disabled
    ' in the form), back on reopening, then removed; without any recipient nothing is saved.
    <Fact>
    Public Sub A10_AccionesDelCliente_NuevaYEliminada()
        ' Customer 10's admin, for whom the Actions button of the tariffs window is enabled.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_Tarifas.PerformClick()
            Dim t As frmADMIN_TARIFAS = Abierto(Of frmADMIN_TARIFAS)()
            Dim msg As List(Of String) = Nothing
            ' The actions dialog's handler is armed before the tariffs window's Actions click.
            AlAbrirse(Of frmADMIN_Acciones)(Sub(a)
                                                a.btnNuevo.PerformClick()
                                                a.txtDescripcion.Text = "Aviso a calidad"
                                                ' The box is armed inside the handler before the
                                                ' first Save. With only a description and no
                                                ' recipient the save is refused with a message.
                                                msg = Responder(DialogResult.OK)
                                                ' This first save has no e-mail recipient, so it is
                                                ' the one that shows the message.
                                                a.btnGuardar.PerformClick()
                                                a.txtEMAIL_EMail.Text = "calidad@norte.example"
                                                ' The address goes into the recipient list only
                                                ' through the Add button, which the second save then
                                                ' writes as EMAIL_TO.
                                                a.btnEMAIL_Correo_Añadir.PerformClick()
                                                a.txtEMAIL_Asunto.Text = "Consumo"
                                                a.btnGuardar.PerformClick()
                                                a.Close()
                                            End Sub)
            t.sbtCLIENTE_Acciones.PerformClick()
            ' The refusal message is checked by its start only, since the rest of its text may
            ' vary.
            Assert.Contains(msg, Function(m) m.StartsWith("No existe ninguna acción relacionada"))
            Dim nueva = Fila(s, "actions", "DESCRIPTION", "Aviso a calidad")
            ' The saved action belongs to customer 10 and has the single recipient and the
            ' subject.
            Assert.Equal({"10", "calidad@norte.example", "Consumo"}, {nueva("IDCUST"), nueva("EMAIL_TO"), nueva("EMAIL_SUBJECT")})

            Dim sLeido As String = Nothing
            ' The predicate waits until the action list is bound before the handler selects the
            ' new action by the IDACTION the server gave it.
            AlAbrirse(Of frmADMIN_Acciones)(Sub(a)
                                                a.lbcAcciones.SelectedValue = CInt(nueva("IDACTION"))
                                                ' The reopened dialog shows the description, the
                                                ' first recipient and the subject.
                                                sLeido = String.Join("|", a.txtDescripcion.Text, a.lstEMAIL_Correos.Items(0), a.txtEMAIL_Asunto.Text)
                                                ' Deleting asks for confirmation, answered Yes.
                                                Responder(DialogResult.Yes)
                                                a.btnEliminar.PerformClick()
                                                a.Close()
                                            End Sub, Function(a) a.lbcAcciones.DataSource IsNot Nothing)
            t.sbtCLIENTE_Acciones.PerformClick()
            Assert.Equal("Aviso a calidad|calidad@norte.example|Consumo", sLeido)
            ' The action row is gone from the server file.
            Assert.Null(Fila(s, "actions", "DESCRIPTION", "Aviso a calidad"))
        End Using
    End Sub

    ' A11 and A13 from A6: a meter's tariffs, ranges, tariff group, the read-only periods, holidays and zone variables.
    <Fact>
    Public Sub A11_TarifasDelDispositivo_RangosPeriodosFestivosYVariables()
        ' Customer 10's admin, whose first meter has the sample 3.0TD tariff.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_Dispositivos.PerformClick()
            Dim f As frmADMIN_Dispositivos = Abierto(Of frmADMIN_Dispositivos)()
            ' The device window opens on the first meter, whose tariff grid lists one tariff.
            Assert.Equal({"Norte 3.0TD"}, Textos(f.grdTarifas.DataSource, "NombreTarifa"))
            ' The array of two range names is only counted: the tariff has two ranges.
            Assert.Equal({"Laborables", "Fin de semana y festivos"}.Length, CType(f.grdTAR_Rangos.DataSource, DataTable).Rows.Count)
            ' "---" shows the first meter belongs to no tariff group.
            Assert.Equal("---", f.lblGrupoTarificacion.Text)

            Dim iPeriodos As Integer = -1, bEditable As Boolean = True
            ' The periods dialog's handler reads the row count and the state of the price Edit
            ' button, then closes the dialog.
            AlAbrirse(Of frmADMIN_PeriodosDeRango)(Sub(p)
                                                       iPeriodos = CType(p.grdTAR_Periodos.DataSource, DataTable).Rows.Count
                                                       bEditable = p.sbtPrecios_Editar.Enabled
                                                       p.Close()
                                                   End Sub)
            f.sbtTAR_RNG_Periodos.PerformClick()
            ' The dialog shows every period of range 10 in the periods file.
            Assert.Equal(Filas(s, "periods").Where(Function(r) r("IDRANGE") = "10").Count, iPeriodos)
            ' Price Edit is disabled when the periods dialog is opened from the device window.
            Assert.False(bEditable)

            Dim iFestivos As Integer = -1
            AlAbrirse(Of frmADMIN_Festivos)(Sub(x)
                                                ' The holidays dialog lists one row per holiday of
                                                ' the meter's zone.
                                                iFestivos = CType(x.lbcTAR_Festivos.DataSource, DataTable).Rows.Count
                                                x.Close()
                                            End Sub)
            f.sbtTAR_Festivos.PerformClick()
            ' The count matches the NACIONAL zone's holidays in the server file.
            Assert.Equal(Filas(s, "holidays").Where(Function(r) r("ZONE") = "NACIONAL").Count, iFestivos)

            Dim sVariables As String() = Nothing
            ' The zone variables handler waits until the grid is bound, then keeps the variable
            ' names in grid order.
            AlAbrirse(Of frmADMIN_ZonasTarifarias_Variables)(Sub(z)
                                                                 sVariables = Textos(z.grdVariables.DataSource, "Variable")
                                                                 z.Close()
                                                             End Sub, Function(z) z.grdVariables.DataSource IsNot Nothing)
            f.sbtZONE_Ver.PerformClick()
            ' The variables are the NACIONAL zone's, in file order.
            Assert.Equal(Filas(s, "zonevars").Where(Function(r) r("ZONE") = "NACIONAL").Select(Function(r) r("VARIABLE")), sVariables)

            ' Group 104's meter, 4, belongs to a tariff group, so the label changes from "---" to
            ' the group's name.
            f.uAgrYDisp.lbcAgrupaciones.SelectedValue = 104
            Assert.Equal("Naves industriales", f.lblGrupoTarificacion.Text)
        End Using
    End Sub
    ' A12: a period price of a customer tariff (from A14) edited with Spanish decimals and saved; back on reopening.
    <Fact>
    Public Sub A12_PrecioDePeriodo_SeGuarda()
        ' Spanish culture, so the price is read and typed with a comma.
        EnCultura(es, Sub()
            Using s As New Sesion()
                s.Arrancar()
                fMainForm.bbtnADMIN_Tarifas.PerformClick()
                Dim t As frmADMIN_TARIFAS = Abierto(Of frmADMIN_TARIFAS)()
                ' CargaTarifa loads customer 10's tariff 10 into the tariffs window.
                t.CargaTarifa(10, 10)
                Assert.Equal("Norte 3.0TD", t.txtNombre.Text)
                Dim sLeido As String = Nothing, sID As String = Nothing
                ' The periods handler finds the "P1 Punta" row by its name, since its position in
                ' the grid is not fixed.
                AlAbrirse(Of frmADMIN_PeriodosDeRango)(Sub(p)
                                                           Dim dt As DataTable = p.grdTAR_Precios.DataSource
                                                           Dim i As Integer = Array.IndexOf(Textos(dt, "NombrePeriodo"), "P1 Punta")
                                                           ' The price shown is converted to Spanish text for
                                                           ' comparison: 0.171 becomes "0,171".
                                                           sLeido = CDbl(dt.Rows(i)("Precio")).ToString(es)
                                                           ' The price row's id is kept so the server row can
                                                           ' be read back by it after saving.
                                                           sID = CStr(dt.Rows(i)("IDPeriodo_Precio"))
                                                           p.grvTAR_Precios.FocusedRowHandle = i
                                                           p.sbtPrecios_Editar.PerformClick()
                                                           ' The new price typed with a comma: 0,175 stands for
                                                           ' 0.175.
                                                           p.txtPrecio.Text = "0,175"
                                                           p.sbtPrecios_Guardar.PerformClick()
                                                           p.Close()
                                                       End Sub)
                ' The Periods button must lie inside its parent's client area, as a user could not
                ' click it otherwise.
                AlAlcance(t.sbtTAR_RNG_Periodos)
                t.sbtTAR_RNG_Periodos.PerformClick()
                ' The price in force is the latest one (from 2026-12-01).
                Assert.Equal("0,171", sLeido)
                ' The same price row is updated in place: its FROM is unchanged and PRICE is 0.175
                ' with a point.
                Assert.Equal({"2026-12-01", "0.175"}, {Fila(s, "prices", "IDPERIOD_PRICE", sID)("FROM"), Fila(s, "prices", "IDPERIOD_PRICE", sID)("PRICE")})

                ' A second open reads the P1 Punta price again, so the saved value comes back from
                ' the server.
                AlAbrirse(Of frmADMIN_PeriodosDeRango)(Sub(p)
                                                           Dim dt As DataTable = p.grdTAR_Precios.DataSource
                                                           sLeido = CDbl(dt.Rows(Array.IndexOf(Textos(dt, "NombrePeriodo"), "P1 Punta"))("Precio")).ToString(es)
                                                           p.Close()
                                                       End Sub)
                t.sbtTAR_RNG_Periodos.PerformClick()
                Assert.Equal("0,175", sLeido)
            End Using
        End Sub)
    End Sub

    ' A13 from A14: the holidays and the zone variables of the focused tariff's zone (La Paz GDMTH, not NACIONAL).
    <Fact>
    Public Sub A13_FestivosYVariablesDeZona_DesdeTarifas()
        ' Customer 10's admin, whose tariff 30 is in a zone other than NACIONAL.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_Tarifas.PerformClick()
            Dim t As frmADMIN_TARIFAS = Abierto(Of frmADMIN_TARIFAS)()
            ' Tariff 30 is loaded, so the holidays and variables follow its zone,
            ' BAJACALIFORNIASUR.
            t.CargaTarifa(10, 30)
            Dim sFestivos As String() = Nothing
            AlAbrirse(Of frmADMIN_Festivos)(Sub(x)
                                                ' The holidays are read as the text the list shows
                                                ' in FechaAMostrar.
                                                sFestivos = Textos(x.lbcTAR_Festivos.DataSource, "FechaAMostrar")
                                                x.Close()
                                            End Sub)
            t.sbtTAR_Festivos.PerformClick()
            ' Each file date is parsed with invariant culture and formatted with FMT_FECHA. The
            ' list shows them in the reverse of file order.
            Assert.Equal(Filas(s, "holidays").Where(Function(r) r("ZONE") = "BAJACALIFORNIASUR").Select(Function(r) Date.Parse(r("DATE"), CultureInfo.InvariantCulture).ToString(FMT_FECHA)).Reverse, sFestivos)

            Dim iVariables As Integer = -1
            AlAbrirse(Of frmADMIN_ZonasTarifarias_Variables)(Sub(z)
                                                                 ' Only the number of zone variables is compared
                                                                 ' here.
                                                                 iVariables = CType(z.grdVariables.DataSource, DataTable).Rows.Count
                                                                 z.Close()
                                                             End Sub, Function(z) z.grdVariables.DataSource IsNot Nothing)
            t.sbtZONE_Ver.PerformClick()
            ' The count is that of BAJACALIFORNIASUR's rows in the zone variables file.
            Assert.Equal(Filas(s, "zonevars").Where(Function(r) r("ZONE") = "BAJACALIFORNIASUR").Count, iVariables)
        End Using
    End Sub

    ' A14: a tariff created from a template, a meter linked to it from a date (saved, back on reopening), unlinked,
    ' and the tariff removed; a template can't be removed.
    <Fact>
    Public Sub A14_TarifasDelCliente_DePlantillaVincularYEliminar()
        ' Customer 10's admin. The grid lists the templates, with customer 0, and then customer
        ' 10's own tariffs.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_Tarifas.PerformClick()
            Dim t As frmADMIN_TARIFAS = Abierto(Of frmADMIN_TARIFAS)()
            Dim dt As DataTable = t.grdTarifas.DataSource
            ' Names are compared in file order, templates and own tariffs mixed as the file holds
            ' them.
            Assert.Equal(Filas(s, "rates").Where(Function(r) r("IDCUST") = "0" OrElse r("IDCUST") = "10").Select(Function(r) r("NAME")), Textos(dt, "NAME"))
            ' The first three rows are templates and the last two customer tariffs, five rows in
            ' all.
            Assert.Equal({True, True, True, False, False}, dt.Rows.Cast(Of DataRow).Select(Function(r) CBool(r("TEMPLATE"))).ToArray)
            ' F5 (a forced reload) with the same customer keeps its name for the actions dialog.
            t.ClienteCambiado(True)
            Dim sCliente As String = Nothing
            AlAbrirse(Of frmADMIN_Acciones)(Sub(a)
                                                sCliente = a.lblCliente.Text
                                                a.Close()
                                            End Sub)
            t.sbtCLIENTE_Acciones.PerformClick()
            ' The label shows the NAME from customer 10's row in the customers file.
            Assert.Equal(Fila(s, "customers", "IDCUST", "10")("NAME"), sCliente)

            ' Row 0 is a template. The Delete click that follows leaves it, and the grid still has
            ' five rows.
            t.grvTarifas.FocusedRowHandle = 0
            t.sbtTARIFA_Eliminar.PerformClick()
            Assert.Equal(5, CType(t.grdTarifas.DataSource, DataTable).Rows.Count)

            ' The template dialog's handler waits until the template list is bound, picks template
            ' 2 and names the copy.
            AlAbrirse(Of frmADMIN_SeleccionarPlantillaTarifas)(Sub(p)
                                                                   p.lbcTAR_Plantillas.SelectedValue = 2
                                                                   p.txtNombre.Text = "Norte 2.0TD"
                                                                   p.sbtAceptar.PerformClick()
                                                               End Sub, Function(p) p.lbcTAR_Plantillas.DataSource IsNot Nothing)
            t.sbtTARIFA_Agregar.PerformClick()
            ' The copy is found in the server file by its new name.
            Dim nueva = Fila(s, "rates", "NAME", "Norte 2.0TD")
            ' The copy belongs to customer 10, keeps the template's NACIONAL zone and is not a
            ' template itself.
            Assert.Equal({"10", "NACIONAL", "0"}, {nueva("IDCUST"), nueva("ZONE"), nueva("TEMPLATE")})
            ' The copy has as many ranges in the ranges file as template 2.
            Assert.Equal(Filas(s, "ranges").Where(Function(r) r("IDRATE") = "2").Count, Filas(s, "ranges").Where(Function(r) r("IDRATE") = nueva("IDRATE")).Count)

            ' The new tariff is loaded by the id the server gave it before linking a meter.
            t.CargaTarifa(10, CInt(nueva("IDRATE")))
            AlAbrirse(Of frmADMIN_VincularDispositivo)(Sub(v)
                                                            v.lbcDispositivos.SelectedValue = 3.0
                                                            ' The link has a start date set in the dialog, which
                                                            ' the devrates row must carry.
                                                            v.dteFechaDeVinculo.DateTime = New Date(2026, 12, 1)
                                                            v.sbtVincular.PerformClick()
                                                        End Sub)
            ' The Add, Delete and "go to device" buttons must all lie inside their parents' client
            ' areas.
            AlAlcance(t.sbtDIS_Agregar) : AlAlcance(t.sbtDIS_Eliminar) : AlAlcance(t.sbtTAR_Tarifa)
            t.sbtDIS_Agregar.PerformClick()
            Assert.Equal({"Climatizacion"}, Textos(t.grdDispositivos.DataSource, "NAME"))
            ' The devrates row links meter 3 to the new tariff from the chosen day, written in
            ' yyyy-MM-dd form.
            Assert.Contains(Filas(s, "devrates"), Function(r) r("IDRATE") = nueva("IDRATE") AndAlso r("IDDEV") = "3" AndAlso r("FROM") = "2026-12-01")
            ' The tariff list counts the new link, so the tariff can't be removed while it has it.
            Dim msgEliminar = Responder(DialogResult.No)
            t.sbtTARIFA_Eliminar.PerformClick()
            Assert.Equal({"No se puede eliminar la tarifa porque existen dispositivos relacionados"}, msgEliminar)
            ' "Go to device" opens the device window on it.
            t.grvDispositivos.FocusedRowHandle = 0
            ' With the meter row focused, "go to device" opens the device window on meter 3.
            t.sbtTAR_Tarifa.PerformClick()
            Assert.Equal("3", Abierto(Of frmADMIN_Dispositivos)().lblID.Text)

            ' The window is closed and reopened, and the tariff loaded again, so the link must
            ' come from the server.
            t.Close()
            fMainForm.bbtnADMIN_Tarifas.PerformClick()
            t = Abierto(Of frmADMIN_TARIFAS)()
            t.CargaTarifa(10, CInt(nueva("IDRATE")))
            Assert.Equal({"Climatizacion"}, Textos(t.grdDispositivos.DataSource, "NAME"))

            ' The single linked meter is focused and its unlink confirmed with Yes.
            t.grvDispositivos.FocusedRowHandle = 0
            Responder(DialogResult.Yes)
            t.sbtDIS_Eliminar.PerformClick()
            Assert.Empty(Textos(t.grdDispositivos.DataSource, "NAME"))
            ' The tariff is loaded again after the unlink, since the earlier refusal shows the
            ' list's link count decides whether the tariff can be removed.
            t.CargaTarifa(10, CInt(nueva("IDRATE")))
            Responder(DialogResult.Yes)
            ' Removal is confirmed with Yes, and the tariff leaves both the grid and the server
            ' file.
            t.sbtTARIFA_Eliminar.PerformClick()
            Assert.DoesNotContain("Norte 2.0TD", Textos(t.grdTarifas.DataSource, "NAME"))
            Assert.Null(Fila(s, "rates", "NAME", "Norte 2.0TD"))

            ' Opened with customer 20 chosen in the main window: its tariffs, not the first customer's.
            t.Close()
            ' Setting the lookup and calling ClienteCambiado switches the main window to customer
            ' 20 before the tariffs window opens.
            fMainForm.lueClientes.EditValue = 20
            fMainForm.ClienteCambiado()
            fMainForm.bbtnADMIN_Tarifas.PerformClick()
            ' The grid shows the templates and customer 20's tariffs, not customer 10's.
            Assert.Equal(Filas(s, "rates").Where(Function(r) r("IDCUST") = "0" OrElse r("IDCUST") = "20").Select(Function(r) r("NAME")), Textos(Abierto(Of frmADMIN_TARIFAS)().grdTarifas.DataSource, "NAME"))
        End Using
    End Sub

    ' A14: a meter linked to a tariff that was removed on the server meanwhile: the failure is reported.
    <Fact>
    Public Sub A14_VincularATarifaYaEliminada_AvisaDelFallo()
        ' Customer 10's admin, with tariff 30 loaded before the server loses it.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_Tarifas.PerformClick()
            Dim t As frmADMIN_TARIFAS = Abierto(Of frmADMIN_TARIFAS)()
            ' Tariff 30 is loaded into the window while it still exists on the server.
            t.CargaTarifa(10, 30)
            ' The rates file is in the session's data folder. Its rows start with the tariff id
            ' followed by a tab.
            Dim sRates As String = Path.Combine(s.Carpeta, "data", "rates.tsv")
            ' Only rows whose first field is exactly 30 are dropped: a row for 300 does not start
            ' with "30" and a tab. Comment lines and the header are kept.
            File.WriteAllText(sRates, String.Join(vbLf, File.ReadAllLines(sRates).Where(Function(x) Not x.StartsWith("30" & vbTab))) & vbLf)
            ' The server is restarted so it reads the shortened rates file. The client still shows
            ' tariff 30.
            s.ReiniciarServidor()
            ' A new login is needed after the restart before anything is sent to the server.
            Assert.True(REALIZA_LOGIN(False))
            AlAbrirse(Of frmADMIN_VincularDispositivo)(Sub(v)
                                                            v.lbcDispositivos.SelectedValue = 3.0
                                                            v.sbtVincular.PerformClick()
                                                        End Sub)
            ' The error box is armed before the Add click, whose link attempt fails on the server.
            Dim msg = Responder(DialogResult.OK)
            t.sbtDIS_Agregar.PerformClick()
            ' The failure message is checked by its start only.
            Assert.Contains(msg, Function(m) m.StartsWith("No se ha podido vincular el dispositivo"))
            ' No devrates row links meter 3 to tariff 30, so the failed link wrote nothing.
            Assert.DoesNotContain(Filas(s, "devrates"), Function(r) r("IDRATE") = "30" AndAlso r("IDDEV") = "3")
        End Using
    End Sub

    ' A16: a tariff group created, a meter and a tariff linked to it (saved, back on reopening), unlinked, removed.
    <Fact>
    Public Sub A16_GruposDeTarificacion_CrearVincularYEliminar()
        ' Customer 10's admin, whose one tariff group has one tariff and one meter.
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_GrupoTarificacion.PerformClick()
            Dim g As frmADMIN_GruposDeTarificacion = Abierto(Of frmADMIN_GruposDeTarificacion)()
            ' The window opens on the one group and shows its tariff and its meter.
            Assert.Equal({"Naves industriales"}, Textos(g.grdGruposTarificacion.DataSource, "NAME"))
            Assert.Equal({"Norte 3.0TD"}, Textos(g.grdTarifas.DataSource, "NAME"))
            Assert.Equal({"Contador Fiscal Nave 2"}, Textos(g.grdDispositivos.DataSource, "NAME"))

            ' The group's name is typed into the input box titled "Nuevo elemento" that the Add
            ' click opens.
            Teclear("Nuevo elemento", "Naves de servicios")
            g.sbtGRUPO_Agregar.PerformClick()
            ' The new group's id is read from the server's file, since the server assigns it.
            Dim id As String = Fila(s, "ratesgroups", "NAME", "Naves de servicios")("IDGT")
            ' CargaGrupoDeTarificacion loads the new group for customer 10, and the ID label shows
            ' it.
            g.CargaGrupoDeTarificacion(10, CInt(id))
            Assert.Equal(id, g.lblID.Text)
            AlAbrirse(Of frmADMIN_VincularDispositivo)(Sub(v)
                                                            ' Meter 2 is picked in the link dialog, the one
                                                            ' shown as "Linea de Produccion" below.
                                                            v.lbcDispositivos.SelectedValue = 2.0
                                                            v.sbtVincular.PerformClick()
                                                        End Sub)
            g.sbtDIS_Agregar.PerformClick()
            Assert.Equal({"Linea de Produccion"}, Textos(g.grdDispositivos.DataSource, "NAME"))
            AlAbrirse(Of frmADMIN_VincularTarifa)(Sub(v)
                                                       ' The link dialog's tariff grid is focused on the
                                                       ' row named "Norte 3.0TD", found by its index in the
                                                       ' bound table.
                                                       CType(v.grdTarifas.MainView, DevExpress.XtraGrid.Views.Grid.GridView).FocusedRowHandle = Array.IndexOf(Textos(v.grdTarifas.DataSource, "NAME"), "Norte 3.0TD")
                                                       ' A cleared date keeps the date it held.
                                                       v.dteFechaDeVinculo.EditValue = Nothing
                                                       v.sbtVincular.PerformClick()
                                                   End Sub)
            g.sbtTAR_Agregar.PerformClick()
            ' The group now lists the linked tariff.
            Assert.Equal({"Norte 3.0TD"}, Textos(g.grdTarifas.DataSource, "NAME"))
            ' The gtrates file links the new group to tariff 10.
            Assert.Contains(Filas(s, "gtrates"), Function(r) r("IDGT") = id AndAlso r("IDRATE") = "10")
            ' "Go to tariff" opens the tariffs window on it.
            g.sbtTAR_IrATarifa.PerformClick()
            Assert.Equal("Norte 3.0TD", Abierto(Of frmADMIN_TARIFAS)().txtNombre.Text)

            ' The window is closed and reopened, and the group loaded again, so both links must
            ' come from the server.
            g.Close()
            fMainForm.bbtnADMIN_GrupoTarificacion.PerformClick()
            g = Abierto(Of frmADMIN_GruposDeTarificacion)()
            g.CargaGrupoDeTarificacion(10, CInt(id))
            Assert.Equal({"Norte 3.0TD"}, Textos(g.grdTarifas.DataSource, "NAME"))
            Assert.Equal({"Linea de Produccion"}, Textos(g.grdDispositivos.DataSource, "NAME"))

            ' Each removal is confirmed with Yes: first the tariff, then the meter, then the
            ' group.
            Responder(DialogResult.Yes)
            g.sbtTAR_Eliminar.PerformClick()
            Assert.Empty(Textos(g.grdTarifas.DataSource, "NAME"))
            ' Once the tariff is unlinked from the group, meter 2 has no devrates row with a
            ' nonzero IDGT_RATE left.
            Assert.DoesNotContain(Filas(s, "devrates"), Function(r) r("IDDEV") = "2" AndAlso r("IDGT_RATE") <> "0")
            Responder(DialogResult.Yes)
            g.sbtDIS_Eliminar.PerformClick()
            Assert.Empty(Textos(g.grdDispositivos.DataSource, "NAME"))
            Responder(DialogResult.Yes)
            g.sbtGRUPO_Eliminar.PerformClick()
            ' Only the sample group is left in the grid, and the new group's row is gone from the
            ' server file.
            Assert.Equal({"Naves industriales"}, Textos(g.grdGruposTarificacion.DataSource, "NAME"))
            Assert.Null(Fila(s, "ratesgroups", "NAME", "Naves de servicios"))

            ' Opened with customer 20 chosen in the main window: its groups, not the first customer's.
            g.Close()
            ' The main window is switched to customer 20 before the tariff groups window opens.
            fMainForm.lueClientes.EditValue = 20
            fMainForm.ClienteCambiado()
            fMainForm.bbtnADMIN_GrupoTarificacion.PerformClick()
            ' Customer 20's one tariff group is listed instead of customer 10's.
            Assert.Equal({"Comercios"}, Textos(Abierto(Of frmADMIN_GruposDeTarificacion)().grdGruposTarificacion.DataSource, "NAME"))
        End Using
    End Sub

    ' A14, A16: the admin of a customer with no groups yet (the main window's customer list stays empty) opens the
    ' tariffs and the tariff groups windows: their Load runs to its end.
    <Fact>
    Public Sub A14_A16_ClienteSinAgrupaciones_LasVentanasTerminanDeCargar()
        ' The session is for customer 30 and user NUEVO, which the sample data lacks until the
        ' rows below are added.
        Using s As New Sesion(30, "NUEVO", "NUEVO30")
            ' A customer row for 30 is appended to the customers file. It gets no groups, which is
            ' the case under test.
            File.AppendAllText(Path.Combine(s.Carpeta, "data", "customers.tsv"), String.Join(vbTab, {"30", "Nueva", "PRO", "1", "NACIONAL", "30", "TRUE", "0", "", "", ""}) & vbLf)
            ' A user row is appended so that NUEVO can log in as customer 30's admin.
            File.AppendAllText(Path.Combine(s.Carpeta, "data", "users.tsv"), String.Join(vbTab, {"30", "NUEVO", "NUEVO30", "1", "30", ""}) & vbLf)
            ' The restart makes the server read the two appended rows, and the login after it
            ' checks that the new user is accepted.
            s.ReiniciarServidor()
            Assert.True(REALIZA_LOGIN(False))
            ' The main window is shown directly and the test waits until PROCESO_MAIN is false,
            ' with a limit of 20000.
            fMainForm.Show()
            Assert.True(Esperar(Function() Not PROCESO_MAIN, 20000))
            ' Both windows are opened one after the other while the main window's customer list is
            ' empty.
            fMainForm.bbtnADMIN_Tarifas.PerformClick()
            fMainForm.bbtnADMIN_GrupoTarificacion.PerformClick()
            ' INICIANDO false on each window means its Load went to the end instead of stopping on
            ' the empty customer list.
            Assert.False(Abierto(Of frmADMIN_TARIFAS)().INICIANDO)
            Assert.False(Abierto(Of frmADMIN_GruposDeTarificacion)().INICIANDO)
        End Using
    End Sub

    ' Moves the wizard forward n pages and then finishes it, through its own buttons.
    Private Shared Sub Avanzar(ByVal w As frmADMIN_AlertasQH_Wizard, ByVal n As Integer)
        ' Single throws unless there is exactly one WizardControl, holding exactly one
        ' FlowLayoutPanel, so a change to the wizard's layout breaks this helper here.
        Dim botones = w.Controls.OfType(Of DevExpress.XtraWizard.WizardControl).Single.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of Button).ToList
        For i As Integer = 1 To n
            ' The button is found by its caption "Next >" on each pass and clicked n times.
            botones.First(Function(b) b.Text = "Next >").PerformClick()
        Next
        ' Finish is clicked last. When a page refuses it, the wizard stays open without an OK
        ' result, as the test's first attempt shows.
        botones.First(Function(b) b.Text = "Finish").PerformClick()
    End Sub

    ' A17: a QH energy alert added with the wizard, edited, and deleted on the WebAPI; the grid follows each step.
    <Fact>
    Public Sub A17_AlertasQH_AltaEdicionYBorrado()
        ' Customer 10's admin, for whom the QH alerts item in the main window is enabled.
        Using s As New Sesion()
            s.Arrancar()
            Assert.True(fMainForm.bbiADMIN_AlertasQH.Enabled)
            fMainForm.bbiADMIN_AlertasQH.PerformClick()
            Dim q As sxfrADMIN_AlertasQH = Abierto(Of sxfrADMIN_AlertasQH)()
            ' The grid lists customer 10's definitions in the same order as the server's
            ' qhalertdefs file.
            Assert.Equal(Filas(s, "qhalertdefs").Where(Function(r) r("CustomerID") = "10").Select(Function(r) r("AlertName")), Textos(q.grdDefinicionAlertas.DataSource, "AlertName"))

            ' The wizard's Load lets the message loop run while it asks the WebAPI, so each step waits for
            ' what Load fills last: the customer locked, or the value of the alert edited.
            Dim bSinValor As Boolean = True
            AlAbrirse(Of frmADMIN_AlertasQH_Wizard)(Sub(w)
                                                         w.txtNombre.Text = "Climatizacion alta"
                                                         w.txtDescripcion.Text = "Climatizacion por encima de 40 kW"
                                                         ' Type 1 on group 103 with variable PAC: the values
                                                         ' the saved row must carry.
                                                         w.lueTipoAlerta.EditValue = 1
                                                         w.lueAgrupaciones.EditValue = 103
                                                         w.lueVariable.EditValue = "PAC"
                                                         ' Three continuous quarter-hours, saved as
                                                         ' MinimumContinuousQH.
                                                         w.speRegistrosContinuos.Text = "3"
                                                         ' With no value the wizard does not finish.
                                                         Avanzar(w, 4)
                                                         ' bSinValor records whether that Finish was
                                                         ' accepted; the assertion after the click wants it
                                                         ' false.
                                                         bSinValor = (w.DialogResult = DialogResult.OK)
                                                         w.txtValor.Text = "40"
                                                         ' With the value typed, one more Next from where the
                                                         ' first attempt stopped and then Finish save the
                                                         ' alert.
                                                         Avanzar(w, 1)
                                                     End Sub, Function(w) w.lueCliente.Properties.ReadOnly)
            q.sbtDefinicion_Añadir.PerformClick()
            Assert.False(bSinValor)
            Dim nueva = Fila(s, "qhalertdefs", "AlertName", "Climatizacion alta")
            ' Each saved field matches what was set: customer 10, type 1, group 103, PAC, value 40
            ' and 3 quarter-hours.
            Assert.Equal({"10", "1", "103", "PAC", "40", "3"}, {nueva("CustomerID"), nueva("AlertType"), nueva("GroupID"), nueva("Variable"), nueva("AlertValue"), nueva("MinimumContinuousQH")})
            Dim dt As DataTable = q.grdDefinicionAlertas.DataSource
            ' The new row is found by name, since its position in the grid is not fixed.
            Dim i As Integer = Array.IndexOf(Textos(dt, "AlertName"), "Climatizacion alta")
            ' The grid's m_Nivel column shows the saved value, 40.
            Assert.Equal("40", dt.Rows(i)("m_Nivel"))

            ' The new definition is focused so that Edit opens it.
            q.grvDefinicionAlertas.FocusedRowHandle = i
            Dim sLeido As String = Nothing
            AlAbrirse(Of frmADMIN_AlertasQH_Wizard)(Sub(w)
                                                         ' The reopened wizard shows the name, the group id
                                                         ' and the value, joined with "|".
                                                         sLeido = w.txtNombre.Text & "|" & CStr(w.lueAgrupaciones.EditValue) & "|" & w.txtValor.Text
                                                         w.txtValor.Text = "45"
                                                         Avanzar(w, 4)
                                                     End Sub, Function(w) w.txtValor.Text <> "")
            q.sbtDefinicion_Editar.PerformClick()
            Assert.Equal("Climatizacion alta|103|40", sLeido)
            ' The server row keeps its name and now holds value 45.
            Assert.Equal("45", Fila(s, "qhalertdefs", "AlertName", "Climatizacion alta")("AlertValue"))
            ' The grid is read again from its DataSource, since it is refreshed after the edit.
            dt = q.grdDefinicionAlertas.DataSource
            i = Array.IndexOf(Textos(dt, "AlertName"), "Climatizacion alta")
            ' The grid row shows the new value, 45.
            Assert.Equal("45", dt.Rows(i)("m_Nivel"))

            ' The edited definition is focused and its deletion confirmed with Yes.
            q.grvDefinicionAlertas.FocusedRowHandle = i
            Responder(DialogResult.Yes)
            q.sbtDefinicion_Eliminar.PerformClick()
            Assert.DoesNotContain("Climatizacion alta", Textos(q.grdDefinicionAlertas.DataSource, "AlertName"))
            ' The definition is gone from the grid and from the server file.
            Assert.Null(Fila(s, "qhalertdefs", "AlertName", "Climatizacion alta"))

            ' The sample comparative alert: the wizard lists its two compared groups and saves them with the new value.
            q.grvDefinicionAlertas.FocusedRowHandle = Array.IndexOf(Textos(q.grdDefinicionAlertas.DataSource, "AlertID"), "4")
            Dim iGrupos As Integer = 0
            AlAbrirse(Of frmADMIN_AlertasQH_Wizard)(Sub(w)
                                                         ' The compared groups are counted from the wizard's
                                                         ' comparison grid.
                                                         iGrupos = CType(w.grdAgrupacionesEnComparativa.DataSource, DataTable).Rows.Count
                                                         w.txtValor.Text = "250"
                                                         ' Four Next clicks and then Finish save the new
                                                         ' value with the compared groups unchanged.
                                                         Avanzar(w, 4)
                                                     End Sub, Function(w) w.txtValor.Text <> "")
            q.sbtDefinicion_Editar.PerformClick()
            Dim comp = Fila(s, "qhalertdefs", "AlertID", "4")
            ' The wizard listed 2 groups, and the saved row keeps type 3, group 102, value 250 and
            ' the compared groups 102 and 103.
            Assert.Equal({"2", "3", "102", "250", "102,103"}, {CStr(iGrupos), comp("AlertType"), comp("GroupID"), comp("AlertValue"), comp("Groups")})
        End Using
    End Sub
End Class
