' Stands in for Outlook's ribbon: shows the add-in's markup as a row of buttons and calls its
' callbacks by name, as Office does.
Imports System.Reflection
Imports System.Xml.Linq
Imports Microsoft.Office.Core

Public Class RibbonBar
    Inherits FlowLayoutPanel
    Implements IRibbonUI

    Private ReadOnly _Ribbon As Object

    ''' <summary>
    ''' Builds one button per &lt;button&gt; of the markup that the add-in gives for RibbonID.
    ''' </summary>
    Public Sub New(ByVal Ribbon As IRibbonExtensibility, ByVal RibbonID As String)
        Dim Markup As XDocument
        Dim Ns As XNamespace

        _Ribbon = Ribbon
        Dock = DockStyle.Top
        AutoSize = True
        If Ribbon Is Nothing Then Return
        Markup = XDocument.Parse(Ribbon.GetCustomUI(RibbonID))
        Ns = Markup.Root.Name.Namespace
        If Markup.Root.Attribute("onLoad") IsNot Nothing Then CallBack(Markup.Root.Attribute("onLoad").Value, Me)
        For Each Element As XElement In Markup.Descendants(Ns + "button")
            Controls.Add(CreateButton(Element))
        Next
    End Sub

    Private Function CreateButton(ByVal Element As XElement) As Button
        Dim Control As New RibbonControl(CStr(Element.Attribute("id")), CStr(Element.Attribute("tag")))
        Dim Btn As New Button With {.Text = CStr(Element.Attribute("label")), .Name = Control.Id, .AutoSize = True}
        Dim OnAction As String = CStr(Element.Attribute("onAction"))

        If Element.Attribute("getImage") IsNot Nothing Then
            ' Mono has no COM pictures, so the call fails here and the button keeps no image.
            Try
                CallBack(Element.Attribute("getImage").Value, Control)
            Catch ex As TargetInvocationException
            End Try
        End If
        AddHandler Btn.Click, Sub() CallBack(OnAction, Control)
        Return Btn
    End Function

    Private Function CallBack(ByVal Name As String, ByVal Argument As Object) As Object
        Return _Ribbon.GetType().GetMethod(Name).Invoke(_Ribbon, New Object() {Argument})
    End Function

End Class

Public Class RibbonControl
    Implements IRibbonControl

    Public Sub New(ByVal Id As String, ByVal Tag As String)
        Me.Id = Id
        Me.Tag = Tag
    End Sub

    Public ReadOnly Property Id As String Implements IRibbonControl.Id
    Public ReadOnly Property Tag As String Implements IRibbonControl.Tag

End Class
