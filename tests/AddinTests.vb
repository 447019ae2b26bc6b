Imports System.IO
Imports Microsoft.Win32

''' <summary>The add-in's start, ribbon buttons and dialog buttons, driven through the host.</summary>
Public Class AddinTests

    <Fact> Public Sub StartReadsSettingsRewritesRibbonAndShutdownLogsAndUnregisters()
        OnUI(Sub()
                 ' The two values are written between a first start and a second one that passes
                 ' blnFresh:=False, so that second start is the one that must read them back as 1
                 ' and True.
                 StartHost().Close()
                 SaveSetting(txtApp, txtSect, "CurrLang", "1")
                 SaveSetting(txtApp, txtSect, "DoProto", "1")
                 Dim objHost = StartHost(blnFresh:=False)

                 Assert.Equal(1, CurrLang)
                 Assert.True(DoProto)
                 Assert.Equal(txtCmdBar_1, txtCmdBar)
                 ' HostWindow logs each add-in's Explorer ribbon XML into txtLog, so these asserts
                 ' check the XML text the add-in returned from GetCustomUI.
                 Assert.Contains("<tab idQ=""OBVATO:DranoNia""", objHost.txtLog.Text)
                 Assert.Contains("xmlns:OBVATO=", objHost.txtLog.Text)
                 Assert.DoesNotContain("shared", objHost.txtLog.Text)
                 ' Neue E-Mail comes first because HostWindow adds it to pnlRibbon before
                 ' LoadAddins appends the add-in's buttons in the order of the XML's button
                 ' elements.
                 Assert.Equal({"Neue E-Mail", "Nachricht mit Monatskalendern", "Info", "Hilfe", "Optionen"}, objHost.pnlRibbon.Controls.Cast(Of Control).Select(Function(c) c.Text))

                 objHost.Close()
                 ' Closing runs OnBeginShutdown through HostWindow.OnFormClosing; the add-in's log
                 ' file must then end with a line whose last characters are a tab and a caret.
                 Assert.EndsWith(vbTab & "^", File.ReadAllLines(AppDataPath() & LOGFile).Last())

                 ' With /unregister, Main calls every public static method marked
                 ' ComUnregisterFunction in the add-in's exported types and returns before any
                 ' window opens.
                 Host.Main({"/unregister"})
                 Assert.Null(Registry.CurrentUser.OpenSubKey(Host.AddinsKey & "\TalriTia.AddinModule"))
             End Sub)
    End Sub

    <Fact> Public Sub InfoShowsProductVersionBitnessAndLicenceFromRibbonAndDialog()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ' One reply is queued for each of the two message boxes: the one from the
                 ' ribbon's Info button and the one from the dialog's btnInfo.
                 Answer(Reply(DialogResult.OK), Reply(DialogResult.OK))
                 ClickRibbon(objHost.pnlRibbon, "Info")
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 CurrForm.btnInfo.PerformClick()
                 objHost.Close()

                 Assert.Equal(2, DialogTexts.Count)
                 Assert.Equal(DialogTexts(0), DialogTexts(1))
                 Assert.Contains(txtProgName & " " & txtVers, DialogTexts(0))
                 ' The add-in is created in the host's own process, so the bitness it reports
                 ' follows the test process.
                 Assert.Contains(IIf(Environment.Is64BitProcess, "/64 Bit", "/32 Bit"), DialogTexts(0))
                 Assert.Contains("Gratisversion", DialogTexts(0))
             End Sub)
    End Sub

    <Fact> Public Sub HelpOpensProductPageOrHelpDocument()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ClickRibbon(objHost.pnlRibbon, "Hilfe")
                 Assert.Equal({"http://www.vendor.example/katalog/ol-monatskal"}, OpenedURLs())

                 ' OpenedLog is deleted so that OpenedURLs afterwards holds only what the dialog's
                 ' Help button opened.
                 File.Delete(OpenedLog)
                 ' An empty DOCFile is enough to turn Help from the product page to the document;
                 ' Finally deletes it so other tests get the page again.
                 File.WriteAllText(DOCFile, "")
                 Try
                     ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                     CurrForm.btnHelp.PerformClick()
                     Assert.Equal({DOCFile}, OpenedURLs())
                 Finally
                     File.Delete(DOCFile)
                     objHost.Close()
                 End Try
             End Sub)
    End Sub

    <Fact> Public Sub OptionsShowOnlyOptionsPageAndKeepLanguageAndLoggingForNextStart()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 Dim blnMainPage, blnOKShown As Boolean
                 Dim strDone As String = ""
                 ' The handler acts on the shown dialog: it records the page, OK button and Done
                 ' caption before changing anything, then picks the second language, turns logging
                 ' on and leaves through btnDone.
                 Answer(Sub(f)
                            Dim frm As frmMain = f
                            blnMainPage = frm.regMain.TabPages.Contains(frm.pgMain)
                            blnOKShown = frm.btnOK.Visible
                            strDone = frm.btnDone.Text
                            frm.ucCommOptions.clLanguage.SelectedIndex = 1
                            frm.ucCommOptions.cbDoProto.Checked = True
                            frm.btnDone.PerformClick()
                        End Sub)
                 ClickRibbon(objHost.pnlRibbon, "Optionen")
                 objHost.Close()
                 ' The in-memory values are reset after the close, so the later start can only get
                 ' 1 and True by reading what the Options dialog stored.
                 CurrLang = 0
                 DoProto = False

                 Assert.False(blnMainPage)
                 Assert.False(blnOKShown)
                 Assert.Equal("Schließen", strDone)
                 StartHost(blnFresh:=False).Close()
                 Assert.Equal(1, CurrLang)
                 Assert.True(DoProto)
             End Sub)
    End Sub

    <Fact> Public Sub RefusedLicenceKeyIsStoredAndStopsOK()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ' Before any key is entered, CheckLicenses fails and the add-in counts as the
                 ' free version.
                 Assert.False(CheckLicenses())
                 Assert.True(GratisVers)

                 ' Enter answers the key prompt, whose text mentions the free version, and the OK
                 ' reply answers the refusal that follows; the refused key is still written to the
                 ' licence file.
                 Answer(Enter("ABCD-1234"), Reply(DialogResult.OK))
                 CurrForm.btnLicense.PerformClick()
                 Assert.Contains("Gratisversion", DialogTexts(0))
                 Assert.Contains("nicht angenommen", DialogTexts(1))
                 Assert.Equal("ABCD-1234", File.ReadAllText(AppDataPath() & LICFile))

                 Answer(Reply(DialogResult.OK))
                 CurrForm.btnOK.PerformClick()
                 ' After OK, the third text must be the refusal again and the host must have no
                 ' active inspector, so a refused key keeps btnOK from opening a mail.
                 Pump(200)
                 Assert.Contains("nicht angenommen", DialogTexts(2))
                 Assert.Null(objHost.OutlookApp.ActiveInspector())
                 objHost.Close()
             End Sub)
    End Sub

    <Fact> Public Sub RunAddInOpensMainDialogOnceAndReusesIt()
        OnUI(Sub()
                 Dim objHost = StartHost()
                 ' A plain ribbon click opens the dialog modeless, on its main page and with btnOK
                 ' visible.
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 Dim frm = CurrForm
                 Assert.True(frm.Visible)
                 Assert.False(frm.Modal)
                 Assert.Same(frm.pgMain, frm.regMain.SelectedTab)
                 Assert.True(frm.btnOK.Visible)

                 ' With Ctrl held through WithCtrl, the same click reuses the open dialog and
                 ' switches it to insert mode, where btnOK reads Einfügen.
                 WithCtrl(objHost, Sub() ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern"))
                 Assert.Same(frm, CurrForm)
                 Assert.Equal("Einfügen", frm.btnOK.Text)
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ' A plain click switches the open dialog back to new-mail mode; the caption's
                 ' leading space is part of the expected text.
                 Assert.Equal(" Nachricht anlegen", frm.btnOK.Text)
                 frm.Close()
                 ClickRibbon(objHost.pnlRibbon, "Nachricht mit Monatskalendern")
                 ' Once the dialog is closed, the next click must create a new form rather than
                 ' reuse the closed one.
                 Assert.NotSame(frm, CurrForm)
                 objHost.Close()
                 Assert.Null(CurrForm)
             End Sub)
    End Sub

End Class
