Imports System.Data.OleDb

''' <summary>
''' Writes a new password to the admin row of the userpass table in the data.mdb file beside the
''' executable, after a non-empty check and a yes/no confirmation.
''' </summary>
Public Class Change_Password

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An empty box stops here and returns focus for retyping.
        If password1.Text = "" Then
            MsgBox("Not Valid")
            password1.Focus()
            Exit Sub
        End If

        Dim f = MsgBox("Do You Want To Save New Password ? ", vbYesNo)
        If f = vbNo Then
            Exit Sub
        End If

        Dim strpath As String
        strpath = Application.StartupPath + "\data.mdb"

        Dim conn As New OleDbConnection
        Dim cmd As New OleDbCommand
        cmd.Connection = conn
        'OLEDB connection string
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= '" + strpath + "';Jet OLEDB:Database Password="
        conn.Open()
        ' Write the SQL Statement for database here'

        cmd.CommandText = "update userpass set password1=? where username='admin'"
        ' OleDb binds parameters by position, so this value fills the single ? placeholder.
        cmd.Parameters.AddWithValue("?", password1.Text)
        cmd.ExecuteNonQuery()

        conn.Close()
        ' This runs only if the update raised no exception.
        Me.Close()

    End Sub
End Class
