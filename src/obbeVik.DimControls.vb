Option Explicit On
Option Strict Off
Imports System.Math
Imports System.Data.OleDb

Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form
End Class
