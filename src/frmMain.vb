' Declares the main Windows Forms window's controls as WithEvents fields, so their events can be
' bound with Handles clauses, along with private state fields for the tab index, splitter index,
' key state, splitter movement and window state.
Imports System.Windows.Forms
Imports xTermCommon.xTermCommon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "コンポーネント宣言"
    Private components As System.ComponentModel.IContainer
    Friend WithEvents line30 As ToolStripSeparator
    Friend WithEvents line40 As ToolStripSeparator
    Friend WithEvents cMenu6 As ToolStripMenuItem
    Friend WithEvents cMenu7 As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents MenuVerjon As ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
    Friend WithEvents ProgressBar As ToolStripProgressBar
    Friend WithEvents InputText As Button
    Friend WithEvents WarehouseIndicator As TextBox
    Friend WithEvents TobResetButton As Button
#End Region
    Dim CurrentTabIndex As Integer          '現在のTabIndex
    Dim CurrentSplitterIndex As Integer     '現在のスプリッタ　インデックス
    Dim ShiftKeyPressed As Boolean          '移動キーの状態
    ''' <summary>
    ''' Separate Boolean flags for splitter moving and splitter restoring; both start as False until
    ''' set.
    ''' </summary>
    Dim SplitterMoving As Boolean
    Dim RestoringSplitter As Boolean
    ''' <summary>
    ''' Typed as FormWindowState, so it holds one of Normal, Minimized or Maximized.
    ''' </summary>
    Dim preWindowState As System.Windows.Forms.FormWindowState
End Class
