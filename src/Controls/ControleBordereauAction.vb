' Action values for a bordereau control, with NonDefini as the default.
Namespace Controls
Public Enum ControleBordereauAction
    NonDefini
    ShowDetail
    ShowDetailTitres
End Enum
End Namespace
