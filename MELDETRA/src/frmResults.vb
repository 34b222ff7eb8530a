Imports System.Drawing.Printing

Public Class frmResults
    Private WithEvents docToPrint As New System.Drawing.Printing.PrintDocument

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub AddResultToListView(ByVal ParSet As String, ByVal Item As ListViewItem)
        ' These names must match the group Name values set in the designer.
        Dim GroupOK As ListViewGroup = ListViewResults.Groups("ResultsOK")
        Dim GroupNOK As ListViewGroup = ListViewResults.Groups("ResultsNOK")
        ' Each row is keyed by its set's name, so a repeated report reuses that row instead of
        ' adding a second one, and a set whose name begins another's gets a row of its own.
        Dim SearchedItem As ListViewItem = ListViewResults.Items(Item.Text)
        Dim ItemAddedOrExisting As ListViewItem

        ' Items keyed "ParAlert" are never shown.
        If Item.ImageKey <> "ParAlert" Then
            If SearchedItem Is Nothing Then
                ItemAddedOrExisting = ListViewResults.Items.Add(Item.Text, Item.Text, Item.ImageKey)
            Else
                ItemAddedOrExisting = SearchedItem
            End If

            Select Case Item.ImageKey
                Case "TotalOK", "ParOk"
                    ItemAddedOrExisting.Group = GroupOK
                Case "TotalNOK", "ParNok"
                    ' Item must carry at least four subitems; the fourth one's text is appended
                    ' once, when the row is added.
                    If SearchedItem Is Nothing Then ItemAddedOrExisting.Text &= " (" & Item.SubItems.Item(3).Text & ")"
                    ItemAddedOrExisting.Group = GroupNOK
            End Select
        End If
    End Sub

    Private Sub frmResults_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Allows the user to select a printer, and choose 
        ' among the other print options.

        PrintDialog.AllowSomePages = True
        PrintDialog.ShowHelp = True

        PrintDialog.Document = docToPrint

        ' This local shadows the form's DialogResult, so the print choice does not change the
        ' dialog's result.
        Dim DialogResult As DialogResult = PrintDialog.ShowDialog()

        ' If the result is OK then print the document.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            docToPrint.Print()
        End If

    End Sub

    ''' <summary>
    ''' Everything is drawn on a single page.
    ''' </summary>
    Private Sub document_PrintPage(sender As Object, e As PrintPageEventArgs) Handles docToPrint.PrintPage
        Dim lviItem As ListViewItem
        Dim strText As String = "Parsets verified and extracted:" & vbNewLine & vbNewLine
        strText &= "Parsets finished" & vbNewLine

        For Each lviItem In ListViewResults.Groups.Item("ResultsOK").Items
            strText &= lviItem.Text & vbNewLine
        Next

        strText &= vbNewLine & "Parsets needing attention" & vbNewLine

        For Each lviItem In ListViewResults.Groups.Item("ResultsNOK").Items
            strText &= lviItem.Text & vbNewLine
        Next

        Dim fontText As New System.Drawing.Font("Arial", 35, FontStyle.Regular)
        e.Graphics.DrawString(strText, fontText, Brushes.Black, 10, 10)
        fontText.Dispose()
    End Sub
End Class
