Imports System.IO
Imports System.Runtime.InteropServices

Public Module AddInFunc

    Public Function GetApplicationName() As String
        Return gstrAppName
    End Function

    ''' <summary>
    ''' Hauptversion der Host-Anwendung, z. B. 16; 0 ohne Host.
    ''' </summary>
    Public Function GetApplicationVersion() As Integer
        If gobjApplication Is Nothing Then Return 0
        ' Val reads only the leading number of the version string, so "16.0.0.1234" gives 16
        ' before CInt converts it.
        Return CInt(Val(gobjApplication.Version))
    End Function

    Public Function GetProgID() As String
        ' The attribute is read from AddinModule by reflection; without a ProgIdAttribute the cast
        ' yields Nothing and reading Value throws.
        Return CType(Attribute.GetCustomAttribute(GetType(AddinModule), GetType(ProgIdAttribute)), ProgIdAttribute).Value
    End Function

    Public Sub GetTitleText()
        ' Each text takes its _0 variant when CurrLang is ciDE (0) and its _1 variant for any
        ' other language.
        txtTitel = IIf(CurrLang = ciDE, txtTitel_0, txtTitel_1)
        txtProgName = IIf(CurrLang = ciDE, txtProgName_0, txtProgName_1)
        txtCmdBar = IIf(CurrLang = ciDE, txtCmdBar_0, txtCmdBar_1)
    End Sub

    ''' <summary>
    ''' Die Hilfe liegt als Dokument neben dem Add-In.
    ''' </summary>
    Public Sub InitGlobalResources()
        ' The help file sits in the assembly's folder and is named after txtProdCodeSingle, so
        ' this must run before ShowHelp checks DOCFile.
        DOCFile = Path.Combine(Path.GetDirectoryName(gobjAssy.Location), txtProdCodeSingle & ".pdf")
    End Sub

    Public Sub ShowInfo(strAddText As String, strTitle As String)
        ' The license state follows the version line and host bitness; strAddText is appended
        ' after a blank line only when it is not empty.
        MsgBoxInfo(txtProgName & " " & txtVers & vbNewLine &
                   "für " & GetApplicationName() & gstrOffBitness & vbNewLine & vbNewLine &
                   "Lizenz: " & GetLICStateText() & IIf(strAddText = "", "", vbNewLine & vbNewLine & strAddText), strTitle, 0, Nothing, "", False)
    End Sub

    ''' <summary>
    ''' Öffnet das Hilfedokument, ohne dieses die Produktseite.
    ''' </summary>
    Public Sub ShowHelp()
        If File.Exists(DOCFile) Then
            runURL(DOCFile, ProcessWindowStyle.Normal, False)
        Else
            runURL("http://www.vendor.example/katalog/ol-monatskal", ProcessWindowStyle.Normal, False)
        End If
    End Sub

    ''' <summary>
    ''' Zeigt dem RedemptionLoader seine DLLs im Ordner strPath.
    ''' </summary>
    Public Sub InitRDOs(strPath As String, objUnused As Object)
        ' Both paths are set, so the loader finds the library matching the process bitness in the
        ' same folder.
        RedemptionLoader.DllLocation32Bit = Path.Combine(strPath, "Redemption.dll")
        RedemptionLoader.DllLocation64Bit = Path.Combine(strPath, "Redemption64.dll")
    End Sub

    Public Sub ResetRDOs()
        RedemptionLoader.Cleanup()
    End Sub

    ''' <summary>
    ''' Farbe der Markierungen: 1 = Ferien, 2 = Termine, 3 = Feiertage.
    ''' </summary>
    Public Function GetMarkColor(intWhat As Integer) As Color
        ' Values 1 to 3 are light green, salmon and light yellow backgrounds.
        Select Case intWhat
            Case 1
                Return Color.FromArgb(204, 255, 204)
            Case 2
                Return Color.FromArgb(255, 160, 122)
            Case 3
                Return Color.FromArgb(255, 230, 120)
            Case Else
                ' Any other value returns Color.Empty, so callers can test for no mark colour.
                Return Color.Empty
        End Select
    End Function

End Module
