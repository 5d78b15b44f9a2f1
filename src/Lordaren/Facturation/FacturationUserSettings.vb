' Holds per-user folder settings stored under the "Facturation" section through the Ini object
' inherited from BaseUserSettings. Each property reads its key with a fallback default and writes
' the value back unchanged.
Imports Lordaren.Facturation.Winforms.KryptonToolkit
Imports GallaTor.Config

Namespace Global.Lordaren.Facturation

    ''' <summary>Cette classe porte la liste des paramètres de configuration usagés dans l'application.</summary>
    Public NotInheritable Class FacturationUserSettings
        Inherits BaseUserSettings


#Region "Ctor"

        Public Sub New()

            ' The base class receives this configuration name and provides the Ini object that
            ' every property uses.
            MyBase.New("UserConfigFileName")

        End Sub

#End Region
#Region "Dossier pour export Cresus Muse"

        Private Const C_FOLDER_EXPORT_MUSE As String = "ExportMuseFolder"

        ''' <summary>Chemin du répertoire d'export des fichiers pour Muse</summary>
        ''' <returns>Chemin du répertoire sauvegardé sous forme de chaine de caractère</returns>
        Public Property ExportMuseFolder() As String
            Get
                ' When the key is absent, the current user's Desktop folder is returned; nothing
                ' is stored until the setter runs.
                Return Me.Ini.GetString("Facturation", C_FOLDER_EXPORT_MUSE, System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
            End Get
            Set(ByVal value As String)
                Me.Ini.SetString("Facturation", C_FOLDER_EXPORT_MUSE, value)
            End Set
        End Property

#End Region

#Region "Dossier par défaut pour V3.15 flux export Muse"
        Private Const C_FOLDER_IM3_DEFAULT As String = "ImportMuseFolder"
        Public Property ImportMuseFolder() As String
            Get
                ' Falls back to a fixed default path when the key has not been stored.
                Return Me.Ini.GetString("Facturation", C_FOLDER_IM3_DEFAULT, "Z:\magicr\muse\IM3")
            End Get
            Set(ByVal value As String)
                Me.Ini.SetString("Facturation", C_FOLDER_IM3_DEFAULT, value)
            End Set
        End Property

#End Region

#Region "Dossier par défaut pour export Octagri"
        Private Const C_FOLDER_EXPORT_OCT As String = "ExportOctagriFolder"
        Public Property ExportOctagriFolder() As String
            Get
                Return Me.Ini.GetString("Facturation", C_FOLDER_EXPORT_OCT, System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
            End Get
            Set(ByVal value As String)
                Me.Ini.SetString("Facturation", C_FOLDER_EXPORT_OCT, value)
            End Set
        End Property

#End Region


    End Class
End Namespace
