' Stand-in for the maker's GallaTor framework, GallaTor.Objets.Editions: the mail merge (publipostage) engine.
' No word-processor merge can be had here: each printed document is one HTML file in the editions folder
' (DossierEditions), headed by the model, the year, the date, the printer and the copies; its fields come
' from the product's class. Each print hands the product a hook to record it in its edition history.
Imports System.IO
Imports System.Net
Imports System.Text
Imports GallaTor.Objets.References
Imports GallaTor.UI.Core
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace GallaTor.Objets.Editions

    ''' <summary>What a printed document is: a first edition, a reprint of an edition, or a reminder of one.</summary>
    Public Enum NatureEdition
        Edition = 0
        Reedition = 1
        Relance = 2
    End Enum

    ''' <summary>One printed document: what it was printed for, where, and the file that holds it.</summary>
    Public Class DocumentPublipostage(Of T)

        Public Sub New(nature As NatureEdition, element As T, edition As BaseEditHisto, imprimante As String, nombreCopies As Integer, enMasse As Boolean)
            Me.Nature = nature
            Me.Element = element
            Me.Edition = edition
            Me.Imprimante = imprimante
            Me.NombreCopies = nombreCopies
            Me.EnMasse = enMasse
            DateHeureEdition = Date.Now
        End Sub

        Public ReadOnly Property Nature As NatureEdition
        ''' <summary>The element the document was printed for.</summary>
        Public ReadOnly Property Element As T
        ''' <summary>For a reprint, the edition printed again; for a reminder, the edition reminded. Nothing for a first edition.</summary>
        Public ReadOnly Property Edition As BaseEditHisto
        Public ReadOnly Property Imprimante As String
        Public ReadOnly Property NombreCopies As Integer
        ''' <summary>True when the document was printed with others (several elements, or a printer chosen for a batch).</summary>
        Public ReadOnly Property EnMasse As Boolean
        Public ReadOnly Property DateHeureEdition As Date
        ''' <summary>The HTML file of the document.</summary>
        Public Property Fichier As String

        ''' <summary>The rank the document has in its edition's chain: 0 for a first edition, the reminded rank + 1 for a reminder, the edition's own for a reprint.</summary>
        Public ReadOnly Property Rang As Integer
            Get
                Select Case Nature
                    Case NatureEdition.Relance : Return Edition.Rang + 1
                    Case NatureEdition.Reedition : Return Edition.Rang
                    Case Else : Return 0
                End Select
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The mail-merge engine for elements of type <typeparamref name="T"/>. A product class gives the
    ''' merge fields of an element (<see cref="ChampsDocument"/>), how to find the element again from an
    ''' edition of the history (<see cref="ChargerElement"/>), and records each print
    ''' (<see cref="EnregistrerHistorique"/>). Built by a model's <c>ClassType.CreateInstance(annee)</c>, which
    ''' needs a public constructor without parameters.
    ''' </summary>
    Public MustInherit Class BasePublipostage(Of T)
        Implements IBasePublipostage, IPublipostageModele

        Public Event CursorSetHourglassRequested As EventHandler Implements IUserInterfaceComplientEvents.CursorSetHourglassRequested
        Public Event CursorSetDefautRequested As EventHandler Implements IUserInterfaceComplientEvents.CursorSetDefautRequested
        Public Event StatusSetInfoRequested As EventHandler(Of StatusInfoEventArgs) Implements IUserInterfaceComplientEvents.StatusSetInfoRequested
        Public Event ResetAllStatusInfoRequested As EventHandler Implements IUserInterfaceComplientEvents.ResetAllStatusInfoRequested
        Public Event DataProcessing As EventHandler Implements IUserInterfaceComplientEvents.DataProcessing

        Private ReadOnly _Elements As New List(Of T)
        Private ReadOnly _Relances As New List(Of BaseEditHisto)
        Private ReadOnly _Documents As New List(Of DocumentPublipostage(Of T))

        Public ReadOnly Property Modele As BaseModeleEdition Implements IBasePublipostage.Modele
        Public ReadOnly Property Annee As Annee Implements IBasePublipostage.Annee

        Private Sub Attacher(modele As BaseModeleEdition, annee As Annee) Implements IPublipostageModele.Attacher
            _Modele = modele
            _Annee = annee
        End Sub

        ''' <summary>The name the documents carry: the model's label, or the class's name without a model.</summary>
        Public Overridable ReadOnly Property NomModele As String
            Get
                Return If(String.IsNullOrEmpty(Modele?.Libelle), Me.GetType.Name, Modele.Libelle)
            End Get
        End Property

        Public ReadOnly Property Elements As IReadOnlyList(Of T)
            Get
                Return _Elements.AsReadOnly
            End Get
        End Property

        Public ReadOnly Property NombreElements As Integer Implements IBasePublipostage.NombreElements
            Get
                Return _Elements.Count
            End Get
        End Property

        ''' <summary>The documents printed since the last <see cref="ResetPublipostage"/>.</summary>
        Public ReadOnly Property Documents As IReadOnlyList(Of DocumentPublipostage(Of T))
            Get
                Return _Documents.AsReadOnly
            End Get
        End Property

        Public Sub AjouterElement(element As T)
            _Elements.Add(element)
        End Sub

        Private Sub AjouterElementObjet(element As Object) Implements IBasePublipostage.AjouterElement
            AjouterElement(DirectCast(element, T))
        End Sub

        ''' <summary>Adds an edition to remind; a product class offering reminders calls it from IEditionRelance.AjouterElementRelance.</summary>
        Protected Sub AjouterRelance(edition As BaseEditHisto)
            _Relances.Add(edition)
        End Sub

        Public Overridable Sub ResetPublipostage() Implements IBasePublipostage.ResetPublipostage
            _Elements.Clear()
            _Relances.Clear()
            _Documents.Clear()
        End Sub

#Region "Printing"

        Public Sub Print() Implements IBasePublipostage.Print
            Print(Nothing)
        End Sub

        Public Sub Print(imprimante As ChoosePrinterEventArgs) Implements IBasePublipostage.Print
            If imprimante IsNot Nothing AndAlso imprimante.Cancel Then
                SignalerStatut(FormIcons.Information, "Impression annulée.")
                Return
            End If
            Dim enMasse = imprimante IsNot Nothing OrElse _Elements.Count > 1
            Imprimer(_Elements.Select(Function(e) New DocumentPublipostage(Of T)(NatureEdition.Edition, e, Nothing, NomImprimante(imprimante), Copies(imprimante), enMasse)).ToList, imprimante)
        End Sub

        Public Sub Reedition(edition As BaseEditHisto) Implements IBasePublipostage.Reedition
            If edition Is Nothing Then Return
            Dim doc = Document(NatureEdition.Reedition, edition)
            If doc IsNot Nothing Then Imprimer({doc}, Nothing)
        End Sub

        Public Sub PrintRelance() Implements IBasePublipostage.PrintRelance
            Imprimer(_Relances.Select(Function(e) Document(NatureEdition.Relance, e)).Where(Function(d) d IsNot Nothing).ToList, Nothing)
        End Sub

        ''' <summary>A reprint or reminder of <paramref name="edition"/>, or Nothing (and a status) when its element can't be found.</summary>
        Private Function Document(nature As NatureEdition, edition As BaseEditHisto) As DocumentPublipostage(Of T)
            Dim element = ChargerElement(edition)
            If element Is Nothing Then
                SignalerStatut(FormIcons.DangerJaune, "L'élément de l'édition n° {0} est introuvable.", edition.Id)
                Return Nothing
            End If
            Return New DocumentPublipostage(Of T)(nature, element, edition, NomImprimante(Nothing), 1, False)
        End Function

        Private Sub Imprimer(docs As IList(Of DocumentPublipostage(Of T)), imprimante As ChoosePrinterEventArgs)
            If docs.Count = 0 Then Return
            RaiseEvent CursorSetHourglassRequested(Me, EventArgs.Empty)
            Try
                For i = 0 To docs.Count - 1
                    Dim doc = docs(i)
                    If imprimante IsNot Nothing Then
                        imprimante.SignalerDocumentImprime()
                        SignalerStatut(FormIcons.Imprime, "Impression du document {0} / {1} ...", imprimante.NombreImprimes, Math.Max(imprimante.NombreDocuments, imprimante.NombreImprimes))
                    Else
                        SignalerStatut(FormIcons.Imprime, "Impression du document {0} / {1} ...", i + 1, docs.Count)
                    End If
                    Dim corps = If(doc.Nature = NatureEdition.Edition OrElse doc.Rang = 0, ContenuDocument(doc.Element), ContenuRelance(doc.Element, doc.Rang))
                    doc.Fichier = DossierEditions.NouveauFichier(NomModele, ".html")
                    File.WriteAllText(doc.Fichier, Html(doc, corps), New UTF8Encoding(False))
                    _Documents.Add(doc)
                    EnregistrerHistorique(doc)
                Next
                SignalerStatut(FormIcons.Imprime, "{0} document(s) imprimé(s) : {1}", docs.Count, DossierEditions.Chemin)
            Finally
                RaiseEvent CursorSetDefautRequested(Me, EventArgs.Empty)
            End Try
        End Sub

        Private Shared Function NomImprimante(imprimante As ChoosePrinterEventArgs) As String
            Return If(imprimante Is Nothing, ChoosePrinterEventArgs.ImprimanteParDefaut(), imprimante.NomImprimante())
        End Function

        Private Shared Function Copies(imprimante As ChoosePrinterEventArgs) As Integer
            Return If(imprimante Is Nothing, 1, Math.Max(1, imprimante.NombreCopies))
        End Function

        Private Function Html(doc As DocumentPublipostage(Of T), corps As String) As String
            Dim nature As String
            Select Case doc.Nature
                Case NatureEdition.Reedition : nature = "Réédition de l'édition du " & doc.Edition.DateHeureEdition.ToString("G", Globalization.CultureInfo.CurrentCulture)
                Case NatureEdition.Relance : nature = "Relance n° " & doc.Rang
                Case Else : nature = "Edition"
            End Select
            Dim sb As New StringBuilder
            sb.AppendLine("<!DOCTYPE html>")
            sb.AppendLine("<html><head><meta charset=""utf-8""><title>" & Encode(NomModele) & "</title></head><body>")
            sb.AppendLine("<div class=""impression"">")
            sb.AppendLine("<p>Modèle : " & Encode(NomModele) & If(Modele Is Nothing, "", " (" & Modele.Code & ")") & "</p>")
            If Annee IsNot Nothing Then sb.AppendLine("<p>Année : " & Annee.ToString & "</p>")
            sb.AppendLine("<p>" & Encode(nature) & "</p>")
            sb.AppendLine("<p>Date : " & doc.DateHeureEdition.ToString("G", Globalization.CultureInfo.CurrentCulture) & "</p>")
            sb.AppendLine("<p>Imprimante : " & Encode(doc.Imprimante) & " ; copies : " & doc.NombreCopies & "</p>")
            sb.AppendLine("</div>")
            sb.AppendLine(corps)
            sb.AppendLine("</body></html>")
            Return sb.ToString
        End Function

        ''' <summary>The text made safe for HTML.</summary>
        Protected Shared Function Encode(texte As String) As String
            Return WebUtility.HtmlEncode(If(texte, String.Empty))
        End Function

#End Region

#Region "What the product's class gives"

        ''' <summary>The merge fields of a document for <paramref name="element"/>, in order: name and value.</summary>
        Protected MustOverride Function ChampsDocument(element As T) As IEnumerable(Of KeyValuePair(Of String, String))

        ''' <summary>The body (HTML) of the document for <paramref name="element"/>; by default a table of its merge fields.</summary>
        Protected Overridable Function ContenuDocument(element As T) As String
            Dim sb As New StringBuilder("<table class=""champs"">")
            For Each champ In ChampsDocument(element)
                sb.Append("<tr><th>").Append(Encode(champ.Key)).Append("</th><td>").Append(Encode(champ.Value)).Append("</td></tr>")
            Next
            Return sb.Append("</table>").ToString
        End Function

        ''' <summary>The body (HTML) of the reminder of rank <paramref name="rang"/> for <paramref name="element"/>; by default a heading over the document's body.</summary>
        Protected Overridable Function ContenuRelance(element As T, rang As Integer) As String
            Return "<h1>Relance n° " & rang & "</h1>" & ContenuDocument(element)
        End Function

        ''' <summary>The element an edition of the history was printed for (Nothing when it no longer exists).</summary>
        Protected MustOverride Function ChargerElement(edition As BaseEditHisto) As T

        ''' <summary>Called after each document is written, for the product to record it in its edition history. Does nothing by default.</summary>
        Protected Overridable Sub EnregistrerHistorique(document As DocumentPublipostage(Of T))
        End Sub

        ''' <summary>Asks the connected screen to show a status.</summary>
        Protected Sub SignalerStatut(icone As FormIcons, texte As String, ParamArray args As Object())
            RaiseEvent StatusSetInfoRequested(Me, New StatusInfoEventArgs(icone, If(args.Length = 0, texte, String.Format(Globalization.CultureInfo.CurrentCulture, texte, args))))
        End Sub

#End Region

    End Class

End Namespace
