Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Group8 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Separator5 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Group9 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Box2 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Group7 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group11 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group12 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Separator13 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Group13 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Label3 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Label4 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Label5 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Separator12 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Label6 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Tab2 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Group1 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group3 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group4 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Separator8 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator7 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator11 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Group2 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Box3 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Separator10 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator9 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Box1 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Group5 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group6 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Label1 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Label2 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Group10 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Label7 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Separator14 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Label8 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Separator2 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Box6 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Box5 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Box4 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Label10 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Label9 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Label11 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents SplitButton1 As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Separator4 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents SplitButton2 As Microsoft.Office.Tools.Ribbon.RibbonSplitButton
    Friend WithEvents Separator6 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator15 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator3 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator16 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator17 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Group14 As Microsoft.Office.Tools.Ribbon.RibbonGroup
End Class
