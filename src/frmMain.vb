' Designer-side half of the main window: it declares the menu items, toolbar button, labels, text
' boxes and group boxes as fields, plus the container that owns non-control components. Dispose
' releases that container before handing off to the base form's cleanup.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Threading
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO.Ports

Imports RAI20.utils


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Owns designer-created components that are not child controls; stays Nothing if none were
    ''' added, which is why Dispose checks it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private timeOutFlag As Boolean
    Private EventClr As EventButton
    ''' <summary>
    ''' Declaring these WithEvents means any Handles clause bound to one of them is detached from
    ''' the old control and attached to the new one whenever the field is reassigned.
    ''' </summary>
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWrite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCalAi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiViewHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiReboot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbCon As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiCommunication As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtDspName As System.Windows.Forms.TextBox
    Friend WithEvents txtDspValue As System.Windows.Forms.TextBox
    Friend WithEvents txtDspAmbTmp As System.Windows.Forms.TextBox
    Friend WithEvents txtDspRter As System.Windows.Forms.TextBox
    Friend WithEvents txtDspMinScal As System.Windows.Forms.TextBox
    Friend WithEvents txtDspMaxScal As System.Windows.Forms.TextBox
    Friend WithEvents txtDspMinIn As System.Windows.Forms.TextBox
    Friend WithEvents txtDspMaxIn As System.Windows.Forms.TextBox
    Friend WithEvents txtDspType As System.Windows.Forms.TextBox
    Friend WithEvents txtDspUnit As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTMOut As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Marks the method so the debugger steps over it by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are touched only when disposing is True, i.e. on an explicit Dispose
        ' call rather than finalization, and only if a container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base Form still releases its own resources when disposing is
        ' False or components is Nothing.
        MyBase.Dispose(disposing)
    End Sub
End Class
