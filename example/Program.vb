''' <summary>
''' Prints each real change to UserName as arguments are assigned, then forces a notice of its final
''' value.
''' </summary>
Module Program
    Sub Main(args As String())
        SubscribeToPropertyChanged(Sub(name, value) Console.WriteLine($"{name} = {value}"))
        For Each arg In args
            UserName = arg
        Next
        ForceNotifyPropertyChanged(NameOf(UserName))
    End Sub
End Module
