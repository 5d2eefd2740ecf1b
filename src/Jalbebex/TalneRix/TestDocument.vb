' Declares the fields of a Windows Forms user control for a test document. The control is laid out
' as Crownwood tab pages for editing, print view and answer sheet, with panels, splitters, a list
' view and a property grid. DotNetBar bars and button items act as toolbars, and WithEvents lets
' their events be bound with Handles clauses. It also keeps a file stream, two Graphics references
' and one current UTestItem. Every field here is only declared, so each holds Nothing until it is
' assigned.
Imports System.IO
Imports System.Drawing.Printing
Imports Jalbebex.JalbebexGraphics
Imports Keyoti.RapidSpell


Namespace Jalbebex.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Dim at class level makes this field Private and leaves it Nothing at first, so reading or
    ''' writing through it before a stream is assigned raises NullReferenceException.
    ''' </summary>
    Dim MyFileStream As FileStream

    ''' <summary>
    ''' A Graphics object wraps GDI+ resources that are released by Dispose; these two fields only
    ''' hold references and start as Nothing.
    ''' </summary>
    Dim DocumentGraphics As Graphics
    Dim AnswerSheetGraphics As Graphics

    ''' <summary>
    ''' Holds a single UTestItem reference; because it starts as Nothing, any member that reads it
    ''' has to allow for no item being set.
    ''' </summary>
    Dim CurrentItem As UTestItem

#Region " Window Code "

#Region " Declarations "

#Region " Item Declarations "

    ''' <summary>
    ''' With WithEvents, assigning a new object to this field detaches Handles-bound handlers from
    ''' the old object and attaches them to the new one, so replacing the item keeps its event
    ''' wiring.
    ''' </summary>
    Private WithEvents cboTypes As DevComponents.DotNetBar.ComboBoxItem

#Region " Design View "

    ''' <summary>
    ''' Fourteen button items, numbered 1 to 14, are declared for the design view toolbar, each with
    ''' WithEvents so a handler can be bound to it individually.
    ''' </summary>
    Private WithEvents btnDesign1 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign2 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign3 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign4 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign5 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign6 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign7 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign8 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign9 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign10 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign11 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign12 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign13 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDesign14 As DevComponents.DotNetBar.ButtonItem

#End Region

#Region " Document View "

    ''' <summary>
    ''' Eight button items are declared for the document view toolbar; the numbering follows the
    ''' names as they stand rather than a continuous range.
    ''' </summary>
    Private WithEvents btnDocument1 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDocument2 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDocument4 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDocument5 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDocument6 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDocument7 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDocument8 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDocument9 As DevComponents.DotNetBar.ButtonItem

#End Region

#Region " Answer Sheet View "

    ''' <summary>
    ''' The answer sheet view toolbar has a single declared button item.
    ''' </summary>
    Private WithEvents btnAnswerSheet1 As DevComponents.DotNetBar.ButtonItem

#End Region

#End Region

#Region " State Control Variables "

#End Region

#Region " Property Variables "

#End Region

#End Region

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Three Crownwood tab pages, for editing, print view and answer sheet, are declared Friend
    ''' WithEvents so code in the same assembly can reach them and handle their events.
    ''' </summary>
    Friend WithEvents pgEditView As Crownwood.DotNetMagic.Controls.TabPage

    Friend WithEvents pgPrintView As Crownwood.DotNetMagic.Controls.TabPage
    Friend WithEvents TabControl As Crownwood.DotNetMagic.Controls.TabControl

    Friend WithEvents pnlPrintView As System.Windows.Forms.Panel
    Friend WithEvents picPrintView As System.Windows.Forms.PictureBox
    Friend WithEvents pgAnswerSheet As Crownwood.DotNetMagic.Controls.TabPage
    Friend WithEvents pnlAnswerSheet As System.Windows.Forms.Panel
    Friend WithEvents picAnswerSheet As System.Windows.Forms.PictureBox
    Friend WithEvents pnlDesignViewDarkLine As System.Windows.Forms.Panel
    Friend WithEvents pnlGridBase As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlItemBase As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlSplitLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlToolBarBase As System.Windows.Forms.Panel
    Friend WithEvents pnlDesignViewLightLine As System.Windows.Forms.Panel
    Friend WithEvents pnlPropertyGrid2 As System.Windows.Forms.Panel
    Friend WithEvents pnlPropertyGrid1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A PropertyGrid shows and edits the public properties of whatever object is assigned to its
    ''' SelectedObject, so its content depends entirely on that assignment.
    ''' </summary>
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' ContextMenu is the older Windows Forms menu class and is shown by assigning it to a
    ''' control's ContextMenu property or calling Show.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pnlVerticalLightLine As System.Windows.Forms.Panel
    Friend WithEvents pnlVerticalLightLine2 As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderDocument As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderAnsSht As System.Windows.Forms.Panel
    Friend WithEvents lblHeaderDocument As System.Windows.Forms.Label
    Friend WithEvents lblHeaderAnsSht As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents barDesignView As DevComponents.DotNetBar.Bar
    Friend WithEvents pnlBarDocumentView As System.Windows.Forms.Panel
    Friend WithEvents pnlDocViewLightLine As System.Windows.Forms.Panel
    Friend WithEvents pnlDocViewLightLine2 As System.Windows.Forms.Panel
    Friend WithEvents barDocumentView As DevComponents.DotNetBar.Bar
    Friend WithEvents pnlBarAnswerSheetView As System.Windows.Forms.Panel
    Friend WithEvents barAnswerSheetView As DevComponents.DotNetBar.Bar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlHorizontalLineAnsSht1 As System.Windows.Forms.Panel
    Friend WithEvents pnlDocViewHorizLine As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlDesignViewLineLight2 As System.Windows.Forms.Panel
    Friend WithEvents pnlDesignViewDarkLine2 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Two image lists hold small and large toolbar images; an ImageList scales every image to its
    ''' single ImageSize.
    ''' </summary>
    Friend WithEvents imgToolbarsSmall As System.Windows.Forms.ImageList
    Friend WithEvents imgToolbarsLarge As System.Windows.Forms.ImageList

End Class

End Namespace
