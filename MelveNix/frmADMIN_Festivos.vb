Imports DevExpress.XtraEditors
Imports System.Data.SqlClient

Public Class frmADMIN_Festivos
    Private _Zona As String = ""
    Private _Tarifa As String = ""

    Private Sub frmAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PonSkinAdmin(Me, Me.LookAndFeel)

        lblTitulo.Text = _Tarifa
    End Sub

    ''' <summary>
    ''' Zone and tariff are stored first; CargarFestivos runs after InitializeComponent because it
    ''' needs the list box.
    ''' </summary>
    Public Sub New(ByVal sZona As String, ByVal sTarifa As String, Optional ByVal dtFestivos As DataTable = Nothing)
        _Zona = sZona
        _Tarifa = sTarifa
        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        CargarFestivos(dtFestivos)
    End Sub

    ''' <summary>
    ''' An empty zone leaves the list without a data source, so it shows nothing. The holidays are the caller's
    ''' (frmADMIN_TARIFAS passes its own), else those frmADMIN_Dispositivos loaded.
    ''' </summary>
    Private Sub CargarFestivos(ByVal dtFestivos As DataTable)
        If Not _Zona = "" Then
            lbcTAR_Festivos.DataSource = If(dtFestivos, frmADMIN_Dispositivos.PROP_Festivos)
        End If
    End Sub
End Class
