Imports System.Globalization
Imports System.IO
Imports ExcelDataReader
Imports GallaTor.Data
Imports Lordaren.Core.Entities
Imports Lordaren.InterServices.Objets

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Un numéro de tiers lu dans un fichier Excel, et le tiers du registre qui porte ce numéro s'il existe.</summary>
    Public Class ImportTiers

        Public Sub New(numeroTiers As String, tiers As Tiers)
            Me.NumeroTiers = numeroTiers
            Me.Tiers = tiers
        End Sub

        ''' <summary>Le numéro tel que lu dans le fichier.</summary>
        Public ReadOnly Property NumeroTiers As String

        ''' <summary>Le tiers du registre, ou Nothing s'il n'y en a pas.</summary>
        Public ReadOnly Property Tiers As Tiers

        ''' <summary>Le numéro désigne un tiers du registre.</summary>
        Public ReadOnly Property TiersIsValid As Boolean
            Get
                Return Tiers IsNot Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Les tiers d'une feuille d'un fichier Excel (.xls ou .xlsx) : la première colonne porte un titre ("id") sur la
    ''' première ligne, puis les numéros des tiers l'un sous l'autre, sans ligne vide (la première cellule vide clôt la liste).
    ''' </summary>
    Public Class ImportTiersCollection
        Inherits List(Of ImportTiers)

        ''' <summary>
        ''' Lit les numéros de la feuille nommée (sans égard à la casse) et cherche chacun parmi les tiers de ce type du
        ''' registre. Nothing quand le fichier ne se lit pas ou n'a pas cette feuille.
        ''' </summary>
        Public Shared Function Load(fichier As String, feuille As String, typeTiers As TypeTiersEnum, handler As DataWorkerEventHandler) As ImportTiersCollection
            handler?.Invoke(Nothing, New BeginExecQueryEventArgs(fichier))
            Dim numeros = LireNumeros(fichier, feuille)
            If numeros Is Nothing Then Return Nothing
            handler?.Invoke(Nothing, New BeginLoadDataEventArgs(fichier))
            Dim c As New ImportTiersCollection
            For Each n In numeros
                c.Add(New ImportTiers(n, Tiers.GetTiers(New IdentifiantTiers(typeTiers, n))))
            Next
            Return c
        End Function

        ''' <summary>Les numéros de la première colonne de la feuille, sous sa ligne de titre ; Nothing si la feuille ne se lit pas.</summary>
        Private Shared Function LireNumeros(fichier As String, feuille As String) As List(Of String)
            Try
                Using flux = File.Open(fichier, FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
                      lecteur = ExcelReaderFactory.CreateReader(flux)
                    Do
                        If String.Equals(lecteur.Name, feuille.Trim, StringComparison.OrdinalIgnoreCase) Then
                            Dim numeros As New List(Of String)
                            ' La première ligne est le titre de la colonne.
                            If Not lecteur.Read() Then Return numeros
                            While lecteur.Read()
                                Dim n = Texte(If(lecteur.FieldCount > 0, lecteur.GetValue(0), Nothing))
                                If n.Length = 0 Then Exit While
                                numeros.Add(n)
                            End While
                            Return numeros
                        End If
                    Loop While lecteur.NextResult()
                End Using
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse
                                        TypeOf ex Is Exceptions.ExcelReaderException OrElse TypeOf ex Is InvalidDataException
                Return Nothing
            End Try
            Return Nothing
        End Function

        ''' <summary>Une cellule en texte : un nombre sans décimales ni séparateurs, un texte sans ses espaces ("67 123 456").</summary>
        Private Shared Function Texte(valeur As Object) As String
            If valeur Is Nothing OrElse TypeOf valeur Is DBNull Then Return String.Empty
            If TypeOf valeur Is Double Then Return CDbl(valeur).ToString("0", CultureInfo.InvariantCulture)
            Return Convert.ToString(valeur, CultureInfo.InvariantCulture).Replace(" ", String.Empty).Trim
        End Function

    End Class

End Namespace
