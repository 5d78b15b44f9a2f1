' Stand-in for the maker's Lordaren.ComptaMuse.Objets: the remains file Muse (the accounting software)
' exports. Here it is a text file, one remain a line after the header line
' "Comptabilite;Lettrage;NatureTiers;CodeTiers;ResteAPayer", fields separated by ";": ledger code; lettrage
' (the title's matching key); nature of the tiers; code of the tiers; amount left to pay (decimal point or comma).
Imports System.Globalization
Imports System.IO
Imports GallaTor.Data

Namespace Lordaren.ComptaMuse.Objets

    ''' <summary>One line of the Muse remains file.</summary>
    Public Class ResteMuseImport

        Public Property CodeComptabilite As String
        Public Property Lettrage As String
        Public Property NatureTiers As String
        Public Property CodeTiers As String
        Public Property ResteAPayer As Decimal

    End Class

    ''' <summary>The lines of a Muse remains file.</summary>
    Public Class ResteMuseImportCollection
        Inherits List(Of ResteMuseImport)

        Private Const Entete As String = "Comptabilite;Lettrage;NatureTiers;CodeTiers;ResteAPayer"

        ''' <summary>
        ''' Reads the file (the handler is told before): a file without the header holds no remain; blank lines are
        ''' skipped, a malformed line throws FormatException.
        ''' </summary>
        Public Shared Function Load(fichier As FileInfo, handler As DataWorkerEventHandler) As ResteMuseImportCollection
            handler?.Invoke(Nothing, New BeginLoadDataEventArgs(fichier.FullName))
            Dim l As New ResteMuseImportCollection
            Dim numero = 0
            For Each ligne In File.ReadLines(fichier.FullName)
                numero += 1
                If numero = 1 AndAlso Not String.Equals(ligne.Replace(" ", ""), Entete, StringComparison.OrdinalIgnoreCase) Then Exit For
                If numero = 1 OrElse String.IsNullOrWhiteSpace(ligne) Then Continue For
                Dim champs = ligne.Split(";"c)
                Dim montant As Decimal
                If champs.Length < 5 OrElse Not Decimal.TryParse(champs(4).Trim.Replace(","c, "."c), NumberStyles.Number, CultureInfo.InvariantCulture, montant) Then
                    Throw New FormatException("Ligne " & numero & " du fichier des restes illisible : " & ligne)
                End If
                l.Add(New ResteMuseImport With {
                    .CodeComptabilite = champs(0).Trim, .Lettrage = champs(1).Trim, .NatureTiers = champs(2).Trim,
                    .CodeTiers = champs(3).Trim, .ResteAPayer = montant})
            Next
            Return l
        End Function

    End Class

End Namespace
