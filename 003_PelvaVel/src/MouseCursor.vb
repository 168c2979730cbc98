''' <summary>
''' Shows the wait cursor from New until Release: on Frm when it is a control, otherwise as the
''' current cursor.
''' </summary>
Public Class MouseCursor
    Private Frm As Control
    Private OldCursor As Cursor

    Public Sub New(Optional Frm As Object = Nothing, Optional X As Object = Nothing)
        Me.Frm = TryCast(Frm, Control)
        If Me.Frm IsNot Nothing Then
            OldCursor = Me.Frm.Cursor
            Me.Frm.Cursor = Cursors.WaitCursor
        Else
            OldCursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    Public Sub Release()
        If Frm IsNot Nothing Then
            Frm.Cursor = OldCursor
        Else
            Cursor.Current = OldCursor
        End If
    End Sub

    Public Shared Sub MouseWait(X As Object)
        Cursor.Current = Cursors.WaitCursor
    End Sub

    Public Shared Sub MouseUnWait(X As Object)
        Cursor.Current = Cursors.Default
    End Sub
End Class
