Imports System.IO.Ports

Partial Public Class frmMain
    Inherits Form
    Implements IMessageFilter

End Class
