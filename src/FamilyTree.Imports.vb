Option Strict On
Imports System.Drawing.Graphics
Imports System.Web

Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

End Class
