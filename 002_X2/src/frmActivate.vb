' Checks a license code typed across four boxes against a value derived from the company name and
' EDI number. On a match it stores per-number registry settings, rebuilds the module and settings
' tables, and opens the login form. cmdActivate_Click_1 drives this flow and calls
' insertregistration after XMODULE is emptied. Database work goes through shared openConn,
' Execute, StrSQL, conn and reader fields that this form uses but does not declare.
Imports System.Data.OleDb

Public Class frmActivate
    Dim Trying As Integer
    Dim strEncBody, katakunci, hasil, strSpec As String

    Dim cCrypto As New ClsCrypto


    ''' <summary>
    ''' Returns True and focuses the first blank box, checking the name before the email so only one
    ''' message shows.
    ''' </summary>
    Private Function error_in_field() As Boolean

        If Trim(txtName.Text) = "" Then
            MsgBox("Company Name Cannot be Blank", MsgBoxStyle.Exclamation)
            txtName.Focus() : Return True
        End If

        If Trim(txtCpEmail.Text) = "" Then
            MsgBox("Email Address Cannot be Blank", MsgBoxStyle.Exclamation)
            txtCpEmail.Focus() : Return True
        Else : Return False
        End If


    End Function
    Private Sub insertregistration()
        Dim mylist(3) As String

        openConn()
        ' The condition 1<>1 matches no row, so HasRows is False and control always reaches the
        ' insert branch.
        StrSQL = "SELECT * FROM XModule where 1<>1"
        objCommand = New OleDbCommand(StrSQL, conn)
        objDataReader = objCommand.ExecuteReader

        objDataReader.Read()

        For Each ctrl As Control In Me.Controls
            If TypeOf (ctrl) Is GroupBox Then
                For Each subctrl As Control In ctrl.Controls
                    If ctrl.Name = "txtAddress" Then
                        mylist(0) = subctrl.Text
                    ElseIf ctrl.Name = "txtName" Then
                        mylist(1) = subctrl.Text
                    ElseIf ctrl.Name = "txtEdiNumber" Then
                        mylist(2) = subctrl.Text
                    End If
                Next
            End If
        Next

        mylist(3) = Trim(txtGen_0.Text + txtGen_1.Text + txtGen_2.Text + txtGen_3.Text)

        If objDataReader.HasRows Then

        Else
            ' Apostrophes are doubled so names containing quotes do not end the SQL string literal
            ' early.
            StrSQL = "Insert Into XModule(ediNumber, company, cmpaddress, contactperson)" + _
                     "Values('" + _
                     Replace(txtEdiNumber.Text, "'", "''") + "','" + _
                     Replace(txtName.Text, "'", "''") + "', '" + _
                     Replace(txtAddess.Text, "'", "''") + "', '" + _
                     Replace(txtCpName.Text, "'", "''") + "')"

            Execute(StrSQL)

        End If

    End Sub

    Private Sub frmActivate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub

    Private Sub txtEdiNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Chr(9) is the Tab character, so tabbing out of the box triggers activation.
        If e.KeyChar = Chr(9) Then
            cmdActivate.PerformClick()
        End If

    End Sub

    Private Sub txtEdiNumber_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        cmdActivate.PerformClick()
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Private Sub cmdActivate_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivate.Click
        ' Any failing step, such as a SQL error, is skipped silently and the following steps still
        ' run.
        On Error Resume Next
        Dim sn, a, b As String

        ' The expected code is the trimmed "name number" text passed through encrTPLDS, then
        ' encrMD5, then cut to its first 20 characters.
        sn = encrTPLDS(Trim(txtName.Text + " " + txtEdiNumber.Text))
        sn = encrMD5(sn)
        sn = Microsoft.VisualBasic.Left(sn, 20)

        ' The boxes are joined without separators, so only the combined text has to match.
        b = Trim(txtGen_0.Text + txtGen_1.Text + txtGen_2.Text + txtGen_3.Text)

        If b = sn Then
            MsgBox("License code accpeted, please active online using About Menu on X2 apllication", MsgBoxStyle.Information)
            Dim mykey As String
            mykey = txtEdiNumber.Text
            ' The EDI number is used as the registry section, so each number keeps its own
            ' settings.
            SaveSetting("X2", mykey, "lsn", b)
            SaveSetting("X2", mykey, "ul", "1234567890")
            SaveSetting("X2", mykey, "flg", "0")

            ' Emptying XMODULE first leaves only the single row that insertregistration adds.
            StrSQL = "DELETE FROM XMODULE"

            Execute(StrSQL)

            insertregistration()

            ' xSetting is cleared and reseeded with default values: a DaysDelete of 3, connection
            ' type 1 and an empty port number.
            StrSQL = "DELETE FROM XSETTING"

            Execute(StrSQL)

            StrSQL = "Insert Into xSetting(ediNumber,EdiPassword,DaysDelete,Connection_type,server_name,port_number) " + _
                     "Values( '" + _
                     Replace(txtEdiNumber.Text, "'", "''") + "','" + _
                     "PASSWORD" + "','" + _
                     "3" + "',1,'" + _
                     "x2.messaging-hub.example" + "','" + _
                     "" + "')"

            Execute(StrSQL)

            StrSQL = "Insert Into xModul(ediNumber,company,nomor1) " + _
                     "Values( '" + _
                     Replace(txtEdiNumber.Text, "'", "''") + "','" + _
                     Replace(txtCpName.Text, "'", "''") + "'," + "1" + ")"

            Execute(StrSQL)

            Me.Close()
            frmLogin.Show()
        Else
            MsgBox("Lisence Code Not Accept", MsgBoxStyle.Critical)
        End If


    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        End
    End Sub

    Private Sub frmActivate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LBLactivation.Text = "Activation X2 V 2.0"
    End Sub
End Class
