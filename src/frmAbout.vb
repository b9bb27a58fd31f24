Imports System.Convert
Imports System.Windows.Forms.DialogResult

Public Class frmAbout

    ' Implements the About command on the Help menu of frmImplicit.

    ' Private Management functions.
    Private Sub frmAbout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Close the about box if ENTER or ESC are pressed
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(27) Then Me.Close()
    End Sub

    ''' <summary>
    ''' Me.Owner must be set by showing the form with an owner; if not, the error is shown and the
    ''' designer title and blank icon stay.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim temp As Integer = 169
        
        Try
            Me.Text = " About" + Me.Owner.Text
            'Set the Icon and set the Picture
            Me.Icon = Me.Owner.Icon
            Me.picIcon.Image = Me.Owner.Icon.ToBitmap
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, Me.Text)
        End Try

        ' Write Text.
        Me.lblTitle.Text = frmImplicit.mstrTITLE
        Dim achar As Char = Convert.ToChar(temp)
        ' Each Chr(13) + Chr(10) pair ends a line; the doubled pair leaves a blank line before the
        ' version.
        Me.lblCopyright.Text = "Copyright " + achar.ToString + " 1990-2005" + Chr(13) + Chr(10) + _
            "Jane Doe, John Roe, and Alex Poe" + Chr(13) + Chr(10) + _
            "Department of Mathematics" + Chr(13) + Chr(10) + _
            "Example University" + Chr(13) + Chr(10) + _
            "Springfield, State 00000" + Chr(13) + Chr(10) + Chr(13) + Chr(10) + _
            "Version " + frmImplicit.mstrVersion + Chr(13) + Chr(10) + _
            frmImplicit.mstrDATE

    End Sub

End Class
