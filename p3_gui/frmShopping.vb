''' <summary>
''' Shows a company's shopping catalog in a list view and passes the checked products on to a web
''' cart. On load, LoadList fetches a catalog DataSet from a web service for CoID and adds one row
''' per product, with category, description and price columns. cmdBuy_Click reads each checked row's
''' item text and builds a numbered query string that it opens in the browser. Buying therefore
''' depends on LoadList having put the product id in the item text.
''' </summary>
Public Class frmShopping
    Inherits p3_gui.clsP3DetailForm

    Private Sub frmShopping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Get list of items for the current company in the list
        LoadList()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the existing items before filling, so calling it again refreshes the list rather than
    ''' duplicating rows.
    ''' </summary>
    Sub LoadList()
        Dim dsList As DataSet
        Dim obj As Object

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Declared as Object, so the GetShoppingCatalog2 call is resolved at run time.
            obj = New P3SystemWS2.P3System

            dsList = obj.GetShoppingCatalog2(CoID)
            ctlListView.MultiSelect = True 'allow many rows selected
            ctlListView.GridLines = True 'show row/column lines
            ctlListView.FullRowSelect = True
            ctlListView.Items.Clear()
            ctlListView.View = View.Details
            ctlListView.SmallImageList = P3_UI_Module.P3ImageList
            ctlListView.LargeImageList = P3_UI_Module.P3ImageList

            ' A Nothing result leaves the list empty with no message; only an exception reaches
            ' the MsgBox below.
            If Not dsList Is Nothing Then
                Dim objListItem As ListViewItem

                Dim objListSubItem As ListViewItem.ListViewSubItem
                Dim DR As DataRow

                ' Only the first table is read, and it must have product_id, cat_id, description
                ' and price columns.
                For Each DR In dsList.Tables(0).Rows
                    objListItem = New ListViewItem
                    objListItem.ImageIndex = 13
                    ' Appending "" turns a DBNull field into empty text instead of throwing.
                    objListItem.Text = DR("product_id") & ""

                    objListSubItem = New ListViewItem.ListViewSubItem
                    objListSubItem.Text = DR("cat_id") & ""
                    objListItem.SubItems.Add(objListSubItem)

                    objListSubItem = New ListViewItem.ListViewSubItem
                    objListSubItem.Text = DR("description") & ""
                    objListItem.SubItems.Add(objListSubItem)

                    objListSubItem = New ListViewItem.ListViewSubItem
                    objListSubItem.Text = Format(DR("price") & "", "currency")
                    objListItem.SubItems.Add(objListSubItem)
                    ctlListView.Items.Add(objListItem)

                Next
            End If

        Catch ex As Exception
            MsgBox("There was an error retrieving shopping catalog data. Please try again later!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            ' Runs on both success and failure, so the wait cursor never stays on.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuy.Click
        Dim Items As String
        Dim item As ListViewItem
        Dim intLoop As Long
        Try
            'build query string from the checked items
            If ctlListView.CheckedItems.Count < 1 Then
                MsgBox("Please select one or more products to purchase!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            Else
                ' Numbering starts at 1, so checked items with ids A and B give
                ' "product_id1=A&product_id2=B&", trailing ampersand included.
                intLoop = 1
                For Each item In ctlListView.CheckedItems
                    ' Items starts as Nothing, which concatenation treats as an empty string.
                    Items = Items & "product_id" & intLoop & "=" & item.Text & "&"
                    intLoop = intLoop + 1
                Next
            End If
            'open secure shopping cart in browser
            Process.Start("https://secure.cart-host.example/cart.asp?mode=9100&" & Items)
        Catch ex As Exception
            ' Errors, including a failure to launch the browser, go to the shared error handler
            ' tagged with this method's name.
            P3_UI_Module.ErrorMessage(ex, "cmdBuy_Click", "")
        End Try
    End Sub
End Class
