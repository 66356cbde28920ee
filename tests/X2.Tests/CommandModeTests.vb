''' <summary>
''' Command mode: RunEXT reads the script and stops at the online-activation gate, which an install
''' activated offline (flg "0") never passes; the commands' routines are run behind it by the launcher.
''' </summary>
Public Class CommandModeTests
    Private Const Partner As String = "AddPartnerRel Partner2 EDI002 7 p2@example.com 0812 X2 ""Partner Two"""

    <Fact>
    Public Sub ScriptIsReadAndTheOnlineActivationGateStands()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        File.WriteAllLines(Path.Combine(strFolder, "ADDP.EXT"), {"DO {", "COMMAND=ADDPARTNER", "LOCALNAME=$2", "EDINUMBER=EDI002", "COLOUR=red", "}"})
        Dim strOut As String = Launch(strFolder, "RUNEXT ADDP Partner2")
        Assert.Contains("MsgBox: Unknown command = COLOUR in .EXT file." & vbLf & "MsgBox: Enabler Not Active", strOut.Replace(vbCr, ""))
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XPartner"))
        Assert.DoesNotContain("MsgBox", Launch(strFolder, "RUNEXT NOSUCH Partner2"))
    End Sub

    <Fact>
    Public Sub AddPartnerAddsTheRowAndReportsAnExistingPartner()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        Dim strOut As String = Launch(strFolder, Partner & " ; " & Partner)
        Assert.Equal(1L, Scalar("SELECT count(*) FROM XPartner WHERE edinumber = 'EDI002' AND localname = 'Partner2' AND snrf = '7' AND ediname = 'Partner Two'"))
        Assert.Contains("MsgBox: This partner already exist.", strOut)
    End Sub

    <Fact>
    Public Sub AddDocumentRelAddsAPendingRelationshipAndRefusesMissingKeys()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        Dim strRel As String = " ; AddDocumentRel {0} ""{1}"" {2} BINARY 0 """" """" """" """" """" """" EXTREME.STA EXTREME.LOG EXTREME.CMD"
        Dim strOut As String = Launch(strFolder, Partner &
            String.Format(strRel, "Partner2", "", "S") & String.Format(strRel, "Partner2", "Non EDI Document", """""") &
            String.Format(strRel, """""", "Non EDI Document", "S") & String.Format(strRel, "Nobody", "Non EDI Document", "S") &
            String.Format(strRel, "Partner2", "Non EDI Document", "Send") & String.Format(strRel, "Partner2", "Non EDI Document", "S"))
        Assert.Equal({"You must type the Document Name in .EXT file.", "You must specify direction of relationship in .EXT file.",
                      "You must specify Partner (Localname) of relationship in .EXT file.", "This partner doesn't exist in business relationship",
                      "This relationship detail already exist."},
                     strOut.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith("MsgBox: ")).Select(Function(l) l.Substring(8)).ToArray())
        Assert.Equal(1L, Scalar("SELECT count(*) FROM XRelationship WHERE edinumber = 'EDI002' AND aprf = 'BINARY' AND direction = 'S' AND status = 'Pending'"))
    End Sub

    <Fact>
    Public Sub UnqueueRemovesTheRowAndWritesStatusAndLoggerFields()
        Dim strFolder As String = NewAppFolder()
        Activate("EDI001")
        Sql("INSERT INTO XPartner (edinumber, localname) VALUES ('EDI002', 'Partner2')")
        Sql("INSERT INTO XTransaction (edinumber, aprf, snrf, trans_type, status, datetime1) VALUES ('EDI002', 'BINARY', '5', 'O', 'Queued', '20261218:101500')")
        Launch(strFolder, "ParsingLogger ""@snrf @partner @tracking"" ; DelQueued Partner2 BINARY 5 O UNQ.STA UNQ.LOG space")
        Assert.Equal(0L, Scalar("SELECT count(*) FROM XTransaction"))
        Assert.Equal({"0", "SUCCESS"}, File.ReadAllLines(Path.Combine(strFolder, "UNQ.STA")))
        Assert.Equal("5 Partner2 QUEUED", File.ReadAllText(Path.Combine(strFolder, "UNQ.LOG")))
    End Sub
End Class
