Partial Public Class frmMain
    Inherits Form
    Implements IMessageFilter

#Region " Windows Form Designer generated code "

#End Region

End Class
