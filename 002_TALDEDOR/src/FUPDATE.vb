''' <summary>
''' Fetches the latest version number from a remote text file, shows it next to the running version,
''' and if the remote one is newer, opens the update archive in the embedded browser. Loading the
''' form only shows the local version; the check itself runs on the button click.
''' </summary>
Public Class FUPDATE
    Private Sub FUPDATE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblversion.Text = Application.ProductVersion
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        cekforupdates()
    End Sub

    Sub cekforupdates()
        Try
            ' Any network, read or parse failure inside this block goes to the Catch and appears
            ' as a popup.
            Dim webReq As System.Net.HttpWebRequest = System.Net.WebRequest.Create("https://updates.example/aposneo/version.txt")
            Dim newestversion As String
            Using webRes As System.Net.HttpWebResponse = webReq.GetResponse()
                Using sr As New System.IO.StreamReader(webRes.GetResponseStream)
                    newestversion = sr.ReadToEnd.Trim
                End Using
            End Using
            Dim currentversion As String = Application.ProductVersion
            ' The comparison below reads these labels, so they must be filled before it runs.
            lblversion.Text = currentversion.ToString
            lblserver.Text = newestversion.ToString
            Dim serverVersion As Version = Nothing
            Dim localVersion As Version = Nothing
            Dim isNewer As Boolean
            If Version.TryParse(lblserver.Text, serverVersion) AndAlso Version.TryParse(lblversion.Text, localVersion) Then
                ' Each part is compared as a number, so 1.10.0 counts as newer than 1.9.0, which
                ' string order would get wrong.
                isNewer = serverVersion > localVersion
            Else
                ' Reached only when either text is not a valid version; plain string order then
                ' decides.
                isNewer = lblserver.Text > lblversion.Text
            End If
            If isNewer Then
                PopupHelper.Show("Update are needed!", "Update!")
                WebBrowser1.Navigate("https://updates.example/aposneo/TALDEDOR.zip")
            Else
                PopupHelper.Show("No Update Needed!, For More Information WA 0812-0000-0000", "No Update")
            End If
        Catch ex As Exception
            PopupHelper.Show("Unable to check for updates: " & ex.Message, "Update")
        End Try

    End Sub


End Class
