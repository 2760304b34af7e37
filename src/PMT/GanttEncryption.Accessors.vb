Namespace PMT
Partial Friend Class GanttEncryption

    ''' <summary>
    ''' EncryptString without a key: it stops with the message its comment gives.
    ''' </summary>
    Friend Shared Sub SetDamage()
        Throw New System.ArgumentNullException("seedBytes", "To encrypt data you should pass a valid key.  Please pass a valid key like Me.Key, not Nothing")
    End Sub

End Class
End Namespace
