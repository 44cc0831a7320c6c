Imports System.Drawing.Printing

Partial Public Class frmSelectPrinter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function PrinterExists() As Boolean
        ' True when the system lists at least one installed printer.
        Return PrinterSettings.InstalledPrinters.Count > 0
    End Function

    ''' <summary>
    ''' Offers the installed printers, with the last choice, else the default printer, selected.
    ''' </summary>
    Private Sub frmSelectPrinter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim printer As String

        For Each printer In PrinterSettings.InstalledPrinters
            cboPrinter.Items.Add(printer)
        Next

        printer = SelectedPrinter
        ' A fresh PrinterSettings names the system's default printer, which is used when nothing
        ' has been chosen yet.
        If printer = "" Then printer = New PrinterSettings().PrinterName
        ' FindStringExact gives -1 for a name that is not in the list, which leaves nothing
        ' selected.
        cboPrinter.SelectedIndex = cboPrinter.FindStringExact(printer)
        ' Accept starts disabled whenever no printer could be selected.
        btnAccept.Enabled = cboPrinter.SelectedIndex <> -1
    End Sub

    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        btnAccept.Enabled = True
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' The choice is kept in SelectedPrinter, so it is preselected the next time this form
        ' loads.
        SelectedPrinter = CStr(cboPrinter.SelectedItem)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
