Imports Lordaren.Apps.GestIpg
Imports Lordaren.Authentication.Entities
Imports Microsoft.Extensions.DependencyInjection

''' <summary>Le démarrage : les services de l'application, puis l'écran nommé sur la ligne de commande.</summary>
Public Module Program

    ''' <summary>Les écrans que l'on ouvre par leur nom, et ce que le shell faisait pour chacun.</summary>
    Public ReadOnly Screens As New Dictionary(Of String, Func(Of IServiceProvider, Form))(StringComparer.OrdinalIgnoreCase) From {
        {"ParamOffreService", Function(s) New Forms.Parametres.ParamOffreService(s)},
        {"ParamPrestation", Function(s) New Forms.Parametres.ParamPrestation(s)},
        {"ParamTarif", Function(s) New Forms.Parametres.ParamTarif(s)},
        {"TiersAdhPrelAuto", Function(s) New Forms.CompteTiers.TiersAdhPrelAuto(s, s.GetRequiredService(Of Global.Lordaren.Facturation.UIWorkers.IAdhesionPrelevementAutomatiqueUIWorker)())},
        {"CdeCoursGeneric", Function(s) New Forms.Commandes.CdeCoursGeneric(s)},
        {"LotCommandes", Function(s) New Forms.Commandes.LotCommandes(s)},
        {"FactAFacturer", Function(s) New Forms.Compta.FactAFacturer(s)},
        {"GestDemFact", Function(s)
                            Dim f As New Forms.Compta.GestDemFact(s)
                            f.Init(New Global.Lordaren.Octagri.Process.AnomalieTiersSet())
                            Return f
                        End Function},
        {"FactTiers", Function(s) New Forms.CompteTiers.FactTiers(s, s.GetRequiredService(Of Forms.CompteTiers.BaseMajFormLoader))},
        {"RechNumCompta", Function(s) New Forms.Compta.RechNumCompta(s)},
        {"FactCompTiers", AddressOf NewFactCompTiers},
        {"GestLotsPaiements", Function(s) New Forms.Compta.GestLotsPaiements(s)},
        {"EncaisBordereaux", Function(s) New Forms.Compta.EncaisBordereaux(s)},
        {"EditionMasseCotis", Function(s) New Forms.Editions.EditionMasseCotis(s)},
        {"CommandesMasse", Function(s) New Forms.Commandes.CommandesMasse(s)},
        {"ExtractCommandes", Function(s)
                                 ' The shell handed the screen the extraction of the milk-recording prestation.
                                 Dim f As New Forms.Commandes.ExtractCommandes(s)
                                 f.Init(Global.Lordaren.Facturation.Process.Extractions.CommandeExtractor.ControleLaitier(s.GetRequiredService(Of GestIpgRuntimeSettings)().User))
                                 Return f
                             End Function},
        {"MajRestesMuse", Function(s) New Forms.Compta.MajRestesMuse(s)},
        {"ValidePaiementMuse", Function(s)
                                   ' The shell opened it to validate payments (not only to list them).
                                   Dim f As New Forms.Compta.ValidePaiementMuse(s)
                                   f.Init(True)
                                   Return f
                               End Function},
        {"ValidePaiementQualiac", Function(s)
                                      Dim f As New Forms.Compta.ValidePaiementQualiac(s)
                                      f.Init(True)
                                      Return f
                                  End Function},
        {"DiversTraitements", Function(s) New Forms.Maintenance.DiversTraitements(s)},
        {"FactRecalculStatut", Function(s) New Forms.Maintenance.FactRecalculStatut(s)}
    }

    ''' <summary>Les services que les écrans demandent, pour l'utilisateur du réglage "User" (par défaut le login du système).</summary>
    Public Function BuildServices() As IServiceProvider
        ' The screens read and write numbers and dates as a French user types them (Mono's French data has the Arabic percent sign).
        Dim francais As New Globalization.CultureInfo("fr-FR")
        francais.NumberFormat.PercentSymbol = "%"
        Globalization.CultureInfo.DefaultThreadCurrentCulture = francais
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Dim login = GestIpgRuntimeSettings.LoginUtilisateur()
        Dim user = Global.Lordaren.Authentication.Entities.User.GetUser(login)
        If user Is Nothing Then Throw New InvalidOperationException("Utilisateur inconnu : " & login)

        Dim services As New ServiceCollection
        services.AddSingleton(New GestIpgRuntimeSettings(user))
        services.AddSingleton(Of Global.Lordaren.Facturation.FacturationUserSettings)()
        services.AddTransient(Of Global.Lordaren.Facturation.UIWorkers.IAdhesionPrelevementAutomatiqueUIWorker, Global.Lordaren.Facturation.UIWorkers.AdhesionPrelevementAutomatiqueUIWorker)()
        services.AddTransient(Of Global.Lordaren.Facturation.UIWorkers.IEditionFactureUIWorker, Global.Lordaren.Facturation.UIWorkers.EditionFactureUIWorker)()
        services.AddSingleton(Of Forms.CompteTiers.BaseMajFormLoader)(Function(p) New Forms.CompteTiers.MajFormLoader(p))
        services.AddKeyedTransient(Of Global.Lordaren.Core.UI.IEditionMasseUIWorker, Global.Lordaren.Facturation.UIWorkers.EditionMasseCotisationUIWorker)(Global.Lordaren.Core.UI.LordarenDomainEnum.Facturation)
        Return services.BuildServiceProvider()
    End Function

    ''' <summary>FactCompTiers sur les factures Octagri à facturer et les entreprises Octagri de leurs tiers.</summary>
    Private Function NewFactCompTiers(services As IServiceProvider) As Form
        Dim f As New Forms.FactCompTiers(services)
        f.Init(Global.Lordaren.Facturation.Objets.FactureEntrepriseOctagriDictionary.Load())
        Return f
    End Function

    ''' <summary>Crée l'écran de ce nom comme le shell le faisait.</summary>
    Public Function CreateScreen(name As String, services As IServiceProvider) As Form
        Return Screens(name)(services)
    End Function

    Public Function Main(args As String()) As Integer
        If args.Length = 0 OrElse Not Screens.ContainsKey(args(0)) Then
            Console.WriteLine("Écrans : " & String.Join(", ", Screens.Keys))
            Return If(args.Length = 0, 0, 1)
        End If
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        AddHandler Application.ThreadException, AddressOf SignalerException
        Application.Run(CreateScreen(args(0), BuildServices()))
        Return 0
    End Function

    ''' <summary>Une exception levée dans un écran est signalée par la boîte de WinForms, et le programme continue (Quitter l'arrête).</summary>
    Private Sub SignalerException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Using boite As New ThreadExceptionDialog(e.Exception)
            If boite.ShowDialog() = DialogResult.Abort Then Application.Exit()
        End Using
    End Sub

End Module
