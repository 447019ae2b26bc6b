' The host example, standing in for Outlook: it registers the add-in as its installer does,
' loads every add-in registered under Outlook's Addins key by its ProgId, hands it the Outlook
' stand-in, builds the ribbon buttons from the add-in's ribbon XML and raises the add-in's
' events. Start: OutlookHost.exe [calendar file] | /unregister
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Xml.Linq
Imports AddinExpress.MSO
Imports Microsoft.Win32
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Module Host

    Public Const AddinsKey As String = "Software\Microsoft\Office\Outlook\Addins"
    Public ReadOnly AddinFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TalriTia.dll")

    <STAThread()> Public Sub Main(args() As String)
        If args.Contains("/unregister") Then
            Register(AddinFile, GetType(ComUnregisterFunctionAttribute))
            Exit Sub
        End If
        Register(AddinFile, GetType(ComRegisterFunctionAttribute))
        Application.EnableVisualStyles()
        Application.Run(New HostWindow(args.FirstOrDefault()))
    End Sub

    ''' <summary>Calls the add-in's ComRegisterFunction or ComUnregisterFunction for each public class.</summary>
    Public Sub Register(strAddinFile As String, typAttribute As Type)
        For Each t In Assembly.LoadFrom(strAddinFile).GetExportedTypes()
            For Each objMethod In t.GetMethods(BindingFlags.Public Or BindingFlags.Static)
                If objMethod.IsDefined(typAttribute, False) Then objMethod.Invoke(Nothing, {t})
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads the calendar file: one appointment a line, "start;end;subject[;ganztägig]", dates as
    ''' yyyy-MM-dd or yyyy-MM-dd HH:mm; lines starting with # are left out.
    ''' </summary>
    Public Sub LoadCalendar(objApp As Outlook._Application, strFile As String)
        Dim objItems = objApp.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderCalendar).Items
        For Each strLine In File.ReadAllLines(strFile)
            If strLine.Trim = "" OrElse strLine.StartsWith("#") Then Continue For
            Dim strParts = strLine.Split(";"c)
            Dim objAppt As Outlook.AppointmentItem = objItems.Add()
            objAppt.Start = Date.ParseExact(strParts(0).Trim, {"yyyy-MM-dd", "yyyy-MM-dd HH:mm"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
            objAppt.End = Date.ParseExact(strParts(1).Trim, {"yyyy-MM-dd", "yyyy-MM-dd HH:mm"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
            objAppt.Subject = strParts(2).Trim
            objAppt.AllDayEvent = strParts.Length > 3 AndAlso strParts(3).Trim = "ganztägig"
        Next
    End Sub

    Private Class HostRibbon
        Implements IRibbonUI
        ''' <summary>
        ''' Invalidate does nothing here, while Office's Invalidate makes the ribbon call every
        ''' control's get-callbacks again, so captions stay as AddRibbonButtons first read them.
        ''' </summary>
        Public Sub Invalidate() Implements IRibbonUI.Invalidate
        End Sub
    End Class

    Private Class HostControl
        Implements IRibbonControl
        Public ReadOnly Property Id As String Implements IRibbonControl.Id
        Public Sub New(strId As String)
            Id = strId
        End Sub
    End Class

    ''' <summary>Adds a button for each button of the ribbon XML; a click is the ribbon's onAction.</summary>
    Public Sub AddRibbonButtons(objModule As ADXAddinModule, strXml As String, pnlTarget As Control)
        ' Only button elements are read, flat into one panel and with a static label attribute; a
        ' button without one fails here, while Office also shows tabs and groups and can take
        ' labels from getLabel callbacks.
        For Each xButton In XDocument.Parse(strXml).Descendants().Where(Function(x) x.Name.LocalName = "button")
            Dim strId = If(xButton.Attribute("id")?.Value, xButton.Attribute("idQ").Value.Split(":"c)(1))
            Dim btn As New Button With {.Text = xButton.Attribute("label").Value, .AutoSize = True}
            AddHandler btn.Click, Sub() objModule.Ribbon_OnAction(New HostControl(strId))
            pnlTarget.Controls.Add(btn)
        Next
    End Sub

    ''' <summary>Outlook's main window: the add-ins' Explorer ribbon buttons, "Neue E-Mail" and a log.</summary>
    Public Class HostWindow
        Inherits Form

        Public ReadOnly OutlookApp As New Outlook.Application
        Public ReadOnly Addins As New List(Of ADXAddinModule)
        Public ReadOnly pnlRibbon As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Public ReadOnly txtLog As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both}

        Public Sub New(strCalendarFile As String)
            Text = "Outlook (Stand-in)"
            Size = New Size(800, 500)
            Controls.Add(txtLog)
            Controls.Add(pnlRibbon)
            Dim btnNewMail As New Button With {.Text = "Neue E-Mail", .AutoSize = True}
            AddHandler btnNewMail.Click, AddressOf btnNewMail_Click
            pnlRibbon.Controls.Add(btnNewMail)
            AddHandler OutlookApp.NewInspector, AddressOf OutlookApp_NewInspector
            If strCalendarFile <> "" Then LoadCalendar(OutlookApp, strCalendarFile)
            LoadAddins()
        End Sub

        Public Sub Log(strText As String)
            txtLog.AppendText(strText & vbNewLine)
        End Sub

        Private Sub LoadAddins()
            Using objKey = Registry.CurrentUser.CreateSubKey(AddinsKey)
                For Each strProgID In objKey.GetSubKeyNames()
                    ' Only the current user's key and LoadBehavior 3 are read here; Outlook also
                    ' reads the machine-wide Addins key and honours other LoadBehavior values.
                    If objKey.OpenSubKey(strProgID).GetValue("LoadBehavior", 0) <> 3 Then Continue For
                    Dim objModule As ADXAddinModule = CreateObject(strProgID)
                    Log("Add-In geladen: " & strProgID)
                    objModule.OnConnection(OutlookApp)
                    Dim strXml = objModule.GetCustomUI(ADXRibbons.msrOutlookExplorer)
                    Log(strXml)
                    AddRibbonButtons(objModule, strXml, pnlRibbon)
                    objModule.Ribbon_OnLoad(New HostRibbon)
                    objModule.OnStartupComplete()
                    Addins.Add(objModule)
                Next
            End Using
        End Sub

        Private Sub btnNewMail_Click(sender As Object, e As EventArgs)
            Dim objMail As Outlook.MailItem = OutlookApp.CreateItem(Outlook.OlItemType.olMailItem)
            objMail.Display()
        End Sub

        Private Sub OutlookApp_NewInspector(objInspector As Outlook.Inspector)
            Dim pnlInspRibbon As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
            For Each objModule In Addins
                AddRibbonButtons(objModule, objModule.GetCustomUI(ADXRibbons.msrOutlookMailCompose), pnlInspRibbon)
            Next
            objInspector.Controls.Add(pnlInspRibbon)
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            ' Only OnBeginShutdown is raised; Outlook follows it with OnDisconnection, which this
            ' host never calls.
            For Each objModule In Addins
                objModule.OnBeginShutdown()
            Next
            MyBase.OnFormClosing(e)
        End Sub
    End Class

End Module
