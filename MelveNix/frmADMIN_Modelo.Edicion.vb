Imports DevExpress.XtraEditors

Partial Public Class frmADMIN_Modelo
    Inherits DevExpress.XtraEditors.XtraForm

    '-------------------------------------------------------------------------------------
    'CARGAR: Carga los valores de los niveles de consumo existentes 
    '-------------------------------------------------------------------------------------

    Public Sub Cargar(ByVal iIDModelo As Integer, ByVal iIDAgrupacion As Integer, ByVal sAgrupacion As String)
        Dim DS As DataSet
        Dim DR As DataRow
        Dim _DT As DataTable
        Dim Col As DataColumn

        '-- Obtenemos un datasource de fechas vacio y designaremos ese DTFecha como origen de datos al grid
        _DT = NuevoDataSourceDeFechas()

        '-- Clonamos la estructura
        _TablaFechas = _DT.Clone

        '-- Designamos un datasource al grid.
        grdFechas.DataSource = _DT

        _EsNuevo = False

        _IDModelo = iIDModelo
        _IDAgrupacion = iIDAgrupacion
        _Agrupacion = sAgrupacion
        Me.lblAgrupacion.Text = _Agrupacion

        _Editando = False
        sbtEditar.Visible = True
        BloqueaControles(_Editando)

        Try
            DS = COMM_GET_DatosDeModelo(_IDModelo)
            If Not DS Is Nothing Then
                '----------------------------------------------
                'DATOS GENERALES, formatear y volcar datarow
                If DS.Tables.Contains("GENERALES") Then
                    _DT = DS.Tables("GENERALES")
                    'Aqui pasamos los datos a los controles
                    If _DT.Rows.Count > 0 Then
                        DR = _DT.Rows(0)
                        txtDescripcion.Text = DR.Item("Descripcion")
                        chkL.EditValue = DR.Item("L")
                        chkM.EditValue = DR.Item("M")
                        chkX.EditValue = DR.Item("X")
                        chkJ.EditValue = DR.Item("J")
                        chkV.EditValue = DR.Item("V")
                        chkS.EditValue = DR.Item("S")
                        chkD.EditValue = DR.Item("D")

                        _Descripcion = txtDescripcion.Text
                        ' A DBNull day flag or description cannot be converted here, and the load
                        ' ends in the Catch with the controls only partly filled.
                        _L = chkL.EditValue
                        _M = chkM.EditValue
                        _X = chkX.EditValue
                        _J = chkJ.EditValue
                        _V = chkV.EditValue
                        _S = chkS.EditValue
                        _D = chkD.EditValue

                        _IDNivelPorDefecto = DR.Item("IDNivelPorDefecto")
                    End If

                    '-- OBTENCION DE FECHAS 
                    If DS.Tables.Contains("FECHAS") Then
                        _DT = DS.Tables("FECHAS")
                        '-- Creamos un nuevo campo 
                        Col = New DataColumn("IDModelo")
                        Col.DataType = GetType(System.Int32)
                        _DT.Columns.Add(Col)

                        For Each DR In _DT.Rows
                            DR("IDModelo") = iIDModelo
                        Next

                        ' Copy keeps a separate snapshot of the rows as loaded. Edits in the grid
                        ' go to _DT, not to this copy.
                        _TablaFechas = _DT.Copy
                        grdFechas.DataSource = _DT
                    End If

                    '-- OBTENCION DE HORAS
                    _DT = Nothing
                    If DS.Tables.Contains("HORAS") Then
                        _DT = DS.Tables("HORAS")
                        '-- Creamos tres columnas más, para el texto del nivel, el color y el valor hasta KW
                        Col = New DataColumn("Nivel")
                        Col.DataType = GetType(System.String)
                        _DT.Columns.Add(Col)

                        Col = New DataColumn("Color")
                        Col.DataType = GetType(System.Int32)
                        _DT.Columns.Add(Col)

                        Col = New DataColumn("KWHasta")
                        Col.DataType = GetType(System.Double)
                        _DT.Columns.Add(Col)

                        '-- Creamos la lista de niveles (por si se necesita)
                        CargaNiveles()
                        ' This pumps the message queue, so other UI events can run before the hour
                        ' rows are completed.
                        Application.DoEvents()

                        '-- Completamos los datos de Nivel y KWHasta, que no llegan completos desde el servidor.
                        If Me.cmbHORA_Nivel.Properties.DataSource Is Nothing Then GoTo SinNiveles
                        Dim dtNiveles As DataTable
                        Dim sNivel As String
                        Dim iColor As Integer
                        Dim dKWHasta As Double
                        Dim iIDNivel As Integer
                        dtNiveles = Me.cmbHORA_Nivel.Properties.DataSource
                        iIDNivel = 0
                        If dtNiveles.Rows.Count = 0 Then GoTo SinNiveles

                        '-- Creamos el color por defecto, ya que el bucle no lo va a crear
                        QH_Vacia(0, "", 0, mdlADMIN_GUI.QH_ColorPorDefecto, False)

                        ' Each band end from the server gets 15 minutes added, so 08:45 is shown
                        ' as 09:00. STR_Horas subtracts them again before sending. If the level
                        ' list is empty, the GoTo above skips this loop.
                        For Each DR In _DT.Rows
                            '-- 2. Montamos la hora hasta
                            If IsDate(DR.Item("HoraHasta")) Then DR.Item("HoraHasta") = CDate(DR.Item("HoraHasta")).AddMinutes(15)

                            '-- Cargamos los valores del DT al objeto
                            iIDNivel = DR.Item("IDNivel")
                            Dim Drs() As DataRow
                            ' A level id missing from the list leaves that row's Nivel, Color and
                            ' KWHasta as DBNull.
                            Drs = dtNiveles.Select(String.Format("IDNivel={0}", iIDNivel))
                            '-- 2. Cargamos el estilo por defecto
                            If Drs.Length > 0 Then
                                sNivel = Drs(0).Item("Descripcion")
                                iColor = Drs(0).Item("Color")
                                dKWHasta = Drs(0).Item("Nivel_Hasta")

                                '-- Estableciendo los datos auxiliares
                                DR.Item("Nivel") = sNivel
                                DR.Item("Color") = iColor
                                DR.Item("KWHasta") = dKWHasta
                            End If
                        Next

SinNiveles:

                        '-- Reconstruimos la tabla y la mostramos en el grid.
                        _TablaHoras = _DT.Copy
                        grdRangoHoras.DataSource = _DT
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure while loading is only logged, and the form stays open with whatever was
            ' loaded up to that point.
            DBG_Excepcion(True, "frmModulo", "frmModelo.Cargar", "0", "", "")

        End Try
    End Sub

    '-------------------------------------------------------------------------------------
    'BOTON CANCELAR: Evento dado al botón de cancelar
    '-------------------------------------------------------------------------------------
    Private Sub sbtCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtCancelar.Click
        Dim sTexto As String

        If _EsNuevo Then
            sTexto = "¿Desea cancelar la creación del nuevo modelo?"
        Else
            sTexto = "¿Desea cancelar los cambios en los datos?"
        End If

        Beep()
        If XtraMessageBox.Show(sTexto, MSG_Caption, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Salir()
        End If
    End Sub

    '-------------------------------------------------------------------------------------
    'HAY CAMBIOS: Propiedad retornada al llamador en el caso de que se haya creado una agrupacion
    '-------------------------------------------------------------------------------------
    Public ReadOnly Property HayCambios() As Boolean
        Get
            Return _HayCambios
        End Get
    End Property


    '-------------------------------------------------------------------------------------
    'AÑADIR RANGO DE FECHAS: Abre el groupword de rangos de fechas
    '-------------------------------------------------------------------------------------
    Private Sub sbtFechas_Añadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtFechas_Añadir.Click
        ' The grid is disabled while a range is being entered, so its rows cannot be selected or
        ' deleted until Aceptar or Cancelar.
        grpFechas.Enabled = True
        grdFechas.Enabled = False
        dteFEC_Desde.Focus()

        '-- Bloqueamos los botones de añadir y eliminar, además de las pestañas
        EditandoValores_AñadirRangoFechas(True)
    End Sub

    '-------------------------------------------------------------------------------------
    'ACEPTAR RANGO DE FECHAS: Acepta el rango de fechas y lo incluye en el datagrid de fechas
    '-------------------------------------------------------------------------------------
    Private Sub sbtFEC_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtFEC_Aceptar.Click
        Dim FecDesde As DateTime
        Dim FecHasta As DateTime
        Dim DT As DataTable
        Dim aux As DateTime
        Dim DR() As DataRow
        Dim Filtro As String

        If dteFEC_Desde.EditValue Is Nothing Then
            Beep()
            XtraMessageBox.Show("Establezca una fecha de inicio para el rango de fechas", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dteFEC_Desde.Focus()

        ElseIf dteFEC_Hasta.EditValue Is Nothing Then
            Beep()
            XtraMessageBox.Show("Establezca una fecha de finalización para el rango de fechas", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dteFEC_Hasta.Focus()

        Else

            '-- Establecemos las fechas, de forma que está en el orden oportuno, y sin horas por si acaso
            FecDesde = dteFEC_Desde.DateTime.Date
            FecHasta = dteFEC_Hasta.DateTime.Date

            ' Dates may be picked in either order. 10/05 and 01/05 are stored as 01/05 to 10/05.
            If FecDesde > FecHasta Then
                aux = FecDesde
                FecDesde = FecHasta
                FecHasta = aux
            End If

            '-- Incluiremos el intervalo de fechas si la combinación de fechas NO existe ya en la lista
            '-- La idea sería un select del datasource del grid para ver si esas dos fechas existen, y si no se incluyen entonces.


            Dim bNoExiste As Boolean
            bNoExiste = True

            DT = grdFechas.DataSource
            If Not DT Is Nothing AndAlso DT.Rows.Count > 0 Then
                ' Only a range with exactly the same start and end counts as a duplicate.
                ' Overlapping or nested ranges are accepted. An empty table skips the check.
                Filtro = "Desde='{0}' AND Hasta='{1}'"
                Filtro = String.Format(Filtro, FecDesde.ToString("yyyy/MM/dd"), FecHasta.ToString("yyyy/MM/dd"))
                DR = DT.Select(Filtro)
                If DR.Length > 0 Then
                    bNoExiste = False
                    Beep()
                    XtraMessageBox.Show("El intervalo de fechas especificado ya existe en la lista", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            If bNoExiste = True Then
                DT = grdFechas.DataSource
                ' Cargar always binds a table to grdFechas, so a missing source can only occur
                ' before Cargar runs. In that case nothing is added and the range editor stays
                ' open.
                If Not DT Is Nothing Then

                    '-- Incluimos el intervalo de fechas en el objeto
                    Dim DR2 As DataRow
                    DR2 = DT.NewRow
                    DR2.Item("IDModelo") = _IDAgrupacion
                    DR2.Item("Desde") = FecDesde
                    DR2.Item("Hasta") = FecHasta

                    '-- Añadimos la nueva fila al datasource
                    DT.Rows.Add(DR2)

                    '-- Devolvemos el control a los valores de las agrupaciones. y desbloqueamos el grid para continuar añadiendo.
                    dteFEC_Desde.EditValue = Nothing
                    dteFEC_Hasta.EditValue = Nothing
                    grdFechas.Enabled = True
                    grpFechas.Enabled = False
                    grdFechas.Focus()

                    '-- Desbloqueamos los botones de añadir y de eliminar, además de las pestañas
                    EditandoValores_AñadirRangoFechas(False)

                End If
            End If
        End If
    End Sub

    '-------------------------------------------------------------------------------------
    'CANCELAR RANGO DE FECHAS: Cancela el rango de fechas
    '-------------------------------------------------------------------------------------
    Private Sub sbtFEC_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtFEC_Cancelar.Click

        '-- Devolvemos el control a los valores de las agrupaciones. Desbloqueamos el grid
        dteFEC_Desde.EditValue = Nothing
        dteFEC_Hasta.EditValue = Nothing
        grdFechas.Enabled = True
        grpFechas.Enabled = False
        grdFechas.Focus()

        '-- Desbloqueamos los botones
        EditandoValores_AñadirRangoFechas(False)
    End Sub

    '-------------------------------------------------------------------------------------
    'ELIMINAR FECHAS: Elimina las fechas seleccionadas en el grid de fechas
    '-------------------------------------------------------------------------------------
    Private Sub sbtFechas_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtFechas_Eliminar.Click
        Dim DT As DataTable
        DT = grdFechas.DataSource
        If Not DT Is Nothing AndAlso DT.Rows.Count > 0 Then
            Beep()
            If XtraMessageBox.Show("¿Desea eliminar el rango de fechas seleccionado?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The question is asked whenever the table has rows, even if none is selected.
                grvMOD_Fechas.DeleteSelectedRows()
            End If
        End If
    End Sub


    '-------------------------------------------------------------------------------------
    'GUARDAR: Manda toda la info de la pantalla de modelo al servidor.
    '-------------------------------------------------------------------------------------
    Private Sub sbtGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtGuardar.Click
        '-- Validaciones previas.

        '-- No se puede hacer nada si es el usuario de pruebas.
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub

        '-- No se puede hacer nada si es la agrupacion de pruebas
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub


        If XtraMessageBox.Show("¿Desea guardar los cambios?", MSG_Caption, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Dim dtHoras As DataTable = TryCast(grdRangoHoras.DataSource, DataTable)
            Dim dtAntes As DataTable = Nothing
            If Not dtHoras Is Nothing Then dtAntes = dtHoras.Copy
            ' HayCambios is set and the form closes only when Guardar succeeds.
            If Guardar() Then
                _HayCambios = True
                Salir()
            Else
                If Not dtAntes Is Nothing Then
                    For i As Integer = 0 To dtHoras.Rows.Count - 1
                        If dtHoras.Rows(i).RowState <> DataRowState.Deleted Then dtHoras.Rows(i).Item("HoraHasta") = dtAntes.Rows(i).Item("HoraHasta")
                    Next
                End If
                Beep()
                XtraMessageBox.Show("No se han podido guardar los cambios", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    '-------------------------------------------------------------------------------------
    'GUARDAR: Llama a los métodos para informar al servidor
    '-------------------------------------------------------------------------------------
    Private Function Guardar() As Boolean
        Dim bRtdo As Boolean
        Dim sCmd As String
        Dim sAux As String
        Dim sGeneral As String
        Dim sFecha As String
        Dim sHora As String

        bRtdo = False
        sCmd = ""

        '-- Colecta y envía la informacion.
        sGeneral = STR_Generales()
        If Not sGeneral = "" Then
            sGeneral = sGeneral & ";"
        End If

        sFecha = STR_Fechas()
        If Not sFecha = "" Then
            sFecha = sFecha & ";"
        End If

        sHora = STR_Horas()
        If Not sHora = "" Then
            sHora = sHora & ";"
        End If

        ' STR_Generales never returns an empty string, so this command is always sent.
        If sGeneral <> "" Then
            sAux = sGeneral & sFecha & sHora
            Dim sAcc As String
            sAcc = "AD_SET_MODELDETAILS"
            ' Sections are joined with ";", and empty date or hour sections are left out. The
            ' result reads
            ' ACTION=AD_SET_MODELDETAILS;IDMODEL=...;SU=0;TABLEMODELDATES=...;ENDACTION=AD_SET_MODELDETAILS
            ' followed by a line break.
            sCmd = "ACTION=" & sAcc & ";" & sAux & "ENDACTION=" & sAcc & Environment.NewLine
            bRtdo = ADMIN_SET_DetallesDeModelo(sCmd)
        End If

        Return bRtdo
    End Function


    '-------------------------------------------------------------------------------------
    'STR_GENERALES: Convierte la informacion de los controles para mandar un string al servidor
    '-------------------------------------------------------------------------------------
    Private Function STR_Generales() As String
        Dim sCad As String
        Dim sSql As String
        Dim IdNivelPorDefecto As Integer
        Dim L, M, X, J, V, S, D As Boolean

        '-- Formato de la cadena:
        'IDMODEL={0};DESC={1};IDGROUP={2};DEFAULTLEVEL={3};MO={4};TU={5};WE={6};TH={7};FR={8};SA={9};SU={10}
        sSql = "IDMODEL={0};DESC={1};IDGROUP={2};DEFAULTLEVEL={3};MO={4};TU={5};WE={6};TH={7};FR={8};SA={9};SU={10}"

        '-- Descripcion de la agrupacion en la cadena
        sCad = txtDescripcion.Text
        '-- Formateamos el string en formato genérico.
        sCad = sCad.Replace(";", "$CHR(59)")


        IdNivelPorDefecto = 0
        If Not lueNivelPorDefecto.EditValue Is Nothing Then
            ' An empty or non-numeric default level is sent as 0.
            If IsNumeric(lueNivelPorDefecto.EditValue) Then IdNivelPorDefecto = lueNivelPorDefecto.EditValue
        End If

        L = chkL.EditValue
        M = chkM.EditValue
        X = chkX.EditValue
        J = chkJ.EditValue
        V = chkV.EditValue
        S = chkS.EditValue
        D = chkD.EditValue


        ' The description is the only free text here. Its ";" is escaped as $CHR(59) above,
        ' because ";" separates the fields. Weekdays go as 1 or 0, so Monday to Friday gives
        ' MO=1;TU=1;WE=1;TH=1;FR=1;SA=0;SU=0.
        sSql = String.Format(sSql, _
                             _IDModelo, _
                             sCad, _
                             _IDAgrupacion, _
                             IdNivelPorDefecto, _
                             If(L = True, 1, 0), _
                             If(M = True, 1, 0), _
                             If(X = True, 1, 0), _
                             If(J = True, 1, 0), _
                             If(V = True, 1, 0), _
                             If(S = True, 1, 0), _
                             If(D = True, 1, 0))

        Return sSql
    End Function

    '-------------------------------------------------------------------------------------
    'STR_FECHAS: Convierte la informacion de los controles para mandar un string al servidor
    '-------------------------------------------------------------------------------------
    Private Function STR_Fechas() As String
        Dim DT As DataTable
        Dim sSql As String
        Dim sCmd As String
        Dim sCad As String

        sSql = ""
        DT = grdFechas.DataSource
        If Not DT Is Nothing AndAlso DT.Rows.Count > 0 Then
            Dim Campos() As String = {"FROM", "TO"}
            Dim NombreTabla As String
            NombreTabla = "MODELDATES"

            Dim CampoDescripcion As clsADMIN_CampoTabla
            ' The order of these column names must match Campos: FROM takes Desde and TO takes
            ' Hasta.
            Dim CamposDescripcion(1) As Object   'campos de la tabla con los descriptores
            Dim sCampos As String
            sCampos = ""
            For Each sCad In Campos
                If Not sCampos = "" Then sCampos = sCampos & ";"
                sCampos = sCampos & sCad
            Next


            CampoDescripcion = New clsADMIN_CampoTabla("Desde", False)
            CamposDescripcion(0) = CampoDescripcion

            CampoDescripcion = New clsADMIN_CampoTabla("Hasta", False)
            CamposDescripcion(1) = CampoDescripcion

            '-- Tabla principal. Formato de coordenadas
            sCmd = "TABLE{0}={1}"
            sCmd = String.Format(sCmd, NombreTabla, sCampos)

            If Not DT Is Nothing AndAlso DT.Rows.Count > 0 Then
                sCmd = ADMIN_GET_AnexaTabla(DT, NombreTabla, Campos, CamposDescripcion)
                sCmd = sCmd.Trim
                ' The header is rewritten from "TABLE=MODELDATES;" to "TABLEMODELDATES=". The
                ' trailing MYSQL_FinRegistro record end and the ENDTABLE marker are cut off in the next
                ' step.
                sCmd = sCmd.Replace("TABLE=" & NombreTabla & ";", "TABLE" & NombreTabla & "=")

                '-- Dos últimos registros: apropiado final de tabla y eliminación de cambio de linea
                sCmd = sCmd.Replace(";" & MYSQL_FinRegistro & ";ENDTABLE=" & NombreTabla, "")

                '-- Eliminación de horas cero en las fechas: en el importador las elimina
                sCmd = sCmd.Replace(" 0:00:00", "")
                ' Both time spellings are stripped because date ranges hold dates only (.Date when
                ' added). Any other time text would stay in the string.
                sCmd = sCmd.Replace(" 00:00:00", "")


                '-- Se realizan dos cambios en la cadena: la existencia de salto de registro no está contemplada
                '-- yALGO más: que el usuario intente meter un salto de linea (para que salte al campo siguiente)
                '-- en el propio dato: (Si pone ";" "CHR(ASC(";"))")
                '-- Se realiza un remplazo previo de la cadena ";CHR(ASC(";"))"; por ESTA cadena. y despues ya estas dos.
                '-- hacemos un cambio encadenado: ";$$EOR$$;$$BOR$$;" por $$EOR$$
                '-- en el siguiente remplazo queremos quitar esta accion.
                sCmd = sCmd.Replace(";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";", MYSQL_FinRegistro)

                ' Once the record markers are collapsed, every remaining ";" inside the table
                ' becomes a tab. The table section then holds no ";", which separates sections in
                ' the outer command.

                '-- Se sustituyen los remplazos necesarios
                sCmd = sCmd.Replace(";", vbTab)

            End If

            sSql = sCmd
        End If

        Return sSql

    End Function


    '-------------------------------------------------------------------------------------
    'STR_Horas: Convierte la informacion de los controles para mandar un string al servidor
    '-------------------------------------------------------------------------------------
    Private Function STR_Horas() As String
        Dim DT As DataTable
        Dim sCmd As String

        Dim DR As DataRow
        Dim HoraDesde, HoraHasta As DateTime

        sCmd = ""
        DT = grdRangoHoras.DataSource

        '-- AJUSTE DE HORAS
        '-- Ajustamos la hora Hasta para que no solape con la desde del siguiente rango.
        If Not DT Is Nothing AndAlso DT.Rows.Count > 0 Then
            For Each DR In DT.Rows
                If IsDate(DR.Item("HoraDesde")) AndAlso IsDate(DR.Item("HoraHasta")) Then
                    HoraDesde = CDate(DR.Item("HoraDesde"))
                    ' This writes back into the rows bound to the grid, so each call moves every
                    ' end a further quarter hour earlier. Guardar calls it once and the form then
                    ' closes, or the ends are put back if the save fails. The grid keeps the end as the first quarter hour after the band, and
                    ' the server gets the last quarter hour inside it: 09:00 is sent as 08:45. A
                    ' band whose end is not after its start keeps its start as its end, so 10:00
                    ' to 10:00 stays 10:00.
                    HoraHasta = CDate(DR.Item("HoraHasta")).AddMinutes(-15)

                    'Siempre que la hora hasta sea como mínimo la hora desde.
                    If HoraHasta < HoraDesde Then HoraHasta = HoraDesde
                    DR.Item("HoraHasta") = HoraHasta

                End If
            Next
        End If


        '-- String properamente dicho
        If Not DT Is Nothing AndAlso DT.Rows.Count > 0 Then

            Dim sCampos As String
            Dim sFinRegistro As String
            Dim sNovaFinRegistro As String

            sCampos = ""
            sFinRegistro = ""
            sNovaFinRegistro = ""

            Dim NombreTabla As String
            NombreTabla = "MODELLEVELS"

            '-- Campos y descripciones de la tabla.
            Dim CampoDescripcion As clsADMIN_CampoTabla
            ' Four descriptors, indexes 0 to 3, in the same order as Campos: LEVELID, FROM, TO,
            ' PRODUCTIVE.
            Dim CamposDescripcion(3) As Object   'campos de la tabla con los descriptores
            Dim Campos() As String = {"LEVELID", "FROM", "TO", "PRODUCTIVE"}

            For Each sAux As String In Campos
                If sCampos <> "" Then sCampos = sCampos & ";"
                sCampos = sCampos & sAux
            Next

            CampoDescripcion = New clsADMIN_CampoTabla("IDNivel", False)
            CamposDescripcion(0) = CampoDescripcion

            CampoDescripcion = New clsADMIN_CampoTabla("HoraDesde", False)
            CamposDescripcion(1) = CampoDescripcion

            CampoDescripcion = New clsADMIN_CampoTabla("HoraHasta", False)
            CamposDescripcion(2) = CampoDescripcion

            CampoDescripcion = New clsADMIN_CampoTabla("Productivo", False)
            CamposDescripcion(3) = CampoDescripcion


            '-- Tabla principal. Formato de coordenadas
            sCmd = "TABLE{0}={1}"
            '-- Se sustituirán los ";" por el separador de campos.
            NombreTabla = NombreTabla.Replace(";", vbTab)
            sCmd = String.Format(sCmd, NombreTabla, sCampos)

            If Not DT Is Nothing AndAlso DT.Rows.Count > 0 Then
                sCmd = ADMIN_GET_AnexaTabla(DT, NombreTabla, Campos, CamposDescripcion)

                sCmd = sCmd.Trim
                sCmd = sCmd.Replace("TABLE=" & NombreTabla & ";", "TABLE" & NombreTabla & "=")

                '-- Dos últimos registros: apropiado final de tabla y eliminación de cambio de linea
                sCmd = sCmd.Replace(";" & MYSQL_FinRegistro & ";ENDTABLE=" & NombreTabla, "")

                '-- Formateo de la hora. Hay que quitarle los segundos a la hora
                '-- Suponemos que viene en el formato: HH:MM:SS. Solo habria que truncar los dos ultimos digitos.
                '-- Lo pasamos a hora normal y rellenamos las fechas si vienen vacías.
                sCmd = RETURN_QuitaSegundosQH(sCmd)
                sCmd = RETURN_FechasQH(sCmd)
                sCmd = RETURN_EstableceBoolean(sCmd)

                '-- Se realizan dos cambios en la cadena: la existencia de salto de registro no está contemplada
                '-- y ALGO más: que el usuario intente meter un salto de linea (para que salte al campo siguiente)
                '-- en el propio dato: (Si pone ";" "CHR(ASC(";"))")
                '-- Se realiza un remplazo previo de la cadena ";CHR(ASC(";"))"; por ESTA cadena. y despues ya estas dos.
                '-- hacemos un cambio encadenado: ";$$EOR$$;$$BOR$$;" por $$EOR$$
                '-- en el siguiente remplazo queremos quitar esta accion.
                sFinRegistro = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                sNovaFinRegistro = MYSQL_FinRegistro
                ' Each ";end;begin;" pair between records collapses into one end marker. That
                ' leaves the rows as a single run with no ";" around the record boundaries before
                ' the next replacement.
                sCmd = sCmd.Replace(sFinRegistro, sNovaFinRegistro)

                '-- Se sustituyen los remplazos necesarios
                sCmd = sCmd.Replace(";", vbTab)

            End If

            Return sCmd

        Else
            Return sCmd
        End If

    End Function

    '-------------------------------------------------------------------------------------
    'BLOQUEACONTROLES: Estado de los controles de la pantalla
    '-------------------------------------------------------------------------------------
    Private Sub BloqueaControles(ByVal bEditando As Boolean)
        '-- Tratamiento de botones
        sbtEditar.Enabled = Not bEditando
        sbtGuardar.Enabled = bEditando
        sbtCancelar.Enabled = bEditando

        sbtEditar.Visible = Not bEditando
        sbtGuardar.Visible = bEditando
        sbtCancelar.Visible = bEditando

        '-- Bloqueo de controles
        txtDescripcion.Enabled = True
        chkL.Enabled = True
        chkM.Enabled = True
        chkX.Enabled = True
        chkJ.Enabled = True
        chkV.Enabled = True
        chkS.Enabled = True
        chkD.Enabled = True

        txtDescripcion.Properties.ReadOnly = Not bEditando
        chkL.Properties.ReadOnly = Not bEditando
        chkM.Properties.ReadOnly = Not bEditando
        chkX.Properties.ReadOnly = Not bEditando
        chkJ.Properties.ReadOnly = Not bEditando
        chkV.Properties.ReadOnly = Not bEditando
        chkS.Properties.ReadOnly = Not bEditando
        chkD.Properties.ReadOnly = Not bEditando


        sbtFechas_Añadir.Enabled = bEditando
        sbtFechas_Eliminar.Enabled = bEditando

        lueNivelPorDefecto.Properties.ReadOnly = Not bEditando

        '-- Donde tengamos controles para añadir nivel de consumo
        grpHORA_NuevoRango.Enabled = bEditando
        sbtRangoHoras_Eliminar.Enabled = bEditando

    End Sub

    '-------------------------------------------------------------------------------------
    'BLOQUEAVALORES: Controles que se bloquean al añadir rango de valores
    '-------------------------------------------------------------------------------------
    Private Sub EditandoValores_AñadirRangoFechas(ByVal bEditando As Boolean)
        '-- Tratamiento de botones
        sbtFechas_Añadir.Enabled = Not bEditando
        sbtFechas_Eliminar.Enabled = Not bEditando

        sbtGuardar.Enabled = Not bEditando
        ' Cancelar always follows the state of Guardar while a date range is open.
        sbtCancelar.Enabled = sbtGuardar.Enabled

        '-- Tratamiento de pestañas
        tabModelo.PageEnabled = Not bEditando
    End Sub

    '-------------------------------------------------------------------------------------
    'RESIZE: Hay que parar el resize de la pantalla
    '-------------------------------------------------------------------------------------
    Private Sub frmModelo_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    '-------------------------------------------------------------------------------------
    'EDITAR: evento de activación de los datos en pantalla
    '-------------------------------------------------------------------------------------
    Public Sub Editar()
        _Editando = True
        BloqueaControles(_Editando)
        grdFechas.Focus()

        '-- Cambiamos el foco del botón Editar
        sbtEditar.Enabled = False
    End Sub

    '-------------------------------------------------------------------------------------
    'EDITAR: Llamada a la edición de la agrupación.
    '-------------------------------------------------------------------------------------
    Private Sub sbtEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtEditar.Click
        Editar()
    End Sub

    '-------------------------------------------------------------------------------------
    'AÑADIR_HORAS: Añade los nuevos valores al range bar de las horas
    '-------------------------------------------------------------------------------------
    Private Sub sbtHORA_Añadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtHORA_Añadir.Click
        Dim sDesde As String
        Dim sHasta As String
        Dim dDesde As DateTime
        Dim dHasta As DateTime

        Dim sNivel As String
        Dim Color As String
        Dim cColor As System.Drawing.Color
        Dim dKWHasta As Double

        Dim iIDNivel As Integer
        Dim bProductivo As Boolean
        Dim dHoraEpoca As DateTime

        ' An empty selection converts to 0 and triggers the warning below.
        iIDNivel = cmbHORA_Nivel.EditValue
        If iIDNivel <= 0 Then
            Beep()
            XtraMessageBox.Show("Especifique un nivel de consumo para el rango", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cmbHORA_Nivel.Focus()
            Exit Sub
        End If


        '-- Obtenemos el nombre, y colores por defecto.
        '-- Donde tengamos el identificativo tenemos la descripcion.
        sNivel = cmbHORA_Nivel.Text

        '-- LO BUSCAMOS EN EL LOOK UP EL DATASOURCE
        Dim DR As Object
        DR = cmbHORA_Nivel.GetSelectedDataRow()
        ' If no data row stands behind the selection, the band is not added and no message is
        ' shown.
        If DR Is Nothing Then Exit Sub

        dKWHasta = DR("Nivel_Hasta")

        cColor = QH_ColorPorDefecto
        Color = DR("Color")
        ' A colour that is not numeric keeps the default quarter-hour colour.
        If IsNumeric(Color) Then cColor = DameColor(CInt(Color))

        bProductivo = Me.chkHORA_Productivo.Checked

        dHoraEpoca = New DateTime(1, 1, 1, 0, 0, 0)
        ' The track bar counts quarter hours from midnight. Minimum 32 and Maximum 36 give 08:00
        ' and 09:00. A value of 96 reaches 1440 minutes and rolls into the next day, so "HH:mm"
        ' prints it as 00:00.
        sDesde = CStr(dHoraEpoca.AddMinutes(15 * rtcHoras.Value.Minimum))
        sHasta = CStr(dHoraEpoca.AddMinutes(15 * rtcHoras.Value.Maximum))

        dDesde = CDate(sDesde)
        dHasta = CDate(sHasta)

        '--- COMO VAMOS A USAR PARA FUTURO EL CONTROL PARA MARCAR UN RANGO UNICO DE
        '--- HORAS, AÑADIMOS EN LA FUNC. QH EL OBJETO PARA DISTINGUIR QUE AÑADIENDO 
        '--- UNA ENTRADA, SE CORRIGEN LAS HORAS NECESARIAS PARA SER introduccion mediante
        '--- RANGO ÚNICO.
        QH_Añade(dDesde.ToString("HH:mm"), dHasta.ToString("HH:mm"), iIDNivel, sNivel, dKWHasta, cColor, bProductivo)
        PintaDatos()

        '-- Actualizamos el grid de datos de detalle
        RecrearRegistros()
        rtcHoras.Focus()
    End Sub


End Class
