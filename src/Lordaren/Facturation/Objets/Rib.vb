Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Les règles du relevé d'identité bancaire français et de l'IBAN qu'on en tire.</summary>
    Friend Module Rib

        ''' <summary>Vrai si banque (5), guichet (5), compte (11) et clé (2) sont saisis, en chiffres et lettres.</summary>
        Public Function EstComplet(banque As String, guichet As String, compte As String, cle As String) As Boolean
            Return Partie(banque, 5) AndAlso Partie(guichet, 5) AndAlso Partie(compte, 11) AndAlso Partie(cle, 2) AndAlso cle.All(AddressOf Char.IsDigit)
        End Function

        Private Function Partie(valeur As String, longueur As Integer) As Boolean
            Return valeur IsNot Nothing AndAlso valeur.Length = longueur AndAlso valeur.All(Function(c) Char.IsDigit(c) OrElse (c >= "A"c AndAlso c <= "Z"c))
        End Function

        ''' <summary>Vrai si la clé est celle du RIB : 97 - (89 × banque + 15 × guichet + 3 × compte) mod 97, lettres remplacées par leur chiffre.</summary>
        Public Function CleValide(banque As String, guichet As String, compte As String, cle As String) As Boolean
            If Not EstComplet(banque, guichet, compte, cle) Then Return False
            Dim somme = 89 * Nombre(banque) + 15 * Nombre(guichet) + 3 * Nombre(compte)
            Return 97 - CInt(somme Mod 97) = Integer.Parse(cle, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Le nombre d'une partie du RIB : A et J valent 1, B, K et S 2… I, R et Z 9.</summary>
        Private Function Nombre(partie As String) As Long
            Dim chiffres = String.Concat(partie.Select(Function(c) If(Char.IsDigit(c), c, ChrW(AscW("0"c) + LettreRib(c)))))
            Return Long.Parse(chiffres, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Function LettreRib(c As Char) As Integer
            Dim rang = AscW(c) - AscW("A"c)
            ' A-I : 1-9, J-R : 1-9, S-Z : 2-9.
            If rang < 9 Then Return rang + 1
            If rang < 18 Then Return rang - 8
            Return rang - 16
        End Function

        ''' <summary>
        ''' L'IBAN français du RIB (ISO 13616) : FR, deux chiffres de contrôle, puis banque, guichet,
        ''' compte et clé. Les chiffres de contrôle valent 98 - (BBAN suivi de FR00, lettres en 10 à 35) mod 97.
        ''' Nothing sans RIB complet.
        ''' </summary>
        Public Function Iban(banque As String, guichet As String, compte As String, cle As String) As String
            If Not EstComplet(banque, guichet, compte, cle) Then Return Nothing
            Dim bban = banque & guichet & compte & cle
            Dim chiffres = String.Concat((bban & "FR00").Select(Function(c) If(Char.IsDigit(c), c.ToString, (AscW(c) - AscW("A"c) + 10).ToString(Globalization.CultureInfo.InvariantCulture))))
            Dim reste = 0
            For Each c In chiffres
                reste = (reste * 10 + AscW(c) - AscW("0"c)) Mod 97
            Next
            Dim controle = 98 - reste
            Return "FR" & controle.ToString("00", Globalization.CultureInfo.InvariantCulture) & bban
        End Function

    End Module

End Namespace
