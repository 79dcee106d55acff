' Declares the form class FrmAgenda with no members of its own.
Imports System.Net.Mail
Imports System.Windows

Public Class FrmAgenda
End Class
