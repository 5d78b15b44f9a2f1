' Stand-in for the maker's Lordaren.Octagri.Process: the anomalies the Octagri export finds on a tiers,
' and the set of those to let through.
Namespace Lordaren.Octagri.Process

    ''' <summary>What the Octagri export may find wrong with a tiers.</summary>
    Public Enum AnomalieTiers
        ''' <summary>The tiers has no Octagri company code.</summary>
        SansCodeOctagri = 1
        ''' <summary>Octagri knows no company of that code.</summary>
        EntrepriseInconnue = 2
        ''' <summary>The tiers has no billing address.</summary>
        SansAdresseFacturation = 3
    End Enum

    ''' <summary>Anomalies an export lets through instead of stopping on them.</summary>
    Public Class AnomalieTiersSet
        Inherits HashSet(Of AnomalieTiers)

        Public Sub New(ParamArray anomalies As AnomalieTiers())
            MyBase.New(anomalies)
        End Sub

        ''' <summary>Whether that anomaly is let through.</summary>
        Public Function Ignore(anomalie As AnomalieTiers) As Boolean
            Return Contains(anomalie)
        End Function

    End Class

End Namespace
