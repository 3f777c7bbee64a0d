' Declares LabelToText, a delegate with the standard (sender, EventArgs) event-handler signature.
Option Explicit On
Imports System.Security.Cryptography
Module ModDelegates
    Public Delegate Sub LabelToText(ByVal sender As Object, ByVal e As System.EventArgs)
End Module
