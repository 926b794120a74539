' Settings dialog for one option. On load, a stored SaveBeforeSend value of "Yes", compared in any
' case, checks the box. OK stores "Yes" or "No" and updates the shared pSaveBeforeSend flag, while
' Cancel closes without saving.
Imports System.Windows.Forms

Public Class frmEinstellung

    Private Const _cYes As String = "Yes"
    Private Const _cNo As String = "No"


    Private Sub frmEinstellung_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GetSettings()

    End Sub


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        SaveSettings()
        ' Sets the shared flag directly, so it takes the new value without the stored setting
        ' being read again.
        pSaveBeforeSend = chkSaveBeforeSend.Checked
        Me.Close()

    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub


    Private Sub GetSettings()

        Dim Setting As String

        Setting = clsFunctions.GetVBSettings("SaveBeforeSend")

        If Not String.IsNullOrEmpty(Setting) Then
            If String.Compare(Setting, _cYes, True) = 0 Then
                chkSaveBeforeSend.Checked = True
            End If
        End If

    End Sub


    Private Sub SaveSettings()

        Dim Setting As String

        If chkSaveBeforeSend.Checked = True Then
            Setting = _cYes
        Else
            Setting = _cNo
        End If

        clsFunctions.WriteVBSettings("SaveBeforeSend", Setting)

    End Sub

End Class
