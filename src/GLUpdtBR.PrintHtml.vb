' Builds a printable HTML voucher from the form's current state and returns it as one string. The
' company name and a voucher title mapped from the voucher type code form the heading. A bordered
' header table holds the document number, date and corresponding account. A detail table has one
' row per grid row, followed by a totals row and a two-column signature block. Every value is read
' from controls at call time, so the grid and totals must be filled before this runs.
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Net
Partial Public Class GLUpdtBR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the result by appending fragments to a single StringBuilder strictly in document
    ''' order. Moving a block changes where it appears on the page, and each opening tag is closed
    ''' by a later append.
    ''' </summary>
    Private Function ConvertToHtml() As String
        Dim html As StringBuilder = New StringBuilder

        html.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        html.Append("<head>")
        html.Append("<title>")
        html.Append("</title>")
        html.Append("<style>")
        html.Append("p.ex1 {")
        html.Append("padding-bottom: 25px;")
        html.Append("}")
        html.Append("</style>")
        html.Append("</head>")
        html.Append("<body>")
        html.Append("<br />")
        html.Append("<center><h1>" + sCompName + "</center></h1>")
        ' Starts empty, so a type code outside the seven listed leaves the h3 heading with no
        ' text. For example "BR" gives "Bank Receipt Voucher".
        Dim vouchertype As String = ""
        If vochtype.Text = "RV" Then
            vouchertype = "Receipt Voucher"
        ElseIf vochtype.Text = "PV" Then
            vouchertype = "Payment Voucher"
        ElseIf vochtype.Text = "CR" Then
            vouchertype = "Cash Receipt Voucher"
        ElseIf vochtype.Text = "CP" Then
            vouchertype = "Cash Payment Voucher"
        ElseIf vochtype.Text = "BR" Then
            vouchertype = "Bank Receipt Voucher"
        ElseIf vochtype.Text = "BP" Then
            vouchertype = "Bank Payment Voucher"
        ElseIf vochtype.Text = "PC" Then
            vouchertype = "Petty Cash Voucher"
        End If
        html.Append("<center><h3>" + vouchertype + "</center></h3>")
        html.Append("</p>")
        html.Append("</p>")
        ' Header table of two rows with four cells each. Each row has a label cell followed by a
        ' value cell with a blue border.
        html.Append("<table width='100%' align='center' cellpadding='5' cellspacing='0' style='font-size:x-small;'>")
        html.Append("<tr align='left' valign='top'>")
        html.Append("<td width='90px' align='left' valign='top'>Document :</td>")
        html.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        ' Joins code and number with a spaced dash, so type "PV" and number "123" print as "PV -
        ' 123".
        html.Append(vochtype.Text + " - " + vochno.Text)
        html.Append("</td>")
        html.Append("<td width='90px' align='right' valign='top'>Date :</td>")
        html.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        ' Prints the date with a two-digit day, an abbreviated month name from the current culture
        ' and a four-digit year, separated by dashes.
        html.Append(Format(vochdate.Value, "dd-MMM-yyyy"))
        html.Append("</td>")
        html.Append("</tr>")
        html.Append("<tr align='left' valign='top'>")
        html.Append("<td width='90px' align='left' valign='top'>Corresponding :</td>")
        html.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        html.Append(corrcode.Text)
        html.Append("</td>")
        ' Leaves the label empty so the account description sits beside the code as a second boxed
        ' value.
        html.Append("<td width='90px' align='right' valign='top'></td>")
        html.Append("<td width='120px' align='left' valign='top' style='border: solid 1px blue;'>")
        html.Append(corrdesc.Text)
        html.Append("</td>")
        html.Append("</tr>")
        html.Append("</table>")
        html.Append("</p>")
        html.Append("</p>")
        ' The six header cells set the column order. The loop below must emit its cells in the
        ' same order to stay aligned under these headings.
        html.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        html.Append("style='border: solid 1px Silver; font-size: x-small;'>")
        html.Append("<tr align='center' valign='top'>")
        html.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        html.Append("<strong>")
        html.Append("S.No.")
        html.Append("</strong>")
        html.Append("</td>")
        html.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        html.Append("<strong>")
        html.Append("Account_Code")
        html.Append("</strong>")
        html.Append("</td>")
        html.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        html.Append("<strong>")
        html.Append("Account_Description")
        html.Append("</strong>")
        html.Append("</td>")
        html.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        html.Append("<strong>")
        html.Append("Reference")
        html.Append("</strong>")
        html.Append("</td>")
        html.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        html.Append("<strong>")
        html.Append("Remarks")
        html.Append("</strong>")
        html.Append("</td>")
        html.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
        html.Append("<strong>")
        html.Append("Amount")
        html.Append("</strong>")
        html.Append("</td>")
        html.Append("</tr>")

        ' Visits every grid row by index. An empty grid skips the body, leaving just the heading
        ' row and the totals row.
        For nRow As Integer = 0 To DataGridView1.Rows.Count - 1

        html.Append("<tr align='left' valign='top'>")
        html.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        ' DBNull cells get a non-breaking space so the bordered cell still renders with its height
        ' and borders instead of collapsing.
        If IsDBNull(DataGridView1.Rows(nRow).Cells("tranno").Value) = True Then
            html.Append("&nbsp;")
        Else
            html.Append(DataGridView1.Rows(nRow).Cells("tranno").Value)
        End If
        html.Append("</td>")
        html.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        If IsDBNull(DataGridView1.Rows(nRow).Cells("acctcode").Value) = True Then
            html.Append("&nbsp;")
        Else
            html.Append(DataGridView1.Rows(nRow).Cells("acctcode").Value)
        End If
        html.Append("</td>")
        html.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        If IsDBNull(DataGridView1.Rows(nRow).Cells("acctdesc").Value) = True Then
            html.Append("&nbsp;")
        Else
            ' Concatenating with an empty string turns the cell value into text before encoding.
            ' Encoding escapes markup characters, so "R&D" becomes "R&amp;D".
            html.Append(WebUtility.HtmlEncode(DataGridView1.Rows(nRow).Cells("acctdesc").Value & ""))
        End If
        html.Append("</td>")
        html.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        If IsDBNull(DataGridView1.Rows(nRow).Cells("refno").Value) = True Then
            html.Append("&nbsp;")
        Else
            html.Append(WebUtility.HtmlEncode(DataGridView1.Rows(nRow).Cells("refno").Value & ""))
        End If
        html.Append("</td>")
        html.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        If IsDBNull(DataGridView1.Rows(nRow).Cells("remarks").Value) = True Then
            html.Append("&nbsp;")
        Else
            html.Append(WebUtility.HtmlEncode(DataGridView1.Rows(nRow).Cells("remarks").Value & ""))
        End If
        html.Append("</td>")
        html.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        If IsDBNull(DataGridView1.Rows(nRow).Cells("amount").Value) = True Then
            html.Append("&nbsp;")
        Else
            ' The amount is appended as an object, so it prints through the value's own string
            ' conversion, with no fixed number format.
            html.Append(DataGridView1.Rows(nRow).Cells("amount").Value)
        End If
        html.Append("</td>")
        html.Append("</tr>")

        Next

        ' The totals row uses four empty cells so the label lands in the Remarks column and the
        ' total lands under Amount.
        html.Append("<tr align='left' valign='top'>")
        html.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        html.Append("</td>")
        html.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        html.Append("</td>")
        html.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        html.Append("</td>")
        html.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        html.Append("</td>")

        html.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        ' Caption text taken from the txttotamount control, placed just left of the total.
        html.Append(txttotamount.Text)
        html.Append("</td>")
        html.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        ' Total taken from the TotAmount control as displayed, not summed from the grid rows here.
        html.Append(TotAmount.Text)
        html.Append("</td>")
        html.Append("</tr>")

        html.Append("</table>")
        ' Four line breaks leave vertical room for signatures above the signature lines.
        html.Append("<br />")
        html.Append("<br />")
        html.Append("<br />")
        html.Append("<br />")
        ' Signature block: the first row draws a horizontal rule in each of two cells as a signing
        ' line, and the second row captions them "Accounts" and "Received By".
        html.Append("<table width='100%' align='center' cellpadding='5' cellspacing='0' style='font-size: small;'>")
        html.Append("<tr align='center' valign='top'>")
        html.Append("<td width='200px' align='left' valign='top' ><hr style='border: 1px solid black;'/></td>")
        html.Append("<td width='200px' align='right' valign='top' ><hr style='border: 1px solid black;'/></td>")
        html.Append("</tr>")
        html.Append("<tr align='center' valign='top'>")
        html.Append("<td width='200px' align='left' valign='top' >Accounts</td>")
        html.Append("<td width='200px' align='right' valign='top' >Received By</td>")
        html.Append("</tr>")
        html.Append("</table>")
        html.Append("<br />")
        html.Append("<br />")
        html.Append("</body>")
        html.Append("</html>")

        ' Assigning to the function name sets the return value. The finished document is produced
        ' once from the builder after all appends.
        ConvertToHtml = html.ToString

    End Function
End Class
