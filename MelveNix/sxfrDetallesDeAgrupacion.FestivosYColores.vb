' Filters the holiday table by the year picked in the combo and binds the result to the holidays
' list, and exposes the client id kept in m_IDCliente. dtMisFestivos is the shared source table,
' and it is read but never changed here. On every paint, chart titles and texts are recolored and
' the caption labels take the main form's title color, which two named skins override.
Imports MelveNix.mdlGeneral
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Partial Public Class sxfrDetallesDeAgrupacion
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub cmbListaAños_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbListaAños.SelectedIndexChanged
        Dim iAño As Integer = -1

        Try
            ' A value that can't be converted to Integer throws, and the catch then binds the
            ' whole unfiltered table.
            iAño = cmbListaAños.EditValue
            If iAño > 0 Then
                CargaFestivosDelAño(iAño)
            End If
        Catch ex As Exception
            lbcTAR_Festivos.DataSource = dtMisFestivos
        End Try
    End Sub

    Private Sub CargaFestivosDelAño(ByVal iAño As Integer)
        Dim drs() As DataRow
        Dim dt As DataTable

        Dim sFiltro As String

        Try
            ' For year Y the range runs from Y/01/01 inclusive to (Y+1)/01/01 exclusive, so it
            ' covers exactly one calendar year.
            sFiltro = "FechaFestivo >= #{0}/01/01# AND FechaFestivo < #{1}/01/01#"
            sFiltro = String.Format(sFiltro, iAño, iAño + 1)

            drs = dtMisFestivos.Select(sFiltro, "FechaFestivo")
        Catch ex As Exception
            ' If the filter fails, all rows are used instead, still sorted by date.
            drs = dtMisFestivos.Select("", "FechaFestivo")
        End Try

        ' Clone copies only the schema, so the list gets its own table filled by ImportRow.
        dt = dtMisFestivos.Clone

        Dim dr As DataRow
        For Each dr In drs
            dt.ImportRow(dr)
        Next

        lbcTAR_Festivos.DataSource = dt

    End Sub

    Public Property IDCliente() As Integer
        Get
            IDCliente = m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value

        End Set
    End Property

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim cColor As Color
        Dim cLastColor As Color

        Call CHARTCONTROL_ColoresEnTitulosYTextos(Me.ChartControl)

        cLastColor = fMainForm.lnkTituloColor.ForeColor
        ' These two skins get a fixed black or white instead of the main form's color.
        If SKIN_ACTUAL = "Office 2010 Black" Then
            cLastColor = Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            cLastColor = Color.White
        End If

        cColor = fMainForm.lblTextoColor.ForeColor

        Me.lblDispositivos.ForeColor = cLastColor
        Me.lblModelos.ForeColor = cLastColor
        Me.lblTitle.ForeColor = cLastColor
        Me.lblTAR_Tarifas_Caption.ForeColor = cLastColor
        Me.lblTAR_Festivos_Caption.ForeColor = cLastColor
        Me.lblTAR_Fechas_Caption.ForeColor = cLastColor
        Me.lblTAR_Periodos_Caption.ForeColor = cLastColor

    End Sub
End Class
