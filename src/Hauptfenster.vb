<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both fields are Integer because they share one Dim, and both stay zero until code assigns
    ''' them.
    ''' </summary>
    Dim ScreenBreite, ScreenHöhe As Integer
    Dim SymQuellBmp As Image
    ''' <summary>
    ''' A Graphics object holds unmanaged resources, so the code that creates it must call Dispose
    ''' on it.
    ''' </summary>
    Dim SymQuellGrafik As Graphics
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until ReDim sizes them, so reading one earlier
    ''' throws NullReferenceException.
    ''' </summary>
    Dim SymboleImProjekt() As Boolean
    Dim SymboleElementar() As Boolean
    Dim Iconname() As String
    Dim Gruppen() As SGroup
    Dim Symbolgruppen() As SSymbolGroup
    Dim KopieSymbolgruppe As SSymbolGroup
    Dim KopieElementeUp, KopieElementeDown As SVariante
    ''' <summary>
    ''' All three names are Integer arrays, because the trailing As Integer applies to each one.
    ''' </summary>
    Dim SortGroup(), SortSG(), SortRotate() As Integer

    ''' <summary>
    ''' The designer adds components such as timers or tooltips to this container, and disposing the
    ''' form disposes them.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, handlers can attach through Handles clauses, and assigning a new object to
    ''' the field moves those handlers onto it.
    ''' </summary>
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
    ''' These grid columns are declared separately from the grids, so a column can be reached by
    ''' name in code.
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
