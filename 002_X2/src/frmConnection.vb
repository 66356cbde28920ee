''' <summary>
''' Runs one leased-line session against the server. Clicking Connect first marks every Delivered
''' row in XTransaction as COMPLETED, then Connection opens the link, retrying until the limit, and
''' runs the relationship check, document send, document receive and mailbox deletion in that order.
''' The stage subs swap which progress picture is shown as the session moves on. Connect sets
''' myExtreme so that the Load handler starts the click itself, and blConnected carries the outcome
''' back to Connect's caller.
''' </summary>
Public Class frmConnection
    Public myNet As String
    Public myStaFile As String
    Public myConnect As Long
    Public myExtreme As Boolean
    ''' <summary>
    ''' Set to 0 when Connection returns True and 1 when it returns False; Connect sets it to 1
    ''' first, so it stays 1 when the chosen network is not Leased Line.
    ''' </summary>
    Private blConnected As Integer
    Const SW_SHOWNORMAL = 1
    Const SW_SHOWNOACTIVATE = 4
    Const SW_SHOWNA = 8
    Const SW_HIDE = 0
    Const SW_SHOWMINNOACTIVE = 7
    Const SW_SHOWMINIMIZED = 2
    Const SW_SHOWMAXIMIZED = 3
    Const SW_SHOWDEFAULT = 10
    Const SW_SHOW = 5
    Const SW_RESTORE = 9
    Private Declare Function ShowWindow Lib "user32" (ByVal hwnd As Long, ByVal nCmdShow As Long) As Long
    Private Declare Function ShowWindowAsync Lib "user32" (ByVal hwnd As Long, ByVal nCmdShow As Long) As Long
    Private Declare Function UpdateWindow Lib "user32" (ByVal hwnd As Long) As Long

    ''' <summary>
    ''' Show raises Load, which runs the whole session because myExtreme is True, so blConnected
    ''' already holds the result when it is read here.
    ''' </summary>
    Public Function Connect(ByVal strNetwork As String, ByVal strStatusFile As String) As Long
        myExtreme = True
        myConnect = 0
        blConnected = 1
        myNet = strNetwork
        myStaFile = strStatusFile
        Me.Show()
        Connect = blConnected
        Me.Close()
    End Function

    ''' <summary>
    ''' All stage pictures sit at the same spot. Each stage sub hides only the previous stage's
    ''' picture, so they must run in the order Connecting, chk_rel, TransferDok, Received,
    ''' Closekonek, or two pictures stay visible.
    ''' </summary>
    Sub chk_rel()
        Me.pct_connect.Visible = False
        Me.pct_cekrel.Visible = True
    End Sub

    Sub TransferDok()
        Me.pct_cekrel.Visible = False
        Me.pct_send_document.Visible = True
    End Sub

    Sub Closekonek()
        Me.pct_receive_document.Visible = False
        Me.pct_close_connect.Visible = True
    End Sub

    Sub Noimage()
        Me.pct_idle.Load("")
    End Sub

    Sub Connecting()
        Me.pct_connect.Visible = True
        Me.pct_idle.Visible = False

    End Sub

    Sub Received()
        Me.pct_send_document.Visible = False
        Me.pct_receive_document.Visible = True
    End Sub

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click

        Try
            Dim strSQL As String
            ' Runs before any connection attempt and whatever network is chosen. The stamp is an
            ' 8-digit date, a colon, then a 6-digit time.
            strSQL = "update XTransaction set status='COMPLETED',datetime4 = '" & Format(Now, "yyyyMMdd:HHmmss") & "' WHERE status = 'Delivered' "

            openConn()
            Try
                objCommand = New OleDb.OleDbCommand(strSQL, conn)
                objCommand.ExecuteNonQuery()
            Finally
                closeConn()
            End Try


            cmdConnect.Enabled = False
            ' Leased Line is the only network this handler acts on; any other text skips the
            ' session entirely.
            If cboNetwork.Text = "Leased Line" Then
                If Connection() = True Then
                    blConnected = 0
                Else
                    blConnected = 1
                End If
            End If
            cmdConnect.Enabled = True
        Catch ex As Exception
            writerorr("ErrNumber=" & Err.Number & ";ErrDesc=" & Err.Description & ";Func/Sub=CmdConnect_Click")
        End Try

    End Sub

    Function GetFiles(ByVal strFolderPath As String) As Integer
        Try
            ' Counts .wsdl files in the folder and all its subfolders; after showing the error
            ' message it returns 0.
            GetFiles = IO.Directory.GetFiles(strFolderPath, "*.wsdl", IO.SearchOption.AllDirectories).Length()
        Catch Ex As Exception
            MsgBox("File tidak ditemukan." & vbCrLf & Ex.Message)
        End Try
    End Function

    Private Sub frmConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'unload open form
        frmOutbound.Close()
        frmSent.Close()
        frmReceived.Close()

        ' The stored flg setting, converted to Boolean, decides whether Connect can be clicked.
        cmdConnect.Enabled = GetSetting("X2", GetMyEdinumber, "flg", "")

        Dim oEx As Exception
        Dim webin As New WinInet


        Try
            cboNetwork.Text = ""
            cboNetwork.Text = "- Select Network -"

            ' Connection type "1" fixes the combo on Leased Line, the value cmdConnect_Click
            ' checks for.
            If GetConnectionType() = "1" Then
                cboNetwork.Items.Add("Leased Line")
                cboNetwork.Text = "Leased Line"
                cboNetwork.Enabled = False
            End If

            ' myExtreme is set only by Connect, so a form opened by other means waits for a manual
            ' click.
            If myExtreme = True Then
                'wait until the new form is loaded
                Me.Show()

                Call cmdConnect_Click(sender, e)
            End If

        Catch oEx
            MessageBox.Show(oEx.ToString(), "Info", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Function Connection() As Boolean
        Dim strurl As String
        Dim counter As Integer
        Try

            counter = 0
            objInfo = lblStatus
            Me.Cursor = Cursors.WaitCursor
            save2log(myUsername & ": Start communication", "")
            Me.Connecting()
            lblStatus.Text = "Connecting to server..."
            Slepy(0.5)

            ' Runs until one attempt succeeds or a failure arrives with counter equal to
            ' strtryconnect. With a limit of 3, failures move counter through 0, 1, 2 and 3, so at
            ' most 4 attempts are made.
            Do
                strurl = GetUrlWSDL()

                ' The URL is read again on every attempt, and errorstat below decides success.
                OpenConnect(strurl)

                'If connected /correct
                If Not errorstat Then
                    Connection = True

                    'Transaction event
                    Me.chk_rel()
                    lblStatus.Text = "Checking trading relationships..."
                    ' DoEvents lets the status label and picture repaint between the blocking
                    ' server calls.
                    Application.DoEvents()
                    TradingRelationship(myEdinumber)
                    Application.DoEvents()

                    'Transaction event
                    Me.TransferDok()
                    lblStatus.Text = "Sending documents..."
                    TransferDocuments(myEdinumber)
                    Application.DoEvents()

                    'Transaction
                    Me.Received()
                    lblStatus.Text = "Receiving documents..."
                    ListReceiving(myEdinumber)
                    Application.DoEvents()

                    'Delete mailbox at server
                    deleteMailbox()

                    'exit for connected
                    Exit Do
                Else
                    'enough trying
                    If counter = strtryconnect Then
                        Connection = False
                        Me.pct_connect.Visible = False
                        Exit Do
                    End If

                    'try again
                    counter = counter + 1
                    'disconnected
                    CloseConnect()

                    ' A failed attempt closes the link before pausing, so the next OpenConnect
                    ' starts clean.
                    lblStatus.Text = "Trying Connect Again(" & counter & ")"
                    Application.DoEvents()
                    Slepy(2)
                End If
            Loop

            'ends connection
            Me.Closekonek()
            CloseConnect()
            lblStatus.Text = "Disconnecting from server..."
            Slepy(1) 'wait until process complete'
            CloseConnect() 'just close internet connection
            save2log(myUsername & ": End communication", "")
            ' With myExtreme set the form stays open here, and Connect closes it after reading
            ' blConnected.
            If Not myExtreme Then Me.Close()

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' On an exception the link is closed and the function returns False.
            writerorr("Connection")
            Connection = False
            CloseConnect()
        End Try
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
