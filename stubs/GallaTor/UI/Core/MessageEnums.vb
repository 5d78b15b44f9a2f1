' Stand-in for the maker's GallaTor framework, GallaTor.UI.Core: MessageQuestionType and UserMessageResponse.
' The code names one meaning under several names; those names share one value.
Namespace GallaTor.UI.Core

    ''' <summary>The buttons, icon and default answer of <see cref="UserMessage.MessageQuestion"/>.</summary>
    Public Enum MessageQuestionType
        ''' <summary>Yes / No, Yes by default (OuiNon, OUINON: Visual Basic names ignore case).</summary>
        YesNo = 1
        OuiNon = 1
        ''' <summary>Yes / No, No by default.</summary>
        NonOui = 2
        ''' <summary>Yes / No with a warning icon, No by default.</summary>
        WarningNo = 3
        ''' <summary>Yes / No / Cancel, Yes by default.</summary>
        YesNoCancel = 4
    End Enum

    ''' <summary>The user's answer to a question; 0 means none was given.</summary>
    Public Enum UserMessageResponse
        None = 0
        Unknow = 0
        Yes = 1
        Oui = 1
        No = 2
        Non = 2
        ''' <summary>The third button of <see cref="MessageQuestionType.YesNoCancel"/>.</summary>
        Cancel = 3
    End Enum

End Namespace
