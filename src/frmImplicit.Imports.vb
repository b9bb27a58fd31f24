#Region " Imports "

Option Strict On

Imports System
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization
#End Region

Partial Public Class frmImplicit
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


End Class
