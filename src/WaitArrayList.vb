''' <summary>
''' ArrayListの1クラスである。
''' </summary>
Public Class WaitArrayList
    Inherits ArrayList
    Public Sub New(Optional ByVal Capacity As Integer = 7)
        MyBase.New(Capacity)
    End Sub
    Public Overrides Function Add(ByVal value As Object) As Integer
        ' Below capacity this is a plain add; when full, the oldest item is dropped and value goes
        ' last. With capacity 7, the list keeps the newest seven and the return is 6.
        If Capacity > Count Then
            Return MyBase.Add(value)
        Else
            Dim tmp(Count - 1) As Object
            Array.Copy(Me.ToArray, 1, tmp, 0, tmp.Length - 1)
            tmp(Count - 1) = value
            Me.Clear()
            Me.AddRange(tmp)
            Return Count - 1
        End If

    End Function
    Public Function IsHaveKey(ByVal value As Object) As Boolean
        ' True only when the list is full and every item compares equal to value with the
        ' late-bound =; a list that is not full always gives False.
        If Capacity > Count Then
            Return False
        Else
            Dim o As Object

            For Each o In ToArray()
                If Not o = value Then
                    Return False
                End If
            Next
            Return True
        End If
    End Function
End Class
