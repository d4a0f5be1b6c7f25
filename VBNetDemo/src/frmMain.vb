' Main window of a launcher for grid demos. Main runs the message loop on a new frmMain, and each
' demo menu item builds a fresh demo form, shows a modal message box describing it, then opens the
' form modelessly. The grid control on this form stays hidden and is used only to show its About
' box. Quit closes this form, which ends Application.Run and the program.
Imports FlexCell

Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Controls such as AxGrid1 exist only after InitializeComponent, so the Load handler, which
	''' runs later, can safely reference them.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' Windows Forms needs a single-threaded apartment on the UI thread; Application.Run returns
	''' only when this form closes.
	''' </summary>
	<STAThread()> Shared Sub Main()
		Application.Run(New frmMain())
	End Sub

	Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
		' Closing the form passed to Application.Run ends the message loop, so any demo windows
		' still open close with it.
		Close()
	End Sub

	Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
		' The grid is hidden but still created, so its About box can be shown.
		AxGrid1.AboutBox()
	End Sub

	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		AxGrid1.Visible = False
	End Sub

	Private Sub mnuDemo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDemo1.Click
		' A new instance per click, so repeated clicks open several independent demo windows.
		Dim demo1 As New frmDemo1()
		Dim s$ = "This example program demonstrates how to set different cell types for columns, and sets an example of creating a smart and applicable data input interface and adding data quickly."
		' MsgBox is modal, so the demo form appears only after the user dismisses it; passing
		' Nothing as the title leaves the default title.
		MsgBox(s, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, Nothing)
		' Show is modeless and returns at once, keeping the main menu usable.
		demo1.Show()
	End Sub

	Private Sub mnuDemo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDemo2.Click
		Dim demo2 As New frmDemo2()
		' The heading ends with vbCrLf and each item prepends another, leaving a blank line under
		' the heading.
		Dim s$ = "This is a full function report form designer. With this example program, you can learn: " & vbCrLf
		s &= vbCrLf & "The usage of PageSetup and Selection object."
		s &= vbCrLf & "Setting cell properties such as: Font, Color, Alignment, Word Wrap, Border, etc."
		s &= vbCrLf & "Merge cell, unmerge cell."
		s &= vbCrLf & "New, Open, Save and Export file."
		s &= vbCrLf & "Page Setup, Print Preview, Print."
		MsgBox(s, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, Nothing)
		demo2.Show()
	End Sub

	Private Sub mnuDemo3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDemo3.Click
		Dim demo3 As New frmDemo3()
		Dim s$ = "This example program demonstrates how to use Cell, Column, ComboBox, Range object. Please refer to ""Frequently Asked Questions"" in the Help document."
		MsgBox(s, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, Nothing)
		demo3.Show()
	End Sub

	Private Sub mnuDemo4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDemo4.Click
		Dim demo4 As New frmDemo4()
		Dim s$ = "This example program simulates the design form window of SQL Enterprise Management Server. With this example program, you can learn the usages of the methods of FlexCell Control." & vbCrLf
		MsgBox(s, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, Nothing)
		demo4.Show()
	End Sub

	Private Sub mnuDemo5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDemo5.Click
		Dim demo5 As New frmDemo5()
		Dim s$ = "This example program demonstrates how to use Chart. The detailed information about Chart please refer to the relevant topics of Chart object in the Help document."
		MsgBox(s, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, Nothing)
		demo5.Show()
	End Sub

	Private Sub mnuDemo6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDemo6.Click
		Dim demo6 As New frmDemo6()
		Dim s$ = "This example program demonstrates how to create a grid document with excellent picture and text."
		MsgBox(s, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, Nothing)
		demo6.Show()
	End Sub

	Private Sub mnuDemo7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDemo7.Click
		Dim demo7 As New frmDemo7()
		Dim s$ = "This example demonstrates how to use the Sort method and its associated properties."
		MsgBox(s, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation, Nothing)
		demo7.Show()
	End Sub
End Class
