Partial Module GlobalVariables
    Private _userName As String

    Friend Property UserName As String
        Get
            Return _userName
        End Get
        Set(value As String)
            ' Raises PropertyChanged only when SetIfChanged reports a different value and has
            ' stored it into _userName.
            If SetIfChanged(value, _userName) Then RaiseEvent PropertyChanged(NameOf(UserName), value)
        End Set
    End Property
End Module
