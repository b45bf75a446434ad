' Declares the main window's controls as fields of a Windows Forms form: numbered labels and
' buttons, group boxes, and menu items. Every field is declared WithEvents, so any method with a
' matching Handles clause is wired to that control's events whenever the field is assigned. Option
' Strict Off lets code in this class use late binding and implicit narrowing conversions, while
' Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Labels and buttons mostly come in pairs that share a number. When renaming one, keep both
	''' names in step, because any Handles clause that names the old field stops compiling.
	''' </summary>
	Friend WithEvents Button8 As System.Windows.Forms.Button
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Button9 As System.Windows.Forms.Button
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Button10 As System.Windows.Forms.Button
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Button11 As System.Windows.Forms.Button
	Friend WithEvents Label37 As System.Windows.Forms.Label
	Friend WithEvents Button37 As System.Windows.Forms.Button
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Button15 As System.Windows.Forms.Button
	Friend WithEvents Label31 As System.Windows.Forms.Label
	Friend WithEvents Button31 As System.Windows.Forms.Button
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Button6 As System.Windows.Forms.Button
	Friend WithEvents Label30 As System.Windows.Forms.Label
	Friend WithEvents Button30 As System.Windows.Forms.Button
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Button13 As System.Windows.Forms.Button
	''' <summary>
	''' These group boxes are declared between the label and button pairs. The declaration order
	''' does not set the visual nesting, which depends on which Controls collection each control is
	''' added to.
	''' </summary>
	Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
	Friend WithEvents Label32 As System.Windows.Forms.Label
	Friend WithEvents Button32 As System.Windows.Forms.Button
	Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
	Friend WithEvents Label38 As System.Windows.Forms.Label
	Friend WithEvents Button38 As System.Windows.Forms.Button
	''' <summary>
	''' This is a separator, not a clickable item, so it raises no Click event for a handler to bind
	''' to.
	''' </summary>
	Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
	''' <summary>
	''' Friend access lets other code in the same assembly reach these menu items directly.
	''' </summary>
	Friend WithEvents CalculatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents NotepadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
	Friend WithEvents Label40 As System.Windows.Forms.Label
	Friend WithEvents Button40 As System.Windows.Forms.Button
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Button16 As System.Windows.Forms.Button
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Button17 As System.Windows.Forms.Button
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents Button18 As System.Windows.Forms.Button
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents Button19 As System.Windows.Forms.Button
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents Button22 As System.Windows.Forms.Button
	Friend WithEvents Label23 As System.Windows.Forms.Label
	Friend WithEvents Button23 As System.Windows.Forms.Button
	Friend WithEvents Label42 As System.Windows.Forms.Label
	Friend WithEvents Button42 As System.Windows.Forms.Button
	Friend WithEvents Label43 As System.Windows.Forms.Label
	Friend WithEvents Button43 As System.Windows.Forms.Button
	''' <summary>
	''' Replacing one of these fields with a new control object moves its Handles bindings to the
	''' new object automatically. This works because the fields are declared WithEvents.
	''' </summary>
	Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
	Friend WithEvents Label46 As System.Windows.Forms.Label
	Friend WithEvents Button46 As System.Windows.Forms.Button
	Friend WithEvents Label39 As System.Windows.Forms.Label
	Friend WithEvents Button39 As System.Windows.Forms.Button
	Friend WithEvents Label44 As System.Windows.Forms.Label
	Friend WithEvents Button44 As System.Windows.Forms.Button
	Friend WithEvents Label45 As System.Windows.Forms.Label
	Friend WithEvents Button45 As System.Windows.Forms.Button
	Friend WithEvents Label48 As System.Windows.Forms.Label
	Friend WithEvents Button48 As System.Windows.Forms.Button
	Friend WithEvents Label47 As System.Windows.Forms.Label
	Friend WithEvents Button47 As System.Windows.Forms.Button
	''' <summary>
	''' This label is the last declared field. Adding a new control field means adding a WithEvents
	''' declaration here before any handler can name it in a Handles clause.
	''' </summary>
	Friend WithEvents Label51 As System.Windows.Forms.Label
End Class
