Imports Lordaren.Facturation.Objets
Imports Lordaren.Facturation.Winforms.KryptonToolkit.Forms.CompteTiers
Namespace Forms.CompteTiers
    ''' <summary>
    ''' Abstract base class representing an instance that can load a Maj form that can be injected with the services
    ''' necessary to fulfill the requirements of the form
    ''' </summary>
    Public MustInherit Class BaseMajFormLoader
        ''' <summary>
        ''' A list of services for use by the new instance of the <see cref="IMajFactureForm"/>
        ''' </summary>
        Private ReadOnly _Services As IServiceProvider
        ''' <summary>
        ''' Method to be called within <see cref="NewMajFactureForm(VisuFacture)"/> in order to return a new 
        ''' instance of a <see cref="IMajFactureForm"/>
        ''' </summary>
        ''' <param name="fact">The <see cref="Facture"/> on which the MajForm will be based</param>
        ''' <param name="services">A list of services for use by the new instance of the <see cref="IMajFactureForm"/></param>
        ''' <returns>A new <see cref="IMajFactureForm"/></returns>
        Protected MustOverride Function InternalNewMajFacture(fact As Facture, services As IServiceProvider) As IMajFactureForm
        ''' <summary>
        ''' Method to be called within <see cref="NewMajCommandeForm(Commande)"/> in order to return a new 
        ''' instance of a <see cref="IMajCommandeForm"/>
        ''' </summary>
        ''' <param name="cde">The <see cref="Commande"/> on which the MajForm will be based</param>
        ''' <param name="services">A list of services for use by the new instance of the <see cref="IMajCommandeForm"/></param>
        ''' <returns>A new <see cref="IMajCommandeForm"/></returns>
        Protected MustOverride Function InternalNewMajCommandeForm(cde As Commande, services As IServiceProvider) As IMajCommandeForm
        ''' <summary>
        ''' Method to be called within <see cref="NewMajCotisationForm(Cotisation)"/> in order to return a new 
        ''' instance of a <see cref="IMajCotisationForm"/>
        ''' </summary>
        ''' <param name="cot">The <see cref="Cotisation"/> on which the MajForm will be based</param>
        ''' <param name="services">A list of services for use by the new instance of the <see cref="IMajCotisationForm"/></param>
        ''' <returns>A new <see cref="IMajCotisationForm"/></returns>
        Protected MustOverride Function InternalNewMajCotisationForm(cot As Cotisation, services As IServiceProvider) As IMajCotisationForm

        ''' <summary>
        ''' Ctor 
        ''' </summary>
        ''' <param name="services">The servicesprovider responsables to instanciate the necessary instances of services to support the operations of the 
        ''' form returned by <see cref="NewMajFactureForm(VisuFacture)"/></param>
        Protected Sub New(services As IServiceProvider)
            ' Failing here means a loader never exists without a provider, so the overrides can
            ' rely on the services argument being non-null.
            ArgumentNullException.ThrowIfNull(services, NameOf(services))
            ' Every form created by this loader receives this same provider, whatever lifetime its
            ' registrations give the services it resolves.
            _Services = services
        End Sub

        ''' <summary>
        ''' Retourne un nouveau <see cref="IMajFactureForm"/> à partir d'une <see cref="VisuFacture"/>
        ''' </summary>
        ''' <param name="vFact">VisuFacture</param>
        ''' <returns>IMajFactureForm</returns>
        Public Function NewMajFactureForm(vFact As VisuFacture) As IMajFactureForm
            ' A null VisuFacture yields Nothing without calling InternalNewMajFacture. A non-null
            ' VisuFacture whose Facture is Nothing still reaches the override, with Nothing as
            ' fact.
            Return If(vFact Is Nothing, Nothing, InternalNewMajFacture(vFact.Facture, _Services))
        End Function
        ''' <summary>
        ''' Retourne un nouveau <see cref="IMajFactureForm"/> à partir d'une <see cref="Facture"/>
        ''' </summary>
        ''' <param name="fact">Facture</param>
        ''' <returns>IMajFactureForm</returns>
        Public Function NewMajFactureForm(fact As Facture) As IMajFactureForm
            ' This overload has no null check, so a null fact is passed straight to
            ' InternalNewMajFacture, and the override decides what happens.
            Return InternalNewMajFacture(fact, _Services)
        End Function

        ''' <summary>
        ''' Retourne un nouveau <see cref="IMajCommandeForm"/> à partir d'une <see cref="Commande"/>
        ''' </summary>
        ''' <param name="cde">Commande</param>
        ''' <returns>IMajCommandeForm</returns>
        Public Function NewMajCommandeForm(cde As Commande) As IMajCommandeForm
            ' A null cde is passed through unchanged, so null handling is left to the override.
            Return InternalNewMajCommandeForm(cde, _Services)
        End Function

        ''' <summary>
        ''' Retourne un nouveau <see cref="IMajCotisationForm"/> à partir d'une <see cref="Cotisation"/>
        ''' </summary>
        ''' <param name="cot">Cotisation</param>
        ''' <returns>IMajCotisationForm</returns>
        Public Function NewMajCotisationForm(cot As Cotisation) As IMajCotisationForm
            ' A null cot is passed through unchanged, so null handling is left to the override.
            Return InternalNewMajCotisationForm(cot, _Services)
        End Function
    End Class
End Namespace
