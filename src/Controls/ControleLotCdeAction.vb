' Action values for a lot control: NonDefini, ShowCommandes or Close.
Namespace Controls
Public Enum ControleLotCdeAction
    NonDefini
    ShowCommandes
    Close
End Enum
End Namespace
