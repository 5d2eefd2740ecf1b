' Declares fields of a partial WinForms user control: two Graphics references, an Integer index, a
' UTestItem reference, six Boolean flags, and WithEvents toolbar controls. Being Partial, these
' members merge at compile time with any other TestDocument declaration in the namespace into one
' class derived from UserControl.
#Region "Imports"
Imports System.ComponentModel
Imports System.Windows.Forms
Imports My.Resources
Imports System.IO.Directory
Imports System.IO.Path
Imports System.IO.File
Imports System.Math
Imports System.ComponentModel.Design
Imports ZallaLor.TalneRix.Utilities
Imports ZallaLor.TalneRix

Imports PropGridX
Imports Keyoti.RapidSpell
Imports BugzScoutDotNet
#End Region

#Region "Imports PrintAdjust"
Imports ZallaLor.Printing
#End Region

Namespace ZallaLor.TalneRix
Partial Public Class TestDocument
    Inherits UserControl

#Region "Variables"

    ''' <summary>
    ''' Both Graphics references start as Nothing until assigned, so any drawing through them must
    ''' come after assignment.
    ''' </summary>
    Private DocumentGraphics As Graphics
    Private AnswerSheetGraphics As Graphics
    ''' <summary>
    ''' Starts at 0, the Integer default, while CurrentUTestItem starts as Nothing; the two are
    ''' separate fields and are not kept in step by any shown code.
    ''' </summary>
    Private m_currentDataItem As Integer
    Private CurrentUTestItem As UTestItem
    ''' <summary>
    ''' All six flags start False by the Boolean default.
    ''' </summary>
    Private m_blnDocumentIsChanged As Boolean
    Private m_blnAnswerSheetIsChanged As Boolean
    Private m_testIsChanged As Boolean
    Private m_toolbarsSetup As Boolean
    Private m_blnBlockShowItem As Boolean
    Private m_blnBlockListViewItemCheck As Boolean

#End Region

#Region "Controls"

    ''' <summary>
    ''' With WithEvents, any method declared with a Handles clause on one of these fields is
    ''' attached when the field is assigned and detached when it is reassigned. Friend lets code
    ''' anywhere in the same assembly reach them.
    ''' </summary>
    Friend WithEvents ToolStripDesignView As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonDesignAddItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDesignFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDesignPreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBoxDesignQuestionTypes As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDesignNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDesignLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDesignMoveItemUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDesignMoveItemDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDesignCutItems As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDesignCopyItems As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDesignPasteItems As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDesignDeleteItems As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDesignRandomizeItems As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDesignSpellChecker As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDesignInsertSymbol As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A second, separate ToolStrip field; the design-view buttons declared above are not added to
    ''' either strip by these declarations.
    ''' </summary>
    Friend WithEvents ToolStripDocumentView As System.Windows.Forms.ToolStrip

#End Region

#Region "Properties"

#End Region

#Region " Component Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
End Namespace
