' Shared constants and module-wide state for an Outlook month calendar add-in: app and section
' names, paired title and command bar texts, product codes, file names, feature flags, and the
' live Outlook, ribbon and form references. As a Public Module, every member is reachable
' unqualified project-wide.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports System.Reflection

Public Module modOlMonatskalender

    Public Const txtApp As String = "DranoNia"
    Public Const txtSect As String = "OlMonatsKal"
    Public Const txtCommSect As String = "OlMonatsKal"
    Public Const txtYear As String = " 2020"

    Public Const txtTitel_0 As String = "DranoNia Monatskalender 2020"
    Public Const txtTitel_1 As String = "DranoNia Monatskalender 2020"

    ''' <summary>
    ''' Each _0/_1 pair matches a non-constant field, txtTitel, txtProgName or txtCmdBar, left unset
    ''' here; only the command bar pair differs in wording.
    ''' </summary>
    Public txtTitel As String

    Public Const txtProgName_0 As String = "Monatskalender 2020"
    Public Const txtProgName_1 As String = "Monatskalender 2020"
    Public txtProgName As String

    Public Const txtCmdBar_0 As String = "DranoNia Monatskalender"
    Public Const txtCmdBar_1 As String = "DranoNia Month calendars"
    Public txtCmdBar As String

    Public Const txtProdCodeSingle As String = "ol-monatskal"
    Public Const txtProdCodeNet As String = "ol-monatskal-net"
    Public Const txtProdCodePro As String = "ol-monatskal-pro"
    Public Const txtProdCodeUpd As String = "ol-monatskal-upd"

    Public Const DOCVarName As String = "SLKTMOLPTS"
    Public Const txtMailslotID As String = "OlMonatsKal_7"

    Public Const LOGFile As String = "ErrorLOG.txt"
    Public Const DATFile As String = ""
    Public Const LICFile As String = "OBVATO_OL-MONATSKAL.lic"
    Public DOCFile As String


    Public Const HasProVers As Boolean = False
    Public Const IsMultiLanguage As Boolean = False
    Public Const AppNameInTitle As Boolean = False

    ''' <summary>
    ''' Nothing until assigned.
    ''' </summary>
    Public gobjOutlook As Microsoft.Office.Interop.Outlook.Application

    Public txtVers As String = "v" & Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major.ToString & "." &
                               Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor.ToString & "." &
                               Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build.ToString
    Public gstrAppName As String = "Outlook"
    Public CurrHTML As String = ""
    ''' <summary>
    ''' Starts as Nothing; check before dereferencing.
    ''' </summary>
    Public CurrForm As frmMain = Nothing
    Public MyRibbon As AddinExpress.MSO.IRibbonUI

End Module
