' Converts colour codes, given as integers or hex strings, into Color values, and applies the
' shared admin look to forms. The integer overload goes through DameColor_HEX and then the string
' overload.
Option Explicit On

Imports DevExpress.Skins
Imports DevExpress.LookAndFeel

Module mdlADMIN_GUI
    Public QH_ColorPorDefecto As Color = Color.FromArgb(255, 151, 47)

    ''' <summary>
    ''' A negative value gives Transparent. For example, 16744192 becomes "FF8000", which gives R
    ''' 255, G 128, B 0.
    ''' </summary>
    Public Function DameColor(ByVal iColor As Integer) As Color
        DameColor = Color.Transparent
        If (iColor >= 0) Then
            Dim sColor As String
            sColor = DameColor_HEX(iColor)
            DameColor = DameColor(sColor)
        End If
    End Function

    ''' <summary>
    ''' Short input is left-padded to six digits, so "FF" gives (0, 0, 255). Input that is not hex
    ''' gives Transparent.
    ''' </summary>
    Public Function DameColor(ByVal sColor As String) As Color
        Dim sR As String, sG As String, sB As String

        DameColor = Color.Transparent
        sColor = sColor.Trim
        If (IsNumeric("&h" & sColor) = True) Then
            sColor = "000000" & sColor
            sColor = sColor.Substring(sColor.Length - 6, 6)
            sR = sColor.Substring(0, 2)
            sG = sColor.Substring(2, 2)
            sB = sColor.Substring(4, 2)
            DameColor = Color.FromArgb(CType("&h" & sR, Integer), CType("&h" & sG, Integer), CType("&h" & sB, Integer))
        End If
    End Function

    ''' <summary>
    ''' Only the last six hex digits are kept, so any higher digits are dropped.
    ''' </summary>
    Public Function DameColor_HEX(ByVal iColor As Integer) As String
        DameColor_HEX = "000000" & Hex(iColor)
        DameColor_HEX = DameColor_HEX.Substring(DameColor_HEX.Length - 6, 6)
    End Function

    ''' <summary>
    ''' Formulario is typed as Object, so Icon is resolved late-bound at run time.
    ''' </summary>
    Public Sub PonSkinAdmin(ByRef Formulario As Object, ByRef LF As UserLookAndFeel)
        LF.UseDefaultLookAndFeel = True
        Formulario.Icon = My.Resources.ADMIN
    End Sub
End Module
