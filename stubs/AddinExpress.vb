' Stand-in for Add-in Express (AddinExpress.MSO): the add-in module base class, its ribbon
' components and the calls by which the host (stubs/OutlookHost, playing Outlook) connects,
' builds the ribbon, clicks its buttons and shuts down. Written from the add-in's callers.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Xml.Linq
Imports Microsoft.Win32

Namespace AddinExpress.MSO

    <Flags()> Public Enum ADXRibbons
        msrOutlookMailCompose = &H2
        msrOutlookExplorer = &H1000000
    End Enum

    Public Enum ADXRibbonXControlSize
        xcsRegular
        xcsLarge
    End Enum

    Public Enum ADXRibbonXBoxStyle
        xbsHorizontal
        xbsVertical
    End Enum

    Public Enum ADXOfficeHostApp
        ohaOutlook = &H10
    End Enum

    Public Enum ADXHostBitness
        adxHostBitness32
        adxHostBitness64
    End Enum

    Public Interface IRibbonUI
        Sub Invalidate()
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

    Public Class ADXRibbonBeforeLoadEventArgs
        Inherits EventArgs
        Public Property Xml As String
    End Class

    Public Class ADXSendMessageEventArgs
        Inherits EventArgs
        Public Property Message As Integer
    End Class

    ''' <summary>Common part of the ribbon components: each writes itself as ribbon XML.</summary>
    Public MustInherit Class ADXRibbonComponent
        Inherits Component

        Public Property Id As String = ""
        Public Property Caption As String = ""
        Public Property Ribbons As ADXRibbons
        Public Property [Shared] As Boolean
        Public Property ImageTransparentColor As Color
        Public ReadOnly Property Controls As New List(Of ADXRibbonComponent)

        Protected Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Protected MustOverride ReadOnly Property XmlName As String

        Friend Overridable Function ToXml(ribbon As ADXRibbons) As XElement
            Dim xe As New XElement(ADXAddinModule.XmlNs + XmlName)
            If [Shared] Then
                xe.SetAttributeValue("idQ", "shared:" & Id)
            Else
                xe.SetAttributeValue("id", Id)
            End If
            If Caption <> "" Then xe.SetAttributeValue("label", Caption)
            For Each ctl In Controls
                If (ctl.Ribbons And ribbon) <> 0 Then xe.Add(ctl.ToXml(ribbon))
            Next
            Return xe
        End Function
    End Class

    Public Class ADXRibbonTab
        Inherits ADXRibbonComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides ReadOnly Property XmlName As String = "tab"
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides ReadOnly Property XmlName As String = "group"
    End Class

    Public Class ADXRibbonSeparator
        Inherits ADXRibbonComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides ReadOnly Property XmlName As String = "separator"
    End Class

    Public Class ADXRibbonBox
        Inherits ADXRibbonComponent
        Public Property BoxStyle As ADXRibbonXBoxStyle
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides ReadOnly Property XmlName As String = "box"
        Friend Overrides Function ToXml(ribbon As ADXRibbons) As XElement
            ToXml = MyBase.ToXml(ribbon)
            ToXml.SetAttributeValue("boxStyle", IIf(BoxStyle = ADXRibbonXBoxStyle.xbsVertical, "vertical", "horizontal"))
        End Function
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonComponent
        Public Property Glyph As Object
        Public Property ScreenTip As String = ""
        Public Property SuperTip As String = ""
        Public Property Size As ADXRibbonXControlSize
        Public Event OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Protected Overrides ReadOnly Property XmlName As String = "button"
        Friend Overrides Function ToXml(ribbon As ADXRibbons) As XElement
            ToXml = MyBase.ToXml(ribbon)
            ToXml.SetAttributeValue("size", IIf(Size = ADXRibbonXControlSize.xcsLarge, "large", "normal"))
            ' Only size, screentip and onAction are written here, so SuperTip and Glyph never
            ' reach the ribbon XML; Add-in Express passes a button's supertip and image on to the
            ' ribbon.
            If ScreenTip <> "" Then ToXml.SetAttributeValue("screentip", ScreenTip)
            ToXml.SetAttributeValue("onAction", "OnAction")
        End Function
        Friend Sub RaiseClick(control As IRibbonControl)
            RaiseEvent OnClick(Me, control, False)
        End Sub
    End Class

    ''' <summary>
    ''' Base class of the add-in module. The host calls OnConnection, OnStartupComplete,
    ''' GetCustomUI, Ribbon_OnLoad, Ribbon_OnAction and OnBeginShutdown, as Office does.
    ''' </summary>
    Public Class ADXAddinModule
        Inherits Component

        Friend Shared ReadOnly XmlNs As XNamespace = "http://schemas.microsoft.com/office/2009/07/customui"
        Private Const AddinsKey As String = "Software\Microsoft\Office\Outlook\Addins\"

        Public Event AddinInitialize As EventHandler
        Public Event AddinStartupComplete As EventHandler
        Public Event AddinBeginShutdown As EventHandler
        Public Event OnRibbonBeforeLoad(sender As Object, e As ADXRibbonBeforeLoadEventArgs)
        Public Event OnRibbonLoaded(sender As Object, ribbon As IRibbonUI)
        Public Event OnSendMessage(sender As Object, e As ADXSendMessageEventArgs)

        Public Shared ReadOnly Property CurrentInstance As ADXAddinModule

        Public ReadOnly Property HostApplication As Object
        Public Property AddinName As String = ""
        Public Property Description As String = ""
        Public Property [Namespace] As String = ""
        Public Property SupportedApps As ADXOfficeHostApp

        Private ctlPost As Control

        Public Sub New()
            _CurrentInstance = Me
        End Sub

        Public ReadOnly Property HostBitness As ADXHostBitness
            Get
                Return IIf(Environment.Is64BitProcess, ADXHostBitness.adxHostBitness64, ADXHostBitness.adxHostBitness32)
            End Get
        End Property

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        Public Overridable Sub UninstallControls()
        End Sub

        Public Shared Sub ADXRegister(t As Type)
            Using objModule As ADXAddinModule = Activator.CreateInstance(t),
                  objKey = Registry.CurrentUser.CreateSubKey(AddinsKey & GetProgID(t))
                ' Only the Outlook add-in key under the current user is written here; Add-in
                ' Express's registration also registers the module as a COM class, which Office
                ' needs in order to load it.
                objKey.SetValue("FriendlyName", objModule.AddinName)
                objKey.SetValue("Description", objModule.Description)
                objKey.SetValue("LoadBehavior", 3)
            End Using
        End Sub

        Public Shared Sub ADXUnregister(t As Type)
            Registry.CurrentUser.DeleteSubKeyTree(AddinsKey & GetProgID(t), False)
        End Sub

        Private Shared Function GetProgID(t As Type) As String
            Return CType(Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute)), ProgIdAttribute).Value
        End Function

        ''' <summary>Posts the message; OnSendMessage is raised on the UI thread after the caller returns.</summary>
        Public Sub SendMessage(msg As Integer, wParam As IntPtr, lParam As IntPtr)
            ' wParam and lParam are dropped here, so only the message number reaches
            ' OnSendMessage; Add-in Express hands them to the handler in the event arguments.
            ctlPost.BeginInvoke(New Action(Sub() RaiseEvent OnSendMessage(Me, New ADXSendMessageEventArgs With {.Message = msg})))
        End Sub

        Public Sub OnConnection(application As Object)
            _HostApplication = application
            ctlPost = New Control
            ctlPost.CreateControl()
            Dim h = ctlPost.Handle
            RaiseEvent AddinInitialize(Me, EventArgs.Empty)
        End Sub

        Public Sub OnStartupComplete()
            RaiseEvent AddinStartupComplete(Me, EventArgs.Empty)
        End Sub

        Public Sub OnBeginShutdown()
            RaiseEvent AddinBeginShutdown(Me, EventArgs.Empty)
            ctlPost.Dispose()
        End Sub

        ''' <summary>The ribbon XML of the given ribbon (ADXRibbons flag), as OnRibbonBeforeLoad leaves it.</summary>
        Public Function GetCustomUI(ribbon As ADXRibbons) As String
            Dim xTabs As New XElement(XmlNs + "tabs")
            For Each objTab In GetContainer().Components.OfType(Of ADXRibbonTab)()
                If (objTab.Ribbons And ribbon) <> 0 Then xTabs.Add(objTab.ToXml(ribbon))
            Next
            Dim xUI As New XElement(XmlNs + "customUI", New XAttribute(XNamespace.Xmlns + "shared", [Namespace]),
                                    New XAttribute("onLoad", "Ribbon_OnLoad"), New XElement(XmlNs + "ribbon", xTabs))
            Dim e As New ADXRibbonBeforeLoadEventArgs With {.Xml = xUI.ToString()}
            RaiseEvent OnRibbonBeforeLoad(Me, e)
            Return e.Xml
        End Function

        Public Sub Ribbon_OnLoad(ribbon As IRibbonUI)
            RaiseEvent OnRibbonLoaded(Me, ribbon)
        End Sub

        Public Sub Ribbon_OnAction(control As IRibbonControl)
            For Each objButton In GetContainer().Components.OfType(Of ADXRibbonButton)()
                If objButton.Id = control.Id Then objButton.RaiseClick(control)
            Next
        End Sub
    End Class

End Namespace
