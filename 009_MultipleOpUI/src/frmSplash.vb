Option Strict Off
Option Explicit On

''' <summary>Shown while the main form loads.</summary>
Friend Class frmSplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(360, 80)
        ' The form has no border or title bar, so this centred label with the application title is
        ' all it shows.
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 14.0!), .Text = My.Application.Info.Title})
    End Sub

End Class
