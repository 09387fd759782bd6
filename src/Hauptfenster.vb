<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dim at class level makes these fields Private to Hauptfenster. Other parts of this partial
    ''' class can use them, but nothing outside the class can. ScreenBreite and ScreenHöhe are both
    ''' Integer and start at 0.
    ''' </summary>
    Dim ScreenBreite, ScreenHöhe As Integer
    Dim SymQuellBmp As Image
    ''' <summary>
    ''' Graphics, Image, Pen and Brush wrap GDI+ handles that stay held until Dispose is called.
    ''' Pointing a field at a new object does not free the one it held before.
    ''' </summary>
    Dim SymQuellGrafik As Graphics
    Dim SymboleImProjekt() As Boolean
    Dim SymboleElementar() As Boolean
    Dim Iconname() As String
    ''' <summary>
    ''' Gruppen and Symbolgruppen are also Nothing until sized. A ReDim to n gives indices 0 through
    ''' n, so one more element than n.
    ''' </summary>
    Dim Gruppen() As SGroup
    Dim Symbolgruppen() As SSymbolGroup
    ''' <summary>
    ''' The type of KopieSymbolgruppe is not declared in this file. Whether assigning it copies the
    ''' value or shares a reference depends on whether SSymbolGroup is a Structure or a Class.
    ''' </summary>
    Dim KopieSymbolgruppe As SSymbolGroup
    ''' <summary>
    ''' KopieElementeUp and KopieElementeDown share the SVariante type.
    ''' </summary>
    Dim KopieElementeUp, KopieElementeDown As SVariante
    ''' <summary>
    ''' In VB.NET one As clause types every name in the list, so SortGroup, SortSG and SortRotate
    ''' are all Integer arrays. Each stays Nothing until a ReDim or assignment, so reading Length or
    ''' an element first throws NullReferenceException.
    ''' </summary>
    Dim SortGroup(), SortSG(), SortRotate() As Integer

    ''' <summary>
    ''' Unlike the control fields below, components is Private and has no WithEvents, so no Handles
    ''' clause can bind to it. It is Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripHelpItemDEU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripHelpItemITA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripHelpItemENG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripHelpItemNOR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripHelpItemDAN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripHelpItemSPA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripHelpItemDUT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripHelpItemFRE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripHelpItemCAT As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These columns are declared without the System.Windows.Forms prefix. They resolve only while
    ''' that namespace is imported for this file or project.
    ''' </summary>
    Friend WithEvents Spalte1 As DataGridViewTextBoxColumn
    Friend WithEvents Spalte2 As DataGridViewImageColumn
    Friend WithEvents Spalte3 As DataGridViewTextBoxColumn
    Friend WithEvents Spalte4 As DataGridViewTextBoxColumn
    Friend WithEvents Spalte5 As DataGridViewTextBoxColumn
    Friend WithEvents Spalte6 As DataGridViewTextBoxColumn
    Friend WithEvents Spalte7 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewImageColumn
    Friend WithEvents Koor As DataGridViewTextBoxColumn
    Friend WithEvents Panel_ZNFklein_Car As System.Windows.Forms.Panel
    Friend WithEvents Panel_NoSyNr16 As System.Windows.Forms.Panel
    Friend WithEvents Panel_NoSyNr19 As System.Windows.Forms.Panel
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewImageColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column13 As DataGridViewButtonColumn
End Class
