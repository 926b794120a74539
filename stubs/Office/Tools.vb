' Stand-in for VSTO's add-in types (Microsoft.Office.Tools.Outlook, Microsoft.Office.Tools.Ribbon),
' which can't be had here. The host program in stubs/Outlook creates the add-in's class through
' them, as VSTO does, and starts it.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Tools.Ribbon

    Public Class RibbonFactory
    End Class

    ''' <summary>
    ''' The ribbons made with the ribbon designer. The add-in has none, so every window's collection
    ''' is the same, empty one.
    ''' </summary>
    Public MustInherit Class RibbonCollectionBase

        Protected Sub New(ByVal factory As RibbonFactory)
        End Sub

        Protected Function GetRibbonContextCollection(Of T As RibbonCollectionBase)(ByVal context As Object) As T
            Return DirectCast(Me, T)
        End Function

    End Class

End Namespace

Namespace Microsoft.Office.Tools.Outlook

    Public Interface IFormRegion
    End Interface

    Public Class FormRegionCollectionBase
        Inherits ReadOnlyCollection(Of IFormRegion)

        Public Sub New(ByVal list As IList(Of IFormRegion))
            MyBase.New(list)
        End Sub

    End Class

    Public Class Factory

        Private ReadOnly _RibbonFactory As New Microsoft.Office.Tools.Ribbon.RibbonFactory

        Public Function GetRibbonFactory() As Microsoft.Office.Tools.Ribbon.RibbonFactory
            Return _RibbonFactory
        End Function

    End Class

    ''' <summary>
    ''' The host creates the add-in with its factory and a service provider that answers the
    ''' Outlook Application, calls Load, and asks RequestService for the ribbon.
    ''' </summary>
    Public MustInherit Class OutlookAddInBase

        Private ReadOnly _ServiceProvider As IServiceProvider

        Public Event Startup As EventHandler

        Protected Sub New(ByVal factory As Factory, ByVal serviceProvider As IServiceProvider)
            _ServiceProvider = serviceProvider
        End Sub

        Public Sub Load()
            Initialize()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub Initialize()
        End Sub

        Protected Function GetHostItem(Of T)() As T
            Return DirectCast(_ServiceProvider.GetService(GetType(T)), T)
        End Function

        Protected Overridable Function CreateRibbonExtensibilityObject() As IRibbonExtensibility
            Return Nothing
        End Function

        Public Function RequestService(ByVal serviceGuid As Guid) As Object
            If serviceGuid = GetType(IRibbonExtensibility).GUID Then
                Return CreateRibbonExtensibilityObject()
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' The add-in has no form regions, so each window gets an empty collection of the asked type.
        ''' </summary>
        Public Function GetFormRegions(ByVal window As Object, ByVal collectionType As Type) As FormRegionCollectionBase
            Return DirectCast(Activator.CreateInstance(collectionType, New Object() {New List(Of IFormRegion)}), FormRegionCollectionBase)
        End Function

    End Class

End Namespace
