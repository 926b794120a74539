Imports Microsoft.Office.Interop


''' <summary>
''' Reads Outlook and Exchange details from the session captured by the constructor. Each property
''' queries that session again when it is read, so values reflect the state at that moment rather
''' than at construction.
''' </summary>
Public Class clsInfoOutlook

    ''' <summary>
    ''' Only one of _insp and _expl is assigned, depending on the window that was active at
    ''' construction. _nsp is taken from whichever one that was.
    ''' </summary>
    Private _insp As Outlook.Inspector
    Private _nsp As Outlook.NameSpace
    Private _expl As Outlook.Explorer
    Private _ConnectionMode As String

    ''' <summary>
    ''' Fallback text that ConnectionModeToString returns for any mode without its own case.
    ''' </summary>
    Private Const _cUnknown As String = "<unbekannt>"


    ''' <summary>
    ''' Unlike the server properties, this has no catch, so COM errors reach the caller.
    ''' </summary>
    Public ReadOnly Property ConnectionMode As String

        Get
            Return ConnectionModeToString(_nsp.ExchangeConnectionMode)
        End Get

    End Property


    ''' <summary>
    ''' Returns Nothing when there is no Exchange connection or a COM error occurs.
    ''' </summary>
    Public ReadOnly Property ExchangeServerVersion As String

        Get

            Try
                ' The mode is checked before the server property is read. For example,
                ' olNoExchange gives Nothing without touching ExchangeMailboxServerVersion.
                If _nsp.ExchangeConnectionMode <> Outlook.OlExchangeConnectionMode.olNoExchange Then
                    Return _nsp.ExchangeMailboxServerVersion
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try

        End Get

    End Property


    ''' <summary>
    ''' Follows the same pattern as ExchangeServerVersion: Nothing for olNoExchange or for any
    ''' exception.
    ''' </summary>
    Public ReadOnly Property ExchangeServerName As String

        Get

            Try
                If _nsp.ExchangeConnectionMode <> Outlook.OlExchangeConnectionMode.olNoExchange Then
                    Return _nsp.ExchangeMailboxServerName
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try

        End Get

    End Property


    Public ReadOnly Property OutlookVersion As String

        Get
            ' Reads the application directly rather than _nsp, so the result does not depend on
            ' which window the constructor used.
            Return Globals.ThisAddIn.Application.Version
        End Get

    End Property


    Public ReadOnly Property Profile As String

        Get
            ' Has no catch, like ConnectionMode, so session errors reach the caller.
            Return _nsp.CurrentProfileName
        End Get

    End Property


    Public ReadOnly Property DefaultStore As String

        Get
            ' Has no catch, so an error while reading the default store reaches the caller.
            Return _nsp.DefaultStore.DisplayName
        End Get

    End Property


    ''' <summary>
    ''' Requires an open Outlook window. The session is taken from the active inspector if that is
    ''' the active window, otherwise from the active explorer.
    ''' </summary>
    Public Sub New()

        ' ActiveWindow returns an object whose type decides the branch. When no window is active,
        ' the TypeOf test is False and the explorer branch runs.
        If TypeOf Globals.ThisAddIn.Application.ActiveWindow() Is Outlook.Inspector Then
            _insp = Globals.ThisAddIn.Application.ActiveInspector()
            _nsp = _insp.Session
        Else
            _expl = Globals.ThisAddIn.Application.ActiveExplorer()
            _nsp = _expl.Session
        End If

    End Sub


    ''' <summary>
    ''' Modes not listed here are shown as "&lt;unbekannt&gt;".
    ''' </summary>
    Private Function ConnectionModeToString(ByVal ConnectionMode As Outlook.OlExchangeConnectionMode) As String

        ' Every branch below assigns Text, including Case Else, so this Nothing is never returned.
        Dim Text As String = Nothing

        ' For example, olCachedConnectedFull gives "Exchange-Cache-Modus", and an unlisted value
        ' gives _cUnknown.
        Select Case ConnectionMode

            Case Outlook.OlExchangeConnectionMode.olCachedConnectedDrizzle
                Text = "Exchange-Cache-Modus mit Kopfzeilen, Texten und Anlagen nacheinander"
            Case Outlook.OlExchangeConnectionMode.olCachedConnectedFull
                Text = "Exchange-Cache-Modus"
            Case Outlook.OlExchangeConnectionMode.olCachedConnectedHeaders
                Text = "Exchange-Cache-Modus, nur Kopfzeilen"
            Case Outlook.OlExchangeConnectionMode.olCachedDisconnected
                Text = "Exchange-Cache-Modus, getrennt"
            Case Outlook.OlExchangeConnectionMode.olCachedOffline
                Text = "Exchange-Cache-Modus, offline"
            Case Outlook.OlExchangeConnectionMode.olDisconnected
                Text = "Exchange Server, getrennt"
            Case Outlook.OlExchangeConnectionMode.olNoExchange
                Text = "kein Exchange Server"
            Case Outlook.OlExchangeConnectionMode.olOffline
                Text = "kein Exchange Server, Offline-Modus"
            Case Outlook.OlExchangeConnectionMode.olOnline
                Text = "Online mit Exchange Server"
            Case Else
                Text = _cUnknown

        End Select

        Return Text

    End Function

End Class
