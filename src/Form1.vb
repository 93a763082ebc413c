' Declares class Form1 with no members, importing StrataFrame Windows Forms UI and business
' namespaces.
Imports MicroFour.StrataFrame.UI.Windows.Forms
Imports MicroFour.StrataFrame.Business


Public Class Form1



End Class
