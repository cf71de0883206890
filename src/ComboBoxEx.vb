Imports System.ComponentModel

Namespace ComboBoxEx

    ''' <summary>
    ''' ComboBox that raises SelectedIndexChanging before a new selection is accepted. A handler that
    ''' sets Cancel sends the selection back to LastAcceptedSelectedIndex, and SelectedIndexChanged is
    ''' then not raised.
    ''' </summary>
    Public Class ComboBoxEx
        Inherits ComboBox

        Public Event SelectedIndexChanging As CancelEventHandler

        Public Property LastAcceptedSelectedIndex As Integer = -1

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            ' Going back to the accepted index raises this again, and that pass does nothing.
            If SelectedIndex = LastAcceptedSelectedIndex Then Exit Sub
            Dim args As New CancelEventArgs
            RaiseEvent SelectedIndexChanging(Me, args)
            If args.Cancel Then
                SelectedIndex = LastAcceptedSelectedIndex
            Else
                LastAcceptedSelectedIndex = SelectedIndex
                MyBase.OnSelectedIndexChanged(e)
            End If
        End Sub

    End Class

End Namespace
