Imports System.Configuration
Imports Lordaren.Authentication.Entities

Namespace Global.Lordaren.Apps.GestIpg

    ''' <summary>Ce que l'application sait d'elle-même au démarrage : l'utilisateur connecté et la messagerie.</summary>
    Public Class GestIpgRuntimeSettings

        Public Sub New(user As User)
            Me.User = user
            Current = Me
        End Sub

        ''' <summary>Les réglages du programme qui tourne (les derniers créés, par le démarrage).</summary>
        Public Shared Property Current As GestIpgRuntimeSettings

        ''' <summary>Le login de l'utilisateur : le réglage "User", sinon le login du système.</summary>
        Public Shared Function LoginUtilisateur() As String
            Dim login = ConfigurationManager.AppSettings("User")
            Return If(String.IsNullOrEmpty(login), Environment.UserName, login)
        End Function

        ''' <summary>L'utilisateur connecté.</summary>
        Public ReadOnly Property User As User

        ''' <summary>Le serveur SMTP (réglages "SmtpHost", localhost par défaut, et "SmtpPort", 25 par défaut).</summary>
        Public ReadOnly Property ClientSmtp As Net.Mail.SmtpClient
            Get
                Return New Net.Mail.SmtpClient(If(ConfigurationManager.AppSettings("SmtpHost"), "localhost"), CInt(If(ConfigurationManager.AppSettings("SmtpPort"), "25")))
            End Get
        End Property

        ''' <summary>L'adresse du concepteur, destinataire des courriels en mode test (réglage "MailConcepteur").</summary>
        Public ReadOnly Property MailConcepteur As String
            Get
                Return ConfigurationManager.AppSettings("MailConcepteur")
            End Get
        End Property

    End Class

End Namespace
