' Stand-in for the maker's GallaTor framework, GallaTor.Objets.Editions: BaseModeleEdition, a document model
' (its code, label and the mail-merge class that prints it), and ClassTypePublipostage, which builds that class.
Imports GallaTor.Objets.Core
Imports GallaTor.Objets.References

Namespace GallaTor.Objets.Editions

    ''' <summary>A document model: a code (CdEdition), a label, and the class of the mail merge that prints it.</summary>
    Public MustInherit Class BaseModeleEdition
        Inherits BaseEntity

        Private _Code As Integer
        Private _Libelle As String
        Private _NomClasse As String

        <Column("CdEdition")>
        Public Property Code As Integer
            Get
                Return _Code
            End Get
            Set(value As Integer)
                SetValue(_Code, value)
            End Set
        End Property

        <Column("Libelle")>
        Public Property Libelle As String
            Get
                Return _Libelle
            End Get
            Set(value As String)
                SetValue(_Libelle, value)
            End Set
        End Property

        ''' <summary>The full name of the mail-merge class (namespace and class).</summary>
        <Column("ClassePublipostage")>
        Public Property NomClasse As String
            Get
                Return _NomClasse
            End Get
            Set(value As String)
                SetValue(_NomClasse, value)
            End Set
        End Property

        ''' <summary>Builds the model's mail merge.</summary>
        Public ReadOnly Property ClassType As ClassTypePublipostage
            Get
                Return New ClassTypePublipostage(Me)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return _Libelle
        End Function

    End Class

    ''' <summary>The mail-merge class of a model, found by its name among the loaded assemblies.</summary>
    Public NotInheritable Class ClassTypePublipostage

        Private ReadOnly _Modele As BaseModeleEdition

        Friend Sub New(modele As BaseModeleEdition)
            _Modele = modele
        End Sub

        ''' <summary>The class, or Nothing when no loaded assembly holds a mail merge of that name.</summary>
        Public ReadOnly Property Type As Type
            Get
                Dim nom = _Modele.NomClasse
                If String.IsNullOrWhiteSpace(nom) Then Return Nothing
                Dim t = System.Type.GetType(nom, False)
                If t Is Nothing Then
                    t = AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetType(nom, False)).FirstOrDefault(Function(x) x IsNot Nothing)
                End If
                If t Is Nothing OrElse t.IsAbstract OrElse Not GetType(IBasePublipostage).IsAssignableFrom(t) Then Return Nothing
                Return t
            End Get
        End Property

        ''' <summary>A new mail merge of the model for <paramref name="annee"/>, or Nothing when its class can't be found.</summary>
        Public Function CreateInstance(annee As Annee) As IBasePublipostage
            Dim t = Type
            If t Is Nothing Then Return Nothing
            Dim p = DirectCast(Activator.CreateInstance(t), IBasePublipostage)
            TryCast(p, IPublipostageModele)?.Attacher(_Modele, annee)
            Return p
        End Function

    End Class

    ''' <summary>A mail merge that learns the model and year it was built for.</summary>
    Friend Interface IPublipostageModele

        Sub Attacher(modele As BaseModeleEdition, annee As Annee)

    End Interface

End Namespace
