Namespace Util

    Friend Class ThreadUtil

        ''' <summary>
        ''' Frees the memory of the rows and views dropped so far, between races and after large
        ''' writes.
        ''' </summary>
        Friend Shared Sub GCCollect()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        End Sub

    End Class

End Namespace
