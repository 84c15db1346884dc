''' <summary>
''' Keeps the user's saved window layouts in an XML file next to the application path, using one
''' shared DataSet with the tables Opciones, Paneles, Disposiciones and Ventanas.
''' XML_ActualizaYCargaDisposicionVentanas must run first: it loads the file, adds any columns or
''' the Paneles table that the file lacks, or builds the default tables when there is no file, and
''' then binds the layout list to the main form's selector. XML_GuardaDisposicionVentanas later
''' captures the geometry of the main form, the monitor panels and every open form for one layout
''' ID, replacing that layout's previous rows. All writes end in XML_GuardaDisposiciones_Completas,
''' which rewrites the whole file from the in-memory DataSet.
''' </summary>
Module mdlXML

#Region " Disposiciones en XML "

    ''' <summary>
    ''' Full path of the layouts file, built by appending the file name directly to sRutaApp, so
    ''' sRutaApp must already end with a path separator.
    ''' </summary>
    Private XML_Disposiciones_Fichero As String = sRutaApp & "Disposiciones.xml"
    ''' <summary>
    ''' Module-wide DataSet shared by all the routines here: filled on load, edited in memory when a
    ''' layout is saved, and serialized back to the file. Its tables are looked up by name, so the
    ''' table names used below must stay consistent.
    ''' </summary>
    Public XML_dsDisposiciones As New DataSet


#Region " Actualiza y Carga Disposicion Ventanas "

    ''' <summary>
    ''' Loads or creates the layouts DataSet and binds the Disposiciones table to the layout
    ''' selector of fMainForm. Must run before XML_GuardaDisposicionVentanas, which expects the
    ''' DataSet to hold the tables read or built here.
    ''' </summary>
    Public Sub XML_ActualizaYCargaDisposicionVentanas()

        ' Ends up pointing at the Disposiciones table in both branches, because it becomes the
        ' DataSource of the selector at the end.
        Dim XML_tTempDisposiciones As New DataTable

        If My.Computer.FileSystem.FileExists(XML_Disposiciones_Fichero) Then

            Try

                ' Set whenever a column or table is added, so the file is written back only when
                ' its structure actually changed.
                Dim bGuardaCambios As Boolean = False
                ' Without a schema in the file, ReadXml infers one, so columns read from it are
                ' typed as String, while columns added below are typed as declared.
                XML_dsDisposiciones.ReadXml(XML_Disposiciones_Fichero)
                XML_tTempDisposiciones = XML_dsDisposiciones.Tables("Disposiciones")

                Dim cColumn As DataColumn = Nothing
                Dim strNombreColumn As String = ""

                'Columna ViewGraphicsList (SOLO VERSIONS 'ANTIGUAS')
                strNombreColumn = "ViewGraphicsList"
                Try
                    ' Looking up a missing name in the Columns collection yields Nothing rather
                    ' than an error, which is what the following If tests.
                    cColumn = XML_tTempDisposiciones.Columns(strNombreColumn)
                Catch ex As Exception
                End Try
                If cColumn Is Nothing Then
                    cColumn = New DataColumn(strNombreColumn, GetType(Integer))
                    XML_tTempDisposiciones.Columns.Add(cColumn)
                    ' Rows already in the file are filled with a default, so code reading the new
                    ' column finds a value and not DBNull.
                    For Each rRow As DataRow In XML_tTempDisposiciones.Rows
                        rRow(strNombreColumn) = "1"
                    Next
                    bGuardaCambios = True
                End If

                'Columna IDCust (SOLO VERSIONS 'ANTIGUAS')
                strNombreColumn = "IDCust"
                Try
                    cColumn = XML_tTempDisposiciones.Columns(strNombreColumn)
                Catch ex As Exception
                End Try
                If cColumn Is Nothing Then
                    cColumn = New DataColumn(strNombreColumn, GetType(Integer))
                    XML_tTempDisposiciones.Columns.Add(cColumn)
                    For Each rRow As DataRow In XML_tTempDisposiciones.Rows
                        ' Existing layouts without an owner are assigned to the customer and user
                        ' who are logged in at the moment of loading.
                        rRow(strNombreColumn) = LOGIN_IDCust
                    Next
                    bGuardaCambios = True
                End If


                'Columna User (SOLO VERSIONS 'ANTIGUAS')
                strNombreColumn = "User"
                Try
                    cColumn = XML_tTempDisposiciones.Columns(strNombreColumn)
                Catch ex As Exception
                End Try
                If cColumn Is Nothing Then
                    cColumn = New DataColumn(strNombreColumn, GetType(String))
                    XML_tTempDisposiciones.Columns.Add(cColumn)
                    For Each rRow As DataRow In XML_tTempDisposiciones.Rows
                        rRow(strNombreColumn) = LOGIN_User
                    Next
                    bGuardaCambios = True
                End If

                'Columna RibbonMinimized para que se inicialice a 0
                strNombreColumn = "RibbonMinimized"
                Try
                    cColumn = XML_tTempDisposiciones.Columns(strNombreColumn)
                Catch ex As Exception
                End Try
                If cColumn Is Nothing Then
                    cColumn = New DataColumn(strNombreColumn, GetType(Integer))
                    XML_tTempDisposiciones.Columns.Add(cColumn)
                    For Each rRow As DataRow In XML_tTempDisposiciones.Rows
                        ' Layouts without this column start with the ribbon not minimized.
                        rRow(strNombreColumn) = "0"
                    Next
                    bGuardaCambios = True
                End If

                ' The selector needs a title for layout 0, so every row with IDDisposicion 0 gets
                ' the localized default title on each load. This change alone does not set
                ' bGuardaCambios, so it is written to disk only if another change or a later save
                ' triggers a write.
                If XML_tTempDisposiciones.Rows.Count > 0 Then

                    'Esto solo ocurrirá en las primeras versiones de XML, en las que no se 
                    'grababa nunca la disposición principal
                    Dim rRows() As DataRow = XML_tTempDisposiciones.Select("IDDisposicion=0")
                    If rRows.Length > 0 Then
                        For Each rRow As DataRow In rRows
                            rRow("Titulo") = My.Resources.UserMessages.TXT_NuevaDisposicionDeVentanas
                        Next
                    End If

                End If

                'Si no tiene la tabla de Paneles, creala
                If XML_dsDisposiciones.Tables("Paneles") Is Nothing Then
                    ' Creates Paneles with a single main-panel row for layout 0, taking the main
                    ' form's current position and size.
                    AñadirTablPaneles()
                    bGuardaCambios = True
                End If

                Dim XML_tTempPaneles As DataTable
                XML_tTempPaneles = XML_dsDisposiciones.Tables("Paneles")

                'Columna PanelName para que se inicialice a Principal
                strNombreColumn = "PanelName"
                Try
                    cColumn = XML_tTempPaneles.Columns(strNombreColumn)
                Catch ex As Exception
                End Try
                If cColumn Is Nothing Then
                    cColumn = New DataColumn(strNombreColumn, GetType(String))
                    XML_tTempPaneles.Columns.Add(cColumn)
                    For Each rRow As DataRow In XML_tTempPaneles.Rows
                        ' PanelNumber is compared with the string "0" because the column was read
                        ' from the file; panel 0 becomes "Principal" and every other panel
                        ' "Panel".
                        If rRow("PanelNumber") = "0" Then
                            rRow(strNombreColumn) = "Principal"
                        Else
                            rRow(strNombreColumn) = "Panel"
                        End If
                    Next
                    bGuardaCambios = True
                End If


                ' Writes back only when a structural change was made, leaving an up-to-date file
                ' untouched.
                If bGuardaCambios Then XML_GuardaDisposiciones_Completas()

            Catch ex As Exception

                'Ha ocurrido un error al leer el XML
                'Esto ya no debería ocurrir y además el borrado del fichero es extremadamente
                'peligroso en "la renovación del SW"
                My.Computer.FileSystem.DeleteFile(XML_Disposiciones_Fichero, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                ' Clears tables, relations and name so the recursive call starts from an empty
                ' DataSet. Because the file has just been deleted, that call takes the branch that
                ' builds the default structure and also does the selector binding.
                XML_dsDisposiciones.Reset()
                XML_ActualizaYCargaDisposicionVentanas()

            End Try

        Else
            'Creamos la estructura XML y el tema
            'Nombre de la tabla principal
            XML_dsDisposiciones.DataSetName = "DisposicionesDeVentanas"

            ' Builds the four tables in this order; AñadirTablPaneles and AñadirTablaDisposiciones
            ' each seed one row for layout 0.
            AñadirTablaOpciones()
            AñadirTablPaneles()
            AñadirTablaDisposiciones()
            AñadirTablaVentanas()
            XML_tTempDisposiciones = XML_dsDisposiciones.Tables("Disposiciones")

            ' The file does not exist in this branch, so append mode creates it. The XML
            ' declaration is written by hand before GetXml, which returns the data without a
            ' schema.
            Using streamX As New System.IO.StreamWriter(XML_Disposiciones_Fichero, True, System.Text.Encoding.UTF8)
                streamX.Write("<?xml version='1.0' encoding='UTF-8' standalone='yes'?>" & System.Environment.NewLine & "" & XML_dsDisposiciones.GetXml())
            End Using

        End If

        ' Selects layout 0, the default layout every new file contains.
        fMainForm.beiDisposiciones.EditValue = "0"
        fMainForm.beiDisposiciones.EditValue = "0"
        With fMainForm.RepositoryVistas
            ' The selector lists each row of Disposiciones, showing Titulo and returning
            ' IDDisposicion as its value.
            .DataSource = XML_tTempDisposiciones
            .DisplayMember = "Titulo"
            .ValueMember = "IDDisposicion"
        End With
        fMainForm.beiDisposiciones.Refresh()

    End Sub

    ''' <summary>
    ''' Creates the Opciones key/value table with a single Version row and adds it to the shared
    ''' DataSet.
    ''' </summary>
    Private Sub AñadirTablaOpciones()

        Dim rRow As DataRow
        Dim cColumn As DataColumn

        Dim XML_tTempOpciones As New DataTable
        XML_tTempOpciones.TableName = "Opciones"

        '-----------------------------------------------------------------------
        ' Genera Opciones de Disposición de Ventanas
        '-----------------------------------------------------------------------

        cColumn = New DataColumn("Opcion", GetType(String))
        XML_tTempOpciones.Columns.Add(cColumn)
        cColumn = New DataColumn("Valor", GetType(String))
        XML_tTempOpciones.Columns.Add(cColumn)

        rRow = XML_tTempOpciones.NewRow()
        rRow("Opcion") = "Version"
        rRow("Valor") = "1.2"
        XML_tTempOpciones.Rows.Add(rRow)

        XML_dsDisposiciones.Tables.Add(XML_tTempOpciones)

        '-----------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Creates the Paneles table, one row per panel per layout, and seeds it with the main form as
    ''' panel 0 of layout 0. Adding it fails if a table with the same name already exists, so
    ''' callers check for it first.
    ''' </summary>
    Private Sub AñadirTablPaneles()

        Dim rRow As DataRow
        Dim cColumn As DataColumn

        Dim XML_tTempPaneles As New DataTable
        XML_tTempPaneles.TableName = "Paneles"

        '-----------------------------------------------------------------------
        ' Genera Paneles de Disposición de Formularios y configuración por etiquetas
        '-----------------------------------------------------------------------

        cColumn = New DataColumn("PanelNumber", GetType(Integer))
        XML_tTempPaneles.Columns.Add(cColumn)
        cColumn = New DataColumn("PanelName", GetType(String))
        XML_tTempPaneles.Columns.Add(cColumn)
        cColumn = New DataColumn("IDDisposicion", GetType(Integer))
        XML_tTempPaneles.Columns.Add(cColumn)
        cColumn = New DataColumn("Maximized", GetType(Integer))
        XML_tTempPaneles.Columns.Add(cColumn)
        cColumn = New DataColumn("Top", GetType(Integer))
        XML_tTempPaneles.Columns.Add(cColumn)
        cColumn = New DataColumn("Left", GetType(Integer))
        XML_tTempPaneles.Columns.Add(cColumn)
        cColumn = New DataColumn("Width", GetType(Integer))
        XML_tTempPaneles.Columns.Add(cColumn)
        cColumn = New DataColumn("Height", GetType(Integer))
        XML_tTempPaneles.Columns.Add(cColumn)

        rRow = XML_tTempPaneles.NewRow()
        rRow("PanelNumber") = "0"
        rRow("PanelName") = "Principal"
        rRow("IDDisposicion") = "0"
        ' In VB a True comparison converts to -1, so multiplying by -1 stores 1 for a maximized
        ' main form and 0 otherwise.
        rRow("Maximized") = CStr(CInt(fMainForm.WindowState = FormWindowState.Maximized) * -1)
        ' The values are stored as strings and converted by the Integer columns when assigned.
        rRow("Top") = CStr(fMainForm.Top)
        rRow("Left") = CStr(fMainForm.Left)
        rRow("Width") = CStr(fMainForm.Width)
        rRow("Height") = CStr(fMainForm.Height)
        XML_tTempPaneles.Rows.Add(rRow)

        XML_dsDisposiciones.Tables.Add(XML_tTempPaneles)

        '-----------------------------------------------------------------------


    End Sub

    ''' <summary>
    ''' Creates the Disposiciones table, one row per named layout, and seeds it with layout 0, owned
    ''' by the logged-in customer and user and titled with the localized default text.
    ''' </summary>
    Private Sub AñadirTablaDisposiciones()

        Dim rRow As DataRow
        Dim cColumn As DataColumn

        Dim XML_tTempDisposiciones As New DataTable
        XML_tTempDisposiciones.TableName = "Disposiciones"

        '-----------------------------------------------------------------------
        ' Genera DISPOSICIONES
        '-----------------------------------------------------------------------

        cColumn = New DataColumn("IDDisposicion", GetType(Integer))
        XML_tTempDisposiciones.Columns.Add(cColumn)
        cColumn = New DataColumn("IDCust", GetType(Integer))
        XML_tTempDisposiciones.Columns.Add(cColumn)
        cColumn = New DataColumn("User", GetType(String))
        XML_tTempDisposiciones.Columns.Add(cColumn)
        cColumn = New DataColumn("Titulo", GetType(String))
        XML_tTempDisposiciones.Columns.Add(cColumn)
        cColumn = New DataColumn("LastView", GetType(Integer))
        XML_tTempDisposiciones.Columns.Add(cColumn)
        cColumn = New DataColumn("ViewGraphicsList", GetType(Integer))
        XML_tTempDisposiciones.Columns.Add(cColumn)
        cColumn = New DataColumn("RibbonMinimized", GetType(Integer))
        XML_tTempDisposiciones.Columns.Add(cColumn)

        'Añade primera disposicion
        rRow = XML_tTempDisposiciones.NewRow()

        ' Layout 0 is the row the selector is set to right after loading.
        rRow("IDDisposicion") = 0
        rRow("IDCust") = LOGIN_IDCust
        rRow("User") = LOGIN_User
        rRow("Titulo") = My.Resources.UserMessages.TXT_NuevaDisposicionDeVentanas
        rRow("LastView") = "1"
        rRow("ViewGraphicsList") = "1"
        rRow("RibbonMinimized") = "0"
        XML_tTempDisposiciones.Rows.Add(rRow)

        XML_dsDisposiciones.Tables.Add(XML_tTempDisposiciones)

        '-----------------------------------------------------------------------


    End Sub

    ''' <summary>
    ''' Creates the empty Ventanas table; XML_GuardaDisposicionVentanas fills it with one row per
    ''' open form, linked to a layout by IDDisposicion and to a panel by PanelNumber.
    ''' </summary>
    Private Sub AñadirTablaVentanas()

        Dim cColumn As DataColumn

        Dim XML_tTempGraficosSerie As New DataTable
        XML_tTempGraficosSerie.TableName = "Ventanas"

        '-----------------------------------------------------------------------
        ' Genera GRAFICOS ACTIVOS
        '-----------------------------------------------------------------------

        cColumn = New DataColumn("IDDisposicion", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("IDCliente", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("IDAgrupacion", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("Caption", GetType(String))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("Grafico", GetType(String))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("Maximized", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("Top", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("Left", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("Width", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("Height", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)
        cColumn = New DataColumn("PanelNumber", GetType(Integer))
        XML_tTempGraficosSerie.Columns.Add(cColumn)

        XML_dsDisposiciones.Tables.Add(XML_tTempGraficosSerie)

        '-----------------------------------------------------------------------


    End Sub

#End Region

#Region " Guarda Disposicion Ventanas "

    ''' <summary>
    ''' Guarda un DataTable que define la disposicion de ventanas abiertas
    ''' Si el IDDisposicion viene informado toma los datos de disposicion de las ventanas
    ''' abiertas
    ''' </summary>
    ''' <param name="IDDisposicion"></param>
    ''' <remarks></remarks>
    Public Sub XML_GuardaDisposicionVentanas(ByVal IDDisposicion As Integer)

        'Añadir disposicion de paneles si no tenemos

        If XML_dsDisposiciones.Tables("Paneles") Is Nothing Then AñadirTablPaneles()
        ' A file read from disk may lack Paneles or Ventanas, so they are created before being
        ' written to.
        If XML_dsDisposiciones.Tables("Ventanas") Is Nothing Then AñadirTablaVentanas()

        Dim rNewRow As DataRow
        Dim rRows() As DataRow
        Dim rRow As DataRow

        Dim XML_tTempPanelesMonitor As DataTable

        '--------------------------------------------------------------
        'PANELES
        XML_tTempPanelesMonitor = XML_dsDisposiciones.Tables("Paneles")

        'Para la disposicion que vayamos a modificar, nos cargamos los datos
        rRows = XML_tTempPanelesMonitor.Select("IDDisposicion=" & IDDisposicion.ToString)

        ' Deletes every panel row of this layout so that the rows added below replace them instead
        ' of piling up.
        If rRows.Length > 0 Then
            For Each rRow In rRows
                XML_tTempPanelesMonitor.Rows.Remove(rRow)
            Next
        End If


        Dim sPanelNumber As String
        Dim sPanelName As String
        Dim sMaximized As String
        Dim sIDDispo As String

        ' The main form is stored as panel 0 of the layout being saved.
        rNewRow = XML_tTempPanelesMonitor.NewRow

        'Panel Principal
        sPanelNumber = "0"
        sPanelName = "Principal"
        ' Same True-to-minus-one conversion as in AñadirTablPaneles, giving "1" when maximized and
        ' "0" otherwise.
        sMaximized = CInt(fMainForm.WindowState = FormWindowState.Maximized) * -1

        'Si es una nueva disposcion
        If IDDisposicion = 0 Then
            sIDDispo = "0"
        Else
            sIDDispo = IDDisposicion.ToString
        End If

        rNewRow("PanelNumber") = sPanelNumber
        rNewRow("PanelName") = sPanelName
        rNewRow("IDDisposicion") = sIDDispo
        ' A maximized form reports the screen bounds, so it is briefly restored to read its normal
        ' bounds and maximized again after they are recorded.
        If sMaximized = "1" Then fMainForm.WindowState = FormWindowState.Normal
        rNewRow("Maximized") = sMaximized
        rNewRow("Top") = CStr(fMainForm.Top)
        rNewRow("Left") = CStr(fMainForm.Left)
        rNewRow("Width") = CStr(fMainForm.Width)
        rNewRow("Height") = CStr(fMainForm.Height)
        If sMaximized = "1" Then fMainForm.WindowState = FormWindowState.Maximized
        XML_tTempPanelesMonitor.Rows.Add(rNewRow)

        'Otros Paneles
        Dim ctrlPanel
        ' One row per monitor panel in cllPanelesMonitor, using the same restore-then-maximize
        ' step to capture normal bounds.
        For Each ctrlPanel In cllPanelesMonitor

            rNewRow = XML_tTempPanelesMonitor.NewRow

            sPanelNumber = ctrlPanel.PanelNumber.ToString
            sPanelName = ctrlPanel.Text

            ' When the panel text starts with CONST_InicioPanel, compared without regard to case,
            ' only the trimmed rest of the text is saved as the name. The length test keeps
            ' Substring from going past the end of shorter titles.
            If sPanelName.Length >= CONST_InicioPanel.Length Then
                If sPanelName.Substring(0, CONST_InicioPanel.Length).ToUpper = CONST_InicioPanel.ToUpper Then
                    sPanelName = sPanelName.Substring(CONST_InicioPanel.Length).Trim
                End If
            End If

            sMaximized = CInt(ctrlPanel.WindowState = FormWindowState.Maximized) * -1

            If sMaximized = "1" Then DirectCast(ctrlPanel, xfrmPanelMonitor).WindowState = FormWindowState.Normal

            sIDDispo = IDDisposicion.ToString

            rNewRow("PanelNumber") = sPanelNumber
            rNewRow("PanelName") = sPanelName
            rNewRow("IDDisposicion") = sIDDispo
            rNewRow("Maximized") = sMaximized
            rNewRow("Top") = CStr(ctrlPanel.Top)
            rNewRow("Left") = CStr(ctrlPanel.Left)
            rNewRow("Width") = CStr(ctrlPanel.Width)
            rNewRow("Height") = CStr(ctrlPanel.Height)
            If sMaximized = "1" Then DirectCast(ctrlPanel, xfrmPanelMonitor).WindowState = FormWindowState.Maximized
            XML_tTempPanelesMonitor.Rows.Add(rNewRow)

        Next

        '--------------------------------------------------------------
        'DISPOSICIONES
        'Se añaden cuando al guardar disp. estando en diseño inicial

        '--------------------------------------------------------------
        'VENTANAS

        Dim XML_tTempVentanas As DataTable
        Dim XML_tTempVentanasHist As DataTable
        XML_tTempVentanas = XML_dsDisposiciones.Tables("Ventanas")

        ' Existing form rows are removed only for layouts above 0, so rows saved under layout 0
        ' are kept and new ones are added alongside them.
        If IDDisposicion > 0 Then

            XML_tTempVentanasHist = XML_tTempVentanas.Copy
            rRows = XML_tTempVentanas.Select("IDDisposicion=" & IDDisposicion.ToString)
            For Each rRow In rRows
                XML_tTempVentanas.Rows.Remove(rRow)
            Next

        End If

        'Ya hemos eliminado las que pudiera haber que actualizar, ahora añadir

        'Formularios
        If cllFormsAbiertos.Count > 0 Or cllFormsAbiertos_OtrosNoVinculados.Count > 0 Then

            Dim fForm = Nothing
            For Each fForm In cllFormsAbiertos
                AñadeFormAColeccion(fForm, IDDisposicion, XML_tTempVentanas, DirectCast(fForm, Form).WindowState = FormWindowState.Maximized)
            Next
            For Each fForm In cllFormsAbiertos_OtrosNoVinculados
                AñadeFormAColeccion(fForm, IDDisposicion, XML_tTempVentanas, DirectCast(fForm, Form).WindowState = FormWindowState.Maximized)
            Next

        End If


        ' Persists the whole DataSet, including the panel and form rows just replaced.
        XML_GuardaDisposiciones_Completas()

    End Sub

    ''' <summary>
    ''' Adds one Ventanas row for a form whose Key has the form IdCli:IdGru;IdGrafico|..., and adds
    ''' nothing when the key does not parse. Example: key "12:5;ABC|extra" gives ":" at 2 and ";" at
    ''' 4, so customer "12", group Substring(3, 1) = "5", and remainder "ABC|extra", cut at "|" to
    ''' chart "ABC".
    ''' </summary>
    Private Sub AñadeFormAColeccion(ByVal fForm As Object, ByVal IDDisposicion As Integer, ByRef tVentanas As DataTable, ByVal bMaximized As Boolean)

        Dim sMaximizedIni As String = "0"
        Dim sIDGraf As String
        Dim sTitle As String
        Dim nIDCust As Integer
        Dim nIDGroup As Integer
        Dim nPosDobPunt1 As Integer
        Dim nPosFinAgrup As Integer
        Dim nPosBarraC As Integer
        Dim sKey As String = fForm.Key
        Dim sTemp As String

        nPosDobPunt1 = sKey.IndexOf(":")
        nPosFinAgrup = sKey.IndexOf(";")

        ' Both separators must exist and not be the first character; otherwise the form is
        ' skipped.
        If nPosDobPunt1 > 0 And nPosFinAgrup > 0 Then

            'Recogemos el identificador del cliente
            sTemp = sKey.Substring(0, nPosDobPunt1)
            nIDCust = 0
            If IsNumeric(sTemp) Then
                nIDCust = CInt(sTemp)
            End If

            ' A customer ID that is not numeric or is 0 leaves nIDCust at 0, and the form is
            ' skipped.
            If nIDCust > 0 Then

                'Recogemos el identificador del grupo al que pertenece
                sTemp = sKey.Substring(nPosDobPunt1 + 1, nPosFinAgrup - nPosDobPunt1 - 1)
                nIDGroup = 0
                If IsNumeric(sTemp) Then
                    nIDGroup = CInt(sTemp)
                End If

                ' Same rule for the group ID, which lies between ":" and ";".
                If nIDGroup > 0 Then

                    'Recogemos el identificador del Tipo de grafico, que empieza justo despues del final del agrupador
                    'IdCli:IdGru;IdGrafico|XXXXXXXXX
                    sIDGraf = sKey.Substring(nPosFinAgrup + 1)
                    'El grafico se recoge hasta la Barra Central ("|"). Esto garantiza tb. que en
                    'el futuro se pueda añadir información, como nueva informacion a tb. añadir
                    'en la clave del form

                    nPosBarraC = sIDGraf.IndexOf("|")
                    ' A "|" right after ";" means an empty chart ID, which skips the form; with no
                    ' "|" at all, the whole remainder is the chart ID.
                    If nPosBarraC = 0 Then
                        sIDGraf = ""
                    ElseIf nPosBarraC > 0 Then
                        sIDGraf = sIDGraf.Substring(0, nPosBarraC)
                    End If

                    If sIDGraf <> "" Then

                        'Como ahora no se salvan la dos disposiciones del form en la misma clave, vamos a poner una excepcion
                        'si fuera una de las dos posible (MYM:XXX, que pasaremos a MYM y este a su vez a MYM_D

                        If sIDGraf = "MYM_D" Then sIDGraf = "MYM"
                        ' "MYM_D" is first folded into "MYM" and then rebuilt from the form's
                        ' Mensual flag, so the saved ID follows the form's current mode: "MYM"
                        ' when Mensual is True, "MYM_D" when it is False.
                        If sIDGraf = "MYM" AndAlso DirectCast(fForm, sxfrMinimosYMaximos).Mensual = False Then sIDGraf = sIDGraf & "_D"
                        sTitle = fForm.text

                        Dim rNewRow As DataRow
                        Dim nTop As Integer = 0
                        Dim nLeft As Integer = 0
                        Dim nWidth As Integer = 0
                        Dim nHeight As Integer = 0

                        ' A maximized form is saved with Maximized "1" and zero bounds; only a
                        ' form in Normal state stores its real bounds, so a minimized one gets
                        ' Maximized "0" and zero bounds.
                        If bMaximized Then
                            sMaximizedIni = "1"
                        Else
                            sMaximizedIni = "0"
                            If DirectCast(fForm, Form).WindowState = FormWindowState.Normal Then
                                nTop = fForm.Top
                                nLeft = fForm.Left
                                nWidth = fForm.Width
                                nHeight = fForm.Height
                            End If
                        End If

                        'Construimos la nueva disposicion
                        rNewRow = tVentanas.NewRow

                        rNewRow("IDDisposicion") = IDDisposicion
                        rNewRow("IDCliente") = nIDCust
                        rNewRow("IDAgrupacion") = nIDGroup
                        rNewRow("Caption") = sTitle
                        rNewRow("Maximized") = sMaximizedIni
                        rNewRow("Grafico") = sIDGraf
                        rNewRow("Top") = nTop
                        rNewRow("Left") = nLeft
                        rNewRow("Width") = nWidth
                        rNewRow("Height") = nHeight
                        ' PanelNumber ties the form to one of the Paneles rows saved for the same
                        ' layout.
                        rNewRow("PanelNumber") = fForm.PanelNumber
                        tVentanas.Rows.Add(rNewRow)

                    End If

                End If

            End If
        End If

    End Sub

#End Region

#Region " Guarda Disposiciones "

    ''' <summary>
    ''' Overwrites the file with every table of the shared DataSet, without a schema, so the next
    ''' load infers column types again.
    ''' </summary>
    Public Sub XML_GuardaDisposiciones_Completas()

        XML_dsDisposiciones.WriteXml(XML_Disposiciones_Fichero)

    End Sub

#End Region

#End Region

End Module
