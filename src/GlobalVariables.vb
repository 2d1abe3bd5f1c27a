Imports System.Reflection

Public Module GlobalVariables
    Private Delegate Sub PropertyChangedHandler(propertyName As String, propertyValue As Object)

    Private Event PropertyChanged As PropertyChangedHandler
    
    ''' <summary>
    ''' Copies value into target and returns True only when the two differ; two Nothing values
    ''' count as equal.
    ''' </summary>
    Friend Function SetIfChanged(Of T)(value As T, ByRef target As T) As Boolean
        ' Both sides are Nothing here, so nothing is copied and no change is reported.
        If value Is Nothing And target Is Nothing Then
            Return False
        ElseIf value Is Nothing And target IsNot Nothing Then
            target = value
            Return True
        ElseIf Not value.Equals(target) Then 
            target = value
            Return True
        Else
            Return False
        End If
    End Function
    
    Friend Sub SubscribeToPropertyChanged(callback As Action(Of String, Object))
        ' The callback is wrapped in a new handler, so unsubscribing needs the same Action
        ' instance that was passed here.
        AddHandler PropertyChanged, AddressOf callback.Invoke
    End Sub
    
    Friend Sub UnsubscribeFromPropertyChanged(callback As Action(Of String, Object))
        RemoveHandler PropertyChanged, AddressOf callback.Invoke
    End Sub
    
    Friend Sub ForceNotifyPropertyChanged(propertyName As String)
        ' The name must match a property of this module, public or not; an unknown name raises no
        ' event.
        Dim propertyInfo As PropertyInfo = GetType(GlobalVariables).GetProperty(propertyName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static)
        If propertyInfo IsNot Nothing Then
            ' Handlers receive the property's current value, read with no instance because module
            ' members are shared.
            RaiseEvent PropertyChanged(propertyName, propertyInfo.GetValue(Nothing))
        End If
    End Sub
End Module
