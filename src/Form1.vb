' Loads one worksheet from an Excel .xls file into a DataSet, lets the user tick columns, and then
' sends one SQL UPDATE against the Contacts table for each row and each ticked column. Button1
' picks the file, fills dsInput through GetExcelData, adds a DisplayName column when FirstName and
' LastName exist, and lists the columns. Button2 needs that data loaded first and matches rows on
' the column chosen by the radio buttons.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class Form1

    ''' <summary>
    ''' Holds the last loaded sheet. Button2 reads only its first table, and GetExcelData replaces
    ''' it on each load.
    ''' </summary>
    Private dsInput As DataSet

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog1.Filter = "Excel Spreadsheet*.xls|*.xls"
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Title = "Select an Excel XML Spreadsheet File"
        OpenFileDialog1.Multiselect = False
        ' On Cancel the method returns before touching dsInput or the list, so any earlier load
        ' stays usable.
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            OpenFileDialog1.Dispose()
            Exit Sub
        End If

        ' retrieve data from spreadsheet
        TextBox1.Text = System.IO.Path.GetFileName(OpenFileDialog1.FileName)
        If Not GetExcelData(OpenFileDialog1.FileName) Then
            OpenFileDialog1.Dispose()
            Exit Sub
        End If

        OpenFileDialog1.Dispose()

        Dim DisplayRow As DataRow
        ' Builds the name as first and last name joined by a space, so "Ann" and "Lee" give "Ann
        ' Lee". An existing DisplayName column is overwritten.
        If dsInput.Tables(0).Columns.Contains("FirstName") And dsInput.Tables(0).Columns.Contains("LastName") Then
            If Not dsInput.Tables(0).Columns.Contains("DisplayName") Then
                dsInput.Tables(0).Columns.Add("DisplayName")
            End If
            For Each DisplayRow In dsInput.Tables(0).Rows
                DisplayRow("DisplayName") = DisplayRow("FirstName").ToString & " " & DisplayRow("LastName").ToString
            Next
        End If

        'populate checkbox list with column names
        CheckedListBox1.Items.Clear()
        For Each col As DataColumn In dsInput.Tables(0).Columns
            ' The Contact column is left out, so it can't be ticked as a field to update.
            If col.ColumnName <> "Contact" Then
                CheckedListBox1.Items.Add(col.ColumnName)
            End If
        Next

    End Sub

    ' read spreadsheet and put data into dsinput dataset
    Private Function GetExcelData(ByVal filename As String) As Boolean

        Dim con As OleDbConnection = Nothing
        Dim ada As OleDbDataAdapter

        Try
            ' A missing file returns False without any message.
            If Not System.IO.File.Exists(filename) Then
                Return False
            End If

            ' The answer becomes the table name, so "Sheet1" selects "[Sheet1$]". Cancel returns
            ' an empty string, which aborts here just like a blank name.
            Dim WorksheetName As String = InputBox("Please enter the WorkSheet name", "WorkSheet Name", "Sheet1")
            If WorksheetName.Trim = "" Then
                Return False
            End If

            ' IMEX=1 makes the Jet provider read mixed-type columns as text. The first sheet row
            ' supplies the column names that both buttons test for.
            con = New OleDbConnection(String.Format("provider=Microsoft.Jet.OLEDB.4.0; data source={0}; Extended Properties=""Excel 8.0;IMEX=1;""", filename))

            Dim ps As String = String.Format("select * from [{0}$]", WorksheetName)

            'populate dataset with spreadsheet data
            ada = New OleDbDataAdapter(ps, con)

        Catch ex As Exception
            MessageBox.Show("Error opening spreadsheet - Check the WorkSheet name")
            If Not con Is Nothing Then con.Close()
            Return False
        End Try

        Try
            If Not dsInput Is Nothing Then
                dsInput.Dispose()
            End If
            dsInput = New DataSet
            Cursor.Current = Cursors.WaitCursor
            ' Fill opens the closed connection itself and puts the sheet into the DataSet's first
            ' table. If it throws, dsInput is left as a new DataSet with no tables, which Button2
            ' rejects.
            ada.Fill(dsInput)
            con.Close()
            Return True
        Catch ex As Exception
            con.Close()
            MessageBox.Show("Error reading spreadsheet - Check the WorkSheet name " & ex.ToString)
            Return False
        Finally
            ' Restores the cursor after both success and failure.
            Cursor.Current = Cursors.Default
        End Try

    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim whereFld As String = ""
        Dim str As String = "Update Contacts Set [{0}] = '{1}' Where [{2}] = '{3}'"

        If dsInput Is Nothing OrElse dsInput.Tables.Count = 0 Then
            MessageBox.Show("Please Browse for a spreadsheet first")
            Exit Sub
        End If

        ' Only the column tied to the checked button becomes the key. DisplayName is checked
        ' separately below because it can be derived.
        If RadioButton1.Checked Then
            If Not dsInput.Tables(0).Columns.Contains("ContactId") Then
                MessageBox.Show("Input data does not contain ContactId")
                Exit Sub
            End If
            whereFld = "ContactId"
        End If

        If RadioButton2.Checked Then
            If Not dsInput.Tables(0).Columns.Contains("Email") Then
                MessageBox.Show("Input data does not contain an Email address")
                Exit Sub
            End If
            whereFld = "Email"
        End If

        If RadioButton3.Checked Then
            If Not dsInput.Tables(0).Columns.Contains("LastName") Then
                MessageBox.Show("Input data does not contain LastName")
                Exit Sub
            End If
            whereFld = "LastName"
        End If

        If RadioButton4.Checked Then
            whereFld = "DisplayName"
        End If

        Dim NameRow As DataRow

        ' This runs only when Button1 did not already create DisplayName.
        If whereFld = "DisplayName" AndAlso Not (dsInput.Tables(0).Columns.Contains("DisplayName")) Then
            If dsInput.Tables(0).Columns.Contains("FirstName") And dsInput.Tables(0).Columns.Contains("LastName") Then
                dsInput.Tables(0).Columns.Add("DisplayName")
                For Each NameRow In dsInput.Tables(0).Rows
                    NameRow("DisplayName") = NameRow("FirstName").ToString & " " & NameRow("LastName").ToString
                    NameRow.EndEdit()
                Next
            Else
                MessageBox.Show("DisplayName not available - please select another identifier")
                Exit Sub
            End If
        End If

        Try
            If CheckedListBox1.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select one or more Contact record fields to update")
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor
            Dim count As Integer = 0
            ' One statement is sent per ticked column for each row whose key is not empty, so
            ' count is statements sent. For example, 10 keyed rows and 3 ticked columns give 30,
            ' and rows with an empty key are skipped entirely.
            For Each row As DataRow In dsInput.Tables(0).Rows
                For Each col As String In CheckedListBox1.CheckedItems
                    If Not String.IsNullOrEmpty(row(whereFld).ToString) Then
                        RSObjectModel.Application.DataService.Datasave.SQLNonQuery(String.Format(str, col.Replace("]", "]]"), row(col).ToString.Replace("'", "''"), whereFld.Replace("]", "]]"), row(whereFld).ToString.Replace("'", "''")))
                        count += 1
                    End If
                Next
            Next
            MessageBox.Show("Completed " & count.ToString & " updated")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Close()
    End Sub
End Class
