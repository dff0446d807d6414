Imports System.Resources
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents Button32 As RibbonButton
    Friend WithEvents Button14 As RibbonButton
    Friend WithEvents Button15 As RibbonButton
    Friend WithEvents Menu2 As RibbonMenu
    Friend WithEvents Button45 As RibbonButton
    Friend WithEvents Button46 As RibbonButton
    Friend WithEvents Button47 As RibbonButton
    Friend WithEvents Button48 As RibbonButton
    Friend WithEvents Menu1 As RibbonMenu
    Friend WithEvents Button41 As RibbonButton
    Friend WithEvents Button42 As RibbonButton
    Friend WithEvents Button43 As RibbonButton
    Friend WithEvents Button44 As RibbonButton
    Friend WithEvents Menu3 As RibbonMenu
    Friend WithEvents Button34 As RibbonButton
    Friend WithEvents Button39 As RibbonButton
    Friend WithEvents Button40 As RibbonButton
    Friend WithEvents Button27 As RibbonButton
    Friend WithEvents Button36 As RibbonButton
    Friend WithEvents Button37 As RibbonButton
    Friend WithEvents Button38 As RibbonButton
    Friend WithEvents Button9 As RibbonButton
    Friend WithEvents Button10 As RibbonButton
    Friend WithEvents Menu5 As RibbonMenu
    Friend WithEvents Button56 As RibbonButton
    Friend WithEvents Button57 As RibbonButton
    Friend WithEvents Button20 As RibbonButton
End Class
