Imports MySql.Data.MySqlClient

''' <summary>Collection: the collection pictures that Collection Pictures keeps in advtimages.</summary>
Public Class frmCollection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built from mdiform's IPAddress and MySQLPort. The Finally in the Load handler disposes it,
    ''' so it serves that one load.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Friend WithEvents PnlImages As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}

    Public Sub New()
        Text = "Collection"
        ClientSize = New Size(840, 440)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(PnlImages)
    End Sub

    Private Sub frmCollection_Load(sender As Object, e As EventArgs) Handles Me.Load
        PnlImages.Controls.Clear()
        Try
            cn.Open()
            ' The schema name comes from mdiform.ClientID and is joined into the text. Rows with a
            ' NULL Image are left out, and the rest come in ID order.
            Dim cmd As New MySqlCommand("SELECT `Image` FROM `" & mdiform.ClientID & "`.`advtimages` WHERE `Image` IS NOT NULL ORDER BY `ID`", cn)
            Using read = cmd.ExecuteReader()
                While read.Read()
                    ' Each stored byte array becomes one 400 by 400 zoomed picture, and the panel
                    ' wraps them in query order.
                    PnlImages.Controls.Add(New PictureBox With {.Size = New Size(400, 400), .SizeMode = PictureBoxSizeMode.Zoom,
                                           .Image = Image.FromStream(New IO.MemoryStream(CType(read("Image"), Byte())))})
                End While
            End Using
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            ' Runs on success and on failure, so the Close above is reached only when nothing
            ' threw.
            cn.Dispose()
        End Try
    End Sub
End Class
