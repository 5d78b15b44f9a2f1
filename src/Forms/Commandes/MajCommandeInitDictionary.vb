' Keeps a serializable dictionary from Annee to Prestation that Fill populates with one entry per
' year over an inclusive range.
Imports GallaTor.Objets.References
Imports Lordaren.Facturation.Objets
Imports System.Runtime.Serialization

Namespace Forms.Commandes
''' <summary>Conserve pour chaque année codifiée à la sauvegarde le code vers lequel la remplacer.</summary>
<Serializable>
Public NotInheritable Class MajCommandeInitDictionary
    Inherits Dictionary(Of Annee, Prestation)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Deserialization constructor; the base Dictionary restores its own entries from the
    ''' serialized data.
    ''' </summary>
    Private Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

    Public Sub Fill(anDebut As Annee, prest As Prestation)

        ' The end year defaults to Annee.CurrentAnnee, so a start year after it makes the other
        ' overload throw.
        Fill(anDebut, Annee.CurrentAnnee, prest)

    End Sub

    Public Sub Fill(anDebut As Annee, anFin As Annee, prest As Prestation)
        If anDebut Is Nothing Then Throw New ArgumentNullException("anDebut")
        If anFin Is Nothing Then Throw New ArgumentNullException("anFin")
        If prest Is Nothing Then Throw New ArgumentNullException("prest")

        If anDebut > anFin Then Throw New InvalidOperationException("L'année de début de la fonction " & NameOf(Fill) & "() ne peut être supérieure à l'année de fin !")

        Dim an As Annee = anDebut
        Do
            ' Dictionary.Add throws on a year already present, so overlapping Fill calls fail
            ' partway, keeping the years added so far.
            MyBase.Add(an, prest)
            ' Since the range check comes first, the post-tested loop adds each year from start to
            ' end inclusive: start 2020 and end 2022 add three keys, and equal years add one.
            an += 1
        Loop Until an > anFin
    End Sub

End Class
End Namespace
