' Declares the class frmNotificacionDialog, which adds no members here.
Imports System.Windows.Forms

Public Class frmNotificacionDialog
End Class
