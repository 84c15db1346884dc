''' <summary>
''' Turns text into a hex string by XOR-ing each character code with the key character at the same
''' position, reusing the key cyclically; DescifraXOR reverses this with the same key.
''' </summary>
Module mdlSeguridad
    Function CifraXOR(ByVal Texto As String, ByVal Clave As String) As String
        Dim ch2, ch3 As String
        Dim i As Integer
        Dim k1, k2 As Integer
        CifraXOR = ""

        For j = 1 To Len(Texto)
            ch2 = Mid(Texto, j, 1)
            ' With a three-character key, positions 1 to 5 use key characters 1, 2, 3, 1, 2.
            ch3 = Mid(Clave, ((j - 1) Mod (Len(Clave))) + 1, 1)
            k1 = Asc(ch3)
            k2 = Asc(ch2)
            ' Convierte el caracter de texto a codigo hexadecimal
            CifraXOR = CifraXOR + Right("0" + Hex(k1 Xor k2), 2)
        Next

    End Function

    Function DescifraXOR(ByVal Texto As String, ByVal Clave As String) As String
        Dim ch1, ch2, ch3 As String
        Dim i, n As Integer
        Dim k1, k2 As Integer
        DescifraXOR = ""


        n = 1

        For j = 1 To Len(Texto) Step 2
            ch2 = Mid(Texto, j, 2)

            i = ((n - 1) Mod Len(Clave)) + 1

            ch3 = Mid(Clave, i, 1)
            k1 = Asc(ch3)
            ' "&h" makes Val read the two characters as hexadecimal.
            k2 = Val("&h" & ch2)
            DescifraXOR = DescifraXOR & Chr(k1 Xor k2)
            n = n + 1
        Next

    End Function

End Module
