Imports System.Collections.Generic
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Microsoft.Office.Core

''' <summary>
''' Holds the add-in-wide instances. ThisAddIn and Factory can be assigned once; a second assignment
''' throws NotSupportedException.
''' </summary>
<System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0")> _
Friend NotInheritable Class Globals

    ''' <summary>
    ''' The constructor is private and every member is Shared, so the class is only ever used
    ''' through its type name.
    ''' </summary>
    Private Sub New()
    End Sub

    Private Shared _ThisAddIn As ThisAddIn
    Friend Shared Property ThisAddIn() As ThisAddIn
        Get
            Return _ThisAddIn
        End Get
        Set(value As ThisAddIn)
            ' Only Nothing counts as unset, so assigning Nothing first still lets a later
            ' assignment succeed.
            If _ThisAddIn Is Nothing Then
                _ThisAddIn = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This instance is shared by all callers in the add-in, and the getter returns Nothing until
    ''' the setter has run once.
    ''' </summary>
    Private Shared _factory As Microsoft.Office.Tools.Outlook.Factory
    Friend Shared Property Factory() As Microsoft.Office.Tools.Outlook.Factory
        Get
            Return _factory
        End Get
        Set(value As Microsoft.Office.Tools.Outlook.Factory)
            ' As with ThisAddIn, only Nothing counts as unset, so assigning Nothing first does not
            ' lock the property.
            If _factory Is Nothing Then
                _factory = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The collection is cached on the first read of Ribbons and never reset, so every later read
    ''' returns the same instance.
    ''' </summary>
    Private Shared _ThisRibbonCollection As ThisRibbonCollection
    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            ' Built on first read from _factory, so Factory must be assigned before Ribbons is
            ' first used.
            If _ThisRibbonCollection Is Nothing Then
                ' If Factory is still Nothing, this line throws NullReferenceException; DirectCast
                ' throws InvalidCastException if GetRibbonFactory returns something other than a
                ' RibbonFactory.
                _ThisRibbonCollection = New ThisRibbonCollection(DirectCast(_factory.GetRibbonFactory(), Microsoft.Office.Tools.Ribbon.RibbonFactory))
            End If
            Return _ThisRibbonCollection
        End Get
    End Property

    Private Shared _ThisFormRegionCollection As ThisFormRegionCollection
    Friend Shared ReadOnly Property FormRegions() As ThisFormRegionCollection
        Get
            If _ThisFormRegionCollection Is Nothing Then
                ' Built once from ThisAddIn.GetFormRegions() and kept, so ThisAddIn must be
                ' assigned first.
                _ThisFormRegionCollection = New ThisFormRegionCollection(ThisAddIn.GetFormRegions())
            End If
            Return _ThisFormRegionCollection
        End Get
    End Property

End Class

''' <summary>
''' A typed view over the add-in's ribbons, built by Globals.Ribbons from the factory's ribbon
''' factory; its indexers narrow it to a single Outlook window.
''' </summary>
<System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0")> _
Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub

    ''' <summary>
    ''' Returns the ribbons belonging to one inspector or explorer window.
    ''' </summary>
    Friend Overloads Default ReadOnly Property Item(ByVal inspector As Microsoft.Office.Interop.Outlook.Inspector) As ThisRibbonCollection
        Get
            ' The base class builds the result as another ThisRibbonCollection, so a window's
            ' ribbons are reached through the same typed collection as the add-in-wide set.
            Return Me.GetRibbonContextCollection(Of ThisRibbonCollection)(inspector)
        End Get
    End Property

    ''' <summary>
    ''' This does the same lookup as the inspector overload; the compiler chooses between the two by
    ''' the argument's declared type.
    ''' </summary>
    Friend Overloads Default ReadOnly Property Item(ByVal explorer As Microsoft.Office.Interop.Outlook.Explorer) As ThisRibbonCollection
        Get
            Return Me.GetRibbonContextCollection(Of ThisRibbonCollection)(explorer)
        End Get
    End Property

End Class

''' <summary>
''' It holds the list from ThisAddIn.GetFormRegions(), but its window indexers do not read that
''' list; each read asks Globals.ThisAddIn again.
''' </summary>
<System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class ThisFormRegionCollection
    Inherits Microsoft.Office.Tools.Outlook.FormRegionCollectionBase

    Public Sub New(ByVal list As System.Collections.Generic.IList(Of Microsoft.Office.Tools.Outlook.IFormRegion))
        MyBase.New(list)
    End Sub

    ''' <summary>
    ''' Returns the form regions of one window, cast to WindowFormRegionCollection.
    ''' </summary>
    Friend Overloads Default ReadOnly Property Item(ByVal explorer As Microsoft.Office.Interop.Outlook.Explorer) As WindowFormRegionCollection
        Get
            ' The requested type is passed along with the window; CType throws
            ' InvalidCastException if the returned object is of another type, and a Nothing result
            ' stays Nothing.
            Return CType(Globals.ThisAddIn.GetFormRegions(explorer, GetType(WindowFormRegionCollection)), WindowFormRegionCollection)
        End Get
    End Property

    Friend Overloads Default ReadOnly Property Item(ByVal inspector As Microsoft.Office.Interop.Outlook.Inspector) As WindowFormRegionCollection
        Get
            ' This mirrors the explorer overload for an inspector window; the call is made fresh
            ' on every read, and nothing is cached here.
            Return CType(Globals.ThisAddIn.GetFormRegions(inspector, GetType(WindowFormRegionCollection)), WindowFormRegionCollection)
        End Get
    End Property

End Class

''' <summary>
''' It adds nothing to its base; it is the type that the window indexers above request and cast
''' their results to.
''' </summary>
<System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class WindowFormRegionCollection
    Inherits Microsoft.Office.Tools.Outlook.FormRegionCollectionBase

    Public Sub New(ByVal list As System.Collections.Generic.IList(Of Microsoft.Office.Tools.Outlook.IFormRegion))
        MyBase.New(list)
    End Sub

End Class
