' Replacement for the maker's DalnoZo library, which can't be had: written from its callers.

''' <summary>
''' A counter of nested locks. It is locked while more locks than unlocks stand.
''' </summary>
Public Class UpdateLock

    Private Count As Integer

    Public Sub New(Count As Integer)
        Me.Count = Count
    End Sub

    Public Sub Lock()
        Count += 1
    End Sub

    Public Sub Unlock()
        Count -= 1
    End Sub

    Public ReadOnly Property IsLocked As Boolean
        Get
            Return Count > 0
        End Get
    End Property

End Class
