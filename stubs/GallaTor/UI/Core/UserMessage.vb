' Stand-in for the maker's GallaTor framework, GallaTor.UI.Core: UserMessage, the message boxes shown to the user.
Imports System.Globalization
Imports System.Windows.Forms

Namespace GallaTor.UI.Core

    ''' <summary>
    ''' Messages and questions shown to the user through <see cref="MessageBox"/>.
    ''' The text is a composite format (<c>{0}</c>…) filled with the arguments, in the invariant culture;
    ''' with no arguments it is shown as written.
    ''' </summary>
    Public NotInheritable Class UserMessage

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Test seam of this stand-in. <see cref="UserMessageResponse.None"/> (the default): every message
        ''' is shown in a <see cref="MessageBox"/> and waits for a person. Any other value: no box is shown,
        ''' and each question is answered with this value.
        ''' </summary>
        Public Shared Property AutoResponse As UserMessageResponse = UserMessageResponse.None

        ''' <summary>The text of the last message or question (formatted), shown or answered automatically.</summary>
        Public Shared Property LastMessage As String

        Public Shared Sub MessageInformation(titre As String, message As String, ParamArray args As Object())
            Show(titre, Format(message, args), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Sub

        Public Shared Sub MessageWarning(titre As String, message As String, ParamArray args As Object())
            Show(titre, Format(message, args), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Sub

        ''' <summary>A warning without a title of its own (the application's name is the title).</summary>
        Public Shared Sub MessageWarning(message As String)
            Show(Application.ProductName, message, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Sub

        Public Shared Sub MessageCritical(titre As String, message As String, ParamArray args As Object())
            Show(titre, Format(message, args), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Sub

        ''' <summary>Shows an unexpected error: its message, then the messages of its inner exceptions.</summary>
        Public Shared Sub MessageException(ex As Exception)
            Dim lines As New List(Of String)
            Dim current As Exception = ex
            While current IsNot Nothing
                lines.Add(current.Message)
                current = current.InnerException
            End While
            Dim titre As String = If(ex Is Nothing, "Erreur", "Erreur (" & ex.GetType().Name & ")")
            Show(titre, String.Join(Environment.NewLine, lines), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Sub

        ''' <summary>Asks a question; returns the button chosen (or <see cref="AutoResponse"/> when it is set).</summary>
        Public Shared Function MessageQuestion(type As MessageQuestionType, titre As String, message As String, ParamArray args As Object()) As UserMessageResponse
            Dim buttons As MessageBoxButtons = MessageBoxButtons.YesNo
            Dim icon As MessageBoxIcon = MessageBoxIcon.Question
            Dim defaut As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1
            Select Case type
                Case MessageQuestionType.NonOui
                    defaut = MessageBoxDefaultButton.Button2
                Case MessageQuestionType.WarningNo
                    icon = MessageBoxIcon.Warning
                    defaut = MessageBoxDefaultButton.Button2
                Case MessageQuestionType.YesNoCancel
                    buttons = MessageBoxButtons.YesNoCancel
            End Select

            Select Case Show(titre, Format(message, args), buttons, icon, defaut)
                Case DialogResult.Yes : Return UserMessageResponse.Yes
                Case DialogResult.No : Return UserMessageResponse.No
                Case DialogResult.Cancel : Return UserMessageResponse.Cancel
                Case Else : Return UserMessageResponse.None
            End Select
        End Function

        Private Shared Function Format(message As String, args As Object()) As String
            If message Is Nothing Then Return String.Empty
            If args Is Nothing OrElse args.Length = 0 Then Return message
            Return String.Format(CultureInfo.InvariantCulture, message, args)
        End Function

        ''' <summary>Records the text, then answers with <see cref="AutoResponse"/> or shows the box.</summary>
        Private Shared Function Show(titre As String, texte As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaut As MessageBoxDefaultButton) As DialogResult
            LastMessage = texte
            Select Case AutoResponse
                Case UserMessageResponse.None
                    Return MessageBox.Show(texte, If(titre, String.Empty), buttons, icon, defaut)
                Case UserMessageResponse.Yes
                    Return If(buttons = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Yes)
                Case UserMessageResponse.No
                    Return If(buttons = MessageBoxButtons.OK, DialogResult.OK, DialogResult.No)
                Case Else
                    Return If(buttons = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Cancel)
            End Select
        End Function

    End Class

End Namespace
