' Action values for a facturation request control, with NonDefini as the default.
Namespace Controls
Public Enum ControleDemandeFacturationAction
    NonDefini
    ShowDetailFactures
    ShowPrintFactures
    ShowDetailTitres
    ShowPrintAvisPrelevement
End Enum
End Namespace
