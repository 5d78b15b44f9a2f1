' Action values: NonDefini, or showing the detail of a payment lot.
Namespace Controls
Public Enum ControleLotPaiementsAction
    NonDefini
    ShowDetailLotPaiement
End Enum
End Namespace
