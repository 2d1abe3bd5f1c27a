''' <summary>
''' Checks that SetIfChanged compares by value, treating a concatenated "Ann" as unchanged and
''' clearing to Nothing as a change. The second test expects a subscriber to hear no repeat
''' assignment and no unknown name, a forced notice repeating the current value, and nothing after
''' unsubscribing.
''' </summary>
Public Class GlobalVariablesTests
    <Fact>
    Public Sub SetIfChangedCopiesOnlyRealChanges()
        Dim target As String = Nothing
        Assert.False(SetIfChanged(Nothing, target))
        Assert.True(SetIfChanged("Ann", target))
        Assert.Equal("Ann", target)
        Assert.False(SetIfChanged("An" & "n".ToString(), target))
        Assert.True(SetIfChanged(Nothing, target))
        Assert.Null(target)
    End Sub

    <Fact>
    Public Sub SubscriberHearsRealChangesAndForcedNotices()
        Dim heard As New List(Of String)
        Dim callback As Action(Of String, Object) = Sub(name, value) heard.Add($"{name} = {value}")
        SubscribeToPropertyChanged(callback)
        UserName = "Ann"
        UserName = "Ann"
        UserName = "Bob"
        ForceNotifyPropertyChanged(NameOf(UserName))
        ForceNotifyPropertyChanged("Unknown")
        UnsubscribeFromPropertyChanged(callback)
        UserName = "Cy"
        Assert.Equal({"UserName = Ann", "UserName = Bob", "UserName = Bob"}, heard)
    End Sub
End Class
