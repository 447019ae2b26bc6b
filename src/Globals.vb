Imports System.IO

Public Module Globals

    Public gobjApplication As Microsoft.Office.Interop.Outlook._Application
    Public gobjAssy As Reflection.Assembly
    Public gstrProgID As String = ""
    Public gstrOffBitness As String = ""

    ''' <summary>
    ''' Sprache der Oberfläche, 0 = Deutsch (ciDE).
    ''' </summary>
    Public CurrLang As Integer = ciDE
    Public DoProto As Boolean = False
    Public DoSounds As Boolean = True

    ''' <summary>
    ''' Die per Mausklick oder aus Outlook markierten Tage.
    ''' </summary>
    Public DatesToMark As New List(Of Date)

    ''' <summary>
    ''' Datenordner des Add-Ins unter den Anwendungsdaten des Benutzers, mit abschließendem
    ''' Trennzeichen; er wird angelegt, wenn er fehlt.
    ''' </summary>
    Public Function AppDataPath() As String
        AppDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), txtApp, txtSect) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(AppDataPath)
    End Function

End Module
