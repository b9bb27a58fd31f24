Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Partial Public Class frmImplicit
    Inherits System.Windows.Forms.Form
End Class
