' Sets up the model administration form. The constructor resets the quarter-hour collection cllQH
' to one whole-day entry and adds two hidden constant lines to the chart's X axis. Load applies
' the skin and repaints the data while bCargandoDatos is raised, then calls Editar. Nuevo prepares
' an empty date table and a default level for creating a model. QH_Vacia and QH_Añade share cllQH,
' where each quarter-hour is stored once under its "HH:mm" key, so later ranges overwrite earlier
' ones instead of duplicating them.
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns

Partial Public Class frmADMIN_Modelo
    Inherits DevExpress.XtraEditors.XtraForm

    Private WithEvents grvMOD_Fechas As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents ChartControl As DevExpress.XtraCharts.ChartControl

    Private WithEvents grvRangoHoras As DevExpress.XtraGrid.Views.Grid.GridView

    Public Sub New()
        ' Llamada necesaria al diseñador.
        Me.InitializeComponent()
        ' Level ID 0, an empty name and QH_ColorPorDefecto fill the whole day before any real
        ' level is known; this needs the controls from InitializeComponent to already exist.
        Call QH_Vacia(0, "", 0, QH_ColorPorDefecto, False)
        ' Alpha 180 of 255 makes the selection lines slightly translucent while keeping the Y axis
        ' title's text color, so they follow the current skin's palette.
        Dim cColorLinea As Color = Color.FromArgb(180, DirectCast(ChartControl.Diagram, XYDiagram).AxisY.Title.TextColor)

        cl_Seleccion1 = New DevExpress.XtraCharts.ConstantLine("", 0)
        cl_Seleccion1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
        cl_Seleccion1.Color = cColorLinea
        cl_Seleccion1.LineStyle.Thickness = 1
        cl_Seleccion1.ShowInLegend = False
        ' Both lines start hidden at position 0, so they appear only once other code moves them
        ' and makes them visible.
        cl_Seleccion1.Visible = False

        DirectCast(DirectCast(ChartControl.Diagram, XYDiagram).AxisX, Axis2D).ConstantLines.Add(cl_Seleccion1)

        cl_Seleccion2 = New DevExpress.XtraCharts.ConstantLine("", 0)
        cl_Seleccion2.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
        cl_Seleccion2.Color = cColorLinea
        cl_Seleccion2.LineStyle.Thickness = 1
        cl_Seleccion2.ShowInLegend = False
        cl_Seleccion2.Visible = False

        DirectCast(DirectCast(ChartControl.Diagram, XYDiagram).AxisX, Axis2D).ConstantLines.Add(cl_Seleccion2)
    End Sub

#Region " Variables y dtos "

    Private _HayCambios As Boolean = False

    Private _IDModelo As Integer = 0

    Private _IDAgrupacion As Integer = 0
    Private _Agrupacion As String = ""

    Private _Descripcion As String = ""

    Private _L As Boolean = False
    Private _M As Boolean = False
    Private _X As Boolean = False
    Private _J As Boolean = False
    Private _V As Boolean = False
    Private _S As Boolean = False
    Private _D As Boolean = False

    Private _IDNivelPorDefecto As Integer = 0

    Private _EsNuevo As Boolean = False

    Private _Editando As Boolean = False
    ''' <summary>
    ''' Captured once, as a date with no time, when the form is built; a form left open past
    ''' midnight keeps the earlier day.
    ''' </summary>
    Private dHOY As Date = Now.Date
    Private bNivelesCargados As Boolean = False
    Private bCargandoDatos As Boolean = False

#End Region

    Private Sub frmAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Cargo Skin
        PonSkinAdmin(Me, LookAndFeel)
        ' The flag is True only while RepintaDatos runs, which lets handlers tell data loading
        ' apart from user edits; Editar runs after it is cleared.
        Me.bCargandoDatos = True
        Call RepintaDatos()
        Me.bCargandoDatos = False
        Call Editar()
    End Sub

    Public Sub SeleccionaPestañaModelo()
        xtcTABS.SelectedTabPage = tabModelo
    End Sub

    Private Sub QH_Vacia(ByVal iIDNivel_PorDefecto As Integer, ByVal sNivel_PorDefecto As String, ByVal dKWHasta_PorDefecto As Double, ByVal cColor_PorDefecto As Color, ByVal bProductivo_PorDefecto As Boolean)
        ' Replacing the Collection discards every previous quarter-hour before the single full-day
        ' range is added.
        cllQH = New Collection

        Call QH_Añade("00:00", "23:45", iIDNivel_PorDefecto, sNivel_PorDefecto, dKWHasta_PorDefecto, cColor_PorDefecto, bProductivo_PorDefecto)
    End Sub

    Private Sub QH_Añade(ByVal sDesde As String, ByVal sHasta As String, ByVal iIDNivel As Integer, ByVal sNivel As String, ByVal dKWHasta As Double, ByVal cColor As Color, ByVal bProductivo As Boolean)
        Dim hDate As Date
        Dim HI As Date
        Dim HF As Date

        Dim cQH As clsADMIN_QH

        Dim sKey As String

        ' If either bound is not valid date text, the call does nothing and raises no error.
        If IsDate(sDesde) And IsDate(sHasta) Then
            HI = CDate(sDesde)
            HI = QH_ObtenerQHDeHora(HI)

            HF = CDate(sHasta)
            HF = QH_ObtenerQHDeHora(HF)

            ' Reversed bounds are swapped, so "10:00" to "09:30" walks 09:30, 09:45 and 10:00 when
            ' QH_ObtenerQHDeHora returns those values unchanged.
            If HI > HF Then
                hDate = HF
                HF = HI
                HI = hDate
            End If

            'Repito por cada QH
            hDate = HI
            ' Both ends are inclusive. A step of 15 minutes past 23:45 reaches the next day, which
            ' is greater than HF and ends the loop.
            While hDate <= HF
                sKey = hDate.ToString("HH:mm")

                cQH = Nothing
                ' An existing key is updated in place, so the quarter-hour keeps the same object
                ' and its position in the collection.
                If cllQH.Contains(sKey) Then
                    cQH = CType(cllQH.Item(sKey), clsADMIN_QH)
                    cQH.IDNivel = iIDNivel
                    cQH.KWHasta = dKWHasta
                    cQH.ColorBarra = cColor
                    cQH.Nivel = sNivel
                    cQH.Productivo = bProductivo
                Else
                    cQH = New clsADMIN_QH(hDate, iIDNivel, sNivel, dKWHasta, cColor, bProductivo)
                    cllQH.Add(cQH, sKey)
                End If

                hDate = hDate.AddMinutes(15)
            End While
        End If
    End Sub

    Private Sub Salir()
        Me.Close()
    End Sub

    Private Function NuevoDataSourceDeFechas() As DataTable
        Dim NewTable As DataTable = New DataTable("Fechas")
        Dim NewColumn As DataColumn

        NewColumn = New DataColumn("IDModelo")
        NewColumn.DataType = GetType(System.Int32)
        NewTable.Columns.Add(NewColumn)

        NewColumn = New DataColumn("Desde")
        NewColumn.DataType = GetType(System.DateTime)
        NewTable.Columns.Add(NewColumn)

        NewColumn = New DataColumn("Hasta")
        NewColumn.DataType = GetType(System.DateTime)
        NewTable.Columns.Add(NewColumn)

        Return NewTable
    End Function

    Public Sub Nuevo(ByVal iIDAgrupacion As Integer, ByVal sAgrupacion As String)
        Dim dtFechas As DataTable = NuevoDataSourceDeFechas()

        ' Clone copies only the columns, so _TablaFechas starts empty with the same IDModelo,
        ' Desde and Hasta schema as the bound table.
        Me._TablaFechas = dtFechas.Clone
        Me.grdFechas.DataSource = dtFechas

        Me._EsNuevo = True
        Me._IDModelo = 0
        Me._IDAgrupacion = iIDAgrupacion
        Me._Agrupacion = sAgrupacion

        Me.lblAgrupacion.Text = Me._Agrupacion

        Me._Editando = True
        Me.sbtEditar.Visible = False

        Call CargaNiveles()
        ' The default level comes from the first row of the grid on the default
        ' frmADMIN_AGRUPACIONES instance, so that grid must already hold the grouping's levels;
        ' with no rows, _IDNivelPorDefecto keeps its current value.
        Dim NivelesDeAgrupacion As DataTable = CType(frmADMIN_AGRUPACIONES.grdNiveles.DataSource, DataTable)
        If (NivelesDeAgrupacion IsNot Nothing) AndAlso NivelesDeAgrupacion.Rows.Count > 0 Then
            Me._IDNivelPorDefecto = CInt(NivelesDeAgrupacion.Rows(0)("IDNivel"))

            Me.lueNivelPorDefecto.EditValue = Me._IDNivelPorDefecto
        End If

        ' Called last so the controls match the editing state set above.
        Call BloqueaControles(Me._Editando)
    End Sub

End Class
