' Stand-in for the maker's GallaTor.Objets.Core.ExternalEntityValidationFunc: a rule given to an entity from outside
' (a screen, a model), checked when the entity is saved; it tells the user what is wrong and returns False.
Namespace GallaTor.Objets.Core

    Public Delegate Function ExternalEntityValidationFunc() As Boolean

End Namespace
