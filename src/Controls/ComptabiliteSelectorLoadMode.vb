Namespace Controls
    ''' <summary>
    ''' Modalit� de chargement des comptabilit�s.
    ''' </summary>
    Public Enum ComptabiliteSelectorLoadMode

        ''' <summary>
        ''' Mode non d�fini.
        ''' </summary>
        NonDefini

        ''' <summary>
        ''' Charge toutes les comptabilit�s.
        ''' </summary>
        TouteComptabilite

        ''' <summary>
        ''' Charge les comptabilit�s du contexte de s�curit� (comptabilit� contexte et comptabilit�s dont le compte est �ligible � la muse). 
        ''' </summary>
        UtiliserContexteSecurite

        ' Donn�es Oracle

        ''' <summary>
        ''' Charge toutes les comptabilit�s avec les comptabilit� GPA et Muse.
        ''' </summary>
        TouteComptabiliteAvecMuse

        ''' <summary>
        ''' Charge les comptabilit�s du contexte de s�curit� (comptabilit� contexte et comptabilit�s dont le compte est �ligible � la muse) avec la comptabilit� GPA et Muse.
        ''' </summary>
        UtiliserContexteSecuriteAvecMuse

        ''' <summary>
        ''' Charge toutes les comptabilit�s de la r�gion Alsace avec les comptabilit� GPA et Muse.
        ''' </summary>
        TouteComptabiliteAlsaceAvecMuse

        ''' <summary>
        ''' Charge les comptabilit�s du contexte de s�curit� (comptabilit� contexte et comptabilit�s dont le compte est �ligible � la muse) avec les comptabilit�s de la r�gion Alsace ainsi que la comptabilit� GPA et Muse.
        ''' </summary>
        UtiliserContexteSecuriteAlsaceAvecMuse

        ' Donn�es Muse

        ''' <summary>
        ''' Charge toutes les comptabilit�s avec la comptabilit� Qualiac uniquement.
        ''' </summary>
        TouteComptabiliteAvecQualiac

    ''' <summary>
    ''' Charge les comptabilit�s du contexte de s�curit� (comptabilit� contexte et comptabilit�s dont le compte est �ligible � la muse) avec la comptabilit� Qualiac uniquement.
    ''' </summary>
    UtiliserContexteSecuriteAvecQualiac

End Enum

End Namespace
