Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Outlook
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' The add-in's start class, which Outlook creates. At start it reads the setting
''' "SaveBeforeSend", starts the licence check and hands Ribbon1 to Outlook as the ribbon.
''' </summary>
Public NotInheritable Class ThisAddIn
    Inherits OutlookAddInBase

    Friend WithEvents Application As Outlook.Application

    Public Sub New(ByVal factory As Factory, ByVal serviceProvider As IServiceProvider)
        MyBase.New(factory, serviceProvider)
        Globals.Factory = factory
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Me.Application = Me.GetHostItem(Of Outlook.Application)()
        Globals.ThisAddIn = Me
    End Sub

    Private Sub ThisAddIn_Startup(sender As Object, e As EventArgs) Handles Me.Startup
        pSaveBeforeSend = (String.Compare(clsFunctions.GetVBSettings(pcRegistryKeySaveBeforeSend), "Yes", True) = 0)
        clsFunctions.CheckLicense()
    End Sub

    Protected Overrides Function CreateRibbonExtensibilityObject() As IRibbonExtensibility
        Return New Ribbon1()
    End Function

    ''' <summary>
    ''' The mail being sent is the active inspector's item, so the save dialog opens as it does
    ''' from an inspector.
    ''' </summary>
    Private Sub Application_ItemSend(Item As Object, ByRef Cancel As Boolean) Handles Application.ItemSend
        If pSaveBeforeSend AndAlso TypeOf Item Is Outlook.MailItem Then
            Ribbon1.OpenFormSaveMail(False)
        End If
    End Sub

    Friend Overloads Function GetFormRegions() As IList(Of IFormRegion)
        Return New List(Of IFormRegion)
    End Function

End Class
