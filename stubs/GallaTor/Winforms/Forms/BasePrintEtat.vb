' Stand-in for the maker's GallaTor framework, GallaTor.Winforms.KryptonToolkit.Forms: BasePrintEtat, the print
' dialog of a report. The user chooses the printer (none may be installed: the document is then written to its
' file only), the number of copies and, where the report asks for them, a date, a model and the cover-page-only
' option; Imprimer prints the report the derived dialog builds (InitializeEtat), that is writes its file.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports GallaTor.Objets.Editions
Imports GallaTor.UI.Core
Imports GallaTor.UI.Specialized
Imports GallaTor.Winforms.KryptonToolkit.Controls

Namespace GallaTor.Winforms.KryptonToolkit.Forms

    Public MustInherit Class BasePrintEtat
        Inherits BaseForm

        Private ReadOnly _LibelleEdition As New Label With {.Name = "lblLibelleEdition", .AutoSize = True, .Margin = New Padding(3, 3, 3, 9),
                                                            .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
        Private ReadOnly _Imprimante As New LabeledComboBox With {.Name = "cmbImprimante", .Titre = "Imprimante", .Width = 440}
        Private ReadOnly _Copies As New NumericUpDown With {.Name = "numNombreCopies", .Minimum = 1, .Maximum = 99, .Value = 1, .Width = 60}
        Private ReadOnly _Date As New LabeledDateSelector With {.Name = "dtDateTarifs", .LabelText = "Tarifs au", .Width = 250, .Visible = False}
        Private ReadOnly _Modele As New LabeledComboBox With {.Name = "cmbModele", .Width = 440, .Visible = False}
        Private ReadOnly _PageGarde As New CheckBox With {.Name = "ckUniquementPageGarde", .Text = "Uniquement la page de garde", .AutoSize = True, .Visible = False}
        Private WithEvents _Imprimer As New Button With {.Name = "btnImprimer", .Text = "Imprimer", .AutoSize = True}
        Private WithEvents _Fermer As New Button With {.Name = "btnFermer", .Text = "Fermer", .AutoSize = True, .DialogResult = DialogResult.Cancel}
        Private _Mode As ModeTraitementEtat
        Private _SettingDate As Boolean

        Protected Sub New(services As IServiceProvider)
            MyBase.New(services)
            Text = "Impression"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            ClientSize = New Size(470, 250)

            Dim copies As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False, .Margin = Padding.Empty}
            copies.Controls.Add(New Label With {.Text = "Nombre de copies", .AutoSize = True, .Anchor = AnchorStyles.Left, .Margin = New Padding(0, 6, 6, 0)})
            copies.Controls.Add(_Copies)
            Dim boutons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(6)}
            boutons.Controls.Add(_Fermer)
            boutons.Controls.Add(_Imprimer)
            Dim champs As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .Padding = New Padding(9)}
            champs.Controls.AddRange(New Control() {_LibelleEdition, _Imprimante, copies, _Date, _Modele, _PageGarde})
            Controls.Add(champs)
            Controls.Add(boutons)
            champs.BringToFront()
            AcceptButton = _Imprimer
            CancelButton = _Fermer

            LoadImprimantes()
            AddHandler _Date.ValueChanged, AddressOf Date_ValueChanged
        End Sub

        ''' <summary>The installed printers, the default one chosen; when there is none, the document goes to its file only.</summary>
        Private Sub LoadImprimantes()
            Dim items As New StringComboItemCollection
            Dim defaut As String = Nothing
            Try
                For Each nom As String In PrinterSettings.InstalledPrinters
                    items.Add(nom, nom)
                Next
                If items.Count > 0 Then defaut = New PrinterSettings().PrinterName
            Catch ex As Exception When TypeOf ex Is TypeInitializationException OrElse TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is InvalidPrinterException
                ' The printing system itself is absent: no printer.
                items.Clear()
            End Try
            If items.Count = 0 Then items.Add(String.Empty, "Aucune imprimante (fichier seulement)")
            _Imprimante.Initialize(items, If(defaut, items(0).Id))
            If _Imprimante.SelectedValue Is Nothing Then _Imprimante.SelectFirstItem()
        End Sub

        ''' <summary>The report to print, built from the dialog's choices.</summary>
        Protected MustOverride Function InitializeEtat() As BaseEtat

        ''' <summary>Sets the dialog up: its title, whether it asks for a date and offers the cover-page-only option, its mode.</summary>
        Protected Sub InnerInit(titreFenetre As String, afficherDate As Boolean, afficherPageGarde As Boolean, mode As ModeTraitementEtat)
            Text = titreFenetre
            _Date.Visible = afficherDate
            _PageGarde.Visible = afficherPageGarde
            _Mode = mode
        End Sub

        ''' <summary>As the other overload, with a list of models to choose from under <paramref name="titreCombo"/> (the first chosen).</summary>
        Protected Sub InnerInit(titreFenetre As String, afficherDate As Boolean, afficherPageGarde As Boolean, mode As ModeTraitementEtat,
                                elements As StringComboItemCollection, titreCombo As String)
            InnerInit(titreFenetre, afficherDate, afficherPageGarde, mode)
            _Modele.Titre = titreCombo
            _Modele.Visible = elements IsNot Nothing
            If elements IsNot Nothing Then
                _Modele.Initialize(elements)
                _Modele.SelectFirstItem()
            End If
        End Sub

        ''' <summary>What is printed, shown at the top of the dialog.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property LibelleEdition As String
            Get
                Return _LibelleEdition.Text
            End Get
            Set(value As String)
                _LibelleEdition.Text = value
            End Set
        End Property

        ''' <summary>The printer chosen; empty when none is installed.</summary>
        Protected ReadOnly Property Imprimante As String
            Get
                Return If(CStr(_Imprimante.SelectedValue), String.Empty)
            End Get
        End Property

        Protected ReadOnly Property NombreCopies As Integer
            Get
                Return CInt(_Copies.Value)
            End Get
        End Property

        Protected ReadOnly Property UniquementPageGarde As Boolean
            Get
                Return _PageGarde.Checked
            End Get
        End Property

        ''' <summary>The date the report is made at; setting it from code does not call <see cref="OnDateValidated"/>.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Protected Property DateTarifs As Date
            Get
                Return _Date.Value
            End Get
            Set(value As Date)
                _SettingDate = True
                Try
                    _Date.Value = value
                Finally
                    _SettingDate = False
                End Try
            End Set
        End Property

        ''' <summary>The object behind the chosen model, or Nothing.</summary>
        Protected Function GiveComboCurrentModel(Of T)() As T
            Return _Modele.GiveSelectedModel(Of T)()
        End Function

        ''' <summary>The user chose another date.</summary>
        Protected Overridable Sub OnDateValidated(e As EventArgs)
        End Sub

        Private Sub Date_ValueChanged(sender As Object, e As EventArgs)
            If Not _SettingDate AndAlso _Date.Value <> Date.MinValue Then OnDateValidated(EventArgs.Empty)
        End Sub

        Private Sub Imprimer_Click(sender As Object, e As EventArgs) Handles _Imprimer.Click
            Dim etat = InitializeEtat()
            CursorSetHourglass()
            Dim fichier As String
            Try
                fichier = etat.Imprimer()
            Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException
                CursorSetDefaut()
                UserMessage.MessageException(ex)
                Return
            End Try
            CursorSetDefaut()
            UserMessage.MessageInformation("Impression terminée", "« {0} » ({1} exemplaire(s), imprimante : {2}) est écrit dans le fichier {3}",
                                           etat.Titre, etat.NombreCopies, If(etat.Imprimante.Length = 0, "aucune", etat.Imprimante), fichier)
            If _Mode = ModeTraitementEtat.UniqueImpression Then
                DialogResult = DialogResult.OK
                Close()
            End If
        End Sub

    End Class

End Namespace
