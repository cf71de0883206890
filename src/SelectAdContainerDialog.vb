''' <summary>
''' Wraps AdTreeViewForm as a reusable modal picker for an Active Directory container. Callers set
''' the username, password, domain, title and Restrict flag, then call ShowDialog, which copies
''' those values onto the form created with this object and shows it. After an OK result the chosen
''' path and text are copied back and read through the two read-only properties, while Username and
''' Password can only be written. Values are copied again on every ShowDialog call, so a change made
''' between calls takes effect on the next one. The form lasts as long as this object and is
''' released through Dispose.
''' </summary>
Public Class SelectAdContainerDialog
    Implements IDisposable

    ''' <summary>
    ''' This single form is created with the object and reused by every ShowDialog call until
    ''' Dispose.
    ''' </summary>
    Private _AdForm As New AdTreeViewForm
    Private _SelectedContainerPath As String = String.Empty
    Private _SelectedContainerText As String = String.Empty
    Private _Username As String = String.Empty
    Private _Password As String = String.Empty
    Private _DomainName As String = String.Empty
    Private _Title As String = String.Empty
    Private _Restrict As Boolean = False

    Public Readonly Property SelectedContainerPath As String
        Get
            Return _SelectedContainerPath
        End Get
    End Property

    Public Readonly Property SelectedContainerText As String
        Get
            Return _SelectedContainerText
        End Get
    End Property

    Public WriteOnly Property Username As String
        Set(value As String)
            _Username = value
        End Set
    End Property

    Public WriteOnly Property Password As String
        Set(value As String)
            _Password = value
        End Set
    End Property

    Public Property DomainName As String
        Get
            Return _DomainName
        End Get
        Set(value As String)
            _DomainName = value
        End Set
    End Property

    Public Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
        End Set
    End Property

    Public Property Restrict As Boolean
        Get
            Return _Restrict
        End Get
        Set(value As Boolean)
            _Restrict = value
        End Set
    End Property

    Public Function ShowDialog() As DialogResult

        With _AdForm
            .Username = _Username
            .Password = _Password
            .TitleLbl.Text = _Title
            .DomainName = _DomainName
            .Restrict = _Restrict
        End With
        ' Blocks until the form closes; only the returned result decides whether the selection is
        ' copied back.
        Dim ADDialogResult As DialogResult = _AdForm.ShowDialog()
        If ADDialogResult = DialogResult.OK Then
            _SelectedContainerPath = _AdForm.SelectedContainerPath
            _SelectedContainerText = _AdForm.SelectedContainerText
        Else
            ' Any result other than OK empties the path, even if an earlier call had set it.
            _SelectedContainerPath = String.Empty
        End If
        Return ADDialogResult
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The IsDisposed check keeps a form that was already disposed from being disposed
                ' a second time.
                If _AdForm IsNot Nothing AndAlso Not _AdForm.IsDisposed Then
                    _AdForm.Dispose()
                End If
            End If
        End If
        ' This flag is set even when disposing is False, so any later call does nothing.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
