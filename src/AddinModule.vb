' Hosts an Outlook add-in built on Add-in Express, with a ribbon group whose two large buttons
' open the frmMain dialog and whose vertical box holds Info, Help and Options. Startup reads
' language and logging settings from the VB registry store, fills shared globals, calls InitRDOs,
' and only after startup completes runs InitLICChecker on a background worker; shutdown closes the
' dialog and releases those globals. A ribbon click sets CurrMode and clears CurrHTML, and the
' handler for message 2222 later reads both: it either opens a new HTML mail with CurrHTML or
' pastes into the active compose window. Option Strict Off lets Object and interface results be
' assigned to typed variables without casts.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing
Imports System.Resources
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports AddinExpress.OL
Imports Outlook = Microsoft.Office.Interop.Outlook

'---------------------------------------------------------------------------------------
' Module    : AddinModule
' Date      : 24.05.2016
'---------------------------------------------------------------------------------------
<GuidAttribute("CE51E8AD-43DF-49EB-B363-078CD16856D6"), ProgId("TalriTia.AddinModule")> _
Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Member"
    ''' <summary>
    ''' Holds "newmail" or "insert"; it is set on every click of either calendar button and read
    ''' only when message 2222 arrives.
    ''' </summary>
    Private CurrMode As String = "newmail"

#End Region
#Region "Component Designer generated code"
    Friend WithEvents objMenuButton As Microsoft.Office.Core.CommandBarButton
    Friend WithEvents rbtnOptions As ADXRibbonButton
    Friend WithEvents rbtnHelp As ADXRibbonButton
    Friend WithEvents rbtnInfo As ADXRibbonButton
    Friend WithEvents adxRibbonBox As ADXRibbonBox
    Friend WithEvents rSep1 As ADXRibbonSeparator
    Friend WithEvents rbtnRunAddIn As ADXRibbonButton
    Friend WithEvents adxOBVATORibbonGroupMK As ADXRibbonGroup
    Friend WithEvents adxOBVATORibbonTab As ADXRibbonTab
    Friend WithEvents rbtnInsertCals As ADXRibbonButton
    ''' <summary>
    ''' Runs InitLICChecker off the UI thread; it is started from AddinStartupComplete, not at
    ''' initialization.
    ''' </summary>
    Friend WithEvents bgwInitLICChecker As BackgroundWorker

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by Add-in Express
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.adxOBVATORibbonTab = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.adxOBVATORibbonGroupMK = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.rbtnRunAddIn = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnInsertCals = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rSep1 = New AddinExpress.MSO.ADXRibbonSeparator(Me.components)
        Me.adxRibbonBox = New AddinExpress.MSO.ADXRibbonBox(Me.components)
        Me.rbtnInfo = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnHelp = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnOptions = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.bgwInitLICChecker = New System.ComponentModel.BackgroundWorker()
        '
        'adxOBVATORibbonTab
        '
        Me.adxOBVATORibbonTab.Caption = "DranoNia"
        Me.adxOBVATORibbonTab.Controls.Add(Me.adxOBVATORibbonGroupMK)
        Me.adxOBVATORibbonTab.Id = "DranoNia"
        Me.adxOBVATORibbonTab.Ribbons = CType(16842754, AddinExpress.MSO.ADXRibbons)
        Me.adxOBVATORibbonTab.Shared = True
        '
        'adxOBVATORibbonGroupMK
        '
        Me.adxOBVATORibbonGroupMK.Caption = "Monatskalender"
        Me.adxOBVATORibbonGroupMK.Controls.Add(Me.rbtnRunAddIn)
        Me.adxOBVATORibbonGroupMK.Controls.Add(Me.rbtnInsertCals)
        Me.adxOBVATORibbonGroupMK.Controls.Add(Me.rSep1)
        Me.adxOBVATORibbonGroupMK.Controls.Add(Me.adxRibbonBox)
        Me.adxOBVATORibbonGroupMK.Id = "adxOBVATORibbonGroupMK"
        Me.adxOBVATORibbonGroupMK.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.adxOBVATORibbonGroupMK.Ribbons = CType(16842754, AddinExpress.MSO.ADXRibbons)
        Me.adxOBVATORibbonGroupMK.Shared = True
        '
        'rbtnRunAddIn
        '
        Me.rbtnRunAddIn.Caption = "Nachricht mit Monatskalendern"
        Me.rbtnRunAddIn.Glyph = My.Resources.NewMailWithCals
        Me.rbtnRunAddIn.Id = "rbtnRunAddIn"
        Me.rbtnRunAddIn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnRunAddIn.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.rbtnRunAddIn.ScreenTip = "Neue Nachricht mit Monatskalendern anlegen"
        Me.rbtnRunAddIn.Size = AddinExpress.MSO.ADXRibbonXControlSize.xcsLarge
        Me.rbtnRunAddIn.SuperTip = "Neue Nachricht mit Monatskalendern anlegen"
        '
        'rbtnInsertCals
        '
        Me.rbtnInsertCals.Caption = "Monatskalender einfügen"
        Me.rbtnInsertCals.Glyph = My.Resources.CalsToCurrMail
        Me.rbtnInsertCals.Id = "adxRibbonButton_a720e9da6b284d5183b77910aed8b232"
        Me.rbtnInsertCals.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnInsertCals.Ribbons = CType(65538, AddinExpress.MSO.ADXRibbons)
        Me.rbtnInsertCals.Size = AddinExpress.MSO.ADXRibbonXControlSize.xcsLarge
        '
        'rSep1
        '
        Me.rSep1.Id = "adxRibbonSeparator_75d6dc0cf5a146308e86e1b30e3f1ec1"
        Me.rSep1.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'adxRibbonBox
        '
        Me.adxRibbonBox.BoxStyle = AddinExpress.MSO.ADXRibbonXBoxStyle.xbsVertical
        Me.adxRibbonBox.Controls.Add(Me.rbtnInfo)
        Me.adxRibbonBox.Controls.Add(Me.rbtnHelp)
        Me.adxRibbonBox.Controls.Add(Me.rbtnOptions)
        Me.adxRibbonBox.Id = "adxRibbonBox_8432cdcd451067fc9809d8e0e38f5ed8"
        Me.adxRibbonBox.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'rbtnInfo
        '
        Me.rbtnInfo.Caption = "Info"
        Me.rbtnInfo.Glyph = My.Resources.Info
        Me.rbtnInfo.Id = "rbtnInfo"
        Me.rbtnInfo.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnInfo.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.rbtnInfo.ScreenTip = "Infos zum Add-In anzeigen"
        '
        'rbtnHelp
        '
        Me.rbtnHelp.Caption = "Hilfe"
        Me.rbtnHelp.Glyph = My.Resources.Help
        Me.rbtnHelp.Id = "rbtnHelp"
        Me.rbtnHelp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnHelp.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.rbtnHelp.ScreenTip = "Hilfe zum Add-In anzeigen"
        '
        'rbtnOptions
        '
        Me.rbtnOptions.Caption = "Optionen"
        Me.rbtnOptions.Glyph = My.Resources.Options
        Me.rbtnOptions.Id = "rbtnOptions"
        Me.rbtnOptions.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnOptions.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.rbtnOptions.ScreenTip = "Einstellungen des Add-Ins ändern"
        '
        'AddinModule
        '
        Me.AddinName = "DranoNia Publishing · Monatskalender"
        Me.Description = "Add-In zum Erstellen von Monatskalendern für Terminabstimmungen"
        Me.Namespace = "DranoNiaAddIns"
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook

    End Sub
#End Region
#Region "Member Variables"
    'NOTE: The following procedure is required by Add-in Express
    'Do not change it.
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        ' The container is created on demand, so callers never get Nothing even if
        ' InitializeComponent has not run yet.
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        GetContainer = components
    End Function

    'Add-in Express Add-in Module Registration Code.
    'Add-in Express Add-in Module Unregistration Code.
    <System.Runtime.InteropServices.ComRegisterFunctionAttribute()> _
    Public Shared Sub AddinRegister(ByVal t As System.Type)
        ' COM registration passes the add-in type here, and the base class writes its registration
        ' entries.
        ADXAddinModule.ADXRegister(t)
    End Sub

    ''' <summary>
    ''' The unregistration counterpart to AddinRegister, invoked with the same type when the
    ''' assembly is unregistered.
    ''' </summary>
    <System.Runtime.InteropServices.ComUnregisterFunctionAttribute()> _
    Public Shared Sub AddinUnregister(ByVal t As System.Type)
        ADXAddinModule.ADXUnregister(t)
    End Sub

  Public Overrides Sub UninstallControls()
    MyBase.UninstallControls()
  End Sub


#End Region


#Region "Add-in Express automatic code"

    Public Sub New()
        MyBase.New()
        ' Enabled before InitializeComponent so every form the add-in creates later draws with
        ' visual styles.
        Application.EnableVisualStyles()
        'This call is required by AddinModule.vb.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.

	  End Sub

#End Region

    Public Shared Shadows ReadOnly Property CurrentInstance() As AddinModule
        Get
            ' Shadows the base property to return this class; the narrowing conversion is implicit
            ' because Option Strict is Off.
            Return ADXAddinModule.CurrentInstance
        End Get
    End Property

    Public ReadOnly Property OutlookApp() As Outlook._Application
        Get
            Return Me.HostApplication
        End Get
    End Property

    Private Sub AddinModule_AddinInitialize(sender As Object, e As EventArgs) Handles Me.AddinInitialize
		'---------------------------------------------------------------------------------------
		' Purpose   : Initialisierungen beim Start
		'---------------------------------------------------------------------------------------
		Dim strTemp As String

		' Every step runs under Resume Next, so a failing setting or global is skipped and
		' initialization still continues.
		On Error Resume Next

		gobjApplication = OutlookApp
		gobjAssy = System.Reflection.Assembly.GetExecutingAssembly

		gobjOutlook = OutlookApp
		gstrProgID = GetProgID()
		' A 32-bit host yields "/32 Bit"; any other bitness yields "/64 Bit".
		gstrOffBitness = IIf(HostBitness = ADXHostBitness.adxHostBitness32, "/32 Bit", "/64 Bit")

		strTemp = GetSetting("DranoNia", "OlMonatsKal", "CurrLang", "0")
		' Val turns a non-numeric stored value into 0; an empty stored string leaves CurrLang at
		' its previous value.
		If strTemp <> "" Then
			CurrLang = Val(strTemp)
		End If
		strTemp = GetSetting("DranoNia", "OlMonatsKal", "DoProto", "0")
		' DoProto is True only when the stored value is exactly "1"; the default "0" gives False.
		DoProto = strTemp = "1"

		Call InitGlobalResources()

		Call GetTitleText()

		strTemp = My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString & ", " & Application.ProductName & " " & Application.ProductVersion
		WriteLOG("Startup: " & strTemp, False, 0)

		InitRDOs(AppDomain.CurrentDomain.BaseDirectory, Nothing)

		Call GetTitleText()

	End Sub

	Private Sub AddinModule_AddinStartupComplete(sender As Object, e As EventArgs) Handles Me.AddinStartupComplete

		On Error Resume Next

		' License-Checker Thread starten
		bgwInitLICChecker.RunWorkerAsync()

  End Sub

	Private Sub AddinModule_AddinBeginShutdown(sender As Object, e As EventArgs) Handles Me.AddinBeginShutdown
		On Error Resume Next

		' The modeless dialog is closed and disposed before the shared objects it might use are
		' released below.
		If CurrForm IsNot Nothing Then
			CurrForm.Close()
			CurrForm.Dispose()
			CurrForm = Nothing
		End If
		ResetLICChecker()

		MyRibbon = Nothing
		Me.objMenuButton = Nothing

		Call ResetRDOs()

		Call WriteLOG("^", False, 0)

		gobjOutlook = Nothing

		gobjApplication = Nothing
		gobjAssy = Nothing
		' Forces a collection after every reference above has been set to Nothing.
		GC.Collect()
	End Sub

  Private Sub AddinModule_OnRibbonBeforeLoad(ByVal sender As System.Object, ByVal e As AddinExpress.MSO.ADXRibbonBeforeLoadEventArgs) Handles Me.OnRibbonBeforeLoad
    On Error Resume Next

    ' Both forms are rewritten so the namespace declaration and every prefixed id keep the same
    ' "OBVATO" prefix; changing only one would leave ids with an undeclared prefix.
    e.Xml = Replace(e.Xml, "shared:", "OBVATO:")
    e.Xml = Replace(e.Xml, ":shared", ":OBVATO")
  End Sub

  Private Sub AddinModule_OnRibbonLoaded(ByVal sender As System.Object, ByVal ribbon As AddinExpress.MSO.IRibbonUI) Handles Me.OnRibbonLoaded
		' Kept so other code can refresh the ribbon; it is cleared again at shutdown.
		MyRibbon = ribbon
	End Sub

	Private Sub AddinModule_OnSendMessage(ByVal sender As System.Object, ByVal e As AddinExpress.MSO.ADXSendMessageEventArgs) Handles Me.OnSendMessage
		Dim objPaste As Object
		Dim objSelection As Object
		Dim objMailItem As Outlook.MailItem
		Dim objInspector As Outlook.Inspector
		Dim objSafeInspector As Redemption.SafeInspector

		On Error Resume Next

		Select Case e.Message
			Case 1111

			Case 2222

          ' In newmail mode nothing happens when CurrHTML is empty, which is why each click clears
          ' it first.
          If CurrMode = "newmail" Then
            If CurrHTML <> "" Then
              objMailItem = gobjApplication.CreateItem(Outlook.OlItemType.olMailItem)
              With objMailItem
                .BodyFormat = Outlook.OlBodyFormat.olFormatHTML
                .HTMLBody = CurrHTML
                .Display()
              End With
              objMailItem = Nothing
            End If
          Else
            ' ActiveInspector is Nothing when no item window is open, so the insert path reports
            ' an error instead of pasting.
            objInspector = gobjOutlook.ActiveInspector
            If objInspector Is Nothing Then
              MsgBoxError("Kein Fenster mit neuer Nachricht gefunden...", "", "", False)
            Else
              ' Clearing first means a nonzero Err.Number can only come from the next line, which
              ' fails when the open item cannot be assigned to a MailItem.
              Err.Clear()
              objMailItem = objInspector.CurrentItem
              If Err.Number <> 0 Then
                MsgBoxError("Element ist keine neue Nachricht!", "", "", False)
              Else
                If objMailItem.BodyFormat <> Outlook.OlBodyFormat.olFormatHTML Then
                  MsgBoxError("Nachricht muss im HTML-Format sein!", "", "", False)
                Else
                  ' The Redemption SafeInspector wraps the Outlook inspector to reach its Word
                  ' editor.
                  objSafeInspector = RedemptionLoader.new_SafeInspector()
                  objSafeInspector.Item = objInspector

                  With objSafeInspector
                    'Make sure to use the Redemption wrappers for all items
                    'obtained from Outlook if using Word for editing
                    If .WordEditor IsNot Nothing Then
                      objPaste = .WordEditor
                      ' The editor document's Parent supplies the Selection, so the paste lands at
                      ' the caret after FocusEditor gives the editor focus.
                      objSelection = objPaste.Parent
                      ' Variante 3
                      .FocusEditor()
                      objSelection.Selection.Paste()
                    Else
                      MsgBoxError("Keine HTML-Nachricht, einfügen der Monatskalender nicht möglich!", "", "", False)
                    End If
                  End With
                End If
              End If
            End If
          End If

          ' References are released on every branch of case 2222, including the error branches.
          objSafeInspector = Nothing
          objPaste = Nothing
          objSelection = Nothing
          objMailItem = Nothing
          objInspector = Nothing

        End Select

  End Sub

  ''' <summary>
  ''' One handler serves both calendar buttons; the sender and the Ctrl key decide the mode.
  ''' </summary>
  Private Sub rbtnRunAddIn_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnRunAddIn.OnClick, rbtnInsertCals.OnClick
    On Error Resume Next

    CheckLicenses()


    ' DoEvents lets Windows process the cursor change so the wait cursor actually appears while
    ' the dialog is built.
    DoEvents()
    Windows.Forms.Cursor.Current = Cursors.WaitCursor
    DoEvents()

    CurrHTML = ""

    If My.Computer.Keyboard.CtrlKeyDown Or sender Is rbtnInsertCals Then
      CurrMode = "insert"
    Else
      CurrMode = "newmail"
    End If
    ' An open dialog is reused; a new one is created only when none exists or the previous one was
    ' disposed.
    If CurrForm Is Nothing OrElse CurrForm.IsDisposed Then
       CurrForm = New frmMain
    End If
    With CurrForm
      ' Holding Ctrl on the new-message button opens the dialog in "insert" mode.
      If My.Computer.Keyboard.CtrlKeyDown Or sender Is rbtnInsertCals Then
        .InitDialog("insert")
      Else
        .InitDialog("newmail")
      End If
      ' Show is modeless, so this handler returns while the dialog stays open.
      .Show()
    End With
    DoEvents()

    Windows.Forms.Cursor.Current = Cursors.Default
    DoEvents()
  End Sub

	Private Sub rbtnHelp_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnHelp.OnClick
		ShowHelp()
	End Sub

	Private Sub rbtnInfo_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnInfo.OnClick
		ShowInfo("", "")
	End Sub

	Private Sub rbtnOptions_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnOptions.OnClick
		On Error Resume Next

    CheckLicenses()

		DoEvents()
		Windows.Forms.Cursor.Current = Cursors.WaitCursor
		DoEvents()
		' A separate modal instance is used, so the options dialog never replaces the modeless
		' CurrForm and is disposed as soon as it closes.
		With New frmMain
			' The main page is passed with False and the options page is selected before
			' InitDialog runs.
			ShowHideTabPage(.regMain, .pgMain, False, 0)
			.regMain.SelectedTab = .pgOptions
			.InitDialog("options")
			.ShowDialog()
			.Dispose()
		End With
		DoEvents()
		Windows.Forms.Cursor.Current = Cursors.Default
		DoEvents()

	End Sub

	''' <summary>
	''' Runs on a thread-pool thread, so InitLICChecker must not touch Outlook or form objects that
	''' require the UI thread.
	''' </summary>
	Private Sub bgwInitLICChecker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwInitLICChecker.DoWork

		' Init LICChecker
		InitLICChecker()

	End Sub
End Class
