' Stand-in for the maker's GallaTor framework, GallaTor.Objets.Editions.ChoosePrinterEventArgs: the printer
' and copies chosen for a print (BaseForm.ShowChoosePrinter), and the progress of a print spread over
' several mail merges.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace GallaTor.Objets.Editions

    ''' <summary>The printer and copies of a print; Cancel when the user gave up the choice.</summary>
    Public Class ChoosePrinterEventArgs
        Inherits CancelEventArgs

        ''' <summary>The printer's name (empty: the default printer).</summary>
        Public Property Imprimante As String = String.Empty

        ''' <summary>How many copies of each document.</summary>
        Public Property NombreCopies As Integer = 1

        ''' <summary>How many documents the whole print holds (0 while unknown).</summary>
        Public ReadOnly Property NombreDocuments As Integer

        ''' <summary>How many documents have been printed so far.</summary>
        Public ReadOnly Property NombreImprimes As Integer

        ''' <summary>Starts counting the documents of a print of <paramref name="nombreDocuments"/> documents, which may be spread over several mail merges.</summary>
        Public Sub InitialisePrintProgressHandling(nombreDocuments As Integer)
            _NombreDocuments = Math.Max(0, nombreDocuments)
            _NombreImprimes = 0
        End Sub

        ''' <summary>Counts one more document printed.</summary>
        Public Sub SignalerDocumentImprime()
            _NombreImprimes += 1
        End Sub

        ''' <summary>The printer's name, or the default printer's (a plain label when the system lists none).</summary>
        Public Function NomImprimante() As String
            Return If(String.IsNullOrWhiteSpace(Imprimante), ImprimanteParDefaut(), Imprimante)
        End Function

        ''' <summary>The system's default printer, or a plain label when there is none.</summary>
        Public Shared Function ImprimanteParDefaut() As String
            Try
                Dim nom = New PrinterSettings().PrinterName
                If Not String.IsNullOrWhiteSpace(nom) Then Return nom
            Catch ex As Exception When TypeOf ex Is InvalidPrinterException OrElse TypeOf ex Is ComponentModel.Win32Exception OrElse TypeOf ex Is TypeInitializationException
            End Try
            Return "Imprimante par défaut"
        End Function

        ''' <summary>The printers the system lists (none is possible).</summary>
        Public Shared Function ImprimantesInstallees() As List(Of String)
            Dim liste As New List(Of String)
            Try
                For Each nom As String In PrinterSettings.InstalledPrinters
                    liste.Add(nom)
                Next
            Catch ex As Exception When TypeOf ex Is ComponentModel.Win32Exception OrElse TypeOf ex Is TypeInitializationException
            End Try
            Return liste
        End Function

    End Class

End Namespace
