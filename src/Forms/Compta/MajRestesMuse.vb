Imports System.Net.Mail
Imports Lordaren.ComptaMuse.Objets
Imports Lordaren.Facturation.Objets
Imports GallaTor.UI.Core.UserMessage
Imports Lordaren.Core.Data
Imports Lordaren.Data
Imports GallaTor.Extensions
Imports Lordaren.InterServices.Objets
Imports Lordaren.Apps.GestIpg
Imports GallaTor.Config
Imports Lordaren.Authentication.Entities
Imports Microsoft.Extensions.DependencyInjection

Namespace Forms.Compta
''' <summary>
''' Form that imports a file of remnants and matches each one to a title by its lettering key. The
''' user then ticks the titles whose computed action should be applied. Those actions are applied
''' inside a transaction, and a summary report is mailed.
''' </summary>
Public NotInheritable Class MajRestesMuse
    Inherits GallaTor.Winforms.KryptonToolkit.Forms.BaseForm

    ''' <summary>
    ''' Working set bound to the grid through dBindTitres. Reset, ConfronterFichiers and
    ''' ValiderMajTitres replace it rather than edit it. It stays Nothing until one of them runs,
    ''' and OnCompteElements checks for that.
    ''' </summary>
    Private _ColTitresToWork As TitreMuseCollection

    Public Sub New(ByVal services As IServiceProvider)
        MyBase.New(services)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    ''' <summary>
    ''' Runs the element count at load so the count display starts from the empty state, before any
    ''' file has been compared.
    ''' </summary>
    Private Sub For_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.CompteElements()
    End Sub

    Private Sub Btn_Fermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Fermer.Click
        Me.Close()
    End Sub

    Private Sub btnConfronter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfronter.Click
        ConfronterFichiers()
    End Sub

    Private Sub btnValiderMajTitres_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnValiderMajTitres.Click
        ValiderMajTitres()
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        Reset()
    End Sub

    Private Sub MultiSel_Liste_SelectAll(ByVal sender As Object, ByVal e As EventArgs) Handles MultiSel_Liste.SelectAll
        Me.CursorSetHourglass()

        ' Turning off list-change notifications during the bulk select avoids one grid update per
        ' title. The single Refresh below repaints the check boxes once, and the recount updates
        ' the selected total.
        _ColTitresToWork.RaiseListChangedEvents = False
        _ColTitresToWork.SelectAll()
        _ColTitresToWork.RaiseListChangedEvents = True

        dGridTiers.Refresh()

        Me.CompteElements()

        Me.CursorSetDefaut()
    End Sub

    Private Sub MultiSel_Liste_SelectNone(ByVal sender As Object, ByVal e As EventArgs) Handles MultiSel_Liste.SelectNone
        Me.CursorSetHourglass()

        ' Same pattern as the select-all handler, but every title ends up unselected, so the
        ' recount disables the validate button.
        _ColTitresToWork.RaiseListChangedEvents = False
        _ColTitresToWork.SelectNone()
        _ColTitresToWork.RaiseListChangedEvents = True

        dGridTiers.Refresh()

        Me.CompteElements()

        Me.CursorSetDefaut()
    End Sub

    Private Sub dGridTiers_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dGridTiers.CurrentCellDirtyStateChanged
        ' A check box click only marks the cell dirty. Committing it here pushes the new value
        ' into the bound title at once, so the selected count and the validate button follow each
        ' click instead of waiting for the cell to lose focus.
        If TypeOf CType(sender, GallaTor.Winforms.KryptonToolkit.Controls.DataGridView).CurrentCell Is DataGridViewCheckBoxCell Then
            '=== Si la cellule courante est une case à cocher ===
            dGridTiers.CommitEdit(DataGridViewDataErrorContexts.Commit)

            Me.CompteElements()

            ' ResetCurrentItem makes the binding re-read the current row, so the row is redrawn
            ' from the committed value.
            dBindTitres.ResetCurrentItem()
        End If
    End Sub

    ''' <summary>
    ''' The status shows the number of titles and the number selected. The validate button is
    ''' enabled only when at least one title is selected; for example, 12 titles with none ticked
    ''' leaves it disabled.
    ''' </summary>
    Protected Overrides Sub OnCompteElements(ByVal e As EventArgs)
        MyBase.OnCompteElements(e)

        If _ColTitresToWork Is Nothing OrElse _ColTitresToWork.Count = 0 Then
            Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Information, "Nb titres � traiter : {0}  -  Nb tiers s�lect. : {1}", 0, 0)
            btnValiderMajTitres.Enabled = False
        Else
            Dim NbTiersSelect As Integer = _ColTitresToWork.NombreTotalSelectionne
            Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Information, "Nb titres � traiter : {0}  -  Nb tiers s�lect. : {1}", _ColTitresToWork.Count, NbTiersSelect)
            btnValiderMajTitres.Enabled = (NbTiersSelect > 0)
        End If

        ' The multi-select control is given the count of bound rows, which is the number of titles
        ' currently shown in the grid.
        MultiSel_Liste.LinkedElementsCount = dBindTitres.Count
    End Sub

    ''' <summary>
    ''' Returns the form to its start state: an empty collection, a typed but empty binding so the
    ''' grid keeps its columns, and the file and accounting pickers unlocked for a new comparison.
    ''' </summary>
    Private Sub Reset()

        _ColTitresToWork = TitreMuseCollection.NewInstance
        dBindTitres.DataSource = GetType(TitreMuse)

        ctlFichierMuse.TextEnabled = True
        ctlComptabilite.ListeEnabled = True

        Me.CompteElements()
    End Sub


    ''' <summary>
    ''' Builds the list of titles to update in stages. It loads remnants from the file, empties the
    ''' remnant table, loads candidate titles keyed by lettering, attaches each remnant to its title
    ''' with tiers checks, and aborts on a mismatch or a low match rate. It then adds titles reached
    ''' through invoices and keeps those whose computed action is not Aucune. Nothing happens unless
    ''' an existing file and an accounting are both chosen.
    ''' </summary>
    Private Sub ConfronterFichiers()
        Dim blnCara As Boolean = False
        Dim blnCaia As Boolean = False
        Dim ActiveUser As User = Me.Services.GetRequiredService(Of GestIpgRuntimeSettings).User

        'Si un fichier des restes est fourni, et qu'une comptabilit� est s�lectionn�e
        If ctlFichierMuse.Fichier IsNot Nothing AndAlso ctlFichierMuse.Fichier.Exists AndAlso ctlComptabilite.Comptabilite IsNot Nothing Then
            ' The accounting code picks which lettering property serves as the dictionary key and
            ' as the grid column: "CAR" uses LettrageCARA, "CAI" uses LettrageCAIA, and any other
            ' code uses Lettrage. The same three-way choice is repeated at every key computation
            ' below and must stay consistent with this one.
            If ctlComptabilite.Comptabilite.IdComptabilite = "CAR" Then
                blnCara = True
                blnCaia = False
                colLibelleNumeroTitre.DataPropertyName = "LettrageCARA"
            ElseIf ctlComptabilite.Comptabilite.IdComptabilite = "CAI" Then
                blnCara = False
                blnCaia = True
                colLibelleNumeroTitre.DataPropertyName = "LettrageCAIA"
            Else
                blnCara = False
                blnCaia = False
                colLibelleNumeroTitre.DataPropertyName = "Lettrage"
            End If

            'On vide les donn�es du tableau
            _ColTitresToWork = TitreMuseCollection.NewInstance
            dBindTitres.DataSource = GetType(TitreMuse)

            ' Both pickers stay locked until Reset, so the loaded titles cannot be mixed with
            ' another file or accounting.
            Me.CursorSetHourglass()
            ctlFichierMuse.TextEnabled = False
            ctlComptabilite.ListeEnabled = False

            Dim ColRestesImp As ResteMuseCollection = ResteMuseCollection.NewInstance
            ' Each imported line becomes a ResteMuse whose title is resolved by DeterminerTitre
            ' before it is stored in ColRestesImp, which every later step reads.
            For Each oResteImp As ResteMuseImport In ResteMuseImportCollection.Load(ctlFichierMuse.Fichier, AddressOf HandleBaseFormEvents)
                Me.CursorSetHourglass()
                Dim oReste As New ResteMuse(oResteImp)
                oReste.DeterminerTitre()
                ColRestesImp.Add(oReste)
            Next

            Using LordarenWorker As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance
                ' The table is emptied before any safety check runs, so it stays empty even when
                ' the comparison is later cancelled.
                LordarenWorker.ExecuteNonQuery(CommandType.Text, "TRUNCATE TABLE dbo.FAC_MUSE_RESTE;")
            End Using

            Dim ColFactures As FacturePaiementMuseCollection
            Dim Key As String = String.Empty
            Dim DictTitres As Dictionary(Of String, TitreMuse)
            Dim NbRestesIntegres As Integer
            Dim blnMauvaiseComptabilite As Boolean = False
            Dim ColTitresAFiltrer As TitreMuseCollection = TitreMuseCollection.NewInstance

            'Charger l'ensemble des titres concern�
            If blnCara Then
                'Si demand� CARA alors charger aussi le CABS-CABA (filiales)
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CAB"), True, GallaTor.Objets.Core.TriState.True))
                ' "CAR" loads titles from four accountings and "CAI" from five, the same sets used
                ' for invoices further down; any other code loads only its own accounting.
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CAH"), True, GallaTor.Objets.Core.TriState.True))
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CRA"), True, GallaTor.Objets.Core.TriState.True))
                'puis charger les titres CARA
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CAR"), True, GallaTor.Objets.Core.TriState.True))

            ElseIf blnCaia Then
                'Si demand� CAIA alors charger aussi le CABS-CABA (filiales)
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CAB"), True, GallaTor.Objets.Core.TriState.True))
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CAH"), True, GallaTor.Objets.Core.TriState.True))
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CRA"), True, GallaTor.Objets.Core.TriState.True))
                'puis charger les titres CARA
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CAR"), True, GallaTor.Objets.Core.TriState.True))
                'puis charger les titres CAIA
                ColTitresAFiltrer.AddRange(TitreMuseCollection.Load(Comptabilite.GetComptabilite("CAI"), True, GallaTor.Objets.Core.TriState.True))
            Else
                'Sinon charger uniquement les titres de la comptabilit� concern�e
                ColTitresAFiltrer = TitreMuseCollection.Load(ctlComptabilite.Comptabilite, True, GallaTor.Objets.Core.TriState.True)
            End If


            '1ère étape : Analyser les titres chargés
            'Initialisation du tableau de travail intermediaire
            DictTitres = New Dictionary(Of String, TitreMuse)
            ' Only titles that carry the synchronised indicator and are not recent are keyed.
            ' Dictionary.Add throws an ArgumentException when two titles yield the same key, which
            ' ends the method at that point.
            For Each oTitre As TitreMuse In ColTitresAFiltrer
                Me.CursorSetHourglass()

                'on traite uniquement les titres synchronis�s avec Muse
                If oTitre.IndicateurSynchroMuse = IndicateurSynchroTitreMuse.TitreSynchroMuse Then
                    'Si titre n'est pas r�cent alors on le traite
                    If Not oTitre.TitreRecent Then

                        'On supprime les conventions qui ont r�gl� tout le titre (par la convention coop�rative) lorsqu'on n'a plus de restes
                        oTitre.NettoyerRestes()

                        If blnCara Then
                            Key = oTitre.LettrageCARA
                        ElseIf blnCaia Then
                            Key = oTitre.LettrageCAIA
                        Else
                            Key = oTitre.Lettrage
                        End If
                        ' The key comes from the same lettering rule as the grid column, after
                        ' NettoyerRestes has run on the title.
                        DictTitres.Add(Key, oTitre)
                    End If
                End If
            Next

            '2�me �tape : Scanner tous les restes Muse provenant des comptabilit�s
            '             Pour chaque reste... identifier le titre... v�rifier que le tiers est le m�me

            NbRestesIntegres = 0
            ' These are the counters for the match-rate test after the loop.
            ' blnMauvaiseComptabilite records a tiers mismatch that was tolerated for an
            ' IsVelbeTro user.
            blnMauvaiseComptabilite = False
            For Each oReste As ResteMuse In ColRestesImp

                ' A remnant whose lettering is not yet keyed gets one more chance: its title is
                ' loaded from the remnant itself and added if it is not recent. The key is
                ' computed from that title, so the remnant is integrated below only if the key
                ' equals its MuseLettrage.
                If Not DictTitres.ContainsKey(oReste.MuseLettrage) Then
                    If oReste.Comptabilite IsNot Nothing Then
                        Dim oTitre As TitreMuse = TitreMuse.Load(oReste)
                        If oTitre IsNot Nothing Then
                            If Not oTitre.TitreRecent Then
                                If blnCara Then
                                    Key = oTitre.LettrageCARA
                                ElseIf blnCaia Then
                                    Key = oTitre.LettrageCAIA
                                Else
                                    Key = oTitre.Lettrage
                                End If

                                'On supprime les conventions qui ont r�gl� tout le titre (par la convention coop�rative) lorsqu'on n'a plus de reste
                                oTitre.NettoyerRestes()

                                DictTitres.Add(Key, oTitre)
                            End If
                        End If
                    End If
                End If

                ' Only remnants matched to a title count towards NbRestesIntegres; unmatched ones
                ' are skipped without any message.
                If DictTitres.ContainsKey(oReste.MuseLettrage) Then

                    '=== Si titre r�cup�r� et de la m�me comptabilit� alors on v�rifie ===
                    If DictTitres(oReste.MuseLettrage).NatureTiers <> oReste.MuseNatureTiers Or DictTitres(oReste.MuseLettrage).CodeTiers <> oReste.MuseCodeTiers Then

                        ' When the title's tiers differs from the remnant's, remnants coded "CRA",
                        ' "CAB", "CAH" or "CAR" overwrite the title's tiers and save it at once.
                        ' Any other code, for example "CAI", is handled as a wrong accounting.
                        If oReste.CodeComptabilite = "CRA" Or oReste.CodeComptabilite = "CAB" Or oReste.CodeComptabilite = "CAH" Or oReste.CodeComptabilite = "CAR" Then
                            'On va mettre � jour automatiquement n'importe s'il est PSTD ou CAB, CAH, CRA ou CAR, vu qu'on baigne toujours dans MUSE ou EBP
                            DictTitres(oReste.MuseLettrage).MajTiersFromReste(oReste)
                            DictTitres(oReste.MuseLettrage).SaveToDatabase()
                        Else
                            '=== Si titre pas de la bonne comptabilit� alors on breake ===
                            If ActiveUser.IsVelbeTro Then
                                ' IsVelbeTro users are only warned. The title's synchronisation is
                                ' reset and saved, the loop goes on and still integrates this
                                ' remnant, and the whole run is stopped after the loop.
                                MessageWarning("AVERTISSEMENT DE SECURITE !", "Un reste ({5}) a �t� d�t�ct� avec un tiers ({1}/{2}) diff�rent que le titre ({3}/{4}) de m�me lettrage issu de la comptabilit� <{0}>." & Environment.NewLine &
                                                                            "Le traitement va redemander un synchronisation de ce titre." & Environment.NewLine &
                                                                            "Effectuez le traitement apr�s avoir relanc� une synchronisation avec MUSE.", ctlComptabilite.Comptabilite.Libelle, oReste.MuseNatureTiers, oReste.MuseCodeTiers, DictTitres(oReste.MuseLettrage).NatureTiers, DictTitres(oReste.MuseLettrage).CodeTiers, oReste.MuseLettrage)
                                DictTitres(oReste.MuseLettrage).ReinitSynchroMuse()
                                DictTitres(oReste.MuseLettrage).SaveToDatabase()
                                blnMauvaiseComptabilite = True
                            Else
                                ' Other users are stopped at the first mismatch. Reset discards
                                ' the working list, and GoTo skips straight to the cursor and
                                ' count cleanup. Titles already saved by the automatic tiers
                                ' update stay saved.
                                MessageCritical("BLOCAGE DE SECURITE !", "Un reste ({5}) a �t� d�t�ct� avec un tiers ({1}/{2}) diff�rent que le titre ({3}/{4}) de m�me lettrage issu de la comptabilit� <{0}>." & Environment.NewLine &
                                                                            "Le traitement est annul� par s�curit� car vous �tes sans doutes sur la mauvaise comptabilit�." & Environment.NewLine &
                                                                            "Effectuez le traitement en modifiant la comptabilit�.", ctlComptabilite.Comptabilite.Libelle, oReste.MuseNatureTiers, oReste.MuseCodeTiers, DictTitres(oReste.MuseLettrage).NatureTiers, DictTitres(oReste.MuseLettrage).CodeTiers, oReste.MuseLettrage)
                                Me.Reset()
                                GoTo FinTraitement
                            End If
                        End If
                    End If

                    DictTitres(oReste.MuseLettrage).IntegrerReste(oReste)
                    NbRestesIntegres = NbRestesIntegres + 1
                End If
            Next

            ' A tolerated mismatch blocks the run before the rate test. The rate divides as
            ' Double, so 6 of 60 remnants gives 0.10 and is blocked, while 7 of 60 gives about
            ' 0.117 and passes. Count = 0 is tested first through OrElse, so an empty file never
            ' divides and is treated as a low rate.
            If blnMauvaiseComptabilite Then
                MessageCritical("BLOCAGE DE SECURITE !", "Effectuez une resynchronisation MUSE avant de relancer ce traitement.")
                Me.Reset()
                GoTo FinTraitement

            ElseIf ColRestesImp.Count = 0 OrElse (NbRestesIntegres / ColRestesImp.Count) <= 0.10 Then
                ' An IsVelbeTro user may continue past a low match rate by answering Yes, and any
                ' other answer resets. Other users are blocked in every case.
                If ActiveUser.IsVelbeTro Then
                    Select Case MessageQuestion(GallaTor.UI.Core.MessageQuestionType.YesNo,
                                            "ATTENTION !",
                                            "Un faible nombre de reste a p� �tre int�gr� � un titre issus de la comptabilit� <{0}>." & Environment.NewLine &
                                            "Le traitement est stopp� par s�curit� car vous �tes sans doutes sur la mauvaise comptabilit�." & Environment.NewLine &
                                            "Voulez-vous quand m�me poursuivre le traitement ?",
                                            ctlComptabilite.Comptabilite.Libelle)
                        Case Is <> GallaTor.UI.Core.UserMessageResponse.Yes
                            Me.Reset()
                            GoTo FinTraitement
                    End Select

                Else
                    MessageCritical("BLOCAGE DE SECURITE !",
                                            "Un faible nombre de reste a p� �tre int�gr� � un titre issus de la comptabilit� <{0}>." & Environment.NewLine &
                                            "Le traitement est annul� par s�curit� car vous �tes sans doutes sur la mauvaise comptabilit�." & Environment.NewLine &
                                            "Effectuez le traitement en modifiant la comptabilit�.",
                                            ctlComptabilite.Comptabilite.Libelle)
                    Me.Reset()
                    GoTo FinTraitement
                End If
            End If

            ' Invoices are gathered from the same accounting set as the titles. Each invoice not
            ' tied to a recent title contributes its title when that title's key is not yet in the
            ' dictionary, so titles without any remnant in the file are still considered.
            ColFactures = FacturePaiementMuseCollection.NewInstance
            If blnCara Then
                'Si demand� CARA alors charger aussi le CABA (filiales)
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CAB"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CAH"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CRA"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
                'puis charger les titres CARA
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CAR"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
            ElseIf blnCaia Then
                'Si demand� CAIA alors charger aussi le CABS-CABA (filiales)
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CAB"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CAH"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CRA"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
                'puis charger les titres CARA
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CAR"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
                'puis charger les titres CAIA
                ColFactures.AddRange(FacturePaiementMuseCollection.LoadTitres(Comptabilite.GetComptabilite("CAI"), GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents))
            Else
                'Sinon charger uniquement les titres de la comptabilit� concern�e
                ColFactures = FacturePaiementMuseCollection.LoadTitres(ctlComptabilite.Comptabilite, GallaTor.Objets.Core.TriState.False, AddressOf HandleBaseFormEvents)
            End If

            'On traite chaque facture � la recherche de paiements
            For Each oFacture As FacturePaiementMuse In ColFactures
                Me.CursorSetHourglass()
                If Not oFacture.TitreMuseEstRecent Then
                    If blnCara Then
                        Key = oFacture.TitreMuseLettrageCara
                    ElseIf blnCaia Then
                        Key = oFacture.TitreMuseLettrageCaia
                    Else
                        Key = oFacture.TitreMuseLettrage
                    End If
                    If Not DictTitres.ContainsKey(Key) Then
                        ' The title comes from the invoice's TitreMuse property and gets the same
                        ' NettoyerRestes preparation as the entries added earlier.
                        Dim oTitre As TitreMuse = oFacture.TitreMuse
                        'On supprime les conventions qui ont r�gl� tout le titre (par la convention coop�rative) lorsqu'on n'a plus de reste
                        oTitre.NettoyerRestes()
                        DictTitres.Add(Key, oTitre)
                    End If
                End If
            Next

            'On constitue une collection tri�e de titre pour chaque titre qu'on devra modifier (sauf les recent)
            'Au passage on va d�terminer les actions qui seront � entreprendre.
            Dim ColTitresAModifier As TitreMuseCollection = TitreMuseCollection.NewInstance
            ' DeterminerAction runs on every collected title, and only those whose action is not
            ' Aucune reach the grid.
            For Each oTitre As TitreMuse In DictTitres.Values
                oTitre.DeterminerAction()
                If oTitre.CodeAction <> ActionTitreMuse.Aucune Then
                    ColTitresAModifier.Add(oTitre)
                End If
            Next

            'Charger les titres triés dans la collection de travail
            If blnCara Then
                ' Sorting on the same lettering used as the key keeps the grid order consistent
                ' with the lettering column shown.
                _ColTitresToWork = TitreMuseCollection.NewInstance(ColTitresAModifier.OrderBy(Function(t) t.LettrageCARA))
            ElseIf blnCaia Then
                _ColTitresToWork = TitreMuseCollection.NewInstance(ColTitresAModifier.OrderBy(Function(t) t.LettrageCAIA))
            Else
                _ColTitresToWork = TitreMuseCollection.NewInstance(ColTitresAModifier.OrderBy(Function(t) t.Lettrage))
            End If
            Me.CursorSetHourglass()
            ' Binding the new collection replaces the empty typed binding set at the start of the
            ' comparison.
            dBindTitres.DataSource = _ColTitresToWork

        End If

' Every path ends here to restore the cursor and recount, including the aborts and the case where
' no file or accounting was chosen.
FinTraitement:
        Me.CursorSetDefaut()
        Me.CompteElements()
    End Sub


    ''' <summary>
    ''' Selects which row template BuildHTMLRow fills; the three templates differ only in the colour
    ''' of the action cell.
    ''' </summary>
    Private Enum HtmlRowStyle
        Paye = 0
        Impaye = 1
        Ignore = 2
    End Enum

    ''' <summary>
    ''' Applies each selected title's action and gathers report rows for paid and unpaid invoices,
    ''' grouped by tiers. It then rebinds the grid to the unselected titles, mails the report with
    ''' the source file attached, stamps the last sync, and commits. A failed mail send rolls back
    ''' and skips both the stamp and the commit.
    ''' </summary>
    Private Sub ValiderMajTitres()
        Dim RuntimeSettings As GestIpgRuntimeSettings = Me.Services.GetRequiredService(Of GestIpgRuntimeSettings)
        Dim ActiveUser As User = RuntimeSettings.User

        ' There is nothing to do without a working collection or a selection; the cursor and
        ' status are left untouched.
        If _ColTitresToWork Is Nothing OrElse _ColTitresToWork.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Me.CursorSetHourglass()
        Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Processing, "Validation des mises � jour de titres ...")
        ' The progress range equals the selected count, and IntNoTitre advances once per title, so
        ' it ends at the maximum. The mail reports IntNoTitre as the number of selected titles,
        ' whether or not each update succeeded.
        Me.ProgressBarInitialize(_ColTitresToWork.SelectedItems.Count)

        Dim IntNoTitre As Integer = 0
        Dim NbFacturesImpayees As Integer = 0
        Dim NbFacturesSoldees As Integer = 0
        Dim DictHTMLPayes As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim DictHTMLImpayes As Dictionary(Of String, String) = New Dictionary(Of String, String)

        ' Disposing the worker rolls back the transaction if an exception leaves it open.
        Using LordarenWorker As NewLordarenDataWorker = NewInterServicesDataWorker.NewInstance
            Dim idTransaction As Guid = LordarenWorker.BeginTransaction
            For Each oTitre As TitreMuse In _ColTitresToWork.SelectedItems
                IntNoTitre = IntNoTitre + 1
                Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Processing, "Validation du titre {0} en cours ...", oTitre.Lettrage)
                Me.ProgressBarSetValue(IntNoTitre)

                'Si on arrive � mettre � jour le titre alors on traite le d�tail de chaque facture
                'pour lancer le processus de relance si celle-ci est en attente : soit on l'arr�te car le titre est totalement sold�, soit on avance dans la relance
                If oTitre.AppliquerAction() AndAlso oTitre.SaveToDatabase Then

                    ' Rows are gathered only when AppliquerAction and the save both return True.
                    ' AndAlso skips the save when the action fails, and such a title adds nothing
                    ' to the report or the counters.
                    For Each oFacture As FacturePaiementMuse In oTitre.Factures
                        ' For a fully settled title, every one of its invoices is counted as paid.
                        ' Rows are concatenated per NumeroTiersComplet, so each tiers' invoices
                        ' are grouped together in the report.
                        If oTitre.CodeAction = ActionTitreMuse.SoldeeTotalement Then
                            NbFacturesSoldees = NbFacturesSoldees + 1

                            If DictHTMLPayes.ContainsKey(oFacture.NumeroTiersComplet) Then
                                DictHTMLPayes(oFacture.NumeroTiersComplet) = DictHTMLPayes(oFacture.NumeroTiersComplet) + BuildHTMLRow(oTitre, oFacture, HtmlRowStyle.Paye)
                            Else
                                DictHTMLPayes.Add(oFacture.NumeroTiersComplet, BuildHTMLRow(oTitre, oFacture, HtmlRowStyle.Paye))
                            End If

                        ElseIf oTitre.CodeAction = ActionTitreMuse.RelanceEnAttente Or oTitre.CodeAction = ActionTitreMuse.RelanceDejaLancee Then
                            Dim Style As HtmlRowStyle
                            ' An invoice whose Organisme EstAtm, on a title with several invoices,
                            ' is listed in the unpaid table with the Ignore style but not counted
                            ' as unpaid. Other invoices of a title with RelanceEnAttente or
                            ' RelanceDejaLancee count as unpaid. Titles with any other action add
                            ' no rows.
                            If oFacture.Organisme.EstAtm And oTitre.HasMultipleFactures Then
                                Style = HtmlRowStyle.Ignore
                            Else
                                NbFacturesImpayees = NbFacturesImpayees + 1
                                Style = HtmlRowStyle.Impaye
                            End If

                            ' Same per-tiers grouping as for paid rows, with each row's own style
                            ' kept in the concatenated string.
                            If DictHTMLImpayes.ContainsKey(oFacture.NumeroTiersComplet) Then
                                DictHTMLImpayes(oFacture.NumeroTiersComplet) = DictHTMLImpayes(oFacture.NumeroTiersComplet) + BuildHTMLRow(oTitre, oFacture, Style)
                            Else
                                DictHTMLImpayes.Add(oFacture.NumeroTiersComplet, BuildHTMLRow(oTitre, oFacture, Style))
                            End If
                        End If
                    Next
                End If
            Next


            'On vide les donn�es du tableau
            dBindTitres.DataSource = GetType(TitreMuse)

            'On ne montre que ceux qui ont un diff�rentiel
            _ColTitresToWork = TitreMuseCollection.NewInstance(_ColTitresToWork.Where(Function(t) Not t.Selected))
            ' The grid was cleared first and now shows only the unselected titles, so processed
            ' ones drop out. A selected title whose update failed also drops out, because the
            ' filter only looks at Selected.
            dBindTitres.DataSource = _ColTitresToWork

            Dim stbHTMLPayes As New Text.StringBuilder
            Dim stbHTMLImpayes As New Text.StringBuilder
            ' Both tables share the same header row. Per-tiers row strings are appended in
            ' ascending key order, so the report is sorted by tiers number while rows for one
            ' tiers keep their processing order.
            stbHTMLPayes.Append("<TABLE border=""1"">")
            stbHTMLPayes.Append("<TR><TD>Action</TD><TD>Flagu�<BR>IPG</TD><TD>N� titre</TD><TD>N� Tiers</TD><TD>Nom Tiers</TD><TD>Libelle</TD><TD>Total TTC</TD><TD>Reste � payer</TD><TD>Dt. Relance</TD><TD>Type relance</TD></TR>")
            stbHTMLImpayes.Append("<TABLE border=""1"">")
            stbHTMLImpayes.Append("<TR><TD>Action</TD><TD>Flagu�<BR>IPG</TD><TD>N� titre</TD><TD>N� Tiers</TD><TD>Nom Tiers</TD><TD>Libelle</TD><TD>Total TTC</TD><TD>Reste � payer</TD><TD>Dt. Relance</TD><TD>Type relance</TD></TR>")

            For Each Pair As KeyValuePair(Of String, String) In DictHTMLPayes.OrderBy(Function(f) f.Key)
                stbHTMLPayes.Append(Pair.Value)
            Next
            stbHTMLPayes.Append("</TABLE>")

            For Each Pair As KeyValuePair(Of String, String) In DictHTMLImpayes.OrderBy(Function(f) f.Key)
                stbHTMLImpayes.Append(Pair.Value)
            Next
            stbHTMLImpayes.Append("</TABLE>")

            Dim Destinataire As String = RefParamDivers.GetTexteParam("MAJ_RESTE_MAIL_DEST")
            ' In test mode the report goes to RuntimeSettings.MailConcepteur instead of the
            ' address read from the parameter.
            Dim ToMail As String = If(ApplicationContext.ModeTest, RuntimeSettings.MailConcepteur, Destinataire)
            Dim stbBody As String = "L'utilisateur '" & ActiveUser.NomPrenom & "' vient de passer avec succ�s une mise � jour de l'�tat des restes MUSE." &
                            "<BR/>Comptabilit� trait�e : " & Me.ctlComptabilite.Comptabilite.Libelle &
                            "<BR/>" & GallaTor.Extensions.StringExtensions.ToFormatInvariant("Nb. titres s�lectionn�s : {0:N0}", IntNoTitre) &
                            "<BR/>" & GallaTor.Extensions.StringExtensions.ToFormatInvariant("Nb. factures constat�es pay�s : {0:N0}", NbFacturesSoldees) &
                            "<BR/>" & GallaTor.Extensions.StringExtensions.ToFormatInvariant("Nb. factures constat�es impay�s : {0:N0}", NbFacturesImpayees) &
                            "<BR/><BR/><BR/>D�tail des pi�ces sold�es :" &
                            "<BR/>" & stbHTMLPayes.ToString &
                            "<BR/><BR/>D�tail des pi�ces restant impay�es :" &
                            "<BR/>" & stbHTMLImpayes.ToString

            ' The imported file is attached as sent. The Using blocks dispose the attachment and
            ' the message after sending or on failure.
            Using ReportMailMessage As New MailMessage("robot@mailer.example", ToMail, "Information de mise � jour de l'�tat des restes.", "<HTML><BODY>" & stbBody & "</BODY></HTML>")
                Using Joint As New Attachment(Me.ctlFichierMuse.Fichier.FullName)
                    ReportMailMessage.IsBodyHtml = True
                    ReportMailMessage.Attachments.Add(Joint)
                    ' Sending happens before the commit. An SmtpException is shown, the
                    ' transaction is rolled back, and GoTo leaves the Using blocks, so the sync
                    ' stamp and commit never run. Other exception types are not caught here and
                    ' leave the transaction to the worker's disposal.
                    Try
                        Using SMTPClient As SmtpClient = RuntimeSettings.ClientSmtp
                            SMTPClient.Send(ReportMailMessage)
                        End Using
                    Catch ex As SmtpException
                        MessageException(ex)
                        LordarenWorker.RollbackTransaction(idTransaction)
                        GoTo FinTraitement
                    End Try
                End Using
            End Using

            ' When the accounting belongs to a group, every accounting of that group gets the sync
            ' stamp; otherwise only the selected one does. All stamps share one timestamp and
            ' author name.
            Dim paramComptabilite As Comptabilite = Me.ctlComptabilite.Comptabilite
            Dim dteSynchro As DateTime = Date.Now
            Dim strAuteurSynchro As String = ActiveUser.Nom
            If Not String.IsNullOrEmpty(paramComptabilite.Groupe) Then
                Dim ColComptaGroupees As ComptabiliteCollection = ComptabiliteCollection.Load(paramComptabilite.Groupe)
                For Each oCompta As Comptabilite In ColComptaGroupees
                    oCompta.SetLastSync("MUSE", dteSynchro, strAuteurSynchro)
                Next
            Else
                paramComptabilite.SetLastSync("MUSE", dteSynchro, strAuteurSynchro)
            End If

            ' The commit comes last, after the mail and the stamps; the user is then told which
            ' address received the report.
            LordarenWorker.CommitTransaction(idTransaction)
            MessageInformation("MISE A JOUR TERMINEE", "La mise � jour de l'�tat des restes s'est faite correctement." & Environment.NewLine &
                               "Un email d'information a �t� envoy� � l'adresse <" & ToMail & "> pour signaler le traitement.")
        End Using


' Shared exit for success and for mail failure. It clears progress and status, restores the
' cursor, and recounts for the now smaller grid.
FinTraitement:
        Me.ProgressBarReset()
        Me.StatusClearInfo()
        Me.CursorSetDefaut()
        Me.CompteElements()
    End Sub

    ''' <summary>
    ''' Fills one of three row templates with eleven values: {0} is the action text, {1} the title
    ''' lettering, {2} to {8} invoice fields, {9} the flag text, and {10} an attribute placed inside
    ''' the second cell's opening tag. Any HtmlRowStyle value outside the three cases throws.
    ''' </summary>
    Private Shared Function BuildHTMLRow(ByVal ti As TitreMuse, ByVal fa As Facture, ByVal style As HtmlRowStyle) As String
        Dim Ret As String

        Dim strRowTemplate As String
        Select Case style
            Case HtmlRowStyle.Paye
                strRowTemplate = "<TR><TD style=""color:#009900;"">{0}</TD><TD {10}>{9}</TD><TD>{1}</TD><TD>{2}</TD><TD>{3}</TD><TD>{4}</TD><TD>{5:C2}</TD><TD>{6:C2}</TD><TD>{7:d}</TD><TD>{8}</TD></TR>"

            Case HtmlRowStyle.Impaye
                strRowTemplate = "<TR><TD style=""color:#990000;"">{0}</TD><TD {10}>{9}</TD><TD>{1}</TD><TD>{2}</TD><TD>{3}</TD><TD>{4}</TD><TD>{5:C2}</TD><TD>{6:C2}</TD><TD>{7:d}</TD><TD>{8}</TD></TR>"

            Case HtmlRowStyle.Ignore
                strRowTemplate = "<TR><TD style=""color:#000099;"">{0}</TD><TD {10}>{9}</TD><TD>{1}</TD><TD>{2}</TD><TD>{3}</TD><TD>{4}</TD><TD>{5:C2}</TD><TD>{6:C2}</TD><TD>{7:d}</TD><TD>{8}</TD></TR>"

            Case Else
                Throw New InvalidOperationException("Le style HTML {0} n'est pas pris en charge.".ToFormatInvariant([Enum].GetName(GetType(HtmlRowStyle), style)))
        End Select

        Dim strNeedFlagPasseport As String
        Dim strHtmlStylePasseport As String
        ' The flag cell shows "OUI" with a background style only when the tiers and its
        ' InfoCheptel exist and EstFlaguePasseport is set. Otherwise both strings are empty, which
        ' leaves an unstyled empty cell.
        If fa.Tiers IsNot Nothing AndAlso fa.Tiers.InfoCheptel IsNot Nothing Then
            If fa.Tiers.InfoCheptel.EstFlaguePasseport Then
                strNeedFlagPasseport = "OUI"
                strHtmlStylePasseport = "style=""background-color:#FF9900;"""
            Else
                strNeedFlagPasseport = String.Empty
                strHtmlStylePasseport = String.Empty
            End If
        Else
            strNeedFlagPasseport = String.Empty
            strHtmlStylePasseport = String.Empty
        End If

        Dim strAction As String = ti.LibelleAction
        ' Ignore rows replace the title's LibelleAction with a fixed explanation text.
        If style = HtmlRowStyle.Ignore Then
            strAction = "Ignor� car titre impay� multi-facture et cette partie est transmise � l'ATM."
        End If

        ' The reminder date and level are filled only when the invoice has an accounting reminder.
        ' Otherwise {7} and {8} get empty strings, so those cells stay blank.
        If fa.HasRelanceCompta Then
            Ret = (strRowTemplate).ToFormat(strAction, ti.Lettrage, fa.NumeroTiersComplet, fa.DenominationTiers, fa.LibelleTypePrestation, fa.MontantTotal, fa.RestePayer, fa.DateDerniereRelanceCompta, fa.LibelleNiveauRelanceCompta, strNeedFlagPasseport, strHtmlStylePasseport)
        Else
            Ret = (strRowTemplate).ToFormat(strAction, ti.Lettrage, fa.NumeroTiersComplet, fa.DenominationTiers, fa.LibelleTypePrestation, fa.MontantTotal, fa.RestePayer, String.Empty, String.Empty, strNeedFlagPasseport, strHtmlStylePasseport)
        End If

        Return Ret
    End Function

    Protected Overrides Sub BeginExecQueryAction(ByVal e As GallaTor.Data.BeginExecQueryEventArgs)
        MyBase.BeginExecQueryAction(e)
        ' Shows a search status while the base form runs a query.
        Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Loupe, "Recherche des �l�ments ...")
    End Sub

    Protected Overrides Sub BeginLoadDataAction(ByVal e As GallaTor.Data.BeginLoadDataEventArgs)
        MyBase.BeginLoadDataAction(e)
        ' Shows a loading status while the base form loads data, for example during the remnant
        ' and invoice loads that pass HandleBaseFormEvents.
        Me.StatusSetInfo(GallaTor.UI.Core.FormIcons.Import, "Chargement des �l�ments ...")
    End Sub

End Class
End Namespace
