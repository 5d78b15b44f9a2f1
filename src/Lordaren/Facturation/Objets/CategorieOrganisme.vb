Imports GallaTor.Objets.Core

Namespace Global.Lordaren.Facturation.Objets

    ''' <summary>Une catégorie d'un organisme (de prestations, d'articles), identifiée par un code saisi.</summary>
    Public MustInherit Class CategorieOrganisme
        Inherits EntiteOrganisme

        Private _IdCategorie As String
        Private _LibelleCategorie As String

        <Column("IdCategorie")>
        Public Property IdCategorie As String
            Get
                Return _IdCategorie
            End Get
            Set(value As String)
                SetValue(_IdCategorie, value)
            End Set
        End Property

        <Column("LibelleCategorie")>
        Public Property LibelleCategorie As String
            Get
                Return _LibelleCategorie
            End Get
            Set(value As String)
                SetValue(_LibelleCategorie, value)
            End Set
        End Property

        ''' <summary>
        ''' Base rules run first, then code and label are checked on their own, so a category with
        ''' neither gets two messages; derived classes add their own checks after calling this.
        ''' </summary>
        Protected Overrides Sub ValidateRules(errors As List(Of String))
            MyBase.ValidateRules(errors)
            If String.IsNullOrWhiteSpace(_IdCategorie) Then errors.Add("Le code de la catégorie est obligatoire.")
            If String.IsNullOrWhiteSpace(_LibelleCategorie) Then errors.Add("Le libellé de la catégorie est obligatoire.")
        End Sub

        ''' <summary>
        ''' Lists and combo boxes show the label, and a category with no label shows Nothing.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _LibelleCategorie
        End Function

    End Class

End Namespace
