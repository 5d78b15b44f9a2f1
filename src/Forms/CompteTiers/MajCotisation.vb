Imports GallaTor.Objets.Core
Imports Lordaren.Facturation.Objets

Namespace Forms.CompteTiers

    ''' <summary>
    ''' La cotisation derrière une facture : ce qu'elle est, la facture qui la facture, et son commentaire, qui se
    ''' modifie. Enregistrer, Annuler et Fermer disent à l'écran qui l'a ouverte ce qui a été fait.
    ''' </summary>
    Partial Public NotInheritable Class MajCotisation
        Implements IMajCotisationForm

        Private WithEvents _Cotisation As Cotisation

        Public Event CotisationUpdated As EventHandler(Of CotisationUpdatedEventArgs) Implements IMajCotisationForm.CotisationUpdated

        ''' <summary>Vrai pour montrer la cotisation sans la laisser modifier.</summary>
        Public Property LectureSeule As Boolean Implements IMajCotisationForm.LectureSeule

        Public Sub New(services As IServiceProvider)
            MyBase.New(services)
            InitializeComponent()
        End Sub

        ''' <summary>Montre <paramref name="cot"/> (l'écran en modifie une copie).</summary>
        Public Sub Init(cot As Cotisation)
            ArgumentNullException.ThrowIfNull(cot, NameOf(cot))
            _Cotisation = DirectCast(cot.Copy(), Cotisation)
            BanniereTitre = BanniereTitre.ToFormatInvariant(_Cotisation.IdComplementCotisation)
            dBindCotisation.DataSource = _Cotisation
            dBindFacture.DataSource = If(CObj(_Cotisation.Facture), GetType(Facture))
            MajBoutons()
        End Sub

        Private Sub For_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            MajBoutons()
        End Sub

        Private Sub MajBoutons()
            Btn_Enregistrer.Visible = Not LectureSeule
            Btn_Annuler.Visible = Not LectureSeule
            txtCommentaire.ReadOnly = LectureSeule
            Dim modifiee = _Cotisation IsNot Nothing AndAlso _Cotisation.IsDirty
            Btn_Enregistrer.Enabled = modifiee
            Btn_Annuler.Enabled = modifiee
        End Sub

        Private Sub _Cotisation_DataStateChanged(sender As Object, e As DataStateChangedEventArgs) Handles _Cotisation.DataStateChanged
            MajBoutons()
        End Sub

        Private Sub OnCotisationUpdated(action As ActionRealiseSurObjet)
            RaiseEvent CotisationUpdated(Me, New CotisationUpdatedEventArgs(_Cotisation, action))
        End Sub

        Private Sub Btn_Enregistrer_Click(sender As Object, e As EventArgs) Handles Btn_Enregistrer.Click
            Enregistrer()
        End Sub

        Private Sub Btn_Annuler_Click(sender As Object, e As EventArgs) Handles Btn_Annuler.Click
            Relire()
            OnCotisationUpdated(ActionRealiseSurObjet.Annulation)
        End Sub

        ''' <summary>Ferme, après avoir demandé s'il faut enregistrer une cotisation modifiée.</summary>
        Private Sub Btn_Fermer_Click(sender As Object, e As EventArgs) Handles Btn_Fermer.Click
            If _Cotisation IsNot Nothing AndAlso _Cotisation.IsDirty AndAlso Not LectureSeule Then
                If UserMessage.MessageQuestion(MessageQuestionType.YesNo, "Valider les modifications ?",
                                               "Cette cotisation a été modifiée. Voulez-vous enregistrer ces modifications avant de fermer ?") = UserMessageResponse.Yes Then
                    If Not Enregistrer() Then Return
                Else
                    Relire()
                End If
            End If
            Close()
        End Sub

        Private Function Enregistrer() As Boolean
            Validate()
            If Not _Cotisation.SaveToDatabase() Then
                UserMessage.MessageCritical("Enregistrement impossible", "La cotisation n'a pu être enregistrée : {0}", _Cotisation.LastError?.Message)
                Return False
            End If
            Relire()
            OnCotisationUpdated(ActionRealiseSurObjet.Modification)
            Return True
        End Function

        Private Sub Relire()
            _Cotisation.Reload()
            dBindCotisation.ResetCurrentItem()
            MajBoutons()
        End Sub

    End Class

End Namespace
