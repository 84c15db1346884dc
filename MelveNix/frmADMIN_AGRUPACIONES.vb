Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Administración de agrupaciones: los niveles de consumo (grdNiveles, que frmADMIN_Modelo lee de la
''' instancia por defecto) y los modelos de consumo de una agrupación del cliente seleccionado. Los
''' niveles se editan con frmADMIN_NivelParaAgrupacion y los modelos con frmADMIN_Modelo.
''' </summary>
Public Class frmADMIN_AGRUPACIONES
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Edits the consumption levels and consumption models of one grouping of the customer selected
    ''' in the main window. Load reads the customer and grouping from the main form and fills the
    ''' lookup. While it does so, bCargando keeps the change event from reloading. CargarAgrupacion
    ''' then stores the chosen id and refills both grids. The New, Edit and Delete buttons of each
    ''' group open an editor or ask for confirmation, and afterwards reload only the grid they
    ''' touched.
    ''' </summary>
    Friend WithEvents lblAgrupacion_Caption As LabelControl
    Friend WithEvents lueAgrupaciones As LookUpEdit
    Friend WithEvents grpNiveles As GroupControl
    Friend WithEvents grdNiveles As GridControl
    Friend WithEvents grvNiveles As GridView
    Friend WithEvents sbtNIV_Nuevo As SimpleButton
    Friend WithEvents sbtNIV_Editar As SimpleButton
    Friend WithEvents sbtNIV_Eliminar As SimpleButton
    Friend WithEvents grpModelos As GroupControl
    Friend WithEvents grdModelos As GridControl
    Friend WithEvents grvModelos As GridView
    Friend WithEvents sbtMOD_Nuevo As SimpleButton
    Friend WithEvents sbtMOD_Editar As SimpleButton
    Friend WithEvents sbtMOD_Eliminar As SimpleButton

    ''' <summary>
    ''' Zero stands for no grouping. CargarAgrupacion writes 0 when the lookup has no numeric value,
    ''' and both New buttons do nothing while it is 0 or less.
    ''' </summary>
    Private iIDCliente As Integer = 0
    Private iIDAgrupacion As Integer = 0
    Private sAgrupacion As String = ""
    ''' <summary>
    ''' True only inside Form_Load, so the EditValue assignments there do not trigger
    ''' CargarAgrupacion. Load then calls it once itself.
    ''' </summary>
    Private bCargando As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ' El tamaño primero: los controles anclados guardan su distancia a los bordes del tamaño al que se añaden.
        ClientSize = New Size(792, 416)
        MinimumSize = New Size(600, 300)
        Name = "frmADMIN_AGRUPACIONES"
        Text = My.Resources.GUI.FORMCAPTION_ADMIN_Agrupaciones
        lblAgrupacion_Caption = New LabelControl With {.Location = New Point(12, 15), .Text = "Agrupación:"}
        lueAgrupaciones = New LookUpEdit With {.Location = New Point(90, 12), .Size = New Size(300, 20)}
        lueAgrupaciones.Properties.DisplayMember = "Agrupacion"
        lueAgrupaciones.Properties.ValueMember = "IDAgrupacion"

        grpNiveles = New GroupControl With {.Text = "Niveles de consumo", .Location = New Point(12, 44), .Size = New Size(330, 360),
                                            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left}
        NuevaRejilla(grpNiveles, grdNiveles, grvNiveles, {"Descripcion", "Descripción", "Nivel_Hasta", "Hasta (kW)"})
        grvNiveles.Columns("Nivel_Hasta").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        grvNiveles.Columns("Nivel_Hasta").DisplayFormat.FormatString = "n3"
        sbtNIV_Nuevo = NuevoBoton(grpNiveles, 0, "Nuevo")
        sbtNIV_Editar = NuevoBoton(grpNiveles, 1, "Editar")
        sbtNIV_Eliminar = NuevoBoton(grpNiveles, 2, "Eliminar")

        grpModelos = New GroupControl With {.Text = "Modelos de consumo", .Location = New Point(350, 44), .Size = New Size(430, 360),
                                            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        NuevaRejilla(grpModelos, grdModelos, grvModelos, {"Descripcion", "Descripción", "L", "L", "M", "M", "X", "X", "J", "J", "V", "V", "S", "S", "D", "D"})
        grvModelos.Columns("Descripcion").Width = 300
        sbtMOD_Nuevo = NuevoBoton(grpModelos, 0, "Nuevo")
        sbtMOD_Editar = NuevoBoton(grpModelos, 1, "Editar")
        sbtMOD_Eliminar = NuevoBoton(grpModelos, 2, "Eliminar")

        Controls.AddRange(New Control() {lblAgrupacion_Caption, lueAgrupaciones, grpNiveles, grpModelos})
    End Sub

    ''' <summary>Rejilla de solo lectura que llena el grupo sobre sus botones; aColumnas: campo, título, campo, título...</summary>
    Private Shared Sub NuevaRejilla(ByVal grp As GroupControl, ByRef grd As GridControl, ByRef grv As GridView, ByVal aColumnas() As String)
        ' The group's current size sets the grid's size, so the group must be sized first. A 360
        ' px group gives a grid from y 22 to 320. That leaves room for the buttons NuevoBoton
        ' places at y 326 to 352.
        grd = New GridControl With {.Location = New Point(6, 22), .Size = New Size(grp.Width - 12, grp.Height - 62),
                                    .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        grv = New GridView
        grd.MainView = grv
        grd.ViewCollection.Add(grv)
        grv.GridControl = grd
        grv.OptionsBehavior.Editable = False
        grv.OptionsView.ShowGroupPanel = False
        ' aColumnas holds field and caption pairs, so it needs an even length. Each pair becomes
        ' one column, in order. The models array of 16 strings gives 8 columns: Descripcion at
        ' VisibleIndex 0 and L to D at 1 to 7.
        For i As Integer = 0 To aColumnas.Length - 1 Step 2
            grv.Columns.Add(New Columns.GridColumn With {.FieldName = aColumnas(i), .Name = "col" & aColumnas(i), .Caption = aColumnas(i + 1), .VisibleIndex = i \ 2})
        Next
        grp.Controls.Add(grd)
    End Sub

    Private Shared Function NuevoBoton(ByVal grp As GroupControl, ByVal iPosicion As Integer, ByVal sTexto As String) As SimpleButton
        ' Each slot is 86 px wide, an 80 px button plus a 6 px gap, so positions 0, 1 and 2 start
        ' at x 6, 92 and 178. The bottom anchor keeps the buttons under the grid when the form is
        ' resized.
        Dim sbt As New SimpleButton With {.Text = sTexto, .Size = New Size(80, 26), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left,
                                          .Location = New Point(6 + iPosicion * 86, grp.Height - 34)}
        grp.Controls.Add(sbt)
        Return sbt
    End Function

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        PonSkinAdmin(Me, Me.LookAndFeel)

        fMainForm.PNL_ClienteSeleccionado(iIDCliente)
        ' A grouping is read only when the main form has a selection. Otherwise iIDAgrupacion
        ' keeps its value, initially 0.
        If fMainForm.SELECCION IsNot Nothing Then fMainForm.PNL_AgrupacionSeleccionada(iIDAgrupacion, sAgrupacion)

        ' La agrupación seleccionada en la ventana principal, o la primera del cliente.
        bCargando = True
        lueAgrupaciones.Properties.DataSource = ADMIN_COMM_GET_Groups(iIDCliente)
        lueAgrupaciones.EditValue = iIDAgrupacion
        ' An id that matches no row leaves ItemIndex at -1, so the first grouping of the customer
        ' is shown instead.
        If lueAgrupaciones.ItemIndex < 0 Then lueAgrupaciones.ItemIndex = 0
        bCargando = False
        CargarAgrupacion()
    End Sub

    Private Sub lueAgrupaciones_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lueAgrupaciones.EditValueChanged
        If Not bCargando Then CargarAgrupacion()
    End Sub

    Private Sub CargarAgrupacion()
        Dim iID As Integer = 0
        ' IsNumeric covers an empty lookup or a non-numeric value. In that case both grids are
        ' loaded for id 0.
        If IsNumeric(lueAgrupaciones.EditValue) Then iID = CInt(lueAgrupaciones.EditValue)
        iIDAgrupacion = iID
        sAgrupacion = lueAgrupaciones.Text
        CargarNiveles()
        CargarModelos()
    End Sub

    Private Sub CargarNiveles()
        grdNiveles.DataSource = COMM_GET_NivelesPorAgrupacion(iIDAgrupacion)
    End Sub

    Private Sub CargarModelos()
        grdModelos.DataSource = COMM_GET_ModelosPorAgrupacion(iIDAgrupacion)
    End Sub

#Region " NIVELES "

    Private Sub sbtNIV_Nuevo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sbtNIV_Nuevo.Click
        If iIDAgrupacion <= 0 Then Exit Sub
        EditarNivel(0, 0, "", Color.White)
    End Sub

    Private Sub sbtNIV_Editar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sbtNIV_Editar.Click, grvNiveles.DoubleClick
        Dim dr As DataRow = grvNiveles.GetFocusedDataRow()
        If dr Is Nothing Then Exit Sub
        ' El color llega sin alfa (seis cifras hexadecimales): se edita opaco.
        EditarNivel(dr("IDNivel"), dr("Nivel_Hasta"), dr("Descripcion"), Color.FromArgb(255, Color.FromArgb(CInt(dr("Color")))))
    End Sub

    Private Sub EditarNivel(ByVal iIDNivel As Integer, ByVal dNivel As Double, ByVal sDescripcion As String, ByVal cColor As Color)
        Using f As New frmADMIN_NivelParaAgrupacion(iIDAgrupacion, iIDNivel, dNivel, sDescripcion, cColor)
            f.ShowDialog(Me)
            ' Only a dialog that reports OK causes a reload. Using is needed because a form shown
            ' with ShowDialog is not disposed when it closes.
            If f.OK Then CargarNiveles()
        End Using
    End Sub

    Private Sub sbtNIV_Eliminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sbtNIV_Eliminar.Click
        Dim dr As DataRow = grvNiveles.GetFocusedDataRow()
        If dr Is Nothing Then Exit Sub
        ' For the test user the delete stops silently, before any confirmation is asked.
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub

        Beep()
        If XtraMessageBox.Show("¿Desea eliminar el nivel de consumo """ & dr("Descripcion") & """?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            If Not EXEC_Agrupacion_Nivel_Eliminar(dr("IDNivel")) Then
                XtraMessageBox.Show("No ha sido posible eliminar el nivel de consumo", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            ' The grid is reloaded even after a failed delete, so it shows what the server now
            ' holds.
            CargarNiveles()
        End If
    End Sub

#End Region

#Region " MODELOS "

    Private Sub sbtMOD_Nuevo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sbtMOD_Nuevo.Click
        If iIDAgrupacion <= 0 Then Exit Sub
        Dim f As New frmADMIN_Modelo
        ' Nuevo and Cargar prepare the form before it is shown. The form may dispose itself here,
        ' and MostrarModelo checks for that.
        f.Nuevo(iIDAgrupacion, sAgrupacion)
        MostrarModelo(f)
    End Sub

    Private Sub sbtMOD_Editar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sbtMOD_Editar.Click, grvModelos.DoubleClick
        Dim dr As DataRow = grvModelos.GetFocusedDataRow()
        If dr Is Nothing Then Exit Sub
        Dim f As New frmADMIN_Modelo
        f.Cargar(dr("IDModelo"), iIDAgrupacion, sAgrupacion)
        MostrarModelo(f)
    End Sub

    ''' <summary>Sin niveles, frmADMIN_Modelo avisa y se cierra antes de mostrarse.</summary>
    Private Sub MostrarModelo(ByVal f As frmADMIN_Modelo)
        If f.IsDisposed Then Exit Sub
        f.ShowDialog(Me)
        If f.HayCambios Then CargarModelos()
        ' Disposed by hand instead of with Using, because the early exit above skips a form that
        ' has already been disposed. HayCambios is read before this call.
        f.Dispose()
    End Sub

    Private Sub sbtMOD_Eliminar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sbtMOD_Eliminar.Click
        Dim dr As DataRow = grvModelos.GetFocusedDataRow()
        If dr Is Nothing Then Exit Sub
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub

        Beep()
        If XtraMessageBox.Show("¿Desea eliminar el modelo de consumo """ & dr("Descripcion") & """?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            If Not EXEC_Modelo_Eliminar(dr("IDModelo")) Then
                XtraMessageBox.Show("No ha sido posible eliminar el modelo de consumo", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            ' The grid is refreshed whether or not the delete succeeded.
            CargarModelos()
        End If
    End Sub

#End Region

End Class
