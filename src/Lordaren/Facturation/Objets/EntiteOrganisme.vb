Imports GallaTor.Data
Imports GallaTor.Objets.Core
Imports Lordaren.InterServices.Objets
Imports Microsoft.Data.SqlClient

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Un objet de la facturation propre à un organisme (colonne CdOrganisme).</summary>
    Public MustInherit Class EntiteOrganisme
        Inherits BaseEntity

        Private _CodeOrganisme As String

        <Column("CdOrganisme")>
        Public Property CodeOrganisme As String
            Get
                Return _CodeOrganisme
            End Get
            Set(value As String)
                SetValue(_CodeOrganisme, value)
            End Set
        End Property

        Public Property Organisme As Organisme
            Get
                Return If(_CodeOrganisme Is Nothing, Nothing, Organisme.GetOrganisme(_CodeOrganisme))
            End Get
            Set(value As Organisme)
                CodeOrganisme = value?.IdOrganisme
            End Set
        End Property

        ''' <summary>Vrai si l'utilisateur connecté peut créer des objets de cet organisme (il travaille pour lui).</summary>
        <ComponentModel.Browsable(False)>
        Public Overridable ReadOnly Property IsAllowedAjout As Boolean
            Get
                Return UtilisateurTravaillePourOrganisme()
            End Get
        End Property

        ''' <summary>Vrai si l'utilisateur connecté peut modifier les objets de cet organisme (il travaille pour lui).</summary>
        <ComponentModel.Browsable(False)>
        Public Overridable ReadOnly Property IsAllowedModification As Boolean
            Get
                Return UtilisateurTravaillePourOrganisme()
            End Get
        End Property

        ''' <summary>L'objet n'est ouvert qu'en lecture.</summary>
        <ComponentModel.Browsable(False)>
        Public Property IsReadOnly As Boolean

        Private Function UtilisateurTravaillePourOrganisme() As Boolean
            Dim user = Global.Lordaren.Apps.GestIpg.GestIpgRuntimeSettings.Current?.User
            Return user IsNot Nothing AndAlso Not String.IsNullOrEmpty(_CodeOrganisme) AndAlso
                user.GiveAllowedOrganismes.Any(Function(o) o.IdOrganisme = _CodeOrganisme)
        End Function

        Protected Overrides Sub ValidateRules(errors As List(Of String))
            If String.IsNullOrEmpty(_CodeOrganisme) Then errors.Add("L'organisme est obligatoire.")
        End Sub

        ''' <summary>
        ''' Enregistre l'objet en une transaction : nouveau et sans numéro, il prend le numéro suivant de ceux de son
        ''' organisme et de son année dans la table (numeroter) ; supprimé, ses liens sont d'abord défaits (detacher, une
        ''' requête sur @id) ; ensuite fait le reste de l'enregistrement.
        ''' </summary>
        Protected Function EnregistrerNumeroteDansAnnee(table As String, colonneNumero As String, colonneAnnee As String, codeAnnee As String,
                                                        numero As Integer, numeroter As Action(Of Integer), id As Integer, detacher As String,
                                                        Optional ensuite As Func(Of Boolean) = Nothing) As Boolean
            If DataState <> DataState.Deleted AndAlso Not Validate() Then Return False
            Return Transaction.Executer(
                Function()
                    Using db As New DataWorker
                        If DataState = DataState.Added AndAlso numero = 0 Then
                            numeroter(CInt(db.ExecuteScalar(CommandType.Text, "SELECT COALESCE(MAX(" & colonneNumero & "), 0) + 1 FROM " & table & " WHERE CdOrganisme = @org AND " & colonneAnnee & " = @an",
                                                            New SqlParameter("@org", CodeOrganisme), New SqlParameter("@an", codeAnnee))))
                        End If
                        If DataState = DataState.Deleted AndAlso id > 0 Then
                            Dim r = db.ExecuteNonQuery(CommandType.Text, detacher, New SqlParameter("@id", id))
                            If Not r.Success Then
                                LastError = r.Exception
                                Return False
                            End If
                        End If
                    End Using
                    If Not MyBase.SaveToDatabase() Then Return False
                    Return ensuite Is Nothing OrElse ensuite()
                End Function)
        End Function

        ''' <summary>Les objets liés, lus une fois par code (une grille les relit à chaque affichage).</summary>
        Private ReadOnly _Lies As New Dictionary(Of String, Object)

        ''' <summary>L'objet lié <paramref name="nom"/> de ce code, lu par <paramref name="lire"/> à la première demande.</summary>
        Protected Function Lie(Of T)(nom As String, code As Object, lire As Func(Of T)) As T
            Dim cle = nom & "|" & Convert.ToString(code, Globalization.CultureInfo.InvariantCulture)
            Dim valeur As Object = Nothing
            If Not _Lies.TryGetValue(cle, valeur) Then
                valeur = lire()
                _Lies(cle) = valeur
            End If
            Return DirectCast(valeur, T)
        End Function

        ''' <summary>L'objet lié <paramref name="nom"/> de ce code sera relu à la prochaine demande.</summary>
        Protected Sub OublierLie(nom As String, code As Object)
            _Lies.Remove(nom & "|" & Convert.ToString(code, Globalization.CultureInfo.InvariantCulture))
        End Sub

    End Class

End Namespace
